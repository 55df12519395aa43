' Stands in for Microsoft SQL Server: one client connection speaking TDS 7.4 (pre-login without
' encryption, SQL login, SQL batches, RPC sp_executesql, transaction manager requests, attention),
' running each statement on the SQLite file of its catalog and answering with SQL Server types.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports Microsoft.Data.Sqlite

''' <summary>
''' Serves one client connection in a loop: each TDS message is read whole from its packets and
''' passed by packet type to a handler that builds the full reply in a clsTdsBuffer, which is then
''' sent back in packets of the agreed size. Statements run on the SQLite connection opened at
''' login, which also holds any open transaction. When the client leaves, that transaction is rolled
''' back and the connection closed.
''' </summary>
Friend Class clsTdsSession

	''' <summary>SQL_Latin1_General_CP1_CI_AS (code page 1252).</summary>
	Friend Shared ReadOnly s_abytCollation() As Byte = {&H9, &H4, &HD0, &H0, &H34}

	Private Const DONE_MORE As Integer = &H1
	Private Const DONE_ERROR As Integer = &H2
	Private Const DONE_COUNT As Integer = &H10
	Private Const DONE_ATTN As Integer = &H20

	Private ReadOnly m_tcpClient As TcpClient
	Private m_stmNetwork As NetworkStream
	Private m_intPacketSize As Integer = 4096
	Private m_intStatus As Integer
	Private m_cnCatalog As SqliteConnection
	Private m_abytTransaction() As Byte
	Private Shared s_lngTransactions As Long
	Private m_blnBrowse As Boolean
	Private m_blnFormatOnly As Boolean
	Private ReadOnly m_dicTables As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

	Public Sub New(ByVal tcpClient As TcpClient)
		m_tcpClient = tcpClient
	End Sub

	Public Sub Run()
		Try
			m_stmNetwork = m_tcpClient.GetStream()
			Do
				Dim intType As Integer
				Dim abytMessage() As Byte = ReadMessage(intType)
				If abytMessage Is Nothing Then Exit Do
				' RESETCONNECTION: a pooled connection is handed to a new user.
				If (m_intStatus And &H8) <> 0 Then
					' Only the open transaction and the FMTONLY and NO_BROWSETABLE flags are reset
					' here. The cached column types, the temporary sysdatabases table and the
					' catalog connection carry over to the new user, whereas SQL Server's reset
					' clears session state such as temp tables and SET options.
					RollbackTransaction()
					m_blnBrowse = False
					m_blnFormatOnly = False
				End If
				Select Case intType
					Case &H12 : AnswerPrelogin()
					Case &H10 : AnswerLogin(New clsTdsBuffer(abytMessage))
					Case &H1 : AnswerBatch(New clsTdsBuffer(abytMessage))
					Case &H3 : AnswerRpc(New clsTdsBuffer(abytMessage))
					Case &HE : AnswerTransaction(New clsTdsBuffer(abytMessage))
					Case &H6
						Dim bufOut As New clsTdsBuffer()
						bufOut.WriteDone(&HFD, DONE_ATTN, 0, 0)
						Send(bufOut)
					Case Else
						Dim bufOut As New clsTdsBuffer()
						bufOut.WriteError(40000, 16, "Unsupported TDS request type " & intType)
						bufOut.WriteDone(&HFD, DONE_ERROR, 0, 0)
						Send(bufOut)
				End Select
			Loop
		Catch ex As IOException
		Catch ex As SocketException
		Catch ex As ObjectDisposedException
		Finally
			Try
				RollbackTransaction()
			Catch ex As Exception
			End Try
			If m_cnCatalog IsNot Nothing Then m_cnCatalog.Dispose()
			m_tcpClient.Close()
		End Try
	End Sub

#Region "Packets"

	''' <summary>Reads packets up to the end-of-message one; Nothing when the client has gone.</summary>
	Private Function ReadMessage(ByRef intType As Integer) As Byte()
		Dim stmMessage As New MemoryStream()
		Dim abytHeader(7) As Byte
		Dim blnFirst As Boolean = True
		Do
			If Not ReadFully(abytHeader, 8) Then Return Nothing
			intType = abytHeader(0)
			If blnFirst Then m_intStatus = abytHeader(1)
			blnFirst = False
			Dim intLength As Integer = (CInt(abytHeader(2)) << 8) Or abytHeader(3)
			Dim abytBody(intLength - 9) As Byte
			If Not ReadFully(abytBody, intLength - 8) Then Return Nothing
			stmMessage.Write(abytBody, 0, intLength - 8)
			If (abytHeader(1) And &H1) <> 0 Then Return stmMessage.ToArray()
		Loop
	End Function

	Private Function ReadFully(ByVal abytBuffer() As Byte, ByVal intCount As Integer) As Boolean
		Dim intRead As Integer = 0
		While intRead < intCount
			Dim intGot As Integer = m_stmNetwork.Read(abytBuffer, intRead, intCount - intRead)
			If intGot <= 0 Then Return False
			intRead += intGot
		End While
		Return True
	End Function

	''' <summary>Sends a tabular result message, split into packets of the agreed size.</summary>
	Private Sub Send(ByVal bufOut As clsTdsBuffer)
		Dim abytMessage() As Byte = bufOut.ToArray()
		Dim intOffset As Integer = 0
		Dim intPacket As Integer = 1
		Do
			Dim intChunk As Integer = Math.Min(m_intPacketSize - 8, abytMessage.Length - intOffset)
			Dim blnLast As Boolean = intOffset + intChunk >= abytMessage.Length
			Dim abytPacket(intChunk + 7) As Byte
			abytPacket(0) = 4
			abytPacket(1) = If(blnLast, CByte(1), CByte(0))
			abytPacket(2) = CByte((intChunk + 8) >> 8)
			abytPacket(3) = CByte((intChunk + 8) And &HFF)
			' Bytes 4 and 5 (SPID) and byte 7 (window) stay zero, where SQL Server puts the
			' session's SPID in the header of the packets it sends.
			abytPacket(6) = CByte(intPacket And &HFF)
			Array.Copy(abytMessage, intOffset, abytPacket, 8, intChunk)
			m_stmNetwork.Write(abytPacket, 0, abytPacket.Length)
			intOffset += intChunk
			intPacket += 1
			If blnLast Then Exit Do
		Loop
	End Sub

#End Region

#Region "Login"

	''' <summary>PRELOGIN: version, encryption not supported, no instance, no MARS.</summary>
	Private Sub AnswerPrelogin()
		Dim bufOut As New clsTdsBuffer()
		Dim aintOptions() As Integer = {0, 1, 2, 3, 4}
		Dim aintLengths() As Integer = {6, 1, 1, 4, 1}
		Dim intOffset As Integer = aintOptions.Length * 5 + 1
		For intOption As Integer = 0 To aintOptions.Length - 1
			bufOut.WriteByte(aintOptions(intOption))
			bufOut.WriteByte(intOffset >> 8) : bufOut.WriteByte(intOffset)
			bufOut.WriteByte(0) : bufOut.WriteByte(aintLengths(intOption))
			intOffset += aintLengths(intOption)
		Next
		bufOut.WriteByte(&HFF)
		bufOut.WriteBytes(New Byte() {15, 0, &H7, &HD0, 0, 0})
		bufOut.WriteByte(2)
		bufOut.WriteByte(0)
		bufOut.WriteInt(0)
		bufOut.WriteByte(0)
		Send(bufOut)
	End Sub

	''' <summary>LOGIN7: any user and password; the database named in the packet is the catalog.</summary>
	Private Sub AnswerLogin(ByVal bufIn As clsTdsBuffer)
		bufIn.Position = 8
		Dim intPacketSize As Integer = bufIn.ReadInt()
		bufIn.Position = 68
		Dim intDatabaseOffset As Integer = bufIn.ReadUShort()
		Dim intDatabaseChars As Integer = bufIn.ReadUShort()
		bufIn.Position = intDatabaseOffset
		Dim strCatalog As String = bufIn.ReadUnicode(intDatabaseChars)
		If strCatalog = "" Then strCatalog = "master"

		Dim bufOut As New clsTdsBuffer()
		Try
			m_cnCatalog = OpenCatalog(strCatalog)
		Catch ex As Exception
			bufOut.WriteError(4060, 11, "Cannot open database """ & strCatalog & """ requested by the login. " & ex.Message)
			bufOut.WriteDone(&HFD, DONE_ERROR, 0, 0)
			Send(bufOut)
			Return
		End Try
		If intPacketSize >= 512 AndAlso intPacketSize <= 32767 Then m_intPacketSize = intPacketSize
		bufOut.WriteEnvChange(1, strCatalog, "master")
		bufOut.WriteEnvChange(7, s_abytCollation, New Byte() {})
		bufOut.WriteEnvChange(2, "us_english", "")
		Dim bufAck As New clsTdsBuffer()
		bufAck.WriteByte(1)
		bufAck.WriteBytes(New Byte() {&H74, 0, 0, &H4})
		bufAck.WriteBVarChar("Microsoft SQL Server")
		bufAck.WriteBytes(New Byte() {15, 0, &H7, &HD0})
		bufOut.WriteToken(&HAD, bufAck)
		bufOut.WriteEnvChange(4, m_intPacketSize.ToString(), "4096")
		bufOut.WriteDone(&HFD, 0, 0, 0)
		Send(bufOut)
	End Sub

#End Region

#Region "Requests"

	Private Sub AnswerBatch(ByVal bufIn As clsTdsBuffer)
		bufIn.SkipAllHeaders()
		Dim strBatch As String = bufIn.ReadUnicode((bufIn.InLength - bufIn.Position) \ 2)
		Dim bufOut As New clsTdsBuffer()
		RunBatch(bufOut, strBatch, Nothing, False)
		Send(bufOut)
	End Sub

	''' <summary>RPC: sp_executesql with its statement, declarations and typed parameters.</summary>
	Private Sub AnswerRpc(ByVal bufIn As clsTdsBuffer)
		bufIn.SkipAllHeaders()
		Dim intNameLength As Integer = bufIn.ReadUShort()
		Dim strProcedure As String
		If intNameLength = &HFFFF Then
			Dim intProcID As Integer = bufIn.ReadUShort()
			strProcedure = If(intProcID = 10, "sp_executesql", "procedure id " & intProcID)
		Else
			strProcedure = bufIn.ReadUnicode(intNameLength)
		End If
		bufIn.ReadUShort()

		Dim lstParameters As New List(Of KeyValuePair(Of String, Object))
		Dim bufOut As New clsTdsBuffer()
		Try
			While Not bufIn.AtEnd
				Dim strName As String = bufIn.ReadBVarChar()
				' The parameter's status flags are discarded, so an output parameter is treated as
				' an input one and no RETURNVALUE token comes back for it, unlike SQL Server.
				bufIn.ReadByte()
				lstParameters.Add(New KeyValuePair(Of String, Object)(strName, ReadParameterValue(bufIn)))
			End While
		Catch ex As Exception
			bufOut.WriteError(8016, 16, "The incoming RPC request could not be read: " & ex.Message)
			bufOut.WriteDone(&HFE, DONE_ERROR, 0, 0)
			Send(bufOut)
			Return
		End Try

		' Only sp_executesql runs, after brackets and the sys. and dbo. prefixes are stripped.
		' Every other procedure, including the system procedures SQL Server provides, gets error
		' 2812.
		If Not String.Equals(strProcedure.TrimStart("["c).TrimEnd("]"c).Replace("sys.", "").Replace("dbo.", ""), "sp_executesql", StringComparison.OrdinalIgnoreCase) Then
			bufOut.WriteError(2812, 16, "Could not find stored procedure '" & strProcedure & "'.")
			bufOut.WriteDone(&HFE, DONE_ERROR, 0, 0)
			Send(bufOut)
			Return
		End If
		' The first parameter is the statement, the second the declarations; the rest are values.
		Dim strStatement As String = CStr(lstParameters(0).Value)
		' SET options inside sp_executesql last only until it returns, as SQL Server scopes them.
		Dim blnBrowse As Boolean = m_blnBrowse
		Dim blnFormatOnly As Boolean = m_blnFormatOnly
		Dim blnError As Boolean = RunBatch(bufOut, strStatement, lstParameters.Skip(2).ToList(), True)
		m_blnBrowse = blnBrowse
		m_blnFormatOnly = blnFormatOnly
		bufOut.WriteByte(&H79)
		bufOut.WriteInt(If(blnError, -6, 0))
		bufOut.WriteDone(&HFE, If(blnError, DONE_ERROR, 0), 0, 0)
		Send(bufOut)
	End Sub

	''' <summary>Transaction manager request: begin, commit or rollback.</summary>
	Private Sub AnswerTransaction(ByVal bufIn As clsTdsBuffer)
		bufIn.SkipAllHeaders()
		Dim intRequest As Integer = bufIn.ReadUShort()
		Dim bufOut As New clsTdsBuffer()
		Try
			' Only begin, commit and rollback are served, and any other request, such as a save
			' point, gets error 40001. The isolation level and transaction name that follow a
			' begin request are not read, so every transaction is a SQLite BEGIN IMMEDIATE
			' whatever level the client asked for.
			Select Case intRequest
				Case 5
					RunSqlite("BEGIN IMMEDIATE")
					m_abytTransaction = BitConverter.GetBytes(Threading.Interlocked.Increment(s_lngTransactions))
					bufOut.WriteEnvChange(8, m_abytTransaction, New Byte() {})
				Case 7
					RunSqlite("COMMIT")
					bufOut.WriteEnvChange(9, New Byte() {}, m_abytTransaction)
					m_abytTransaction = Nothing
				Case 8
					Dim abytOld() As Byte = m_abytTransaction
					RollbackTransaction()
					bufOut.WriteEnvChange(10, New Byte() {}, If(abytOld, New Byte(7) {}))
				Case Else
					bufOut.WriteError(40001, 16, "Unsupported transaction manager request " & intRequest)
			End Select
			bufOut.WriteDone(&HFD, 0, 0, 0)
		Catch ex As SqliteException
			WriteSqliteError(bufOut, ex)
			bufOut.WriteDone(&HFD, DONE_ERROR, 0, 0)
		End Try
		Send(bufOut)
	End Sub

	Private Sub RollbackTransaction()
		If m_abytTransaction Is Nothing Then Return
		m_abytTransaction = Nothing
		RunSqlite("ROLLBACK")
	End Sub

	Private Sub RunSqlite(ByVal strSQL As String)
		Using cmdRun As SqliteCommand = m_cnCatalog.CreateCommand()
			cmdRun.CommandText = strSQL
			cmdRun.ExecuteNonQuery()
		End Using
	End Sub

#End Region

#Region "Parameters"

	''' <summary>Reads TYPE_INFO and the value of one RPC parameter as a .NET value.</summary>
	Private Function ReadParameterValue(ByVal bufIn As clsTdsBuffer) As Object
		Dim intType As Integer = bufIn.ReadByte()
		Select Case intType
			Case &H1F : Return DBNull.Value
			Case &H30 : Return bufIn.ReadByte()
			Case &H32 : Return bufIn.ReadByte() <> 0
			Case &H34 : Return BitConverter.ToInt16(bufIn.ReadBytes(2), 0)
			Case &H38 : Return bufIn.ReadInt()
			Case &H7F : Return bufIn.ReadLong()
			Case &H3B : Return CDbl(BitConverter.ToSingle(bufIn.ReadBytes(4), 0))
			Case &H3E : Return BitConverter.ToDouble(bufIn.ReadBytes(8), 0)
			Case &H3D : Return DecodeDateTime(bufIn.ReadBytes(8))
			Case &H24, &H26, &H68, &H6D, &H6E, &H6F
				bufIn.ReadByte()
				Dim intLength As Integer = bufIn.ReadByte()
				If intLength = 0 Then Return DBNull.Value
				Dim abytValue() As Byte = bufIn.ReadBytes(intLength)
				Select Case intType
					Case &H24 : Return New Guid(abytValue)
					Case &H68 : Return abytValue(0) <> 0
					Case &H26
						Select Case intLength
							Case 1 : Return abytValue(0)
							Case 2 : Return BitConverter.ToInt16(abytValue, 0)
							Case 4 : Return BitConverter.ToInt32(abytValue, 0)
						End Select
						Return BitConverter.ToInt64(abytValue, 0)
					Case &H6D
						If intLength = 4 Then Return CDbl(BitConverter.ToSingle(abytValue, 0))
						Return BitConverter.ToDouble(abytValue, 0)
					Case &H6E
						If intLength = 4 Then Return BitConverter.ToInt32(abytValue, 0) / 10000D
						Return ((CLng(BitConverter.ToInt32(abytValue, 0)) << 32) Or BitConverter.ToUInt32(abytValue, 4)) / 10000D
					Case Else
						If intLength = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(abytValue, 0)).AddMinutes(BitConverter.ToUInt16(abytValue, 2))
						Return DecodeDateTime(abytValue)
				End Select
			Case &H6A, &H6C
				bufIn.ReadByte()
				bufIn.ReadByte()
				Dim intScale As Integer = bufIn.ReadByte()
				Dim intLength As Integer = bufIn.ReadByte()
				If intLength = 0 Then Return DBNull.Value
				Dim intSign As Integer = bufIn.ReadByte()
				Dim abytMagnitude() As Byte = bufIn.ReadBytes(intLength - 1)
				Dim decValue As Decimal = CDec(New Numerics.BigInteger(abytMagnitude.Concat(New Byte() {0}).ToArray()).ToString())
				decValue /= CDec(Math.Pow(10, intScale))
				Return If(intSign = 1, decValue, -decValue)
			Case &H28
				Dim intLength As Integer = bufIn.ReadByte()
				If intLength = 0 Then Return DBNull.Value
				Return New DateTime(0).AddDays(ThreeBytes(bufIn.ReadBytes(3), 0))
			Case &H29, &H2A, &H2B
				Dim intScale As Integer = bufIn.ReadByte()
				Dim intLength As Integer = bufIn.ReadByte()
				If intLength = 0 Then Return DBNull.Value
				Dim abytValue() As Byte = bufIn.ReadBytes(intLength)
				Dim intTimeLength As Integer = If(intScale <= 2, 3, If(intScale <= 4, 4, 5))
				Dim abytTime(7) As Byte
				Array.Copy(abytValue, abytTime, intTimeLength)
				Dim lngTicks As Long = CLng(BitConverter.ToInt64(abytTime, 0) * Math.Pow(10, 7 - intScale))
				If intType = &H29 Then Return New TimeSpan(lngTicks)
				Dim dtValue As DateTime = New DateTime(0).AddDays(ThreeBytes(abytValue, intTimeLength)).AddTicks(lngTicks)
				If intType = &H2B Then Return New DateTimeOffset(dtValue, TimeSpan.Zero).AddMinutes(BitConverter.ToInt16(abytValue, intTimeLength + 3)).ToOffset(TimeSpan.FromMinutes(BitConverter.ToInt16(abytValue, intTimeLength + 3)))
				Return dtValue
			Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
				Dim intMaxLength As Integer = bufIn.ReadUShort()
				If intType = &HA7 OrElse intType = &HAF OrElse intType = &HE7 OrElse intType = &HEF Then bufIn.ReadBytes(5)
				Dim abytValue() As Byte
				If intMaxLength = &HFFFF Then
					abytValue = bufIn.ReadPlp()
				Else
					Dim intLength As Integer = bufIn.ReadUShort()
					abytValue = If(intLength = &HFFFF, Nothing, bufIn.ReadBytes(intLength))
				End If
				Return BytesToValue(intType, abytValue)
			Case &H22, &H23, &H63
				bufIn.ReadInt()
				If intType <> &H22 Then bufIn.ReadBytes(5)
				Dim intLength As Integer = bufIn.ReadInt()
				Return BytesToValue(intType, If(intLength = -1, Nothing, bufIn.ReadBytes(intLength)))
		End Select
		Throw New NotSupportedException("parameter type 0x" & intType.ToString("X2"))
	End Function

	Private Shared Function BytesToValue(ByVal intType As Integer, ByVal abytValue() As Byte) As Object
		If abytValue Is Nothing Then Return DBNull.Value
		Select Case intType
			Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(abytValue)
			Case &HA7, &HAF, &H23 : Return Encoding.Latin1.GetString(abytValue)
		End Select
		Return abytValue
	End Function

	Private Shared Function ThreeBytes(ByVal abytValue() As Byte, ByVal intOffset As Integer) As Integer
		Return abytValue(intOffset) Or (CInt(abytValue(intOffset + 1)) << 8) Or (CInt(abytValue(intOffset + 2)) << 16)
	End Function

	Private Shared Function DecodeDateTime(ByVal abytValue() As Byte) As DateTime
		Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(abytValue, 0)).AddTicks(CLng(Math.Round(BitConverter.ToUInt32(abytValue, 4) * TimeSpan.TicksPerSecond / 300.0)))
	End Function

#End Region

#Region "Statements"

	''' <summary>
	''' Runs a batch (or the statement of sp_executesql) and writes its results; a batch ends with
	''' DONE, the RPC caller ends with DONEPROC. True when a statement failed.
	''' </summary>
	Private Function RunBatch(ByVal bufOut As clsTdsBuffer, ByVal strBatch As String, ByVal lstParameters As List(Of KeyValuePair(Of String, Object)), ByVal blnProcedure As Boolean) As Boolean
		Dim intDoneToken As Integer = If(blnProcedure, &HFF, &HFD)
		Dim blnError As Boolean = False
		For Each kvpItem As KeyValuePair(Of String, String) In modSqlTranslator.SplitBatch(strBatch)
			Select Case kvpItem.Key
				Case "FMTONLY" : m_blnFormatOnly = (kvpItem.Value = "ON")
				Case "NO_BROWSETABLE" : m_blnBrowse = (kvpItem.Value = "ON")
				Case Else
					Try
						RunStatement(bufOut, kvpItem.Value, lstParameters, intDoneToken)
					Catch ex As SqliteException
						WriteSqliteError(bufOut, ex)
						blnError = True
					Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
						bufOut.WriteError(245, 16, "Conversion failed: " & ex.Message)
						blnError = True
					End Try
			End Select
			' The rest of the batch is skipped after the first failing statement. This includes
			' errors such as a key violation, after which SQL Server would go on with the next
			' statement.
			If blnError Then Exit For
		Next
		If Not blnProcedure Then bufOut.WriteDone(&HFD, If(blnError, DONE_ERROR, 0), 0, 0)
		Return blnError
	End Function

	Private Sub RunStatement(ByVal bufOut As clsTdsBuffer, ByVal strStatement As String, ByVal lstParameters As List(Of KeyValuePair(Of String, Object)), ByVal intDoneToken As Integer)
		Dim stmRun As clsStatement = modSqlTranslator.Translate(strStatement)
		Dim intCommand As Integer
		Select Case stmRun.Kind
			Case "SELECT" : intCommand = &HC1
			Case "INSERT" : intCommand = &HC3
			Case "DELETE" : intCommand = &HC4
			Case "UPDATE" : intCommand = &HC5
		End Select
		' SET statements other than FMTONLY and NO_BROWSETABLE are answered with a DONE and
		' otherwise ignored, whereas SQL Server applies them to the session.
		If stmRun.Kind = "SET" OrElse (m_blnFormatOnly AndAlso stmRun.Kind <> "SELECT") Then
			bufOut.WriteDone(intDoneToken, DONE_MORE, 0, 0)
			Return
		End If
		If stmRun.UsesSysDatabases Then FillSysDatabases()

		Using cmdRun As SqliteCommand = m_cnCatalog.CreateCommand()
			cmdRun.CommandText = stmRun.Text
			If lstParameters IsNot Nothing Then
				For Each kvpParameter As KeyValuePair(Of String, Object) In lstParameters
					cmdRun.Parameters.AddWithValue(kvpParameter.Key, ParameterValue(stmRun, kvpParameter.Key, kvpParameter.Value))
				Next
			End If
			Using rdrRun As SqliteDataReader = cmdRun.ExecuteReader()
				If rdrRun.FieldCount = 0 Then
					If stmRun.Kind = "CREATE" OrElse stmRun.Kind = "ALTER" OrElse stmRun.Kind = "DROP" Then m_dicTables.Clear()
					Dim intRows As Integer = Math.Max(0, rdrRun.RecordsAffected)
					bufOut.WriteDone(intDoneToken, DONE_MORE Or If(intCommand <> 0, DONE_COUNT, 0), intCommand, intRows)
					Return
				End If
				WriteResultSet(bufOut, rdrRun, stmRun, intDoneToken)
			End Using
		End Using
	End Sub

	''' <summary>A parameter value converted to the column it is stored into or compared with.</summary>
	Private Function ParameterValue(ByVal stmRun As clsStatement, ByVal strName As String, ByVal objValue As Object) As Object
		Dim strColumn As String = Nothing
		If stmRun.StoredParameters.TryGetValue(strName, strColumn) Then
			Return modSqlTranslator.ToColumn(objValue, ColumnType(stmRun.Table, strColumn))
		End If
		If stmRun.ComparedParameters.TryGetValue(strName, strColumn) AndAlso TypeOf objValue Is String AndAlso modSqlTranslator.BaseType(ColumnType(stmRun.Table, strColumn)) = "uniqueidentifier" Then
			Dim guidValue As Guid
			If Guid.TryParse(CStr(objValue), guidValue) Then Return guidValue.ToString("D")
		End If
		Return modSqlTranslator.ToSqlite(objValue)
	End Function

	''' <summary>The declared type of a table column (from PRAGMA table_info), or Nothing.</summary>
	Private Function ColumnType(ByVal strTable As String, ByVal strColumn As String) As String
		Dim dicColumns As Dictionary(Of String, String) = Nothing
		If Not m_dicTables.TryGetValue(strTable, dicColumns) Then
			dicColumns = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
			Using cmdInfo As SqliteCommand = m_cnCatalog.CreateCommand()
				cmdInfo.CommandText = "SELECT name, type FROM pragma_table_info(@table)"
				cmdInfo.Parameters.AddWithValue("@table", strTable)
				Using rdrInfo As SqliteDataReader = cmdInfo.ExecuteReader()
					While rdrInfo.Read()
						dicColumns(rdrInfo.GetString(0)) = rdrInfo.GetString(1)
					End While
				End Using
			End Using
			m_dicTables(strTable) = dicColumns
		End If
		Dim strType As String = Nothing
		dicColumns.TryGetValue(strColumn, strType)
		Return strType
	End Function

	''' <summary>Fills the session's temporary master..sysdatabases with the catalog names.</summary>
	Private Sub FillSysDatabases()
		RunSqlite("CREATE TEMP TABLE IF NOT EXISTS sysdatabases (name nvarchar(128))")
		RunSqlite("DELETE FROM temp.sysdatabases")
		For Each strName As String In CatalogNames()
			RunSqlite("INSERT INTO temp.sysdatabases (name) VALUES ('" & strName.Replace("'", "''") & "')")
		Next
	End Sub

	''' <summary>
	''' COLMETADATA (with TABNAME and COLINFO in browse mode), the ROWs unless FMTONLY is on, and
	''' DONE. Column types come from the declared types; expression columns from their values.
	''' </summary>
	Private Sub WriteResultSet(ByVal bufOut As clsTdsBuffer, ByVal rdrRun As SqliteDataReader, ByVal stmRun As clsStatement, ByVal intDoneToken As Integer)
		Dim blnBrowse As Boolean = m_blnBrowse OrElse stmRun.Browse
		Dim lstColumns As New List(Of clsColumn)
		Dim dtSchema As DataTable = rdrRun.GetSchemaTable()
		For intColumn As Integer = 0 To rdrRun.FieldCount - 1
			Dim drSchema As DataRow = dtSchema.Rows(intColumn)
			Dim colNew As New clsColumn With {.Name = rdrRun.GetName(intColumn)}
			If Not IsDBNull(drSchema("BaseTableName")) AndAlso CStr(drSchema("BaseTableName")) <> "" Then
				colNew.BaseTable = CStr(drSchema("BaseTableName"))
				colNew.BaseColumn = CStr(drSchema("BaseColumnName"))
				Dim strDeclared As String = If(ColumnType(colNew.BaseTable, colNew.BaseColumn), rdrRun.GetDataTypeName(intColumn))
				colNew.BaseType = modSqlTranslator.BaseType(strDeclared)
				colNew.Size = modSqlTranslator.DeclaredSize(strDeclared)
				colNew.Nullable = Not (TypeOf drSchema("AllowDBNull") Is Boolean) OrElse CBool(drSchema("AllowDBNull"))
				colNew.IsKey = TypeOf drSchema("IsKey") Is Boolean AndAlso CBool(drSchema("IsKey"))
			ElseIf stmRun.DateAliases.Contains(colNew.Name) Then
				colNew.BaseType = "datetime"
			End If
			lstColumns.Add(colNew)
		Next

		Dim lstRows As New List(Of Object())
		If Not m_blnFormatOnly Then
			While rdrRun.Read()
				Dim aobjRow(rdrRun.FieldCount - 1) As Object
				rdrRun.GetValues(aobjRow)
				lstRows.Add(aobjRow)
			End While
		End If
		For intColumn As Integer = 0 To lstColumns.Count - 1
			' Expression columns take their type from the returned values: whole numbers become
			' int or bigint by range, and any string or binary value wins. A column with no rows
			' or only NULLs, as always under FMTONLY, is therefore described as nvarchar, where
			' SQL Server would describe the expression's own type.
			If lstColumns(intColumn).BaseType Is Nothing Then lstColumns(intColumn).BaseType = InferType(lstRows, intColumn)
		Next

		bufOut.WriteByte(&H81)
		bufOut.WriteUShort(lstColumns.Count)
		For Each colWrite As clsColumn In lstColumns
			colWrite.WriteMetadata(bufOut, blnBrowse)
		Next
		If blnBrowse Then WriteBrowseInfo(bufOut, lstColumns)
		For Each aobjRow As Object() In lstRows
			bufOut.WriteByte(&HD1)
			For intColumn As Integer = 0 To lstColumns.Count - 1
				lstColumns(intColumn).WriteValue(bufOut, modSqlTranslator.FromColumn(aobjRow(intColumn), lstColumns(intColumn).BaseType))
			Next
		Next
		bufOut.WriteDone(intDoneToken, DONE_MORE Or DONE_COUNT, &HC1, lstRows.Count)
	End Sub

	''' <summary>The type of an expression column, from its values: int, bigint, float, text or binary.</summary>
	Private Shared Function InferType(ByVal lstRows As List(Of Object()), ByVal intColumn As Integer) As String
		Dim strType As String = Nothing
		For Each aobjRow As Object() In lstRows
			Dim objValue As Object = aobjRow(intColumn)
			If TypeOf objValue Is Long Then
				If strType Is Nothing OrElse strType = "int" Then strType = If(CLng(objValue) >= Integer.MinValue AndAlso CLng(objValue) <= Integer.MaxValue, "int", "bigint")
			ElseIf TypeOf objValue Is Double Then
				strType = "float"
			ElseIf TypeOf objValue Is Byte() Then
				Return "varbinary"
			ElseIf TypeOf objValue Is String Then
				Return "nvarchar"
			End If
		Next
		Return If(strType, "nvarchar")
	End Function

	''' <summary>TABNAME (the base tables) and COLINFO (table, key and base name of each column).</summary>
	Private Shared Sub WriteBrowseInfo(ByVal bufOut As clsTdsBuffer, ByVal lstColumns As List(Of clsColumn))
		Dim lstTables As New List(Of String)
		For Each colBrowse As clsColumn In lstColumns
			If Not colBrowse.IsExpression AndAlso Not lstTables.Contains(colBrowse.BaseTable) Then lstTables.Add(colBrowse.BaseTable)
		Next
		Dim bufTables As New clsTdsBuffer()
		For Each strTable As String In lstTables
			bufTables.WriteByte(1)
			bufTables.WriteUsVarChar(strTable)
		Next
		bufOut.WriteToken(&HA4, bufTables)

		Dim bufInfo As New clsTdsBuffer()
		For intColumn As Integer = 0 To lstColumns.Count - 1
			Dim colBrowse As clsColumn = lstColumns(intColumn)
			bufInfo.WriteByte(intColumn + 1)
			If colBrowse.IsExpression Then
				bufInfo.WriteByte(0)
				bufInfo.WriteByte(&H4)
			Else
				Dim blnRenamed As Boolean = Not String.Equals(colBrowse.BaseColumn, colBrowse.Name, StringComparison.Ordinal)
				bufInfo.WriteByte(lstTables.IndexOf(colBrowse.BaseTable) + 1)
				bufInfo.WriteByte(If(colBrowse.IsKey, &H8, 0) Or If(blnRenamed, &H20, 0))
				If blnRenamed Then bufInfo.WriteBVarChar(colBrowse.BaseColumn)
			End If
		Next
		bufOut.WriteToken(&HA5, bufInfo)
	End Sub

	''' <summary>A SQLite failure as the SQL Server error the program would get.</summary>
	Private Shared Sub WriteSqliteError(ByVal bufOut As clsTdsBuffer, ByVal ex As SqliteException)
		Dim strMessage As String = ex.Message
		' Only a few SQLite failures map to SQL Server error numbers, and the rest become error
		' 50000. Each message carries SQLite's own text rather than SQL Server's wording with the
		' object names.
		Select Case True
			Case ex.SqliteExtendedErrorCode = 1555 OrElse ex.SqliteExtendedErrorCode = 2067
				bufOut.WriteError(2627, 14, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key. (" & strMessage & ")")
			Case ex.SqliteExtendedErrorCode = 1299
				bufOut.WriteError(515, 16, "Cannot insert the value NULL into a column that does not allow nulls. (" & strMessage & ")")
			Case ex.SqliteErrorCode = 5 OrElse ex.SqliteErrorCode = 6
				bufOut.WriteError(1222, 16, "Lock request time out period exceeded. (" & strMessage & ")")
			Case strMessage.Contains("no such table")
				bufOut.WriteError(208, 16, "Invalid object name. (" & strMessage & ")")
			Case strMessage.Contains("no such column")
				bufOut.WriteError(207, 16, "Invalid column name. (" & strMessage & ")")
			Case strMessage.Contains("syntax error")
				bufOut.WriteError(102, 15, "Incorrect syntax. (" & strMessage & ")")
			Case Else
				bufOut.WriteError(50000, 16, strMessage)
		End Select
	End Sub

#End Region

End Class
