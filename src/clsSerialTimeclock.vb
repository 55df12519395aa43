' Reads a timeclock's status from a serial port as text records holding three times after the
' letters M, T and D, and reports each one through OnTimeReceived. The DataReceived handler
' buffers text and passes each regex match to ReceivePacket. ReceivePacket decodes the times,
' feeds the heartbeat timeout and infers the game state by comparing them with the base class's
' Total and Timeout. A 10 ms Windows Forms timer reopens a closed port, and a heartbeat timeout
' reports a lost connection except at end of quarter.
Imports System.IO.Ports
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.Timer
Imports System.TimeSpan
Public Class clsSerialTimeclock
    Inherits clsTimeclockInterface

    Private WithEvents m_spInput As SerialPort
    Private WithEvents m_timTimer As Timer
    Private m_sbBuffer As StringBuilder
    Private WithEvents m_htTimeout As New clsHeartbeatTimeout(500)
    Private m_rDataSearch As New Regex("M\d\d:\d\d.\dT\d\d:\d\d.\dD\d\d:\d\d.\d ", RegexOptions.Compiled)

    Public Sub New(ByVal strComPort As String, ByVal intBaud As Integer, ByVal pParity As Parity, ByVal intDataBits As Integer, ByVal sbStopBits As StopBits)
        SetState(Zero, Zero, New TimeSpan(0, 20, 0), GameState.Idle, True, "Stadium")
        m_sbBuffer = New StringBuilder

        ' A failed open is swallowed and the timer keeps retrying it, unless the SerialPort itself
        ' could not be created.
        Try
            m_spInput = New SerialPort(strComPort, intBaud, pParity, intDataBits, sbStopBits)
            m_spInput.Open()
            m_spInput.DiscardInBuffer()
        Catch ex As Exception

        End Try

        m_timTimer = New Timer
        m_timTimer.Interval = 10
        m_timTimer.Enabled = True
    End Sub

    Protected Overrides Sub Destructor()
        Try
            m_htTimeout.Dispose()
            If m_timTimer IsNot Nothing Then
                m_timTimer.Enabled = False
                m_timTimer.Dispose()
                m_timTimer = Nothing
            End If
            If m_spInput IsNot Nothing Then
                If m_spInput.IsOpen Then m_spInput.Close()
                m_spInput.Dispose()
                m_spInput = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_spInput_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles m_spInput.DataReceived
        Dim mMatch As Match
        Dim intLast As Integer

        Try
            m_sbBuffer.Append(m_spInput.ReadExisting)
        Catch ex As Exception

        End Try

        For Each mMatch In m_rDataSearch.Matches(m_sbBuffer.ToString)
            ReceivePacket(mMatch.Value)
            intLast = mMatch.Index + mMatch.Length
        Next

        ' Drops everything up to the end of the last match, including junk before it; a partial
        ' record after it is kept, up to 64 characters.
        If intLast > 0 Then m_sbBuffer.Remove(0, intLast)
        If m_sbBuffer.Length > 64 Then m_sbBuffer.Remove(0, m_sbBuffer.Length - 64)
    End Sub
    
    Private Sub ReceivePacket(ByVal strData As String)        
        ' Fixed offsets of a 25-character match: the total starts at 1, the timeout at 9 and the
        ' quarter at 17, each seven characters long.
        Dim tsTotal As TimeSpan = DecodeTime(strData.Substring(1, 7))
        Dim tsTimeout As TimeSpan = DecodeTime(strData.Substring(9, 7))
        Dim tsQuarter As TimeSpan = DecodeTime(strData.Substring(17, 7))

        m_htTimeout.Heartbeat()
        OnHeartbeat()

        ' A total that did not increase, or a quarter at or above Settings.QuarterTime, means
        ' Idle. A zero quarter means EndQuarter, and a rising total with a rising timeout means
        ' Timeout; anything else is Running. For example, a total going from 5:00 to 5:01 with the
        ' timeout unchanged reports Running.
        If Total >= tsTotal Or tsQuarter >= Settings.QuarterTime Then
            OnTimeReceived(tsTotal, tsTimeout, tsQuarter, GameState.Idle)
        ElseIf tsQuarter = Zero Then
            OnTimeReceived(tsTotal, tsTimeout, tsQuarter, GameState.EndQuarter)
        ElseIf tsTotal > Total AndAlso tsTimeout > Timeout Then
            OnTimeReceived(tsTotal, tsTimeout, tsQuarter, GameState.Timeout)
        Else
            OnTimeReceived(tsTotal, tsTimeout, tsQuarter, GameState.Running)
        End If
        
        OnConnectionState(True)
    End Sub
    
    Private Sub m_htTimeout_StateUpdated(ByVal blnEnabled As Boolean, ByVal blnTimedOut As Boolean) Handles m_htTimeout.StateUpdated
        ' Silence at end of quarter is expected, so no disconnection is reported then.
        If blnTimedOut And State <> GameState.EndQuarter Then OnConnectionState(False)
    End Sub

    Private Sub m_timTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_timTimer.Tick
        Try
            ' Tick runs on the thread owning the message loop; open errors are swallowed and
            ' retried on the next tick.
            If m_spInput IsNot Nothing AndAlso m_spInput.IsOpen = False Then m_spInput.Open()
        Catch ex As Exception

        End Try
    End Sub
End Class
