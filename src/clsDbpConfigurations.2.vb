' Reads rows of the pConfigurations table into either a new clsDtpConfigurations or a new DataSet,
' with overloads for no filter, equality filters, LIKE filters, a single key, and caller-chosen
' sorting. Each method builds a SELECT of the three columns. Any SqlParameter names become the
' WHERE clause, and any sort text passes through BuildOrderBy before it is appended as ORDER BY.
' Each method then opens its own connection from g_strConnectionString, runs the query with a
' five-second timeout, and fills the result inside nested Using blocks. The connection string is
' the only state the methods share. Failures other than thread aborts reach callers as
' ApplicationException with the original exception as InnerException.
Partial Friend NotInheritable Class clsDbpConfigurations

#Region "clsDbpConfigurations.GetDataTable(...) methods"

	''' <summary>
	''' Returns every row of pConfigurations, with no WHERE clause, ordered by the caller's sort
	''' text after BuildOrderBy has checked and rewritten it. An invalid sort string reaches the
	''' caller as an ApplicationException whose InnerException is BuildOrderBy's ArgumentException,
	''' because the call runs inside the Try.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String _
			) As clsDtpConfigurations

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]" _
					& " ORDER BY " & BuildOrderBy(strOrderBy)
			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					' The five-second limit covers running the query during Fill. Opening the
					' connection is timed by the connection string instead.
					sqlCommand.CommandTimeout = 5
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						' Assigning to the function name sets the return value. If Fill throws,
						' the Catch below throws instead, so the caller never receives this
						' object.
						GetDataTableSort = New clsDtpConfigurations
						sqlDataAdapter.Fill(GetDataTableSort)
					End Using
				End Using
				' If Fill throws, the Using block still disposes, and so closes, the connection.
				' This explicit Close runs only on the success path.
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' A thread abort is rethrown unchanged so it is not wrapped in the
			' ApplicationException below.
			Throw
		Catch ex As System.Exception
			' Every other failure becomes an ApplicationException carrying the original as
			' InnerException, including a failed Open, a SQL error and bad sort text. Callers that
			' need the SQL error number must read InnerException.
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function


	Friend Shared Function GetDataTable( _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
			) As clsDtpConfigurations

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			Dim lstWhereCols As New List(Of String)
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				' The check runs before any connection is opened, so a name without '@' fails
				' without touching the database.
				If Not parameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				' Trim strips '@' from both ends, so "@@x" becomes "x". The name is not compared
				' against the known columns here. A name that is not a column of pConfigurations
				' fails when SQL Server compiles the query during Fill.
				lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
			Next
			' With several conditions, Join gives "[a] = @a AND [b] = @b". The Count test keeps a
			' bare " WHERE " from being appended when no parameters are passed.
			If lstWhereCols.Count > 0 Then strSqlCmd &= " WHERE " & Join(lstWhereCols.ToArray, " AND ")

			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					' The caller's own SqlParameter objects are attached to this command. ADO.NET
					' lets a SqlParameter belong to only one parameter collection, and nothing
					' here detaches them. So the same instances cannot be passed to a second call;
					' build new ones each time.
					sqlCommand.Parameters.AddRange(aspParams)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataTable = New clsDtpConfigurations
						sqlDataAdapter.Fill(GetDataTable)
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
			) As clsDtpConfigurations

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			Dim lstWhereCols As New List(Of String)
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
			Next
			If lstWhereCols.Count > 0 Then strSqlCmd &= " WHERE " & Join(lstWhereCols.ToArray, " AND ")
			' ORDER BY must follow WHERE in SQL, so this is appended only after the filter is
			' complete.
			strSqlCmd &= " ORDER BY " & BuildOrderBy(strOrderBy)

			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					' As in GetDataTable, each parameter instance can serve only one call.
					sqlCommand.Parameters.AddRange(aspParams)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataTableSort = New clsDtpConfigurations
						sqlDataAdapter.Fill(GetDataTableSort)
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function


	Friend Shared Function GetDataTableLike( _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
			) As clsDtpConfigurations

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			Dim lstWhereCols As New List(Of String)
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				' The test looks at the runtime type of Value, not at SqlDbType. A parameter typed
				' NVarChar whose Value is Nothing or DBNull therefore still gets "=".
				If TypeOf parameter.Value Is String Then
					lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If
			Next
			If lstWhereCols.Count > 0 Then strSqlCmd &= " WHERE " & Join(lstWhereCols.ToArray, " AND ")

			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataTableLike = New clsDtpConfigurations
						sqlDataAdapter.Fill(GetDataTableLike)
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Combines the LIKE filter with sorting: string values match by pattern, other values by
	''' equality, and the checked ORDER BY is appended last.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort( _
			ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
			) As clsDtpConfigurations

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			Dim lstWhereCols As New List(Of String)
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				If TypeOf parameter.Value Is String Then
					lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If
			Next
			If lstWhereCols.Count > 0 Then strSqlCmd &= " WHERE " & Join(lstWhereCols.ToArray, " AND ")
			strSqlCmd &= " ORDER BY " & BuildOrderBy(strOrderBy)

			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataTableLikeSort = New clsDtpConfigurations
						sqlDataAdapter.Fill(GetDataTableLikeSort)
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

#End Region

#Region "clsDbpConfigurations.GetDataTable_param(...) methods"

	''' <summary>
	''' Fetches the rows whose key equals strpConfigurationKey. The key travels as a query parameter
	''' and never appears in the SQL text. When no row matches, the result has zero rows rather than
	''' raising an error.
	''' </summary>
	Friend Shared Function GetDataTable( _
		ByVal strpConfigurationKey As String _
			) As clsDtpConfigurations

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]" _
					& " FROM [pConfigurations]" _
					& " WHERE [pConfigurationKey] = @pConfigurationKey"
			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					' AddWithValue infers the SQL type from the .NET String, so the key is sent as
					' nvarchar with its size taken from the value.
					sqlCommand.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataTable = New clsDtpConfigurations
						sqlDataAdapter.Fill(GetDataTable)
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Looks up a single key with a checked ORDER BY. Its (String, String) signature keeps it
	''' separate from the (String, ParamArray SqlParameter) overload, so a plain string key always
	''' resolves here.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
		ByVal strOrderBy As String, _
		ByVal strpConfigurationKey As String _
			) As clsDtpConfigurations

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]" _
					& " FROM [pConfigurations]" _
					& " WHERE [pConfigurationKey] = @pConfigurationKey" _
					& " ORDER BY " & BuildOrderBy(strOrderBy)
			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataTableSort = New clsDtpConfigurations
						sqlDataAdapter.Fill(GetDataTableSort)
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

#End Region

#Region "clsDbpConfigurations.GetDataSet(...) methods"

	''' <summary>
	''' Returns all rows in a new DataSet holding one table filled from the single SELECT.
	''' </summary>
	Friend Shared Function GetDataSet() As System.Data.DataSet

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataSet = New System.Data.DataSet
						' Passing a name makes Fill call the table "pConfigurations", so callers
						' read ds.Tables("pConfigurations") rather than the default name "Table".
						sqlDataAdapter.Fill(GetDataSet, "pConfigurations")
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The DataSet counterpart of GetDataTableSort(String): no filter, a checked ORDER BY, and the
	''' same table name.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String _
			) As System.Data.DataSet

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]" _
					& " ORDER BY " & BuildOrderBy(strOrderBy)
			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataSetSort = New System.Data.DataSet
						sqlDataAdapter.Fill(GetDataSetSort, "pConfigurations")
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The DataSet counterpart of the equality-filtered GetDataTable. An empty parameter list
	''' returns the whole table.
	''' </summary>
	Friend Shared Function GetDataSet( _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
			) As System.Data.DataSet

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			Dim lstWhereCols As New List(Of String)
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
			Next
			If lstWhereCols.Count > 0 Then strSqlCmd &= " WHERE " & Join(lstWhereCols.ToArray, " AND ")

			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataSet = New System.Data.DataSet
						sqlDataAdapter.Fill(GetDataSet, "pConfigurations")
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Applies the equality filter and the checked sort into a DataSet. Parameter names follow the
	''' same '@' and column rules as above.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
			) As System.Data.DataSet

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			Dim lstWhereCols As New List(Of String)
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
			Next
			If lstWhereCols.Count > 0 Then strSqlCmd &= " WHERE " & Join(lstWhereCols.ToArray, " AND ")
			strSqlCmd &= " ORDER BY " & BuildOrderBy(strOrderBy)

			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataSetSort = New System.Data.DataSet
						sqlDataAdapter.Fill(GetDataSetSort, "pConfigurations")
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' The DataSet counterpart of GetDataTableLike: String values are compared with LIKE and all
	''' other values with "=".
	''' </summary>
	Friend Shared Function GetDataSetLike( _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
			) As System.Data.DataSet

		Dim strSqlCmd As String
		Dim sqlConnection As System.Data.SqlClient.SqlConnection
		Dim sqlCommand As System.Data.SqlClient.SqlCommand
		Dim sqlDataAdapter As System.Data.SqlClient.SqlDataAdapter

		Try
			Dim lstWhereCols As New List(Of String)
			strSqlCmd = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				If TypeOf parameter.Value Is String Then
					lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstWhereCols.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If
			Next
			If lstWhereCols.Count > 0 Then strSqlCmd &= " WHERE " & Join(lstWhereCols.ToArray, " AND ")

			sqlConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)
			Using sqlConnection
				sqlConnection.Open()
				sqlCommand = New System.Data.SqlClient.SqlCommand(strSqlCmd, sqlConnection)
				Using sqlCommand
					sqlCommand.CommandTimeout = 5
					sqlCommand.Parameters.AddRange(aspParams)
					sqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(sqlCommand)
					Using sqlDataAdapter
						GetDataSetLike = New System.Data.DataSet
						sqlDataAdapter.Fill(GetDataSetLike, "pConfigurations")
					End Using
				End Using
				sqlConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " _
					& ex.Message, ex)
		End Try
	End Function

#End Region

	''' <summary>
	''' Checks a comma-separated sort list and rebuilds it, so only the three known column names and
	''' the words ASC or DESC reach the SQL. Each item is a column name, optionally in brackets,
	''' optionally followed by a direction in any case. For example, "pconfigurationvalue desc,
	''' [pConfigurationKey]" becomes "[pConfigurationValue] DESC, [pConfigurationKey]". Any other
	''' shape throws ArgumentException quoting the whole input.
	''' </summary>
	Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
		' This is the allow-list. A new sortable column must be added here as well as to the
		' SELECT lists.
		Dim astrColumns() As String = {"pConfigurationKey", "pConfigurationValue", "pConfigurationDescription"}
		Dim lstItems As New List(Of String)
		' An empty string yields one empty item, and "x," yields a trailing empty item; both have
		' zero parts and throw below. Nothing raises NullReferenceException here, which the
		' callers' Catch wraps into ApplicationException.
		For Each strItem As String In strOrderBy.Split(","c)
			' Splitting on spaces, tabs and line breaks with RemoveEmptyEntries tolerates padding
			' such as "  pConfigurationKey   DESC ".
			Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			' Zero parts comes from an empty item. More than two parts rejects input such as
			' "pConfigurationKey DESC NULLS" or any name containing whitespace.
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New System.ArgumentException("Invalid sort expression: " & strOrderBy)
			Dim strColumn As String = astrParts(0)
			' Brackets are stripped only when the token is longer than two characters and begins
			' and ends with them. "[]" and "[pConfigurationKey" stay as typed and then fail the
			' match.
			If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
			Dim strMatch As String = Nothing
			For Each strKnown As String In astrColumns
				' The comparison ignores case. Because the three names differ, at most one can
				' match, and the list's own spelling is the one emitted.
				If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strKnown
			Next
			If strMatch Is Nothing Then Throw New System.ArgumentException("Invalid sort expression: " & strOrderBy)
			' A column listed twice passes this check, but SQL Server rejects a repeated ORDER BY
			' column when Fill runs.
			Dim strItemSql As String = "[" & strMatch & "]"
			If astrParts.Length = 2 Then
				' ToUpperInvariant keeps the check independent of the current culture, so "desc"
				' is accepted on any machine and emitted as "DESC".
				Dim strDirection As String = astrParts(1).ToUpperInvariant()
				If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New System.ArgumentException("Invalid sort expression: " & strOrderBy)
				strItemSql &= " " & strDirection
			End If
			lstItems.Add(strItemSql)
		Next
		' Items keep their input order, which sets sort precedence: the first item is the primary
		' sort column.
		Return Join(lstItems.ToArray, ", ")
	End Function

End Class
