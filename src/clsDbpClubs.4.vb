Partial Friend NotInheritable Class clsDbpClubs
	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the specified parameters sorted by the specified column.
	''' </summary>
	''' <param name="aspParams">Parameters to the SELECT SQL.</param>
	''' <param name="strOrderBy">SQL order by clause without the ORDER BY words.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer.</remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			'Build the SQL SELECT statement
			Dim aList As New List(Of String)
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			For Each oParam As SqlClient.SqlParameter In aspParams
				' The name is written into the SQL text as the placeholder, so it must start with
				' '@' or the placeholder would not bind. The check runs before anything is sent to
				' the server.
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' Each parameter name is also used as the column name. "@ClubName" becomes
				' "[ClubName] = @ClubName", so a name that is not a pClubs column fails when the
				' command runs. Trim removes every leading and trailing '@'.
				aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & oParam.ParameterName)
			Next
			' Clauses are joined with AND, so a row must satisfy every parameter. With no
			' parameters there is no WHERE and every row of pClubs is returned. Two parameters
			' with the same name declare the same variable twice, so the command fails.
			If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			'Only allow column names, commas and sort directions in the ORDER BY clause
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
				' The pattern allows only column names, each optionally followed by ASC or DESC,
				' separated by commas. For example, "[ClubName] DESC, ClubLocation" passes, but a semicolon,
				' quote, dash or other word fails. An empty clause fails because the pattern needs at least
				' one column name. A null clause makes IsMatch throw, and that is wrapped below.
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If
			strSQL &= " ORDER BY " & strOrderBy
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					' The timeout is in seconds. A query that runs longer raises an SqlException,
					' which is wrapped below like any other failure.
					scCommand.CommandTimeout = 5
					' The caller's own parameter objects are added. An SqlParameter can belong to
					' only one parameter collection at a time, so these instances cannot then be
					' added to another command.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						' The table is named "pClubs" in the set, so callers look it up by that
						' name. When nothing matches, the table is still added but has no rows.
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			' A thread abort is rethrown unwrapped so it is not reported as a data error.
			Throw
		Catch ex As Exception
			' Every other failure is wrapped, with the original kept as InnerException. This
			' includes the ApplicationExceptions thrown above for a bad name or clause.
			Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		' Every failure path throws, so when this line is reached the data set has been filled.
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the specified parameters using the LIKE contstruct.
	''' </summary>
	''' <param name="aspParams">Parameters to the SELECT SQL.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer. All Strings parameters must include a leading and trailing <c>%</c> wildcard.</remarks>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			Dim aList As New List(Of String)
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			For Each oParam As SqlClient.SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' String values are matched with LIKE, so the caller supplies the wildcards, e.g.
				' "%Hawk%". A string without '%' matches like "=" except for '_' and bracket
				' patterns. Values that are not strings, including Nothing or DBNull, are compared
				' with "=".
				If TypeOf (oParam.Value) Is String Then
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & oParam.ParameterName)
				Else
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & oParam.ParameterName)
				End If
			Next
			' Same AND joining as the exact-match query. With no parameters the whole table is
			' returned.
			If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the specified parameters using the LIKE contstruct sorted by the specified column.
	''' </summary>
	''' <param name="aspParams">Parameters to the SELECT SQL.</param>
	''' <param name="strOrderBy">SQL order by clause without the ORDER BY words.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer. All String parameters must include a leading and trailing <c>%</c> wildcard.</remarks>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			'Build the SQL SELECT statement
			Dim aList As New List(Of String)
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			For Each oParam As SqlClient.SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' String values use LIKE and need caller-supplied wildcards. Other values use "=".
				If TypeOf (oParam.Value) Is String Then
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & oParam.ParameterName)
				Else
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & oParam.ParameterName)
				End If
			Next
			If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			'Only allow column names, commas and sort directions in the ORDER BY clause
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If
			' The clause was checked against the pattern above before being appended.
			strSQL &= " ORDER BY " & strOrderBy
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the on the primary key.
	''' </summary>
	''' <param name="guidClubID">Primary key of the "pClubs" table to retrieve.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer.</remarks>
	Friend Shared Function GetDataSet(ByVal guidClubID As System.Guid) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			'Build the SQL SELECT statement
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] WHERE [ClubID] = @ClubID"
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.CommandTimeout = 5
					' AddWithValue takes its type from the Guid, so ClubID is compared as a
					' uniqueidentifier.
					scCommand.Parameters.AddWithValue("@ClubID", guidClubID)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the on the primary key sorted by the specified column.
	''' </summary>
	''' <param name="guidClubID">Primary key of the "pClubs" table to retrieve.</param>
	''' <param name="strOrderBy">SQL order by clause without the ORDER BY words.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer.</remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidClubID As System.Guid) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			'Only allow column names, commas and sort directions in the ORDER BY clause
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
				' In this overload the clause is checked before the statement is built. The same
				' clauses are allowed as in the parameter overloads.
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If
			'Build the SQL SELECT statement
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] WHERE [ClubID] = @ClubID" & " ORDER BY " & strOrderBy
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.CommandTimeout = 5
					' The key is the only parameter. The sort clause only orders the rows that
					' match it.
					scCommand.Parameters.AddWithValue("@ClubID", guidClubID)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the on the primary key.
	''' </summary>
	''' <param name="guidClubID">Primary key of the "pClubs" table to retrieve.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer.</remarks>
	Friend Shared Function GetRecord(ByVal guidClubID As System.Guid) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			'Build the SQL SELECT statement
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] WHERE [ClubID] = @ClubID"
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddWithValue("@ClubID", guidClubID)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetRecord: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the specified parameters.
	''' </summary>
	''' <param name="aspParams">Parameters to the SELECT SQL.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer.</remarks>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			'Build the SQL SELECT statement
			Dim aList As New List(Of String)
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			For Each oParam As SqlClient.SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' Exact matches only. Each parameter name must equal a pClubs column name after
				' the '@' is removed.
				aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & oParam.ParameterName)
			Next
			If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetRecord: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>System.Data.DataSet</c> from "pClubs" using the specified parameters using the LIKE contstruct.
	''' </summary>
	''' <param name="aspParams">Parameters to the SELECT SQL.</param>
	''' <returns>Populated <c>System.Data.DataSet</c>; null on error.</returns>
	''' <remarks>Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer. All Strings parameters must include a leading and trailing <c>%</c> wildcard.</remarks>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Dim dsDataSet As DataSet = Nothing
		Try
			Dim aList As New List(Of String)
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			For Each oParam As SqlClient.SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' String values use LIKE and need caller-supplied wildcards. Other values use "=".
				If TypeOf (oParam.Value) Is String Then
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & oParam.ParameterName)
				Else
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & oParam.ParameterName)
				End If
			Next
			If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			'Retrieve the new DataSet
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsDataSet = New DataSet
						sdaDataAdapter.Fill(dsDataSet, "pClubs")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetRecord: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return dsDataSet
	End Function

	''' <summary>
	''' Returns a populated <c>clsDrpClubs</c> for the first row of "pClubs" using an existing <c>SqlConnection</c> and no parameters.
	''' </summary>
	''' <param name="scConnection">Connection to use for the command. If this connection is not currently open, it will be.</param>
	''' <returns>Populated <c>clsDrpClubs</c>; null if record does not exist.</returns>
	''' <remarks>The record will only be returned if exactly one record exists that matches the parameters. Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer.</remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrpClubs
		' Stays Nothing when the query returns no rows.
		Dim drpTarget As clsDrpClubs = Nothing
		Try
			'Build the SQL SELECT statement
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			'Retrieve the DataRow by filling a typed DataTable
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' The command runs on the caller's connection, so it does not use
				' g_strConnectionString.
				scCommand.CommandTimeout = 5
				Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtpTarget As New clsDtpClubs
						' Fill opens a closed connection and closes it again afterwards, but
						' leaves an already open connection open. The caller's connection state is
						' therefore kept.
						sdaDataAdapter.Fill(dtpTarget)
						If dtpTarget.Rows.Count > 0 Then
							' Only the first row is returned, and any further rows are ignored.
							' There is no ORDER BY, so which row comes first is not fixed. The
							' cast relies on clsDtpClubs producing clsDrpClubs rows.
							drpTarget = DirectCast(dtpTarget.Rows(0), clsDrpClubs)
						End If
					End Using
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return drpTarget
	End Function

	''' <summary>
	''' Returns a populated <c>clsDrpClubs</c> for the first row of "pClubs" using the specified parameters and existing <c>SqlConnection</c>.
	''' </summary>
	''' <param name="scConnection">Connection to use for the command. If this connection is not currently open, it will be.</param>
	''' <param name="aspParams">Parameters to the SELECT SQL.</param>
	''' <returns>Populated <c>clsDrpClubs</c>; null if record does not exist.</returns>
	''' <remarks>The record will only be returned if exactly one record exists that matches the parameters. Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer.</remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpClubs
		Dim drpTarget As clsDrpClubs = Nothing
		Try
			'Build the SQL SELECT statement
			Dim aList As New List(Of String)
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			For Each oParam As SqlClient.SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & oParam.ParameterName)
			Next
			' Clauses are joined with AND. With no parameters this overload behaves like the one
			' above and takes the first row of the whole table.
			If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			'Retrieve the DataRow by filling a typed DataTable
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				' The caller's parameter objects move into this command's collection and cannot
				' then be added to another command.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtpTarget As New clsDtpClubs
						sdaDataAdapter.Fill(dtpTarget)
						If dtpTarget.Rows.Count > 0 Then
							' When several rows match, the first is returned and the rest are
							' ignored.
							drpTarget = DirectCast(dtpTarget.Rows(0), clsDrpClubs)
						End If
					End Using
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return drpTarget
	End Function

	''' <summary>
	''' Returns a populated <c>clsDrpClubs</c> for the first row of "pClubs" using the specified parameters and existing <c>SqlConnection</c>.
	''' </summary>
	''' <param name="scConnection">Connection to use for the command. If this connection is not currently open, it will be.</param>
	''' <param name="aspParams">Parameters to the SELECT SQL.</param>
	''' <returns>Populated <c>clsDrpClubs</c>; null if record does not exist.</returns>
	''' <remarks>The record will only be returned if exactly one record exists that matches the parameters. Throws <c>System.ApplicationException</c> on error. Does not expose <c>System.Data.SqlClient.SqlException</c> to the UI layer. All Strings parameters must include a leading and trailing <c>%</c> wildcard.</remarks>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpClubs
		Dim drpTarget As clsDrpClubs = Nothing
		Try
			'Build the SQL SELECT statement
			Dim aList As New List(Of String)
			Dim strSQL As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
			For Each oParam As SqlClient.SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' String values use LIKE with caller-supplied wildcards, so a broad pattern can
				' match many rows. Only the first of them is returned.
				If TypeOf (oParam.Value) Is String Then
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & oParam.ParameterName)
				Else
					aList.Add("[" & oParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & oParam.ParameterName)
				End If
			Next
			If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			'Retrieve the DataRow by filling a typed DataTable
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtpTarget As New clsDtpClubs
						sdaDataAdapter.Fill(dtpTarget)
						If dtpTarget.Rows.Count > 0 Then
							' Only the first matching row is returned. Without an ORDER BY, which
							' row that is can vary between runs.
							drpTarget = DirectCast(dtpTarget.Rows(0), clsDrpClubs)
						End If
					End Using
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
		End Try
		Return drpTarget
	End Function

End Class
