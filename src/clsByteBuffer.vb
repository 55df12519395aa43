Option Explicit On
Option Strict On

''' <summary>
''' Growable byte array. Every Append and Discard reallocates and copies, so cost grows with buffer
''' size.
''' </summary>
Public Class clsByteBuffer
    '
    ' Initialise instance variables
    '
    Dim m_abytBuffer() As Byte = New Byte(-1) {}             ' The buffer

    '
    ' Function to read a chunk from the buffer
    '
    Public Function Read(ByVal intStart As Integer, ByVal intLength As Integer) As Byte()
        ' A length of 0 returns an empty array without touching the buffer. intStart plus
        ' intLength must stay within Length or Array.Copy throws.
        Dim abytData() As Byte = New Byte(intLength - 1) {}   ' Allocate sufficient space
        If intLength > 0 Then
            Array.Copy(m_abytBuffer, intStart, abytData, 0, intLength)
        End If

        ' Return the chunk
        Read = abytData

    End Function
    '
    ' Property to access/update a single byte
    '
    Default Public Property Value(ByVal intIndex As Integer) As Byte
        Get
            Value = m_abytBuffer(intIndex)
        End Get
        Set(ByVal bytValue As Byte)
            m_abytBuffer(intIndex) = bytValue
        End Set
    End Property

    '
    ' Function to discard data from the start of the buffer
    '
    Public Sub Discard(ByVal intCount As Integer)
        ' Remove from buffer
        Dim aTemp(0 To m_abytBuffer.Length - intCount - 1) As Byte
        ' intCount must lie between 0 and Length. For example, with Length 10, Discard(4) keeps
        ' old bytes 4-9 as new bytes 0-5; discarding all leaves an empty buffer.
        Array.Copy(m_abytBuffer, intCount, aTemp, 0, m_abytBuffer.Length - intCount)
        ReDim m_abytBuffer(0 To aTemp.Length - 1)
        Array.Copy(aTemp, m_abytBuffer, aTemp.Length)
    End Sub

    '
    ' Property to get the length of the buffer
    '
    Public ReadOnly Property Length() As Integer
        Get
            Length = m_abytBuffer.Length
        End Get
    End Property

    '
    ' Function to add data to the buffer
    '
    Public Sub Append(ByVal abytData() As Byte)
        ' Append data to the buffer
        Dim intPos As Integer = m_abytBuffer.Length
        ' Preserve keeps the existing bytes; new data goes after them at intPos.
        ReDim Preserve m_abytBuffer(0 To m_abytBuffer.Length + abytData.Length - 1)
        Array.Copy(abytData, 0, m_abytBuffer, intPos, abytData.Length)
    End Sub

    '
    ' Function to determine if a value is contained in the buffer
    '
    Public Function Contains(ByVal bytValue As Byte) As Boolean
        Contains = m_abytBuffer.Contains(bytValue)
    End Function

    '
    ' Function to find the position of a value in the buffer
    '
    Public Function IndexOf(ByVal bytValue As Byte) As Integer
        ' Returns -1 when the byte is absent.
        IndexOf = Array.IndexOf(m_abytBuffer, bytValue)
    End Function

End Class
