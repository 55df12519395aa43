' Stands in for Microsoft SQL Server: one column of a result set, described to the client with the
' TDS type of its declared SQL Server type, and its values encoded in that type.
Imports System.Text

Friend Class clsColumn

	Public Name As String
	''' <summary>Lower-case declared type without size: nvarchar, int, uniqueidentifier, ...</summary>
	Public BaseType As String
	''' <summary>Declared size in characters; -1 or 0 for (max) or none.</summary>
	Public Size As Integer
	Public Nullable As Boolean = True
	Public IsKey As Boolean
	Public BaseTable As String
	Public BaseColumn As String

	Private Shared ReadOnly s_dtDateTimeZero As New DateTime(1900, 1, 1)

	Public ReadOnly Property IsExpression As Boolean
		Get
			Return String.IsNullOrEmpty(BaseTable)
		End Get
	End Property

	''' <summary>Column entry of COLMETADATA: user type, flags, TYPE_INFO and name.</summary>
	Public Sub WriteMetadata(ByVal bufOut As clsTdsBuffer, ByVal blnBrowse As Boolean)
		Dim intFlags As Integer = 0
		If Nullable Then intFlags = intFlags Or &H1
		If Not IsExpression Then intFlags = intFlags Or &H8
		If blnBrowse AndAlso IsKey Then intFlags = intFlags Or &H4000
		bufOut.WriteInt(0)
		bufOut.WriteUShort(intFlags)
		If FixedType() <> 0 Then
			bufOut.WriteByte(FixedType())
			bufOut.WriteBVarChar(Name)
			Return
		End If
		Select Case BaseType
			Case "uniqueidentifier"
				bufOut.WriteByte(&H24) : bufOut.WriteByte(16)
			Case "bit"
				bufOut.WriteByte(&H68) : bufOut.WriteByte(1)
			Case "tinyint", "smallint", "int", "bigint"
				bufOut.WriteByte(&H26) : bufOut.WriteByte(IntegerLength())
			Case "float", "real"
				bufOut.WriteByte(&H6D) : bufOut.WriteByte(8)
			Case "datetime", "smalldatetime"
				bufOut.WriteByte(&H6F) : bufOut.WriteByte(8)
			Case "datetime2"
				bufOut.WriteByte(&H2A) : bufOut.WriteByte(7)
			Case "date"
				bufOut.WriteByte(&H28)
			Case "image", "varbinary", "binary"
				bufOut.WriteByte(&HA5) : bufOut.WriteUShort(&HFFFF)
			Case Else
				bufOut.WriteByte(&HE7)
				bufOut.WriteUShort(If(IsPlpText(), &HFFFF, Size * 2))
				bufOut.WriteBytes(clsTdsSession.s_abytCollation)
		End Select
		bufOut.WriteBVarChar(Name)
	End Sub

	''' <summary>
	''' The fixed-length type SQL Server sends for a NOT NULL column (INT4, BIT, FLT8, DATETIME, ...),
	''' or 0 where the column is nullable or the type has only a variable-length form.
	''' </summary>
	Private Function FixedType() As Integer
		If Nullable Then Return 0
		Select Case BaseType
			Case "bit" : Return &H32
			Case "tinyint" : Return &H30
			Case "smallint" : Return &H34
			Case "int" : Return &H38
			Case "bigint" : Return &H7F
			Case "float", "real" : Return &H3E
			Case "datetime", "smalldatetime" : Return &H3D
		End Select
		Return 0
	End Function

	Private Function IsPlpText() As Boolean
		Return Size <= 0 OrElse Size > 4000
	End Function

	Private Function IntegerLength() As Integer
		Select Case BaseType
			Case "tinyint" : Return 1
			Case "smallint" : Return 2
			Case "bigint" : Return 8
		End Select
		Return 4
	End Function

	''' <summary>One value of a ROW token; objValue is already the .NET type of the column.</summary>
	Public Sub WriteValue(ByVal bufOut As clsTdsBuffer, ByVal objValue As Object)
		Dim blnNull As Boolean = objValue Is Nothing OrElse TypeOf objValue Is DBNull
		Select Case BaseType
			Case "image", "varbinary", "binary"
				bufOut.WritePlp(If(blnNull, Nothing, CType(objValue, Byte())))
			Case "uniqueidentifier", "bit", "tinyint", "smallint", "int", "bigint", "float", "real", "datetime", "smalldatetime", "datetime2", "date"
				If blnNull Then
					bufOut.WriteByte(0)
					Return
				End If
				Dim abytValue() As Byte = FixedBytes(objValue)
				If FixedType() = 0 Then bufOut.WriteByte(abytValue.Length)
				bufOut.WriteBytes(abytValue)
			Case Else
				Dim abytText() As Byte = If(blnNull, Nothing, Encoding.Unicode.GetBytes(CStr(objValue)))
				If IsPlpText() Then
					bufOut.WritePlp(abytText)
				ElseIf blnNull Then
					bufOut.WriteUShort(&HFFFF)
				Else
					bufOut.WriteUShort(abytText.Length)
					bufOut.WriteBytes(abytText)
				End If
		End Select
	End Sub

	Private Function FixedBytes(ByVal objValue As Object) As Byte()
		Select Case BaseType
			Case "uniqueidentifier" : Return CType(objValue, Guid).ToByteArray()
			Case "bit" : Return New Byte() {If(CBool(objValue), CByte(1), CByte(0))}
			Case "tinyint" : Return New Byte() {CByte(objValue)}
			Case "smallint" : Return BitConverter.GetBytes(CShort(objValue))
			Case "int" : Return BitConverter.GetBytes(CInt(objValue))
			Case "bigint" : Return BitConverter.GetBytes(CLng(objValue))
			Case "float", "real" : Return BitConverter.GetBytes(CDbl(objValue))
			Case "datetime", "smalldatetime"
				' Days since 1900-01-01, then the time in 1/300 seconds.
				Dim dtValue As DateTime = CDate(objValue)
				Dim abytValue(7) As Byte
				BitConverter.GetBytes(CInt((dtValue.Date - s_dtDateTimeZero).TotalDays)).CopyTo(abytValue, 0)
				BitConverter.GetBytes(CUInt(Math.Min(25919999.0, Math.Round(dtValue.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond)))).CopyTo(abytValue, 4)
				Return abytValue
			Case "datetime2"
				' Scale 7: the time in 100 ns units (5 bytes), then the days since 0001-01-01 (3 bytes).
				Dim dtValue As DateTime = CDate(objValue)
				Dim abytValue(7) As Byte
				Array.Copy(BitConverter.GetBytes(dtValue.TimeOfDay.Ticks), 0, abytValue, 0, 5)
				Array.Copy(BitConverter.GetBytes(CInt(dtValue.Date.Ticks \ TimeSpan.TicksPerDay)), 0, abytValue, 5, 3)
				Return abytValue
			Case Else
				Dim abytValue(2) As Byte
				Array.Copy(BitConverter.GetBytes(CInt(CDate(objValue).Date.Ticks \ TimeSpan.TicksPerDay)), 0, abytValue, 0, 3)
				Return abytValue
		End Select
	End Function

End Class
