Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblLogTimeOnGround

#Region " Get "

	''' <summary>Gets a row from the 'lLogTimeOnGround' table based on a complex where condition.</summary>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="aspParams">Parameters used to build the where condition.  Parameter names should match column names.  Joined with the 'AND' keyword.</param>
	''' <returns>A data row.  If multiple rows meet the condition, the first row is returned.  If no rows meet the condition, null is returned.</returns>
	''' <exception cref="System.ApplicationException">Bad input.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	''' <remarks>As long as there are no field value type mismatches, this function won't fail because of the complex condition.</remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrlLogTimeOnGround
		' Stays Nothing when no row matches, which is how callers tell "not found" apart from an
		' error.
		Dim drlSource As clsDrlLogTimeOnGround = Nothing

		Try

			'build the list of where conditionals 
			Dim strWhereAndParts As New List(Of String)()
			For Each spParam In aspParams
				'make sure the parameter name has the leading '@'
				If (Not spParam.ParameterName.StartsWith("@")) Then
					' The name after the '@' is also used as the column name in the condition, so
					' each parameter must be named exactly after a column of lLogTimeOnGround.
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If

				'add the parameter to the where clauses
				strWhereAndParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround]"

			'if there are any where conditionals, then tack them on to the end of the sql command string
			'where conditions are separated using the 'AND' keyword.
			If (strWhereAndParts.Count > 0) Then
				' Two parameters, @GameDayID and @LogIsOnBench, give " WHERE [GameDayID] =
				' @GameDayID AND [LogIsOnBench] = @LogIsOnBench". With no parameters no WHERE is
				' added and every row is read.
				strSql += " WHERE " + Join(strWhereAndParts.ToArray(), " AND ")
			End If

			'create the command object
			Using cmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				' The timeout is in seconds. A query running longer than 5 seconds raises a
				' SqlException, which reaches the caller wrapped in ApplicationException.
				cmd.CommandTimeout = 5

				'add the parameters to the command object
				cmd.Parameters.AddRange(aspParams)

				'create the adapter
				Using da As New SqlClient.SqlDataAdapter(cmd)
					'create the datatable
					Using dtSource As New clsDtlLogTimeOnGround()
						'fill the datatable
						da.Fill(dtSource)

						'make sure the row we are looking for exists and return it
						If dtSource.Rows.Count > 0 Then
							' The query has no ORDER BY, so when several rows match, which one
							' comes first is up to the server. The cast relies on
							' clsDtlLogTimeOnGround holding clsDrlLogTimeOnGround rows.
							drlSource = CType(dtSource.Rows(0), clsDrlLogTimeOnGround)
						End If
					End Using 'dtSource
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			' A thread abort is rethrown unchanged so that it is not wrapped in the
			' ApplicationException below and still reads as an abort to callers.
			Throw
		Catch ex As Exception
			' Every other failure is wrapped here, including the missing '@' ApplicationException
			' thrown above and any SqlException or timeout. Callers therefore see an
			' ApplicationException, with the original error in InnerException.
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataRow: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		' The row is taken before the table's Using block ends and is returned after it.
		Return (drlSource)
	End Function
	''' <summary>Gets a row from the 'lLogTimeOnGround' table based on a complex where condition that allows for wildcard string matches.</summary>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="aspParams">Parameters used to build the where condition.  All strings are assumed to use wildcards.</param>
	''' <returns>A data row.  If multiple rows meet the condition, the first row is returned.  If no rows meet the condition, null is returned.</returns>
	''' <exception cref="System.ApplicationException">Bad input.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	''' <remarks>As long as there are no field value type mismatches, this function won't fail because of the complex condition.</remarks>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrlLogTimeOnGround
		' Stays Nothing when no row matches.
		Dim drlSource As clsDrlLogTimeOnGround = Nothing

		Try

			'build the list of where conditionals 
			Dim strWhereAndParts As New List(Of String)()
			' Each parameter adds exactly one condition, in the order given, and all of them must
			' hold.
			For Each spParam In aspParams
				'make sure the parameter name has the leading '@'
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If

				'add the parameter to the where clauses
				If (TypeOf spParam.Value Is String) Then
					' A String value makes this a LIKE test, so the caller supplies any '%' or '_'
					' wildcards in the value itself, e.g. "Q%". Values of any other type,
					' including DBNull, fall through to an equality test.
					strWhereAndParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					' Under SQL's usual NULL rules, a DBNull value compared with '=' matches no
					' row, so such a parameter empties the result rather than selecting NULL
					' columns.
					strWhereAndParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround]"

			'if there are any where conditionals, then tack them on to the end of the sql command string
			'where conditions are separated using the 'AND' keyword.
			If (strWhereAndParts.Count > 0) Then
				' With no parameters every row is read, and only the first one read is returned.
				strSql += " WHERE " + Join(strWhereAndParts.ToArray(), " AND ")
			End If

			'create the command object
			Using cmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				cmd.CommandTimeout = 5

				'add the parameters to the command object
				cmd.Parameters.AddRange(aspParams)

				'create the adapter
				Using da As New SqlClient.SqlDataAdapter(cmd)
					'create the datatable
					Using dtSource As New clsDtlLogTimeOnGround()
						'fill the datatable
						da.Fill(dtSource)

						'make sure the row we are looking for exists and return it
						If dtSource.Rows.Count > 0 Then
							drlSource = CType(dtSource.Rows(0), clsDrlLogTimeOnGround)
						End If
					End Using 'dtSource
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' As above, every failure apart from a thread abort reaches the caller as an
			' ApplicationException with the cause in InnerException.
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataRow: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		Return (drlSource)
	End Function
	''' <summary>Gets a row from the 'lLogTimeOnGround' table based on the primary key.</summary>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="guidLogID">Primary key field.</param>
	''' <returns>A data row.  If the row isn't found, null is returned.</returns>
	''' <exception cref="System.ApplicationException">No database connection.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
	 ByVal guidLogID As Guid) As clsDrlLogTimeOnGround
		Dim drlSource As clsDrlLogTimeOnGround = Nothing

		Try
			' The key is a fixed named parameter, so only the Guid value varies between calls.
			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID"

			'create the command object
			Using cmd As New SqlCommand(strSql, scConnection, stTransaction)
				cmd.CommandTimeout = 5

				'add the primary key parameter
				cmd.Parameters.AddWithValue("@LogID", guidLogID)

				'create the adapter
				Using da As New SqlDataAdapter(cmd)
					'create the datatable
					Using dtSource As New clsDtlLogTimeOnGround()
						'fill the datatable
						da.Fill(dtSource)

						'make sure the row we are looking for exists and return it
						If dtSource.Rows.Count > 0 Then
							' LogID is the primary key, so at most one row can match and Rows(0)
							' is that row.
							drlSource = CType(dtSource.Rows(0), clsDrlLogTimeOnGround)
						End If
					End Using 'dtSource
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataRow: Error retrieving data from table ""lLogTimeOnGround"": " & _
			 ex.Message, ex)
		End Try

		' Nothing means no row has this LogID.
		Return (drlSource)
	End Function

#End Region

#Region " Get Table "

	''' <summary>Gets all rows from the 'lLogTimeOnGround' table.</summary>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <returns>A datatable containing the requested rows.</returns>
	''' <exception cref="System.ApplicationException">No database connection.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtlLogTimeOnGround
		' Assigned only inside the Try. Any failure throws out of the function, so the Return
		' below always has a table.
		Dim dtDestination As clsDtlLogTimeOnGround

		Try
			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround]"

			'create the command object
			Using cmd As New SqlCommand(strSql, scConnection, stTransaction)
				' Reading the whole table must finish within 5 seconds, or it fails with a wrapped
				' timeout.
				cmd.CommandTimeout = 5

				'create the adapter
				Using da As New SqlDataAdapter(cmd)
					'create the datatable
					dtDestination = New clsDtlLogTimeOnGround()

					'fill the datatable
					da.Fill(dtDestination)
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		' The table is created outside a Using block because it is handed back, so the caller owns
		' it and disposes of it. It is empty, not Nothing, when the table has no rows.
		Return (dtDestination)
	End Function
	''' <summary>Gets all rows from the 'lLogTimeOnGround' table.</summary>
	''' <param name="strOrderBy">Sort command.</param>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <returns>A datatable containing the requested rows.</returns>
	''' <exception cref="System.ApplicationException">No database connection.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction) As clsDtlLogTimeOnGround
		Dim dtDestination As clsDtlLogTimeOnGround

		Try
			' strOrderBy is appended as raw SQL text, e.g. "[LogTimestamp] DESC, [LogBenchCount]".
			' It must be a valid ORDER BY list; an empty or malformed string fails at the server
			' and arrives as an ApplicationException.
			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround] ORDER BY " + strOrderBy

			'create the command object
			Using cmd As New SqlCommand(strSql, scConnection, stTransaction)
				cmd.CommandTimeout = 5

				'create the adapter
				Using da As New SqlDataAdapter(cmd)
					'create the datatable
					dtDestination = New clsDtlLogTimeOnGround()

					'fill the datatable
					da.Fill(dtDestination)
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		' Returns an empty table when no rows exist. The caller owns it.
		Return (dtDestination)
	End Function
	''' <summary>Gets an arbitrary set of rows from the 'lLogTimeOnGround' table based on a complex where condition.</summary>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="aspParams">Parameters used to build the where condition.  Parameter names should match column names.  Joined with the 'AND' keyword.</param>
	''' <returns>A datatable containing the requested rows.</returns>
	''' <exception cref="System.ApplicationException">Bad input.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	''' <remarks>As long as there are no field value type mismatches, this function won't fail because of the complex condition.</remarks>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogTimeOnGround
		Dim dtDestination As clsDtlLogTimeOnGround

		Try
			'build the list of where conditionals 
			Dim strWhereAndParts As New List(Of String)()
			' Each parameter adds one equality condition, all joined with AND. The parameter names
			' double as column names.
			For Each spParam In aspParams
				'make sure the parameter name has the leading '@'
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If

				'add the parameter to the where clauses
				strWhereAndParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround]"

			'if there are any where conditionals, then tack them on to the end of the sql command string
			'where conditions are separated using the 'AND' keyword.
			If (strWhereAndParts.Count > 0) Then
				' With no parameters this returns every row, the same as the parameterless
				' overload.
				strSql += " WHERE " + Join(strWhereAndParts.ToArray(), " AND ")
			End If

			'create the command object
			Using cmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				cmd.CommandTimeout = 5

				'add the parameters to the command object
				cmd.Parameters.AddRange(aspParams)

				'create the adapter
				Using da As New SqlClient.SqlDataAdapter(cmd)
					'create the datatable
					dtDestination = New clsDtlLogTimeOnGround()

					'fill the datatable
					da.Fill(dtDestination)
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		' Returns an empty table when no rows match. The caller owns it.
		Return (dtDestination)
	End Function
	''' <summary>Gets an arbitrary set of rows from the 'lLogTimeOnGround' table based on a complex where condition.</summary>
	''' <param name="strOrderBy">Sort command.</param>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="aspParams">Parameters used to build the where condition.  Parameter names should match column names.  Joined with the 'AND' keyword.</param>
	''' <returns>A datatable containing the requested rows.</returns>
	''' <exception cref="System.ApplicationException">Bad input.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	''' <remarks>As long as there are no field value type mismatches, this function won't fail because of the complex condition.</remarks>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogTimeOnGround
		Dim dtDestination As clsDtlLogTimeOnGround

		Try
			'build the list of where conditionals 
			Dim strWhereAndParts As New List(Of String)()
			For Each spParam In aspParams
				'make sure the parameter name has the leading '@'
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If

				'add the parameter to the where clauses
				strWhereAndParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround]"

			'if there are any where conditionals, then tack them on to the end of the sql command string
			'where conditions are separated using the 'AND' keyword.
			If (strWhereAndParts.Count > 0) Then
				strSql += " WHERE " + Join(strWhereAndParts.ToArray(), " AND ")
			End If

			' ORDER BY must come after the WHERE clause, so it is appended only once the
			' conditions are in place. strOrderBy is raw SQL text, as in GetDataTableSort.
			strSql += " ORDER BY " + strOrderBy

			'create the command object
			Using cmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				' Filtering and sorting together must finish within 5 seconds.
				cmd.CommandTimeout = 5

				'add the parameters to the command object
				cmd.Parameters.AddRange(aspParams)

				'create the adapter
				Using da As New SqlClient.SqlDataAdapter(cmd)
					'create the datatable
					dtDestination = New clsDtlLogTimeOnGround()

					'fill the datatable
					da.Fill(dtDestination)
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		' The rows come back in the order given by strOrderBy. The caller owns the table.
		Return (dtDestination)
	End Function
	''' <summary>Gets an arbitrary set of rows from the 'lLogTimeOnGround' table based on a complex where condition that allows for wildcard string matching.</summary>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="aspParams">Parameters used to build the where condition.  All strings are assumed to use wildcards.</param>
	''' <returns>A datatable containing the requested rows.</returns>
	''' <exception cref="System.ApplicationException">Bad input.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	''' <remarks>As long as there are no field value type mismatches, this function won't fail because of the complex condition.</remarks>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogTimeOnGround
		Dim dtDestination As clsDtlLogTimeOnGround

		Try
			'build the list of where conditionals 
			Dim strWhereAndParts As New List(Of String)()
			For Each spParam In aspParams
				'make sure the parameter name has the leading '@'
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If

				'add the parameter to the where clauses
				If (TypeOf spParam.Value Is String) Then
					strWhereAndParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
				Else
					strWhereAndParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
				End If
			Next

			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround]"

			'if there are any where conditionals, then tack them on to the end of the sql command string
			'where conditions are separated using the 'AND' keyword.
			If (strWhereAndParts.Count > 0) Then
				' With no parameters every row is returned, unfiltered.
				strSql += " WHERE " + Join(strWhereAndParts.ToArray(), " AND ")
			End If

			'create the command object
			Using cmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				cmd.CommandTimeout = 5

				'add the parameters to the command object
				cmd.Parameters.AddRange(aspParams)

				'create the adapter
				Using da As New SqlClient.SqlDataAdapter(cmd)
					'create the datatable
					dtDestination = New clsDtlLogTimeOnGround()

					'fill the datatable
					da.Fill(dtDestination)
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		' Returns an empty table when nothing matches. The caller owns it.
		Return (dtDestination)
	End Function
	''' <summary>Gets an arbitrary set of rows from the 'lLogTimeOnGround' table based on a complex where condition that allows for wildcard string matching.</summary>
	''' <param name="strOrderBy">Sort command.</param>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="aspParams">Parameters used to build the where condition.  All strings are assumed to use wildcards.</param>
	''' <returns>A datatable containing the requested rows.</returns>
	''' <exception cref="System.ApplicationException">Bad input.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	''' <remarks>As long as there are no field value type mismatches, this function won't fail because of the complex condition.</remarks>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogTimeOnGround
		Dim dtDestination As clsDtlLogTimeOnGround

		Try
			'build the list of where conditionals 
			Dim strWhereAndParts As New List(Of String)()
			For Each spParam In aspParams
				'make sure the parameter name has the leading '@'
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If

				'add the parameter to the where clauses
				If (TypeOf spParam.Value Is String) Then
					' As in GetDataTableLike, only String values get LIKE, so a numeric column
					' matched against a string value is still compared with LIKE.
					strWhereAndParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
				Else
					strWhereAndParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
				End If
			Next

			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround]"

			'if there are any where conditionals, then tack them on to the end of the sql command string
			'where conditions are separated using the 'AND' keyword.
			If (strWhereAndParts.Count > 0) Then
				strSql += " WHERE " + Join(strWhereAndParts.ToArray(), " AND ")
			End If

			' Appended after the WHERE clause, as SQL requires. strOrderBy is used verbatim as the
			' sort list.
			strSql += " ORDER BY " + strOrderBy

			'create the command object
			Using cmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				cmd.CommandTimeout = 5

				'add the parameters to the command object
				cmd.Parameters.AddRange(aspParams)

				'create the adapter
				Using da As New SqlClient.SqlDataAdapter(cmd)
					'create the datatable
					dtDestination = New clsDtlLogTimeOnGround()

					'fill the datatable
					da.Fill(dtDestination)
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table ""lLogTimeOnGround"": " & _
				ex.Message, ex)
		End Try

		' The caller owns the returned table.
		Return (dtDestination)
	End Function

	''' <summary>Gets a row from the 'lLogTimeOnGround' table based on the primary key.</summary>
	''' <param name="scConnection">Open database connection.</param>
	''' <param name="stTransaction">Database transaction or null.  The transaction must have been started on the provided connection.</param>
	''' <param name="guidLogID">Primary key field.</param>
	''' <returns>A datatable containing the requested row.</returns>
	''' <exception cref="System.ApplicationException">No database connection.</exception>
	''' <exception cref="System.Data.SqlClient.SqlException">Database I/O error.</exception>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
	 ByVal guidLogID As Guid) As clsDtlLogTimeOnGround
		Dim dtDestination As clsDtlLogTimeOnGround

		Try
			' Key lookup that returns a table rather than a row: it holds zero or one row, since
			' LogID is the primary key.
			Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " & _
				"[LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], " & _
				"[LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], " & _
				"[LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID"

			'create the command object
			Using cmd As New SqlCommand(strSql, scConnection, stTransaction)
				cmd.CommandTimeout = 5

				'add the primary key parameter
				cmd.Parameters.AddWithValue("@LogID", guidLogID)

				'create the adapter
				Using da As New SqlDataAdapter(cmd)
					'create the datatable
					dtDestination = New clsDtlLogTimeOnGround()

					'fill the datatable
					da.Fill(dtDestination)
				End Using 'da
			End Using 'cmd
		Catch ohEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table ""lLogTimeOnGround"": " & _
			 ex.Message, ex)
		End Try

		' An empty table, not Nothing, means no row has this LogID.
		Return (dtDestination)
	End Function

#End Region

End Class
