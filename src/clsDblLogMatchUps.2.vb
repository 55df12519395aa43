' Reads rows of the lLogMatchUps table, always the same eleven columns, into either a
' clsDtlLogMatchUps object or a new DataSet. Each method opens its own connection from
' g_strConnectionString, runs one SELECT with a five-second timeout, fills a fresh result through
' a SqlDataAdapter and closes the connection. The methods share nothing but that connection
' string, so they can be called in any order. Filters come either from a LogID Guid or from a
' ParamArray of SqlParameter objects whose names, minus the '@', become column names joined with
' AND. The "Like" variants compare string values with LIKE, and the "Sort" variants append the
' caller's ORDER BY text as given.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblLogMatchUps

	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtlLogMatchUps

		' Assigned only inside the Try, but every path that reaches the Return has assigned it,
		' because any failure leaves the function by a Throw.
		Dim dtlLogMatchUps As clsDtlLogMatchUps

		Try
			' Holds one "[Column] op @Name" condition per parameter, in the order the caller
			' passed them.
			Dim strParamWhere As New List(Of String)
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

			' Build WHERE clause from list of params
			For Each spParameter As SqlParameter In aspParams
				' The check runs before any connection is opened. Because it sits inside the Try,
				' the general handler below wraps this exception a second time.
				If Not (spParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' A Nothing or DBNull value is not a String, so it falls to the "=" branch, as do
				' Guids, numbers and dates.
				If TypeOf spParameter.Value Is String Then
					' Trim strips '@' from both ends, so "@LogAction" becomes "[LogAction] LIKE
					' @LogAction". The parameter name must therefore also be a column name of
					' lLogMatchUps. The caller supplies any wildcards inside the value.
					strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
				Else
					strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
				End If
			Next spParameter

			' Append WHERE clause to SQL statement
			If strParamWhere.Count > 0 Then
				' With three conditions this yields "WHERE a AND b AND c". A row must satisfy
				' every parameter, and no OR form is possible.
				strQuery &= " WHERE " & Join(strParamWhere.ToArray, " AND ")
			End If

			' ORDER BY must follow the WHERE clause in SQL, so it is appended last. An empty
			' strOrderBy leaves a bare "ORDER BY", which the server rejects, and that failure
			' arrives wrapped in ApplicationException.
			strQuery &= " ORDER BY " & strOrderBy

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					' Five seconds. A query that runs longer fails with a timeout SqlException,
					' which the handler below wraps.
					sqlCommand.CommandTimeout = 5
					' The placeholders written into the WHERE text came from these same objects,
					' so every @Name in the query has a matching parameter.
					sqlCommand.Parameters.AddRange(aspParams)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						' A new object is created for each call, so a caller never receives rows
						' left over from an earlier query.
						dtlLogMatchUps = New clsDtlLogMatchUps
						sqlAdapter.Fill(dtlLogMatchUps)
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Keeps the original exception as InnerException and copies its message, so the cause
			' and stack stay visible to callers.
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dtlLogMatchUps

	End Function

#Region "Custom"

	''' <summary>
	''' Returns the rows whose LogID equals the given Guid. A Guid cannot be Nothing, so a filter
	''' value is always sent. The table comes back empty when nothing matches.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal guidLogID As Guid) As clsDtlLogMatchUps

		Dim dtlLogMatchUps As clsDtlLogMatchUps

		Try
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps] WHERE [LogID] = @LogID"
			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' AddWithValue infers the SQL type from the Guid argument, so the comparison
					' is against a uniqueidentifier value.
					sqlCommand.Parameters.AddWithValue("@LogID", guidLogID)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlLogMatchUps = New clsDtlLogMatchUps
						sqlAdapter.Fill(dtlLogMatchUps)
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dtlLogMatchUps

	End Function

	''' <summary>
	''' Same filter as GetDataTable(Guid), with the caller's ORDER BY text appended after the WHERE
	''' clause in the one literal below.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidLogID As Guid) As clsDtlLogMatchUps

		Dim dtlLogMatchUps As clsDtlLogMatchUps

		Try
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps] WHERE [LogID] = @LogID ORDER BY " & strOrderBy
			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddWithValue("@LogID", guidLogID)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dtlLogMatchUps = New clsDtlLogMatchUps
						sqlAdapter.Fill(dtlLogMatchUps)
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dtlLogMatchUps

	End Function

#End Region

	''' <summary>
	''' Loads every row of lLogMatchUps, unfiltered and in server order, into a new DataSet. The
	''' rows sit under the table name "lLogMatchUps", so callers read Tables("lLogMatchUps").
	''' </summary>
	Friend Shared Function GetDataSet() As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"
			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						' Passing the table name makes the adapter name its DataTable
						' "lLogMatchUps" rather than the default "Table".
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

	''' <summary>
	''' Whole table, like GetDataSet(), but sorted by strOrderBy, which is placed in the SQL text as
	''' written.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps] ORDER BY " & strOrderBy
			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			' Built in the same order as the array, so the AND conditions follow the caller's
			' parameter order.
			Dim strParamWhere As New List(Of String)
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

			' Build WHERE clause from list of params
			For Each spParameter As SqlParameter In aspParams
				If Not (spParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' Unlike the Like variants, there is no type test here, so each value is compared
				' with "=".
				strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
			Next spParameter

			' Append WHERE clause to SQL statement
			If strParamWhere.Count > 0 Then
				strQuery &= " WHERE " & Join(strParamWhere.ToArray, " AND ")
			End If

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' Every @Name written into the query text above has a matching parameter in
					' this collection.
					sqlCommand.Parameters.AddRange(aspParams)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

	''' <summary>
	''' Equality filter as in GetDataSet(ParamArray), then ORDER BY strOrderBy. A Guid as the second
	''' argument cannot convert to SqlParameter, so such a call binds to the Guid overload further
	''' down.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strParamWhere As New List(Of String)
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

			' Build WHERE clause from list of params
			For Each spParameter As SqlParameter In aspParams
				If Not (spParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
			Next spParameter

			' Append WHERE clause to SQL statement
			If strParamWhere.Count > 0 Then
				strQuery &= " WHERE " & Join(strParamWhere.ToArray, " AND ")
			End If

			' Appended after the optional WHERE so the clause order is valid whether or not any
			' parameters were given.
			strQuery &= " ORDER BY " & strOrderBy

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strParamWhere As New List(Of String)
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

			' Build WHERE clause from list of params
			For Each spParameter As SqlParameter In aspParams
				If Not (spParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' The choice depends on the runtime type of Value, not on the parameter's
				' SqlDbType, so a string value always gets LIKE.
				If TypeOf spParameter.Value Is String Then
					strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
				Else
					strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
				End If
			Next spParameter

			' Append WHERE clause to SQL statement
			If strParamWhere.Count > 0 Then
				strQuery &= " WHERE " & Join(strParamWhere.ToArray, " AND ")
			End If

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' The parameter objects are the ones the WHERE text was built from, so names
					' and placeholders line up.
					sqlCommand.Parameters.AddRange(aspParams)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

	''' <summary>
	''' Like filtering followed by ORDER BY strOrderBy. This is the DataSet form of
	''' GetDataTableLikeSort, with the result in table "lLogMatchUps".
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strParamWhere As New List(Of String)
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

			' Build WHERE clause from list of params
			For Each spParameter As SqlParameter In aspParams
				If Not (spParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				If TypeOf spParameter.Value Is String Then
					strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
				Else
					strParamWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
				End If
			Next spParameter

			' Append WHERE clause to SQL statement
			If strParamWhere.Count > 0 Then
				strQuery &= " WHERE " & Join(strParamWhere.ToArray, " AND ")
			End If

			' Added after the WHERE block so an empty parameter array still yields "SELECT ...
			' FROM [lLogMatchUps] ORDER BY ...".
			strQuery &= " ORDER BY " & strOrderBy

			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

#Region "Custom"

	''' <summary>
	''' Rows with the given LogID in a DataSet table named "lLogMatchUps". If no row matches, the
	''' DataSet holds that table with zero rows.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal guidLogID As Guid) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps] WHERE [LogID] = @LogID"
			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					' The Guid is bound as a parameter rather than concatenated into the text.
					sqlCommand.Parameters.AddWithValue("@LogID", guidLogID)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

	''' <summary>
	''' Guid filter plus the caller's ORDER BY text, which follows the WHERE clause in the one
	''' literal below.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidLogID As Guid) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps] WHERE [LogID] = @LogID ORDER BY " & strOrderBy
			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddWithValue("@LogID", guidLogID)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

#End Region

	''' <summary>
	''' Runs the same query as GetDataSet(Guid) and differs only in the method name in its error
	''' message. Nothing enforces a single row, so callers should check the row count of
	''' Tables("lLogMatchUps").
	''' </summary>
	Friend Shared Function GetRecord(ByVal guidLogID As Guid) As DataSet

		Dim dsLogMatchUps As DataSet

		Try
			Dim strQuery As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps] WHERE [LogID] = @LogID"
			Using sqlConnection As New SqlConnection(g_strConnectionString)
				sqlConnection.Open()
				Using sqlCommand As New SqlCommand(strQuery, sqlConnection)
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddWithValue("@LogID", guidLogID)
					Using sqlAdapter As New SqlDataAdapter(sqlCommand)
						dsLogMatchUps = New DataSet
						sqlAdapter.Fill(dsLogMatchUps, "lLogMatchUps")
					End Using
				End Using
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The message names GetRecord, so a failure here can be told apart from one in
			' GetDataSet(Guid).
			Throw New ApplicationException("clsDblLogMatchUps.GetRecord: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

		Return dsLogMatchUps

	End Function

End Class
