' Drives an RFID reader through a 9600-baud text protocol. Commands go out as "@", text and CR,
' and replies come back as CR-terminated lines that the DataReceived handler passes to HandleRead.
' m_intReadMode (0 stopped, 1 single read, 2 continuous) decides what each "+ " tag line or "- 1"
' reply does. In mode 2 every reply, and in mode 1 a "- 1" reply, is answered with another "ru".
' Stopping blocks in SetReadMode until HandleRead signals m_areReadStop.
Imports System.Threading
Imports System.IO.Ports
Imports System.Text
Public Class clsRfidTLM30
    Inherits clsRfidInterface

    Private WithEvents m_spInput As SerialPort
    Private m_sbBuffer As StringBuilder
    Private m_areReadStop As AutoResetEvent
    Private m_intReadMode As Integer
    Private m_strLastRead As String

    Public Sub New(ByVal strComPort As String)
        m_sbBuffer = New StringBuilder
        m_areReadStop = New AutoResetEvent(False)
        m_intReadMode = 0
        m_strLastRead = ""

        m_spInput = New SerialPort(strComPort, 9600, Parity.None, 8, StopBits.One)
        m_spInput.DtrEnable = False
        m_spInput.Handshake = Handshake.None
        m_spInput.RtsEnable = False
        m_spInput.Open()

        'Turn off AutoRead
        SendCommand("lpD")
    End Sub

    Protected Overrides Sub Destructor()
        If m_spInput IsNot Nothing Then
            If m_spInput.IsOpen Then m_spInput.Close()
            m_spInput.Dispose()
            m_spInput = Nothing
        End If
    End Sub

    Public Overrides Sub OneRead()
        MyBase.OneRead()
        SetReadMode(1)
    End Sub

    Public Overrides Sub StartRead()
        MyBase.StartRead()
        SetReadMode(2)
    End Sub

    Public Overrides Sub StopRead()
        MyBase.StopRead()
        SetReadMode(0)
    End Sub

    Private Sub m_spInput_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles m_spInput.DataReceived
        m_sbBuffer.Append(m_spInput.ReadExisting)

        Dim strBuffer As String = m_sbBuffer.ToString
        Dim intIndex As Integer

        ' Each complete line is handled without its CR; text after the last CR stays buffered for
        ' the next event.
        Do Until Not strBuffer.Contains(vbCr)
            intIndex = strBuffer.IndexOf(vbCr)
            HandleRead(strBuffer.Substring(0, intIndex))
            m_sbBuffer.Remove(0, intIndex + 1)
            strBuffer = m_sbBuffer.ToString
        Loop

        ' Keeps only the last 32 characters of an unterminated line.
        If m_sbBuffer.Length > 32 Then m_sbBuffer.Remove(0, m_sbBuffer.Length - 32)
    End Sub

    Private Sub HandleRead(ByVal strLine As String)
        If strLine.StartsWith("+ ") Then
            If m_intReadMode = 2 Then
                'Prevent duplicates
                If m_strLastRead <> strLine Then
                    OnTagRead(strLine.Substring(2).ToUpper)
                    m_strLastRead = strLine
                End If
                ' Requested even for a duplicate, so continuous reading goes on.
                SendCommand("ru")
            ElseIf m_intReadMode = 1 Then
                OnTagRead(strLine.Substring(2).ToUpper)
                ' Mode returns to 0 without a new request, so a single-shot read ends here.
                m_intReadMode = 0
                m_strLastRead = ""
            Else
                m_strLastRead = ""
                ' This is a reply arriving after StopRead set mode 0, and it releases the waiting
                ' SetReadMode.
                m_areReadStop.Set()
            End If
        ElseIf strLine = "- 1" Then
            'Last command was terminated
            m_strLastRead = ""
            If m_intReadMode > 0 Then
                SendCommand("ru")
            Else
                m_areReadStop.Set()
            End If
        End If
    End Sub

    Private Sub SendCommand(ByVal strCommand As String)
        m_spInput.Write("@" & strCommand & vbCr)
    End Sub

    Private Sub SetReadMode(ByVal intMode As Integer)
        If m_intReadMode = 0 And intMode > 0 Then
            m_intReadMode = intMode
            SendCommand("ru")
        ElseIf m_intReadMode > 0 And intMode > 0 And m_intReadMode <> intMode Then
            ' A read is already outstanding, so switching between 1 and 2 only changes how its
            ' reply is handled.
            m_intReadMode = intMode
        ElseIf m_intReadMode > 0 And intMode = 0 Then
            m_areReadStop.Reset()
            m_intReadMode = 0
            ' WaitOne has no timeout, so the caller blocks until the reader's next "+ " or "- 1"
            ' line is handled; Reset drops any earlier signal first.
            m_areReadStop.WaitOne()
        End If
    End Sub
End Class
