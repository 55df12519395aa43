' Reads rows of the tTimeOnGround table into the typed table clsDttTimeOnGround and returns either
' that table or its first row as a clsDrtTimeOnGround. Every method starts from the same fixed
' list of 34 columns. Some add a WHERE clause built from the names of the SqlParameters passed in,
' and the sort methods add an ORDER BY that must first pass a regular expression. The command then
' runs through a SqlDataAdapter with a five-second timeout on the caller's connection. Any failure
' comes back as an ApplicationException with the original as its inner exception; the methods
' share no state, so they can be called in any order.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbtTimeOnGround

	''' <summary>
	''' Returns the first row matching every parameter, or Nothing when no row matches. Each
	''' parameter name, minus its '@', must be a column of tTimeOnGround. With no parameters at all
	''' there is no WHERE, so the first row of the whole table comes back, in whatever order the
	''' server returns the rows.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrtTimeOnGround
		'***************************************************
		' This routine retuns a Row from the TimeOnGround.
		'***************************************************
		Dim drTimeOnGround As clsDrtTimeOnGround = Nothing

		Try

			Dim aryWhereConditions As New List(Of String)

			' SqlDataAdapter.Fill matches these columns to the typed table's columns by name, so a
			' name changed here must also change in clsDttTimeOnGround.
			Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			'***************************************************************
			' Build WHERE clause with named parameters to handle Null values
			'***************************************************************
			For Each prmParam As SqlParameter In aspParams

				If Not prmParam.ParameterName.StartsWith("@") Then
					' This is thrown inside the Try, so the general Catch below wraps it again,
					' and the caller sees it as the inner exception of a second
					' ApplicationException.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If

				' Trim removes '@' from both ends, so "@ClubID" becomes the condition "[ClubID] =
				' @ClubID". The column name is taken straight from the parameter name and is not
				' checked against the column list.
				aryWhereConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)

			Next

			If aryWhereConditions.Count > 0 Then
				' Two parameters @ClubID and @PlayerID give " WHERE [ClubID] = @ClubID AND
				' [PlayerID] = @PlayerID". Duplicate names would produce two conditions with the
				' same placeholder, and the server rejects that.
				strSQL &= " WHERE " & Join(aryWhereConditions.ToArray, " AND ")
			End If

			' The connection belongs to the caller and is not disposed here. Fill opens a closed
			' connection for the call and closes it again, but leaves an already open connection
			' open.
			Using cmdSelect As New SqlCommand(strSQL, scConnection)

				'****************************
				' Add Where Params to command
				'****************************
				cmdSelect.CommandTimeout = 5
				' The same SqlParameter objects the caller passed are added to this command, so
				' their names must match the placeholders built above exactly. The timeout just
				' above is five seconds, far below the usual default of thirty, so a slow query
				' fails fast and surfaces through the catch below.
				cmdSelect.Parameters.AddRange(aspParams)

				Using daData As New SqlDataAdapter(cmdSelect)

					Using dtData As New clsDttTimeOnGround

						daData.Fill(dtData)

						If dtData.Rows.Count > 0 Then

							' Any rows after the first are discarded. The cast relies on the typed
							' table creating clsDrtTimeOnGround rows.
							drTimeOnGround = CType(dtData.Rows(0), clsDrtTimeOnGround)

						End If

					End Using

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' Catch clauses are tried in order, so this one must stay above the general catch,
			' otherwise a thread abort would be wrapped like an ordinary error.
			Throw

		Catch excError As Exception
			' Wrapping keeps the server's message in the text and the full exception in
			' InnerException, which callers can inspect.
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)

		End Try

		' Stays Nothing when the query matched no row; a failure never reaches this line because
		' it throws instead.
		Return drTimeOnGround

	End Function

	''' <summary>
	''' Same as the parameter form of GetDataRow, except that string values are compared with LIKE.
	''' For example, a parameter whose value is "Ab%" matches any value starting with "Ab", while a
	''' value with no % or _ behaves like an equality test.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrtTimeOnGround
		'***************************************************
		' This routine retuns a Row from the TimeOnGround.
		'***************************************************
		Dim drTimeOnGround As clsDrtTimeOnGround = Nothing

		Try

			Dim aryWhereConditions As New List(Of String)

			Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			'***************************************************************
			' Build WHERE clause with named parameters to handle Null values
			'***************************************************************
			For Each prmParam As SqlParameter In aspParams

				If Not prmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If

				' A value of Nothing, DBNull or any non-string type is not a String here, so it
				' falls through to the equality comparison.
				If TypeOf prmParam.Value Is String Then
					aryWhereConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
				Else
					aryWhereConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
				End If

			Next

			If aryWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(aryWhereConditions.ToArray, " AND ")
			End If

			Using cmdSelect As New SqlCommand(strSQL, scConnection)

				'****************************
				' Add Where Params to command
				'****************************
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)

				Using daData As New SqlDataAdapter(cmdSelect)

					Using dtData As New clsDttTimeOnGround

						daData.Fill(dtData)

						If dtData.Rows.Count > 0 Then

							drTimeOnGround = CType(dtData.Rows(0), clsDrtTimeOnGround)

						End If

					End Using

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)

		End Try

		Return drTimeOnGround

	End Function

	''' <summary>
	''' Looks up a single row by its key; the query text is fixed, so no parameter names need
	''' checking. Returns Nothing when no row has this ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidTimeOnGroundID As Guid) As clsDrtTimeOnGround
		'***************************************************
		' This routine retuns a Row from the TimeOnGround.
		'***************************************************
		Dim drTimeOnGround As clsDrtTimeOnGround = Nothing

		Try

			Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID"

			Using cmdSelect As New SqlCommand(strSQL, scConnection)

				'****************************
				' Add Where Params to command
				'****************************
				cmdSelect.CommandTimeout = 5
				' AddWithValue infers the SQL type from the Guid, so the comparison is made
				' against a uniqueidentifier value.
				cmdSelect.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)

				Using daData As New SqlDataAdapter(cmdSelect)

					Using dtData As New clsDttTimeOnGround

						daData.Fill(dtData)

						If dtData.Rows.Count > 0 Then

							drTimeOnGround = CType(dtData.Rows(0), clsDrtTimeOnGround)

						End If

					End Using

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)

		End Try

		Return drTimeOnGround

	End Function

	''' <summary>
	''' Returns every row of tTimeOnGround in no guaranteed order. An empty table comes back as an
	''' empty clsDttTimeOnGround, not as Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDttTimeOnGround
		'********************************************
		' This routine retuns a tTimeOnGround table.
		'********************************************
		Dim dtTimeOnGround As clsDttTimeOnGround

		Try

			Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			Using cmdSelect As New SqlCommand(strSQL, scConnection)

				cmdSelect.CommandTimeout = 5

				Using daData As New SqlDataAdapter(cmdSelect)

					' The table is created inside the adapter's Using but is not disposed here,
					' because ownership passes to the caller through the return value.
					dtTimeOnGround = New clsDttTimeOnGround()

					daData.Fill(dtTimeOnGround)

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)

		End Try

		Return dtTimeOnGround

	End Function

	''' <summary>
	''' Returns every row sorted by strOrderBy; the sort text is placed into the SQL only after it
	''' passes the pattern check below.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDttTimeOnGround
		'********************************************
		' This routine retuns a tTimeOnGround table.
		'********************************************
		Dim dtTimeOnGround As clsDttTimeOnGround

		Try

			' ORDER BY text cannot be sent as a parameter, so it is concatenated. Only column
			' names, each optionally followed by ASC or DESC, are let through.
			' "[GameDayID] DESC, [PlayerID]" passes. Nothing or "" fails, so a sort must always be
			' given.
			If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				' The pattern also accepts qualified names such as "[tTimeOnGround].[PlayerID]
				' asc", because of the dotted parts and IgnoreCase. Something like "PlayerID + 1"
				' fails, because '+' is outside the allowed characters. As elsewhere, this
				' exception is rewrapped by the general Catch below.
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			' Because the pattern only checks shape, an ORDER BY naming a column that does not
			' exist passes here and fails on the server instead, arriving as a wrapped
			' SqlException.
			Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] ORDER BY " & strOrderBy

			Using cmdSelect As New SqlCommand(strSQL, scConnection)

				cmdSelect.CommandTimeout = 5

				Using daData As New SqlDataAdapter(cmdSelect)

					dtTimeOnGround = New clsDttTimeOnGround()

					daData.Fill(dtTimeOnGround)

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)

		End Try

		Return dtTimeOnGround

	End Function

	''' <summary>
	''' Returns all rows matching every parameter, with the same name rules as GetDataRow. With no
	''' parameters it returns the whole table, and with no matches it returns an empty table rather
	''' than Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDttTimeOnGround
		'*****************************************************
		' This routine retuns subset of the tTimeOnGround table.
		'*****************************************************
		Dim dtTimeOnGround As clsDttTimeOnGround

		Try

			Dim aryWhereConditions As New List(Of String)

			Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			'***************************************************************
			' Build WHERE clause with named parameters to handle Null values
			'***************************************************************
			For Each prmParam As SqlParameter In aspParams

				If Not prmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If

				' Every condition uses '=', so there is no LIKE matching in this method, even for
				' string values.
				aryWhereConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)

			Next

			If aryWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(aryWhereConditions.ToArray, " AND ")
			End If

			Using cmdSelect As New SqlCommand(strSQL, scConnection)

				'****************************
				' Add Where Params to command
				'****************************
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)

				Using daData As New SqlDataAdapter(cmdSelect)

					dtTimeOnGround = New clsDttTimeOnGround()

					daData.Fill(dtTimeOnGround)

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)

		End Try

		Return dtTimeOnGround

	End Function

	''' <summary>
	''' Combines the filtered query with a checked sort. The WHERE is built first and the ORDER BY
	''' appended last, because SQL requires ORDER BY to follow the WHERE clause.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDttTimeOnGround
		'*****************************************************
		' This routine retuns subset of the tTimeOnGround table.
		'*****************************************************
		Dim dtTimeOnGround As clsDttTimeOnGround

		Try

			Dim aryWhereConditions As New List(Of String)

			Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			'***************************************************************
			' Build WHERE clause with named parameters to handle Null values
			'***************************************************************
			For Each prmParam As SqlParameter In aspParams

				If Not prmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If

				aryWhereConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)

			Next

			If aryWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(aryWhereConditions.ToArray, " AND ")
			End If

			' This is the same check as the unfiltered sort, and Nothing or empty text
			' is rejected here too.
			If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				' The parameter names have already been validated by this point, so a bad
				' parameter name is reported before a bad sort text.
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			' Only text that matched the pattern above reaches this concatenation; the filter
			' values themselves still travel as parameters.
			strSQL &= " ORDER BY " & strOrderBy

			Using cmdSelect As New SqlCommand(strSQL, scConnection)

				'****************************
				' Add Where Params to command
				'****************************
				cmdSelect.CommandTimeout = 5
				' The parameters are attached after all the text is built; the ORDER BY contains
				' no placeholders, so only the WHERE placeholders need matching parameters.
				cmdSelect.Parameters.AddRange(aspParams)

				Using daData As New SqlDataAdapter(cmdSelect)

					dtTimeOnGround = New clsDttTimeOnGround()

					daData.Fill(dtTimeOnGround)

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)

		End Try

		' Always a filled table here, possibly empty; an exception leaves the method through the
		' catch above before this line.
		Return dtTimeOnGround

	End Function

End Class
