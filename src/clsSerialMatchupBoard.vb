' Reads frames from a serial port, decodes each into a position address and a tag ID, and turns
' changes into the base class's report, placement, removal and heartbeat calls. DataReceived
' appends incoming text to a buffer, cuts out complete frames that end in a carriage return, and
' hands each valid frame to ProcessMessage, which compares it with the stored tag table. A Windows
' Forms timer reopens the port whenever it is closed.
Option Explicit On
Option Strict On

Imports System.IO.Ports
Imports System.Text

Public Class clsSerialMatchupBoard
    Inherits clsMatchupBoardInterface

    Private Const POSITION_ID_LENGTH As Integer = 4
    Private Const TAG_SERIAL_LENGTH As Integer = 10
    Private Const TERMINATOR_STRING As String = vbCr

    Private m_spInput As SerialPort
    Private WithEvents m_timTimer As Windows.Forms.Timer
    Private m_sbBuffer As StringBuilder

    Public Sub New(ByVal strPort As String)
        MyBase.New()

        m_sbBuffer = New StringBuilder()

        Try
            ' The port runs at 115200 baud, 8N1, with no flow control. Failures are ignored, but
            ' if the SerialPort object itself cannot be created, m_spInput stays Nothing and the
            ' timer never retries.
            m_spInput = New SerialPort(strPort, 115200, Parity.None, 8, StopBits.One)
            m_spInput.DtrEnable = False
            m_spInput.Handshake = Handshake.None
            m_spInput.RtsEnable = False
            AddHandler m_spInput.DataReceived, AddressOf m_spInput_DataReceived
            m_spInput.Open()
        Catch ex As Exception

        End Try

        m_timTimer = New Windows.Forms.Timer()
        ' The interval reuses TAG_SERIAL_LENGTH, giving a 10 ms reopen check.
        m_timTimer.Interval = TAG_SERIAL_LENGTH
        m_timTimer.Enabled = True
    End Sub


    Protected Overrides Sub Destructor()
        Try
            If (m_timTimer IsNot Nothing) Then
                m_timTimer.Stop()
                m_timTimer.Dispose()
                m_timTimer = Nothing
            End If
            If (m_spInput IsNot Nothing) Then
                RemoveHandler m_spInput.DataReceived, AddressOf m_spInput_DataReceived
                If (m_spInput.IsOpen) Then
                    m_spInput.DiscardInBuffer()
                    m_spInput.Close()
                End If
                m_spInput.Dispose()
                m_spInput = Nothing
            End If
        Catch ex As Exception
            'ignore closing exceptions
        End Try
    End Sub


    Private Sub ProcessMessage(ByVal uintAddress As UInteger, ByVal strTagID As String)
        Dim intPosition As Integer = -1

        ' Address 0 counts as a heartbeat and is then still processed as position 0.
        If (uintAddress = 0) Then
            OnHeartbeat()
        End If

        ' Only a 10-character tag or an empty one is accepted. A trimmed partial tag, such as 8
        ' characters, is dropped without resetting the timeout.
        If (uintAddress >= NUM_MATCHUP_POSITIONS) OrElse ((strTagID.Length <> TAG_SERIAL_LENGTH) And (strTagID.Length <> 0)) Then
            Exit Sub
        End If

        OnPositionReport(uintAddress, strTagID)

        If (strTagID.Length > 0) Then
            ' If the tag is already stored at another position, it has moved: the old position is
            ' cleared and reported removed before the new placement, so each tag sits in only one
            ' place. Repeating the same tag only refreshes the timeout.
            If String.IsNullOrEmpty(m_astrCurrentTagPositions(CInt(uintAddress))) OrElse (m_astrCurrentTagPositions(CInt(uintAddress)) <> strTagID) Then
                intPosition = Array.IndexOf(m_astrCurrentTagPositions, strTagID)
                If (intPosition >= 0) Then
                    OnTagRemoved(CUInt(intPosition), strTagID)
                    m_astrCurrentTagPositions(intPosition) = Nothing
                End If

                m_astrCurrentTagPositions(CInt(uintAddress)) = strTagID
                OnTagPlaced(uintAddress, strTagID)
            End If
        ElseIf (strTagID.Length = 0) AndAlso (Not String.IsNullOrEmpty(m_astrCurrentTagPositions(CInt(uintAddress)))) Then
            OnTagRemoved(uintAddress, m_astrCurrentTagPositions(CInt(uintAddress)))

            m_astrCurrentTagPositions(CInt(uintAddress)) = Nothing
        End If
    End Sub


    Private Sub m_spInput_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        Try
            ' SerialPort raises DataReceived on a secondary thread, so every event raised from
            ' here reaches listeners on that thread.
            m_sbBuffer.Append(m_spInput.ReadExisting())
        Catch
            Exit Sub
        End Try

        Dim strValue As String = m_sbBuffer.ToString()
        If (strValue.Length >= (POSITION_ID_LENGTH + TAG_SERIAL_LENGTH + TERMINATOR_STRING.Length)) Then
            Dim intLast As Integer = 0
            Dim intTerminator As Integer = strValue.IndexOf(TERMINATOR_STRING, intLast)
            Dim blnValid As Boolean

            ' Each frame is the 14 characters before a carriage return. Extra leading characters
            ' are ignored. A shorter segment is skipped.
            Do While (intTerminator >= 0)
                blnValid = ((intTerminator - intLast) >= POSITION_ID_LENGTH + TAG_SERIAL_LENGTH)

                'check for valid position/id values
                If (blnValid) Then
                For intScan As Integer = intTerminator - TAG_SERIAL_LENGTH - POSITION_ID_LENGTH To intTerminator - 1
                    ' Hex digits must be uppercase, and spaces are allowed only in the ten tag
                    ' characters. For example, "002A0123456789" followed by CR gives address 0x2A
                    ' = 42 and tag "0123456789".
                    If ((strValue(intScan) >= "0"c) AndAlso (strValue(intScan) <= "9"c)) OrElse ((strValue(intScan) >= "A"c) AndAlso (strValue(intScan) <= "F"c)) OrElse (((intScan - intTerminator) + TAG_SERIAL_LENGTH + POSITION_ID_LENGTH) > 3 AndAlso (strValue(intScan) = " "c)) Then
                        '' these are OK
                    Else
                        blnValid = False
                        Exit For
                    End If
                Next intScan
                End If

                If (blnValid) Then
                    ' Because of Trim, an all-space tag becomes empty and is treated as a removal.
                    ProcessMessage(UInteger.Parse(strValue.Substring(intTerminator - TAG_SERIAL_LENGTH - POSITION_ID_LENGTH, POSITION_ID_LENGTH), Globalization.NumberStyles.HexNumber), strValue.Substring(intTerminator - TAG_SERIAL_LENGTH, TAG_SERIAL_LENGTH).Trim.ToUpper)
                End If

                intLast = intTerminator + 1
                intTerminator = strValue.IndexOf(TERMINATOR_STRING, intLast)
            Loop

            ' Drops everything up to the last carriage return; a partial frame after it waits for
            ' the next read.
            If (intLast > 0) Then
                m_sbBuffer.Remove(0, intLast)
            End If
        End If

        ' Keeps the last 32 characters so text without terminators cannot grow the buffer without
        ' limit, which still leaves room for a full 15-character frame.
        If (m_sbBuffer.Length > 32) Then
            m_sbBuffer.Remove(0, m_sbBuffer.Length - 32)
        End If
    End Sub

    Private Sub m_timTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_timTimer.Tick
        Try
            If Not (m_spInput Is Nothing OrElse m_spInput.IsOpen) Then
                m_spInput.Open()
            End If
        Catch
            'keep retrying
        End Try
    End Sub
End Class
