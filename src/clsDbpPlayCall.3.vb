Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpPlayCall

#Region " Custom Methods "

#Region " Get "

	''' <summary>
	''' This method retrieves all records without sort.
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks>When using named parameters, this method will execute an exact match database search on all fields.</remarks>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' Exact-match search on whichever columns the parameters name. Returns a DataSet with one
		' table, "pPlayCall", which is empty when nothing matches. Each query gets five seconds
		' before it times out. The caller's SqlParameter objects are added to this command's
		' collection. A SqlParameter can belong to only one collection, so the same instances
		' should not be passed to a second call.
		Try

			' Local variables.
			Dim lstrSql As New List(Of String)
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"
			Dim spParam As SqlParameter

			' If SqlParameters are specified then build WHERE clause.
			For Each spParam In aspParams
				' The parameter name is used as both the column name and the placeholder, so
				' "@PlayCallIsActive" becomes "[PlayCallIsActive] = @PlayCallIsActive". A name
				' without the leading "@" would not bind, so it is rejected before any SQL is
				' built.
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading " & _
						"'@'. Parameter: " & spParam.ParameterName)
				' Trim removes every leading and trailing "@", which leaves the bare column name
				' inside the brackets. That name is spliced into the SQL text, so it must name a
				' column of pPlayCall or the query fails on the server.
				lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
					spParam.ParameterName)
			Next
			' With no parameters, no WHERE clause is added and every row is returned. With several
			' parameters, the conditions are joined with AND, so every one must hold.
			If (lstrSql.Count > 0) Then _
				lstrSqlBase = lstrSqlBase & " WHERE " & _
					Join(lstrSql.ToArray, " AND ")

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameter.
					' If the optional SqlParameter[] array was specified, add them to 
					' the query.
					scmData.Parameters.AddRange(aspParams)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetDataSet = New DataSet
						' The table name sets the key callers use, as in Tables("pPlayCall").
						sdaData.Fill(GetDataSet, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' This handler comes before the general one, so a thread abort passes through
			' unwrapped instead of becoming an ApplicationException.
			Throw

		Catch ex As Exception
			' Every other failure, including a timeout or an unknown column, is rethrown with the
			' original kept as InnerException.
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves all records with sort.
	''' </summary>
	''' <param name="strOrderBy">String</param>
	''' <returns>DataSet</returns>
	''' <remarks>When using named parameters, this method will execute an exact match database search on all fields.</remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' Same exact-match filter as GetDataSet, plus an ORDER BY clause taken from the caller as
		' raw text.
		Try

			' Local variables.
			Dim lstrSql As New List(Of String)
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"
			Dim spParam As SqlParameter

			' If SqlParameters are specified then build WHERE clause.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading " & _
						"'@'. Parameter: " & spParam.ParameterName)
				lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
					spParam.ParameterName)
			Next
			If (lstrSql.Count > 0) Then _
				lstrSqlBase = lstrSqlBase & " WHERE " & _
					Join(lstrSql.ToArray, " AND ")

			' Add sort information.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then _
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			' Only word characters, whitespace, square brackets, commas and dots pass the check
			' above, as in "[PlayCallDescription] DESC, [PlayCallID]". A quote, semicolon or
			' parenthesis throws before the database is contacted. That throw happens inside the
			' Try, so the handler below wraps it like any other error.
			If strOrderBy IsNot Nothing AndAlso strOrderBy.Trim().Length > 0 Then _
				lstrSqlBase = lstrSqlBase & " ORDER BY " & strOrderBy

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameter.
					' If the optional SqlParameter[] array was specified, add them to 
					' the query.
					scmData.Parameters.AddRange(aspParams)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetDataSetSort = New DataSet
						sdaData.Fill(GetDataSetSort, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves all records without sort.
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks>When using named parameters, this method will execute an exact match database search on all fields.</remarks>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' String values are compared with LIKE, so the caller supplies any wildcards. For example,
		' Value "Blitz%" matches descriptions starting with "Blitz", and a string with no wildcard
		' must match the whole value. All other values use "=".
		Try

			' Local variables.
			Dim lstrSql As New List(Of String)
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"
			Dim spParam As SqlParameter

			' If SqlParameters are specified then build WHERE clause.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading " & _
						"'@'. Parameter: " & spParam.ParameterName)
				' Only a .NET String takes LIKE. A SqlString value, or a Value of Nothing or
				' DBNull, is not a String and falls to "=".
				If TypeOf(spParam.Value) Is String Then
					lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
						spParam.ParameterName)
				Else
					lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
						spParam.ParameterName)
				End If
			Next
			If (lstrSql.Count > 0) Then _
				lstrSqlBase = lstrSqlBase & " WHERE " & _
					Join(lstrSql.ToArray, " AND ")

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameter.
					' If the optional SqlParameter[] array was specified, add them to 
					' the query.
					scmData.Parameters.AddRange(aspParams)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetDataSetLike = New DataSet
						sdaData.Fill(GetDataSetLike, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves all records with sort.
	''' </summary>
	''' <param name="strOrderBy">String</param>
	''' <returns>DataSet</returns>
	''' <remarks>When using named parameters, this method will execute an exact match database search on all fields.</remarks>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' LIKE filtering as in GetDataSetLike, plus the checked ORDER BY from GetDataSetSort.
		Try

			' Local variables.
			Dim lstrSql As New List(Of String)
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"
			Dim spParam As SqlParameter

			' If SqlParameters are specified then build WHERE clause.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading " & _
						"'@'. Parameter: " & spParam.ParameterName)
				If TypeOf(spParam.Value) Is String Then
					lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
						spParam.ParameterName)
				Else
					lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
						spParam.ParameterName)
				End If
			Next
			If (lstrSql.Count > 0) Then _
				lstrSqlBase = lstrSqlBase & " WHERE " & _
					Join(lstrSql.ToArray, " AND ")

			' Add sort information.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then _
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			If strOrderBy IsNot Nothing AndAlso strOrderBy.Trim().Length > 0 Then _
				lstrSqlBase = lstrSqlBase & " ORDER BY " & strOrderBy

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameter.
					' If the optional SqlParameter[] array was specified, add them to 
					' the query.
					scmData.Parameters.AddRange(aspParams)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetDataSetLikeSort = New DataSet
						sdaData.Fill(GetDataSetLikeSort, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves a single record based on the primary key without sort.
	''' </summary>
	''' <param name="guidPlayCallID">Guid containing the PlayCallID of the record to retrieve.</param>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Friend Shared Function GetDataSet(ByVal guidPlayCallID As Guid) As DataSet

		' Key lookup. A Guid that matches no row gives an empty "pPlayCall" table, not an error.
		Try

			' Local variables.
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall] " & _
						"WHERE [PlayCallID] = @PlayCallID"

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameters.
					scmData.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetDataSet = New DataSet
						sdaData.Fill(GetDataSet, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves a single record based on the primary key with sort.
	''' </summary>
	''' <param name="strOrderBy">String</param>
	''' <param name="guidPlayCallID">Guid containing the PlayCallID of the record to retrieve.</param>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
			ByVal guidPlayCallID As Guid) As DataSet

		Try

			' Local variables.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then _
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			' The sort text is checked before it is appended, so a rejected expression never
			' reaches the SQL string.
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall] " & _
						"WHERE [PlayCallID] = @PlayCallID" & _
							If(strOrderBy IsNot Nothing AndAlso strOrderBy.Trim().Length > 0, " ORDER BY " & strOrderBy, "")

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameters.
					scmData.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetDataSetSort = New DataSet
						sdaData.Fill(GetDataSetSort, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves a single record based on the primary key.
	''' </summary>
	''' <param name="guidPlayCallID">Guid containing the PlayCallID of the record to retrieve.</param>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Friend Shared Function GetRecord(ByVal guidPlayCallID As Guid) As DataSet

		' Runs the same query as GetDataSet(Guid), but failures are reported under the GetRecord
		' name.
		Try

			' Local variables.
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall] " & _
						"WHERE [PlayCallID] = @PlayCallID"

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameters.
					scmData.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetRecord = New DataSet
						sdaData.Fill(GetRecord, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetRecord: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves all records without sort.
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks>When using named parameters, this method will execute an exact match database search on all fields.</remarks>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' Applies the same exact-match filter as GetDataSet with parameters.
		Try

			' Local variables.
			Dim lstrSql As New List(Of String)
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"
			Dim spParam As SqlParameter

			' If SqlParameters are specified then build WHERE clause.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading " & _
						"'@'. Parameter: " & spParam.ParameterName)
				lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
					spParam.ParameterName)
			Next
			If (lstrSql.Count > 0) Then _
				lstrSqlBase = lstrSqlBase & " WHERE " & _
					Join(lstrSql.ToArray, " AND ")

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameter.
					' If the optional SqlParameter[] array was specified, add them to 
					' the query.
					scmData.Parameters.AddRange(aspParams)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetRecord = New DataSet
						sdaData.Fill(GetRecord, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetRecord: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves all records without sort.
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks>When using named parameters, string values are matched with LIKE and all other values exactly.</remarks>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' Applies the same pattern filter as GetDataSetLike.
		Try

			' Local variables.
			Dim lstrSql As New List(Of String)
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"
			Dim spParam As SqlParameter

			' If SqlParameters are specified then build WHERE clause.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading " & _
						"'@'. Parameter: " & spParam.ParameterName)
				If TypeOf(spParam.Value) Is String Then
					lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
						spParam.ParameterName)
				Else
					lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
						spParam.ParameterName)
				End If
			Next
			If (lstrSql.Count > 0) Then _
				lstrSqlBase = lstrSqlBase & " WHERE " & _
					Join(lstrSql.ToArray, " AND ")

			' Define Connection object to retrieve the dataset.
			Using scnData As New SqlConnection(g_strConnectionString)

				' Open the connection.
				scnData.Open()

				' Define the Command for retrieving the dataset.
				Using scmData As New SqlCommand(lstrSqlBase, scnData)

					' Set command timeout.
					scmData.CommandTimeout = 5

					' Add parameter.
					' If the optional SqlParameter[] array was specified, add them to 
					' the query.
					scmData.Parameters.AddRange(aspParams)

					' Fill the dataset.
					Using sdaData As New SqlDataAdapter(scmData)

						' Create the DataSet object.
						GetRecordLike = New DataSet
						sdaData.Fill(GetRecordLike, "pPlayCall")

					End Using

				End Using

				' Close the connection.
				scnData.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetRecord: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves the first record without sort.
	''' </summary>
	''' <returns>clsDbpPlayCall.clsDrpPlayCall</returns>
	''' <remarks></remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrpPlayCall

		' The caller owns the connection, and this method never opens or closes it itself.
		' SqlDataAdapter.Fill opens a closed connection for the call and closes it again, and it
		' leaves an already open connection open. Returns Nothing when no row comes back.
		Try

			' Local variables.
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"

			' Define Command for retrieving the data table.
			Using scmData As New SqlCommand(lstrSqlBase, scConnection)

				' Set command timeout.
				scmData.CommandTimeout = 5

				' Fill the data table.
				Using sdaData As New SqlDataAdapter(scmData)

					Using dtpData As New clsDbpPlayCall.clsDtpPlayCall

						' Fill the data table.
						sdaData.Fill(dtpData)

						' Search for record.
						If dtpData.Rows.Count > 0 Then
							' With no ORDER BY, which row comes first is up to the server. The
							' DataRow becomes the typed clsDrpPlayCall through an implicit
							' conversion that Option Strict Off permits.
							GetDataRow = dtpData.Rows(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataRow: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' This method retrieves the first record matching the parameters without sort.
	''' </summary>
	''' <returns>clsDbpPlayCall.clsDrpPlayCall</returns>
	''' <remarks></remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDrpPlayCall

		' Exact-match filter as in GetDataSet, run on the caller's connection. Returns the first
		' match, or Nothing when there is none.
		Try

			' Define variables.
			Dim lstrSql As New List(Of String)
			Dim lstrSqlBase As String =
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
					"FROM [pPlayCall]"
			Dim spParam As SqlParameter

			' If SqlParameters are specified then build WHERE clause.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading " & _
						"'@'. Parameter: " & spParam.ParameterName)
				lstrSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
					spParam.ParameterName)
			Next
			If (lstrSql.Count > 0) Then _
				lstrSqlBase = lstrSqlBase & " WHERE " & _
					Join(lstrSql.ToArray, " AND ")

			' Create the Command object.
			Using scmData As New SqlCommand(lstrSqlBase, scConnection)

				' Set command timeout.
				scmData.CommandTimeout = 5

				' Add parameters.
				scmData.Parameters.AddRange(aspParams)

				' Define the Data Adapter.
				Using sdaData As New SqlDataAdapter(scmData)

					' Define the Data Table.
					Using dtpData As New clsDbpPlayCall.clsDtpPlayCall

						' Load the Data Table.
						sdaData.Fill(dtpData)

						' Search for record.
						If dtpData.Rows.Count > 0 Then
							' Only the first matching row is returned. Any further matches are
							' still read into the table and then dropped.
							GetDataRow = dtpData.Rows(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataRow: " & _
				"Error retrieving data from table ""pPlayCall"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region

#End Region

End Class
