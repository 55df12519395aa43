' Stands in for Microsoft SQL Server: reads and writes the little-endian fields and the token
' stream of TDS messages.
Imports System.IO
Imports System.Text

''' <summary>A TDS message being read (from a byte array) or written (into a memory stream).</summary>
Friend Class clsTdsBuffer

	Private ReadOnly m_abytIn() As Byte
	Private ReadOnly m_stmOut As MemoryStream
	Public Position As Integer

	Public Sub New()
		m_stmOut = New MemoryStream()
	End Sub

	Public Sub New(ByVal abytIn() As Byte)
		m_abytIn = abytIn
	End Sub

#Region "Reading"

	Public ReadOnly Property InLength As Integer
		Get
			Return m_abytIn.Length
		End Get
	End Property

	Public ReadOnly Property AtEnd As Boolean
		Get
			Return Position >= m_abytIn.Length
		End Get
	End Property

	Public Function ReadBytes(ByVal intCount As Integer) As Byte()
		Dim abytValue(intCount - 1) As Byte
		Array.Copy(m_abytIn, Position, abytValue, 0, intCount)
		Position += intCount
		Return abytValue
	End Function

	Public Function ReadByte() As Byte
		Position += 1
		Return m_abytIn(Position - 1)
	End Function

	Public Function ReadUShort() As Integer
		Position += 2
		Return BitConverter.ToUInt16(m_abytIn, Position - 2)
	End Function

	Public Function ReadInt() As Integer
		Position += 4
		Return BitConverter.ToInt32(m_abytIn, Position - 4)
	End Function

	Public Function ReadLong() As Long
		Position += 8
		Return BitConverter.ToInt64(m_abytIn, Position - 8)
	End Function

	Public Function ReadUnicode(ByVal intChars As Integer) As String
		Position += intChars * 2
		Return Encoding.Unicode.GetString(m_abytIn, Position - intChars * 2, intChars * 2)
	End Function

	''' <summary>Reads a B_VARCHAR: a byte count of characters, then UCS-2.</summary>
	Public Function ReadBVarChar() As String
		Return ReadUnicode(ReadByte())
	End Function

	''' <summary>Skips the ALL_HEADERS block that starts SQL batch, RPC and transaction requests.</summary>
	Public Sub SkipAllHeaders()
		Position += BitConverter.ToInt32(m_abytIn, Position)
	End Sub

	''' <summary>Reads a partially length-prefixed value; Nothing means NULL.</summary>
	Public Function ReadPlp() As Byte()
		Dim lngTotal As Long = ReadLong()
		If lngTotal = -1 Then Return Nothing
		Dim stmValue As New MemoryStream()
		Do
			Dim intChunk As Integer = ReadInt()
			If intChunk = 0 Then Exit Do
			stmValue.Write(m_abytIn, Position, intChunk)
			Position += intChunk
		Loop
		Return stmValue.ToArray()
	End Function

#End Region

#Region "Writing"

	Public Function ToArray() As Byte()
		Return m_stmOut.ToArray()
	End Function

	Public ReadOnly Property Length As Integer
		Get
			Return CInt(m_stmOut.Length)
		End Get
	End Property

	Public Sub WriteByte(ByVal intValue As Integer)
		m_stmOut.WriteByte(CByte(intValue And &HFF))
	End Sub

	Public Sub WriteBytes(ByVal abytValue() As Byte)
		m_stmOut.Write(abytValue, 0, abytValue.Length)
	End Sub

	Public Sub WriteUShort(ByVal intValue As Integer)
		WriteBytes(BitConverter.GetBytes(CUShort(intValue And &HFFFF)))
	End Sub

	Public Sub WriteInt(ByVal intValue As Integer)
		WriteBytes(BitConverter.GetBytes(intValue))
	End Sub

	Public Sub WriteLong(ByVal lngValue As Long)
		WriteBytes(BitConverter.GetBytes(lngValue))
	End Sub

	''' <summary>B_VARCHAR: a byte count of characters, then UCS-2.</summary>
	Public Sub WriteBVarChar(ByVal strValue As String)
		WriteByte(strValue.Length)
		WriteBytes(Encoding.Unicode.GetBytes(strValue))
	End Sub

	''' <summary>US_VARCHAR: a two-byte count of characters, then UCS-2.</summary>
	Public Sub WriteUsVarChar(ByVal strValue As String)
		WriteUShort(strValue.Length)
		WriteBytes(Encoding.Unicode.GetBytes(strValue))
	End Sub

	''' <summary>A token with a two-byte length before its body.</summary>
	Public Sub WriteToken(ByVal intToken As Integer, ByVal bufBody As clsTdsBuffer)
		WriteByte(intToken)
		WriteUShort(bufBody.Length)
		WriteBytes(bufBody.ToArray())
	End Sub

	''' <summary>DONE, DONEPROC or DONEINPROC.</summary>
	Public Sub WriteDone(ByVal intToken As Integer, ByVal intStatus As Integer, ByVal intCommand As Integer, ByVal lngRows As Long)
		WriteByte(intToken)
		WriteUShort(intStatus)
		WriteUShort(intCommand)
		WriteLong(lngRows)
	End Sub

	''' <summary>ENVCHANGE with string values (database, language, packet size).</summary>
	Public Sub WriteEnvChange(ByVal intType As Integer, ByVal strNew As String, ByVal strOld As String)
		Dim bufBody As New clsTdsBuffer()
		bufBody.WriteByte(intType)
		bufBody.WriteBVarChar(strNew)
		bufBody.WriteBVarChar(strOld)
		WriteToken(&HE3, bufBody)
	End Sub

	''' <summary>ENVCHANGE with binary values (collation, transaction begin/commit/rollback).</summary>
	Public Sub WriteEnvChange(ByVal intType As Integer, ByVal abytNew() As Byte, ByVal abytOld() As Byte)
		Dim bufBody As New clsTdsBuffer()
		bufBody.WriteByte(intType)
		bufBody.WriteByte(abytNew.Length)
		bufBody.WriteBytes(abytNew)
		bufBody.WriteByte(abytOld.Length)
		bufBody.WriteBytes(abytOld)
		WriteToken(&HE3, bufBody)
	End Sub

	''' <summary>ERROR token (class 11 and up raise a SqlException in the client).</summary>
	Public Sub WriteError(ByVal intNumber As Integer, ByVal intClass As Integer, ByVal strMessage As String)
		Dim bufBody As New clsTdsBuffer()
		bufBody.WriteInt(intNumber)
		bufBody.WriteByte(1)
		bufBody.WriteByte(intClass)
		bufBody.WriteUsVarChar(strMessage)
		bufBody.WriteBVarChar("127.0.0.1")
		bufBody.WriteBVarChar("")
		bufBody.WriteInt(1)
		WriteToken(&HAA, bufBody)
	End Sub

	''' <summary>Writes a value as PLP (the form of the (max) types).</summary>
	Public Sub WritePlp(ByVal abytValue() As Byte)
		If abytValue Is Nothing Then
			WriteLong(-1)
			Return
		End If
		WriteLong(abytValue.Length)
		If abytValue.Length > 0 Then
			WriteInt(abytValue.Length)
			WriteBytes(abytValue)
		End If
		WriteInt(0)
	End Sub

#End Region

End Class
