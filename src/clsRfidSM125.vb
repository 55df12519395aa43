' Drives an RFID reader over a 19200-baud serial port with binary frames laid out as FF, 01,
' length, command, data and checksum. SendCommand writes one frame and blocks for the reply. The
' DataReceived handler reassembles frames in a byte buffer, checks them and passes each to
' HandlePacket. HandlePacket either wakes the waiting command through m_areAck and
' m_blnResponseState or reports a tag through OnTagRead. A rejected or unanswered command throws
' ApplicationException to whoever called StartRead, StopRead or OneRead.
Imports System.Threading
Imports System.IO.Ports
Imports System.ApplicationException
Imports System.Convert
Public Class clsRfidSM125
    Inherits clsRfidInterface
    
    Private WithEvents m_spInput As SerialPort
    Private m_bbBuffer As clsByteBuffer
    Private m_areAck As AutoResetEvent
    Private m_blnResponseState As Boolean
    Private m_intResponseTimeout As Integer

    Public Sub New(ByVal strComPort As String)
        m_bbBuffer = New clsByteBuffer
        m_areAck = New AutoResetEvent(False)   'False = automatically unreleased
        m_intResponseTimeout = 500

        m_spInput = New SerialPort(strComPort, 19200, Parity.None, 8, StopBits.One)
        m_spInput.DtrEnable = False
        m_spInput.Handshake = Handshake.None
        m_spInput.RtsEnable = False
        m_spInput.Open()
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
        ' Each SendCommand waits for its reply, so the second command goes out only after the
        ' first is accepted; a failure throws before it.
        SendCommand(&H87, {&H0, &H3, &H2, &H0, &H0, &H0, &H0, &H0})
        SendCommand(&H10, {&H3, &H2})
    End Sub

    Public Overrides Sub StartRead()
        MyBase.StartRead()
        SendCommand(&H87, {&H1, &H3, &H2, &H0, &H0, &H0, &H0, &H0})
    End Sub

    Public Overrides Sub StopRead()
        MyBase.StopRead()
        SendCommand(&H87, {&H0, &H3, &H2, &H0, &H0, &H0, &H0, &H0})
        SendCommand(&H12, {})
    End Sub

    Private Sub m_spInput_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles m_spInput.DataReceived
        Dim abytBytes(m_spInput.BytesToRead - 1) As Byte
        Dim blnBreak As Boolean
        Dim intLength As Integer
        Dim intChecksum As Integer

        m_spInput.Read(abytBytes, 0, abytBytes.Count)
        m_bbBuffer.Append(abytBytes)

        ' Set only so the loop body runs. Each pass clears it and sets it again only after
        ' discarding or consuming bytes, so the loop ends when no complete frame is left,
        ' including when a frame is still incomplete.
        blnBreak = True

        ' The loop repeats after a byte has been discarded or a valid packet has been handled,
        ' and ends when no complete frame remains.
        Do Until blnBreak = False
            blnBreak = False

            If m_bbBuffer.Contains(&HFF) Then    'Packet start delimiter
                ' Bytes before the delimiter can never start a frame. With no delimiter at all,
                ' nothing is parsed and only the 32-byte cap trims the buffer.
                If m_bbBuffer.IndexOf(&HFF) > 0 Then m_bbBuffer.Discard(m_bbBuffer.IndexOf(&HFF))   'Need to have start at index 0

                If m_bbBuffer.Length >= 3 Then   'Length of header, including delimiter
                    If m_bbBuffer(0) = &HFF And m_bbBuffer(1) = &H1 Then 'Validate packet
                        ' A tag report with five data bytes has length 6 (command plus data), so
                        ' the frame is 10 bytes and its checksum sits at index 9.
                        intLength = m_bbBuffer(2) + 4   '4 = <Transponder Indicator> + <Command> + zero-based adjustment

                        If m_bbBuffer.Length >= intLength Then
                            intChecksum = 0

                            ' Sums every byte after the delimiter up to the checksum; only the low
                            ' eight bits are compared.
                            For intIndex As Integer = 1 To intLength - 2
                                intChecksum += m_bbBuffer.Value(intIndex)
                            Next

                            If (intChecksum And &HFF) = m_bbBuffer(intLength - 1) Then
                                'Full packet exists and checksum validates
                                HandlePacket(m_bbBuffer(3), m_bbBuffer.Read(4, intLength - 5))
                                m_bbBuffer.Discard(intLength)
                                blnBreak = True
                            Else
                                'Invalid checksum
                                m_bbBuffer.Discard(1)
                                ' Dropping only the delimiter lets a later FF inside the rejected
                                ' bytes start the next candidate frame.
                                blnBreak = True
                            End If
                        End If
                    Else
                        m_bbBuffer.Discard(1)
                        blnBreak = True
                    End If
                End If
            End If
        Loop

        'Safety, clean up buffer if invalid data coming through
        If m_bbBuffer.Length > 32 Then m_bbBuffer.Discard(m_bbBuffer.Length - 32)
    End Sub

    ''' <summary>
    ''' Empty payloads are replies to SendCommand and other payloads are data. A data packet that is
    ''' not command &amp;H10 with five bytes is ignored.
    ''' </summary>
    Private Sub HandlePacket(ByVal bytCommand As Byte, ByVal abytResponse() As Byte)
        If abytResponse.Length = 0 Then
            'Ack or Nack
            m_blnResponseState = (bytCommand = &H99)
            ' Set after the flag is stored, so the waiting SendCommand reads this reply's state.
            m_areAck.Set()
        ElseIf bytCommand = &H10 AndAlso abytResponse.Length = 5 Then
            'Read complete
            OnTagRead(String.Format("{0:X2}{1:X2}{2:X2}{3:X2}{4:X2}", abytResponse(0), abytResponse(1), abytResponse(2), abytResponse(3), abytResponse(4)).ToUpper)
        End If
    End Sub

    Private Sub SendCommand(ByVal bytCommand As Byte, ByVal abytData() As Byte)
        Dim abytBuffer(4) As Byte
        Dim intLength As Integer
        Dim intChecksum As Integer

        intLength = 1 + abytData.Length
        ' Starts at 1 for the &H01 byte, matching the receiver's sum from index 1: length, command
        ' and data follow, and only the low byte is sent.
        intChecksum = 1
        intChecksum += intLength
        intChecksum += bytCommand

        For intIndex As Integer = 0 To abytData.Length - 1
            intChecksum += abytData(intIndex)
        Next

        abytBuffer(0) = &HFF
        abytBuffer(1) = &H1
        ' Convert.ToByte throws OverflowException if the data exceeds 254 bytes.
        abytBuffer(2) = ToByte(intLength)
        abytBuffer(3) = bytCommand
        abytBuffer(4) = (intChecksum And &HFF)

        m_spInput.Write(abytBuffer, 0, 4)
        m_spInput.Write(abytData, 0, abytData.Length)
        m_spInput.Write(abytBuffer, 4, 1)

        If m_areAck.WaitOne(m_intResponseTimeout) Then
            If m_blnResponseState = False Then Throw New ApplicationException("RFID command failed.")
        Else
            Throw New ApplicationException("Timeout expired while communicating with RFID reader.")
        End If
    End Sub
End Class
