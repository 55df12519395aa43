' Reads rows of the lTimeClockLog table into the typed table clsDtlTimeClockLog, a single
' clsDrlTimeClockLog row, or a plain DataSet. Every method builds a SELECT of the same ten
' columns, opens its own connection from g_strConnectionString, runs the command with a
' five-second timeout and fills the result through a SqlDataAdapter. The parameter overloads turn
' each SqlParameter name, minus its "@", into a column filter, and join the filters with AND. The
' Like variants use LIKE for string values. The Sort variants append an ORDER BY clause that has
' first passed ValidateOrderBy. Any failure other than a thread abort is rethrown as an
' ApplicationException that keeps the original as its inner exception.
Option Explicit On
Option Strict On

Imports System
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports GameDay.modGlobals

Partial Friend NotInheritable Class clsDblTimeClockLog

	''' <summary>
	''' Dotted names such as "dbo.[Quarter1Total]" also pass. ASC and DESC match in any letter case
	''' because of IgnoreCase. A bracketed name may hold only word characters and spaces.
	''' </summary>
	Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
		' Only column names, each optionally followed by ASC or DESC, pass, so
		' "[Quarter1Total] DESC, GameDayID" is accepted while quotes, semicolons, parentheses,
		' dashes and other words throw. Nothing and an empty string are returned unchanged.
		If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then
			' Callers run this inside their own Try blocks. A rejected clause therefore reaches
			' their callers as an ApplicationException whose inner exception is this
			' ArgumentException.
			Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
		End If
		' The input comes back unchanged so callers can concatenate it straight after " ORDER BY
		' ".
		Return strOrderBy
	End Function

#Region "GetDataRow"
	''' <summary>
	''' Returns the first row that matches every parameter, or Nothing when no row matches. With no
	''' parameters there is no WHERE clause, so it returns whichever row the server sends first. No
	''' ORDER BY is applied, so with several matches the chosen row is not fixed.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrlTimeClockLog

		Dim drlResult As clsDrlTimeClockLog = Nothing

		Try
			Dim aryStrList As New List(Of String)
			Dim strSQLWhere As String
			Dim sParam As SqlParameter

			strSQLWhere = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

			For Each sParam In aspParams

				' The parameter name doubles as the column name. "@GameDayID" becomes the column
				' [GameDayID]. A name without the "@" could not serve as a placeholder, so it is
				' rejected before any SQL runs.
				If sParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
				End If

				' Only a String value gets LIKE, so the caller supplies any wildcards, as in
				' "%abc%". Without wildcards, LIKE acts as an exact match. Guid, numeric, DBNull
				' and Nothing values fall to the equality branch.
				If TypeOf sParam.Value Is String Then
					aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] LIKE " & sParam.ParameterName)
				Else
					aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] = " & sParam.ParameterName)
				End If
			Next sParam

			If aryStrList.Count > 0 Then
				' Two parameters, @GameDayID holding a Guid and @Quarter1Timeout, produce " WHERE
				' [GameDayID] = @GameDayID AND [Quarter1Timeout] = @Quarter1Timeout". With zero
				' parameters the plain SELECT is kept.
				strSQLWhere &= " WHERE " & Join(aryStrList.ToArray, " AND ")
			End If

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQLWhere, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' The caller's own SqlParameter objects are attached to the command. Their
					' names must match the placeholders written into the WHERE text above.
					sqlCommand.Parameters.AddRange(aspParams)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						Using dtlTimeClockLog As New clsDtlTimeClockLog

							' Filling the typed table is what lets its rows be cast to
							' clsDrlTimeClockLog below.
							sqlAdapter.Fill(dtlTimeClockLog)

							' With zero rows, drlResult stays Nothing, and that is what the caller
							' receives.
							If dtlTimeClockLog.Rows.Count > 0 Then
								' The row reference is taken before the table leaves its Using
								' block. The caller keeps that row object.
								drlResult = DirectCast(dtlTimeClockLog.Rows(0), clsDrlTimeClockLog)
							End If

						End Using ' dtlTimeClockLog
					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			' A ThreadAbortException is rethrown as it is, so a thread abort is never wrapped into
			' the ApplicationException below.
			Throw

		Catch ex As Exception
			' Connection, SQL and cast errors all end here. The caller sees one exception type,
			' and the original error stays available as InnerException.
			Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return drlResult
	End Function

	''' <summary>
	''' Looks up one row by its GameDayClockID key. Returns the first matching row, or Nothing if
	''' the key is absent.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal guidGameDayClockID As Guid) As clsDrlTimeClockLog

		Dim drlResult As clsDrlTimeClockLog = Nothing

		Try
			Dim strSQL As String

			strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
			"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' The Guid is passed as a typed parameter rather than spliced into the SQL
					' text. Guid.Empty is queried like any other value.
					sqlCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						Using dtlTimeClockLog As New clsDtlTimeClockLog

							sqlAdapter.Fill(dtlTimeClockLog)

							If dtlTimeClockLog.Rows.Count > 0 Then
								drlResult = DirectCast(dtlTimeClockLog.Rows(0), clsDrlTimeClockLog)
							End If

						End Using ' dtlTimeClockLog
					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return drlResult
	End Function

#End Region

#Region "GetDataTable"
	''' <summary>
	''' Returns every row of the table in no guaranteed order. An empty table yields an empty
	''' clsDtlTimeClockLog, not Nothing.
	''' </summary>
	Friend Shared Function GetDataTable() As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim strSQL As String

			strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					sqlCommand.CommandTimeout = 5

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						' The table is only created once the adapter exists. If Fill throws, the
						' partly filled table is never returned, because the Catch throws instead.
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

	''' <summary>
	''' Returns all rows, sorted by strOrderBy when it has any non-blank text. Trim turns Nothing or
	''' spaces into "", so those cases skip ValidateOrderBy and leave the result unsorted.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim strSQL As String

			strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]" & If(Trim(strOrderBy) = "", "", " ORDER BY " & ValidateOrderBy(strOrderBy))

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					sqlCommand.CommandTimeout = 5

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

	''' <summary>
	''' Same filter building as the Like variants, but every parameter becomes an equality test,
	''' strings included. A call with no arguments gives an empty ParamArray and so returns the
	''' whole table.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim aryStrList As New List(Of String)
			Dim strSQLWhere As String
			Dim sParam As SqlParameter

			strSQLWhere = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

			For Each sParam In aspParams

				If sParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
				End If

				' "@GameDayClockID" yields "[GameDayClockID] = @GameDayClockID". Because the
				' brackets come from the parameter name, an unknown column name fails at the
				' server and is wrapped by the Catch.
				aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] = " & sParam.ParameterName)
			Next sParam

			If aryStrList.Count > 0 Then
				strSQLWhere &= " WHERE " & Join(aryStrList.ToArray, " AND ")
			End If

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQLWhere, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' The placeholders written above are bound here from the same array, so text
					' and parameters stay in step.
					sqlCommand.Parameters.AddRange(aspParams)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

	''' <summary>
	''' Combines equality filters with an optional sort. The clause order SELECT, WHERE, ORDER BY is
	''' required by SQL, which is why the sort is appended only after the WHERE text.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim aryStrList As New List(Of String)
			Dim strSQLWhere As String
			Dim sParam As SqlParameter

			strSQLWhere = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

			For Each sParam In aspParams

				If sParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
				End If

				aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] = " & sParam.ParameterName)
			Next sParam

			If aryStrList.Count > 0 Then
				strSQLWhere &= " WHERE " & Join(aryStrList.ToArray, " AND ")
			End If

			' Blank or Nothing strOrderBy adds no clause. Any other text must pass
			' ValidateOrderBy, or the ArgumentException is wrapped by the Catch below.
			If Trim(strOrderBy) <> "" Then strSQLWhere &= " ORDER BY " & ValidateOrderBy(strOrderBy)

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQLWhere, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim aryStrList As New List(Of String)
			Dim strSQLWhere As String
			Dim sParam As SqlParameter

			strSQLWhere = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

			For Each sParam In aspParams

				If sParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
				End If

				' The choice between LIKE and "=" depends on the runtime type of Value, not on the
				' parameter's declared SqlDbType.
				If TypeOf sParam.Value Is String Then
					aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] LIKE " & sParam.ParameterName)
				Else
					aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] = " & sParam.ParameterName)
				End If
			Next sParam

			If aryStrList.Count > 0 Then
				strSQLWhere &= " WHERE " & Join(aryStrList.ToArray, " AND ")
			End If

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQLWhere, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

	''' <summary>
	''' Like GetDataTableLike, with the rows sorted afterwards when strOrderBy is not blank.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim aryStrList As New List(Of String)
			Dim strSQLWhere As String
			Dim sParam As SqlParameter

			strSQLWhere = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

			For Each sParam In aspParams

				If sParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
				End If

				If TypeOf sParam.Value Is String Then
					aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] LIKE " & sParam.ParameterName)
				Else
					aryStrList.Add("[" & sParam.ParameterName.Trim("@"c) & "] = " & sParam.ParameterName)
				End If
			Next sParam

			If aryStrList.Count > 0 Then
				strSQLWhere &= " WHERE " & Join(aryStrList.ToArray, " AND ")
			End If

			' Appended after the WHERE text. A clause such as "GameDayID DESC" passes validation,
			' while anything with a semicolon or quote makes the call fail before the connection
			' opens.
			If Trim(strOrderBy) <> "" Then strSQLWhere &= " ORDER BY " & ValidateOrderBy(strOrderBy)

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQLWhere, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

	''' <summary>
	''' Returns a table holding the row for this key. It is empty if the key is absent, and unlike
	''' GetDataRow it never returns Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal guidGameDayClockID As Guid) As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim strSQL As String

			strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
			"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' The placeholder name here must match the "@GameDayClockID" written into the
					' WHERE text above.
					sqlCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

	''' <summary>
	''' Filters by key and then sorts, the clause order SQL requires. strOrderBy is validated before
	''' the connection is opened.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidGameDayClockID As Guid) As clsDtlTimeClockLog

		Dim dtlResult As clsDtlTimeClockLog

		Try
			Dim strSQL As String

			' A blank strOrderBy leaves the statement ending at the WHERE clause.
			strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
			"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID" & If(Trim(strOrderBy) = "", "", " ORDER BY " & ValidateOrderBy(strOrderBy))

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlResult = New clsDtlTimeClockLog

						sqlAdapter.Fill(dtlResult)

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dtlResult
	End Function

#End Region

#Region "GetDataSet"
	''' <summary>
	''' Returns all rows inside a new untyped DataSet instead of the typed table. The rows are plain
	''' DataRow objects, not clsDrlTimeClockLog.
	''' </summary>
	Friend Shared Function GetDataSet() As DataSet

		Dim dstResult As DataSet

		Try
			Dim strSQL As String

			strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], " & _
					"[Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()

				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					sqlCommand.CommandTimeout = 5

					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dstResult = New DataSet

						' Naming the filled table "lTimeClockLog" lets callers reach it as
						' Tables("lTimeClockLog") rather than by index.
						sqlAdapter.Fill(dstResult, "lTimeClockLog")

					End Using ' sqlAdapter
				End Using ' sqlCommand

				sqlConnection.Close()
			End Using ' sqlConnection

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			' Wrapped the same way as the other readers, with the method name in the message and
			' the original exception kept as InnerException.
			Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
		End Try

		Return dstResult
	End Function

#End Region

End Class
