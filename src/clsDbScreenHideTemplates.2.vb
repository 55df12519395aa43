' Reads rows of the ScreenHideTemplates table (TemplateID, TemplateName, TemplateSortOrder) into a
' typed table, a single typed row or a DataSet. Every method follows the same path: build the
' SELECT text, open a fresh connection from g_strConnectionString, run one command with a 5-second
' timeout through a SqlDataAdapter, then dispose adapter, command and connection in nested Finally
' blocks. Filters come either as one TemplateID or as SqlParameters whose names, minus the '@',
' become column names joined with AND; the Like variants switch string values to LIKE. Sort
' variants append an ORDER BY built from CheckOrderBy. Failures other than thread aborts are
' rethrown as ApplicationException with a class-and-method prefix and the original exception as
' inner exception.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Text.RegularExpressions
Partial Friend NotInheritable Class clsDbScreenHideTemplates

	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataRow(ByVal guidTemplateID As System.Guid) As clsDrScreenHideTemplates

		' Returns the first row whose TemplateID matches, or Nothing when no row matches; a
		' database failure never yields Nothing but raises ApplicationException instead.
		Dim drData As clsDrScreenHideTemplates = Nothing
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter
		Dim dtData As clsDtScreenHideTemplates

		Try

			' The ID is bound as @TemplateID rather than concatenated; if several rows ever
			' matched, only Rows(0) is returned and the rest are dropped.
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					' A query running past 5 seconds fails with a SqlException, which the outer
					' Catch wraps like any other error.
					cmdData.CommandTimeout = 5
					' AddWithValue infers the SQL type from the System.Guid value, so the
					' comparison is made as uniqueidentifier.
					cmdData.Parameters.AddWithValue("@TemplateID", guidTemplateID)
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						Try

							daData.Fill(dtData)
							' On an empty result drData keeps its initial Nothing, which is what
							' the caller receives.
							If dtData.Rows.Count > 0 Then
								drData = CType(dtData.Rows(0), clsDrScreenHideTemplates)
							End If

						Finally
							' Runs whether or not Fill succeeds; drData, when set, is the only
							' reference to the filled data that leaves this method.
							If Not dtData Is Nothing Then dtData.Dispose()
						End Try
					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				' Close is reached only on the success path; the Finally below still disposes the
				' connection when Open, Fill or anything between them throws.
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			' For example, a timeout becomes "clsDbScreenHideTemplates.GetDataRow: Error
			' retrieving data from table "ScreenHideTemplates": " followed by the SqlException
			' text, which stays reachable as InnerException.
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return drData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTable() As clsDtScreenHideTemplates

		' Returns every row of the table with no ORDER BY, so row order is whatever the server
		' produces; an empty table comes back as an empty clsDtScreenHideTemplates, not Nothing.
		Dim dtData As clsDtScreenHideTemplates
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		' Reached only when Fill completed, because every failure above leaves through a Throw.
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtScreenHideTemplates

		' Same as the parameterless GetDataTable but sorted by the ORDER BY text that CheckOrderBy
		' returns for strOrderBy.
		Dim dtData As clsDtScreenHideTemplates
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			' The result of CheckOrderBy is concatenated into the SQL text, not bound as a
			' parameter, so whatever it returns is sent to the server as SQL.
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] ORDER BY " & CheckOrderBy(strOrderBy)

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			' The prefix names GetDataTable, so an error logged from this method reads the same as
			' one from the unsorted overloads.
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideTemplates

		' Equality filter built from the caller's parameters: each parameter name without its '@'
		' must equal a column name, and all conditions are joined with AND.
		Dim dtData As clsDtScreenHideTemplates
		Dim lstWhere As List(Of String)
		Dim spData As SqlParameter
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			lstWhere = New List(Of String)
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			' Builds one WHERE condition per parameter, in the order the parameters were passed.
			For Each spData In aspParams
				' The thrown ApplicationException is caught by the outer Catch and wrapped again,
				' giving a message such as "clsDbScreenHideTemplates.GetDataTable: Error
				' retrieving data ...: Parameter name missing leading '@'. Parameter:
				' TemplateName".
				If Not spData.ParameterName.StartsWith("@") Then Throw _
					New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spData.ParameterName)
				' For a parameter named "@TemplateName" this adds "[TemplateName] =
				' @TemplateName"; Trim removes every leading and trailing '@', so "@@TemplateName"
				' gives the same column.
				lstWhere.Add("[" & spData.ParameterName.Trim("@"c) & "] = " & spData.ParameterName)
			Next
			' Two parameters give "... WHERE [TemplateName] = @TemplateName AND
			' [TemplateSortOrder] = @TemplateSortOrder"; with no parameters no WHERE is added and
			' every row is returned.
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					' The parameter objects are attached only after the text is built; the server
					' matches them to the WHERE placeholders by name, so each name must appear
					' exactly as written in the condition.
					cmdData.Parameters.AddRange(aspParams)
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideTemplates

		' Combines the equality filter of GetDataTable(ParamArray) with an ORDER BY taken from
		' CheckOrderBy(strOrderBy).
		Dim dtData As clsDtScreenHideTemplates
		Dim lstWhere As List(Of String)
		Dim spData As SqlParameter
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			lstWhere = New List(Of String)
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			For Each spData In aspParams
				If Not spData.ParameterName.StartsWith("@") Then Throw _
					New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spData.ParameterName)
				lstWhere.Add("[" & spData.ParameterName.Trim("@"c) & "] = " & spData.ParameterName)
			Next
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			' Appended after the optional WHERE because SQL requires ORDER BY to follow it; with
			' no parameters the query is simply the full table sorted.
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					cmdData.Parameters.AddRange(aspParams)
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			' Prefix also names GetDataTable rather than this method.
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideTemplates

		' Pattern filter: string-valued parameters are compared with LIKE and all others with =,
		' joined with AND.
		Dim dtData As clsDtScreenHideTemplates
		Dim lstWhere As List(Of String)
		Dim spData As SqlParameter
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			lstWhere = New List(Of String)
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			For Each spData In aspParams
				If Not spData.ParameterName.StartsWith("@") Then Throw _
					New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spData.ParameterName)
				' The choice rests on the runtime type of Value: "Def%" for @TemplateName gives
				' "[TemplateName] LIKE @TemplateName", while 3 for @TemplateSortOrder gives
				' "[TemplateSortOrder] = @TemplateSortOrder"; a DBNull.Value is not a String and
				' takes the = branch.
				If TypeOf spData.Value Is String Then
					' No wildcards are added here, so a string without % or _ matches like plain
					' equality under LIKE rules.
					lstWhere.Add("[" & spData.ParameterName.Trim("@"c) & "] LIKE " & spData.ParameterName)
				Else
					lstWhere.Add("[" & spData.ParameterName.Trim("@"c) & "] = " & spData.ParameterName)
				End If
			Next
			' With no parameters the query has no WHERE and returns every row.
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					cmdData.Parameters.AddRange(aspParams)
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideTemplates

		' Same LIKE/= filter as GetDataTableLike, followed by the ORDER BY from
		' CheckOrderBy(strOrderBy).
		Dim dtData As clsDtScreenHideTemplates
		Dim lstWhere As List(Of String)
		Dim spData As SqlParameter
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			lstWhere = New List(Of String)
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			For Each spData In aspParams
				If Not spData.ParameterName.StartsWith("@") Then Throw _
					New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spData.ParameterName)
				' Same rule as GetDataTableLike: only values whose runtime type is String become
				' LIKE conditions.
				If TypeOf spData.Value Is String Then
					lstWhere.Add("[" & spData.ParameterName.Trim("@"c) & "] LIKE " & spData.ParameterName)
				Else
					lstWhere.Add("[" & spData.ParameterName.Trim("@"c) & "] = " & spData.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			' Added after the WHERE clause, whether or not any conditions were built.
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					cmdData.Parameters.AddRange(aspParams)
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTable(ByVal guidTemplateID As System.Guid) As clsDtScreenHideTemplates

		' Unlike GetDataRow, returns the whole filled table, which is empty rather than Nothing
		' when no TemplateID matches.
		Dim dtData As clsDtScreenHideTemplates
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					' Bound the same way as in GetDataRow, so the SQL type is inferred from the
					' Guid.
					cmdData.Parameters.AddWithValue("@TemplateID", guidTemplateID)
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidTemplateID As System.Guid) As clsDtScreenHideTemplates

		' TemplateID filter plus ORDER BY; the sort only orders the rows matching that one ID.
		Dim dtData As clsDtScreenHideTemplates
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			' WHERE precedes the ORDER BY text returned by CheckOrderBy, which is concatenated
			' rather than bound.
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID ORDER BY " & CheckOrderBy(strOrderBy)

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					cmdData.Parameters.AddWithValue("@TemplateID", guidTemplateID)
					daData = New SqlDataAdapter(cmdData)
					Try

						dtData = New clsDtScreenHideTemplates
						daData.Fill(dtData)

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dtData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSet() As DataSet

		' Returns a new DataSet holding one DataTable named "ScreenHideTemplates" with every row,
		' unsorted, instead of the typed table.
		Dim dsData As DataSet
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					daData = New SqlDataAdapter(cmdData)
					Try

						dsData = New DataSet
						' The table name given here is the name callers use to find the table in
						' dsData.Tables.
						daData.Fill(dsData, "ScreenHideTemplates")

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dsData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

		' Same as GetDataSet, but with the ORDER BY taken from CheckOrderBy(strOrderBy).
		Dim dsData As DataSet
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] ORDER BY " & CheckOrderBy(strOrderBy)

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					daData = New SqlDataAdapter(cmdData)
					Try

						dsData = New DataSet
						' Same table name as in GetDataSet, so callers can read either result the
						' same way.
						daData.Fill(dsData, "ScreenHideTemplates")

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			' Prefix names GetDataSet, shared with the unsorted overload.
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dsData

	End Function
	'------------------------------------------------------------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' DataSet form of GetDataTable(ParamArray): same equality-only WHERE built from parameter
		' names, result placed in a table named "ScreenHideTemplates".
		Dim dsData As DataSet
		Dim lstWhere As List(Of String)
		Dim spData As SqlParameter
		Dim strSelect As String
		Dim cnData As SqlConnection
		Dim cmdData As SqlCommand
		Dim daData As SqlDataAdapter

		Try

			lstWhere = New List(Of String)
			strSelect = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			For Each spData In aspParams
				' A name without a leading '@' aborts before any connection is opened, and the
				' error is wrapped with the GetDataSet prefix.
				If Not spData.ParameterName.StartsWith("@") Then Throw _
					New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spData.ParameterName)
				' As in GetDataTable(ParamArray), "@TemplateID" becomes "[TemplateID] =
				' @TemplateID"; string values are compared with =, never LIKE.
				lstWhere.Add("[" & spData.ParameterName.Trim("@"c) & "] = " & spData.ParameterName)
			Next
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			cnData = New SqlConnection(g_strConnectionString)
			Try

				cnData.Open()
				cmdData = New SqlCommand(strSelect, cnData)
				Try

					cmdData.CommandTimeout = 5
					' Attached after the WHERE text is final, so every placeholder in it has a
					' matching parameter.
					cmdData.Parameters.AddRange(aspParams)
					daData = New SqlDataAdapter(cmdData)
					Try

						dsData = New DataSet
						' With no parameters this fills the full table, the same as GetDataSet().
						daData.Fill(dsData, "ScreenHideTemplates")

					Finally
						If Not daData Is Nothing Then daData.Dispose()
					End Try
				Finally
					If Not cmdData Is Nothing Then cmdData.Dispose()
				End Try
				cnData.Close()
			Finally
				If Not cnData Is Nothing Then cnData.Dispose()
			End Try
		Catch eCatch As ThreadAbortException
			Throw
		Catch eCatch As Exception
			Throw New System.ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & eCatch.Message, eCatch)
		End Try
		Return dsData

	End Function

End Class
