Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblLogMatchUps
#Region " Select Functions "

	''' <summary>
	''' Takes no transaction, so the command carries none. On a connection that holds a pending
	''' local SqlTransaction, the fill fails and surfaces as the ApplicationException below. Use the
	''' GetDataRowLike or GetDataTableLike overloads in that case.
	''' </summary>
	Friend Shared Function GetRecordLike( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As DataSet

		'****
		' Returns all COLUMNS in the record(s) matching the SqlParameter(s).
		'
		' Parameters:
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	aspParams
		'		Individual SqlParameter objcts to be used in the WHERE
		'		clause (strings use "LIKE", all others "=", joined by "AND")
		'
		' Returns:
		'	DataSet of record(s) specified
		'****
		Try
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spCurrent As SqlParameter In aspParams
				' Each parameter name, minus its '@', becomes the column name in the WHERE clause,
				' so it must spell a column of lLogMatchUps. A bad name throws here, before the
				' command is built or the connection is used.
				If Not spCurrent.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & _
						spCurrent.ParameterName)

				ElseIf TypeOf spCurrent.Value Is String Then
					' LIKE is chosen only when the value is a String. "@LogAction" = "Sub%" gives
					' "[LogAction] LIKE @LogAction". A string with no % or _ matches like
					' equality.
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" LIKE " & spCurrent.ParameterName)

				Else
					' Non-string values, including DBNull and Nothing, get "=". Under the default
					' ANSI_NULLS setting, "= NULL" matches no row, so a null filter returns an
					' empty result rather than the null rows.
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" = " & spCurrent.ParameterName)
				End If
			Next

			If astrWhere.Count > 0 Then
				' Two parameters give "WHERE [GameDayID] = @GameDayID AND [LogAction] LIKE
				' @LogAction". With no parameters there is no WHERE clause and every row is
				' returned.
				strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			End If

			Using scmdToExecute As New SqlCommand(strSQL, scConnection)
				' Five seconds, not the ADO.NET default of 30. A slower query raises a
				' SqlException, which the catch below wraps.
				scmdToExecute.CommandTimeout = 5
				' A SqlParameter can belong to only one parameter collection at a time. Callers
				' should pass new parameter objects to each call rather than reuse ones already
				' attached to another command.
				scmdToExecute.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Dim dsRecord As New DataSet
					' Fill opens the connection if it is closed and closes it again afterwards. An
					' already open connection is left open. Readers of the result look the table
					' up by the name "lLogMatchUps".
					sdaAdapter.Fill(dsRecord, "lLogMatchUps")

					Return dsRecord
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			' Rethrown as is, so a thread abort keeps its own type instead of being wrapped with
			' the data errors.
			Throw
		Catch ex As Exception
			' Every other failure, including the missing '@' check above, is wrapped. The caller
			' sees the inner message after the prefix and can reach the original through
			' InnerException.
			Throw New ApplicationException(
				"clsDblLogMatchUps.GetRecord: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetRecordLike

	''' <summary>
	''' Has no WHERE and no ORDER BY, so the row returned is whichever comes first from the whole
	''' table, in no guaranteed order.
	''' </summary>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction) _
			As clsDrlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATAROW containing all COLUMNS
		' in the row(s) specified.
		'
		' Parameters:
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		' Returns:
		'	Strongly-typed DataRow of fields specified.
		'
		'****
		Dim drlData As clsDrlLogMatchUps = Nothing

		Try
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Using dtlData As New clsDtlLogMatchUps
						sdaAdapter.Fill(dtlData)

						' Only the first row is kept, even when several match. With no match the
						' result is Nothing, so callers must test for it.
						If dtlData.Rows.Count() > 0 Then _
							drlData = dtlData.Rows(0)
					End Using
				End Using
			End Using

			Return drlData

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataRow: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataRow

	''' <summary>
	''' Every parameter is compared with "=", whatever its type, so string values need an exact
	''' match. Pass Nothing as the transaction when none is open on the connection.
	''' </summary>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDrlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATAROW containing all DATAROWs
		' matching the SqlParameter(s).
		'
		' Parameters:
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		'	aspParams
		'		Individual SqlParameter objcts to be used in the WHERE
		'		clause (all are assumed to be "=" and "AND"
		'
		' Returns:
		'	Strongly-typed DataRow of fields specified.
		'
		'****
		Dim drlData As clsDrlLogMatchUps = Nothing

		Try
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spCurrent As SqlParameter In aspParams
				' Same naming rule as the LIKE overloads: "@PlayerID" filters on [PlayerID].
				If Not spCurrent.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & _
						spCurrent.ParameterName)

				Else
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" = " & spCurrent.ParameterName)
				End If
			Next

			If astrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			End If

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5
				scmdToExecute.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Using dtlData As New clsDtlLogMatchUps
						sdaAdapter.Fill(dtlData)

						If dtlData.Rows.Count() > 0 Then _
							drlData = dtlData.Rows(0)
					End Using
				End Using
			End Using

			Return drlData

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataRow: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataRow

	''' <summary>
	''' Strings use LIKE and other values use "=", as in GetRecordLike. Only the first matching row
	''' comes back, and the order is unspecified.
	''' </summary>
	Friend Shared Function GetDataRowLike( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDrlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATAROW containing all COLUMNS
		' in the row(s) specified.
		'
		' Parameters:
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		'	aspParams
		'		Individual SqlParameter objcts to be used in the WHERE
		'		clause (all are assumed to be "LIKE" and "AND")
		'
		' Returns:
		'	Strongly-typed DataRow of fields specified.
		'
		'****
		Dim drlData As clsDrlLogMatchUps = Nothing

		Try
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spCurrent As SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & _
						spCurrent.ParameterName)

				ElseIf TypeOf spCurrent.Value Is String Then
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" LIKE " & spCurrent.ParameterName)

				Else
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" = " & spCurrent.ParameterName)
				End If
			Next

			If astrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			End If

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5
				scmdToExecute.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Using dtlData As New clsDtlLogMatchUps
						sdaAdapter.Fill(dtlData)

						If dtlData.Rows.Count() > 0 Then _
							drlData = dtlData.Rows(0)
					End Using
				End Using
			End Using

			Return drlData

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataRow: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataRowLike

	''' <summary>
	''' LogID is the primary key, so at most one row can match. Nothing means no entry has that key.
	''' </summary>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal guidLogID As Guid) _
			As clsDrlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATAROW containing all COLUMNS
		' in the row(s) specified.
		'
		' Parameters:
		'	guidLogID
		'		The primary key column.
		'
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command
		'		belongs.  If there is no transaction, specify
		'		NOTHING.
		'
		' Returns:
		'	Strongly-typed DataRow of fields specified.
		'
		'****
		Dim drlData As clsDrlLogMatchUps = Nothing

		Try
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps] " & _
				"WHERE [LogID] = @LogID"

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5
				' AddWithValue infers uniqueidentifier from the Guid, so no type needs to be set.
				scmdToExecute.Parameters.AddWithValue("@LogID", guidLogID)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Using dtlData As New clsDtlLogMatchUps
						sdaAdapter.Fill(dtlData)

						If dtlData.Rows.Count() > 0 Then _
							drlData = dtlData.Rows(0)
					End Using
				End Using
			End Using

			Return drlData

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataRow: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataRow

	''' <summary>
	''' Returns every row of the log in unspecified order. An empty table gives a table with no
	''' rows, not Nothing.
	''' </summary>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction) _
			As clsDtlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATATABLE containing all COLUMNS
		' for all rows in the table.
		'
		' Parameters:
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		' Returns:
		'	Strongly-typed DataTable of fields specified.
		'
		'****

		Try
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Dim dtlData As New clsDtlLogMatchUps
					sdaAdapter.Fill(dtlData)

					Return dtlData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataTable: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataTable

	''' <summary>
	''' strOrderBy is appended as written, so it must be a valid ORDER BY list over these columns,
	''' e.g. "[LogTimestamp] DESC, [LogRow]". An empty string or Nothing leaves "ORDER BY " with
	''' nothing after it. The server rejects that, and it surfaces as the wrapped
	''' ApplicationException.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction) _
			As clsDtlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATATABLE containing all COLUMNS
		' for all rows in the table.
		'
		' Parameters:
		'	strOrderBy
		'		Order by clause
		'
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		' Returns:
		'	Strongly-typed DataTable of fields specified.
		'
		'****

		Try
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps] ORDER BY " & strOrderBy

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Dim dtlData As New clsDtlLogMatchUps
					sdaAdapter.Fill(dtlData)

					Return dtlData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataTable: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataTableSort


	''' <summary>
	''' All parameters use "="; string values are not treated as patterns here. No parameters
	''' returns the whole table.
	''' </summary>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATATABLE containing all DATAROWs
		' matching the SqlParameter(s).
		'
		' Parameters:
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		'	aspParams
		'		Individual SqlParameter objcts to be used in the WHERE
		'		clause (all are assumed to be "=" and "AND"
		'
		' Returns:
		'	Strongly-typed DataTable of fields specified.
		'
		'****

		Try
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spCurrent As SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & _
						spCurrent.ParameterName)

				Else
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" = " & spCurrent.ParameterName)
				End If
			Next

			If astrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			End If

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5
				scmdToExecute.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Dim dtlData As New clsDtlLogMatchUps
					sdaAdapter.Fill(dtlData)

					Return dtlData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataTable: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataTable

	''' <summary>
	''' Same "=" filtering as GetDataTable, with strOrderBy under the same rules as
	''' GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATATABLE containing all DATAROWs
		' matching the SqlParameter(s).
		'
		' Parameters:
		'	strOrderBy
		'		Order by clause
		'
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		'	aspParams
		'		Individual SqlParameter objcts to be used in the WHERE
		'		clause (all are assumed to be "=" and "AND"
		'
		' Returns:
		'	Strongly-typed DataTable of fields specified.
		'
		'****

		Try
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spCurrent As SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & _
						spCurrent.ParameterName)

				Else
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" = " & spCurrent.ParameterName)
				End If
			Next

			If astrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			End If

			' ORDER BY must follow the WHERE clause, so it is added only after the filters are
			' joined.
			strSQL &= " ORDER BY " & strOrderBy

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5
				scmdToExecute.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Dim dtlData As New clsDtlLogMatchUps
					sdaAdapter.Fill(dtlData)

					Return dtlData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataTable: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataTableSort

	''' <summary>
	''' Strings use LIKE and other values use "=", joined by AND. The caller supplies any % or _
	''' wildcards in the value itself.
	''' </summary>
	Friend Shared Function GetDataTableLike( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATATABLE containing all DATAROWs
		' matching the SqlParameter(s).
		'
		' Parameters:
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		'	aspParams
		'		Individual SqlParameter objcts to be used in the WHERE
		'		clause (all are assumed to be "LIKE" and "AND")
		'
		' Returns:
		'	Strongly-typed DataTable of fields specified.
		'
		'****

		Try
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spCurrent As SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & _
						spCurrent.ParameterName)

				ElseIf TypeOf spCurrent.Value Is String Then
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" LIKE " & spCurrent.ParameterName)

				Else
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" = " & spCurrent.ParameterName)
				End If
			Next

			If astrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			End If

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5
				scmdToExecute.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Dim dtlData As New clsDtlLogMatchUps
					sdaAdapter.Fill(dtlData)

					Return dtlData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataTable: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataTableLike

	''' <summary>
	''' Combines the LIKE filtering of GetDataTableLike with the verbatim ORDER BY of
	''' GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtlLogMatchUps

		'****
		' Returns a STRONGLY-TYPED DATATABLE containing all DATAROWs
		' matching the SqlParameter(s).
		'
		' Parameters:
		'	strOrderBy
		'		Order by clause
		'
		'	scConnection
		'		The database connection to attach to the command.
		'
		'	stTransaction
		'		The database transaction to which this command belongs.
		'		If this command does not belong to a transaction,
		'		specifiy NOTHING.
		'
		'	aspParams
		'		Individual SqlParameter objcts to be used in the WHERE
		'		clause (all are assumed to be "LIKE" and "AND")
		'
		' Returns:
		'	Strongly-typed DataTable of fields specified.
		'
		'****

		Try
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
					  "[LogID], " & _
					  "[LogTimestamp], " & _
					  "[GameDayID], " & _
					  "[LogClockTotal], " & _
					  "[LogClockQuarter], " & _
					  "[LogClockTimeout], " & _
					  "[LogCurrentQuarter], " & _
					  "[PlayerID], " & _
					  "[LogRow], " & _
					  "[LogCol], " & _
					  "[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spCurrent As SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & _
						spCurrent.ParameterName)

				ElseIf TypeOf spCurrent.Value Is String Then
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" LIKE " & spCurrent.ParameterName)

				Else
					astrWhere.Add( _
						"[" & spCurrent.ParameterName.Trim("@"c) & "]" & _
						" = " & spCurrent.ParameterName)
				End If
			Next

			If astrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			End If

			' Appended after the WHERE clause for the same reason as in GetDataTableSort. An empty
			' strOrderBy fails on the server.
			strSQL &= " ORDER BY " & strOrderBy

			Using scmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
				scmdToExecute.CommandTimeout = 5
				scmdToExecute.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdToExecute)
					Dim dtlData As New clsDtlLogMatchUps
					sdaAdapter.Fill(dtlData)

					Return dtlData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDblLogMatchUps.GetDataTable: " & _
				"Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function	'GetDataTableLikeSort

#End Region
End Class	'clsDblLogMatchUps
