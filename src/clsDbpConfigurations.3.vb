' Reads the pConfigurations table (key, value and description columns) into ADO.NET containers
' through a family of shared query helpers. Every helper builds a SELECT of the same three
' columns. It may add a WHERE clause built from a key argument or from caller-supplied
' SqlParameters, and it may add an ORDER BY from caller text. It then fills the result through a
' SqlDataAdapter with a five-second command timeout. The DataSet helpers open their own connection
' from modGlobals.g_strConnectionString, while the DataRow and DataTable helpers run on a
' connection the caller passes in. Any failure is rethrown as an ApplicationException wrapping the
' original, except a thread abort, which passes through unchanged.
Partial Friend NotInheritable Class clsDbpConfigurations

#Region " Friend Shared Methods "

	''' <summary>
	''' Returns a DataSet of the rows matching every supplied parameter, sorted by strOrderBy.
	''' String-valued parameters match by pattern and all others by equality. With no parameters
	''' every row is returned, still sorted.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort( _
		ByVal strOrderBy As String, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
	) As System.Data.DataSet
		Try
			Dim lstWhere As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"
			For Each spParameter As System.Data.SqlClient.SqlParameter In aspParams
				' Each parameter name must begin with '@' because the column name is derived from
				' it. A name like "pConfigurationKey" raises an ApplicationException here, which
				' the outer Catch then wraps a second time with the method prefix.
				If Not spParameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' Only a String value selects LIKE, so the caller supplies any wildcards. For
				' example, a value of "Mail%" on @pConfigurationKey matches every key starting
				' with Mail.
				If TypeOf(spParameter.Value) Is String Then ' use LIKE
					' Trim strips '@' from both ends of the name to form the bracketed column, so
					' "@pConfigurationValue" yields "[pConfigurationValue] LIKE
					' @pConfigurationValue". The name must therefore equal a column of
					' pConfigurations, or the server rejects the query.
					lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
				Else ' use =
					lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
				End If
			Next
			' Conditions are joined with AND, so @pConfigurationKey holding a String and
			' @pConfigurationValue holding an Integer give "WHERE [pConfigurationKey] LIKE
			' @pConfigurationKey AND [pConfigurationValue] = @pConfigurationValue". An empty
			' ParamArray skips the WHERE entirely.
			If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			' strOrderBy is appended as SQL text, not as a parameter, so it must be a complete
			' ORDER BY expression such as "[pConfigurationKey] DESC". An empty string leaves a
			' bare ORDER BY, and the query fails.
			strSql &= " ORDER BY " & strOrderBy

			' The DataSet helpers own their connection. It is opened here from the shared
			' connection string and disposed by the Using block even when Fill throws.
			Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					' The timeout is five seconds rather than the SqlCommand default of 30. A
					' slower query raises a SqlException that the outer Catch wraps.
					scCommand.CommandTimeout = 5
					' The caller's SqlParameter objects themselves are attached to this command.
					' Each must not already belong to another command's Parameters collection, or
					' AddRange throws an ArgumentException.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
						GetDataSetLikeSort = New System.Data.DataSet
						' The result table is named "pConfigurations", so callers read it as
						' Tables("pConfigurations"). Zero matches yield an empty table rather than
						' Nothing.
						sdaDataAdapter.Fill(GetDataSetLikeSort, "pConfigurations")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Returns a DataSet of the rows whose key equals strpConfigurationKey exactly. It runs the
	''' same query as GetRecord(String).
	''' </summary>
	Friend Shared Function GetDataSet( _
		ByVal strpConfigurationKey As String _
	) As System.Data.DataSet
		Try
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations] " & _
			 "WHERE [pConfigurationKey] = @pConfigurationKey"

			Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.CommandTimeout = 5
					' AddWithValue infers the SQL type from the .NET String. If
					' strpConfigurationKey is Nothing, the parameter carries no value and
					' SqlClient reports it as not supplied, which surfaces as the wrapped
					' ApplicationException.
					scCommand.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
					Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
						GetDataSet = New System.Data.DataSet
						sdaDataAdapter.Fill(GetDataSet, "pConfigurations")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Applies the same exact-key filter as GetDataSet, then appends strOrderBy as SQL text after
	''' the WHERE clause, so it must be a valid ORDER BY expression.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
		ByVal strOrderBy As String, _
		ByVal strpConfigurationKey As String _
	) As System.Data.DataSet
		Try
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations] " & _
			 "WHERE [pConfigurationKey] = @pConfigurationKey" & _
			 " ORDER BY " & strOrderBy

			Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
					Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
						GetDataSetSort = New System.Data.DataSet
						sdaDataAdapter.Fill(GetDataSetSort, "pConfigurations")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataSet: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Fetches rows by exact key into a DataSet. Its query, parameter and table name match
	''' GetDataSet(String); only the error prefix differs.
	''' </summary>
	Friend Shared Function GetRecord( _
		ByVal strpConfigurationKey As String _
	) As System.Data.DataSet
		Try
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations] " & _
			 "WHERE [pConfigurationKey] = @pConfigurationKey"

			Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
					Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
						GetRecord = New System.Data.DataSet
						sdaDataAdapter.Fill(GetRecord, "pConfigurations")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetRecord: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' This is the exact-match counterpart of GetRecordLike: every parameter becomes an '='
	''' condition whatever its value type, and no ORDER BY is added.
	''' </summary>
	Friend Shared Function GetRecord( _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
	) As System.Data.DataSet
		Try
			Dim lstWhere As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"
			For Each spParameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' A String value such as "Mail%" is compared literally here, so its wildcard
				' characters match only themselves.
				lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
			Next
			' With an empty ParamArray the WHERE is omitted, and the whole table is returned.
			If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
						GetRecord = New System.Data.DataSet
						sdaDataAdapter.Fill(GetRecord, "pConfigurations")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetRecord: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Uses the same LIKE-or-equality filtering as GetDataSetLikeSort but adds no ORDER BY, so row
	''' order is whatever the server returns.
	''' </summary>
	Friend Shared Function GetRecordLike( _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
	) As System.Data.DataSet
		Try
			Dim lstWhere As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"
			For Each spParameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' A String value of "%" matches every non-null value of that column, so it filters
				' out only NULLs.
				If TypeOf(spParameter.Value) Is String Then ' use LIKE
					lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
				Else ' use =
					lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
						GetRecordLike = New System.Data.DataSet
						sdaDataAdapter.Fill(GetRecordLike, "pConfigurations")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetRecord: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Returns the first row of the unfiltered table, or Nothing when the table is empty. The query
	''' has no ORDER BY, so the server decides which row comes first.
	''' </summary>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection _
	) As clsDrpConfigurations
		' The result is preset so that an empty result falls through and returns Nothing instead
		' of a row.
		GetDataRow = Nothing
		Try
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"

			' The caller owns scConnection. If it is closed, SqlDataAdapter.Fill opens it for the
			' read and closes it again; if it is already open, it is left open.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					' Rows are loaded into a clsDtpConfigurations table so that its first row can
					' be returned as clsDrpConfigurations.
					Using dtDataTable As New clsDtpConfigurations
						sdaDataAdapter.Fill(dtDataTable)
						' Only Rows(0) is kept. If several rows match, the rest are dropped
						' without error.
						If (dtDataTable.Rows.Count > 0) Then GetDataRow = dtDataTable.Rows(0)
					End Using
				End Using
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataRow: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Performs an exact-match lookup on the caller's connection. Every parameter becomes an '='
	''' condition ANDed with the others, and the first matching row or Nothing is returned.
	''' </summary>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
	) As clsDrpConfigurations
		GetDataRow = Nothing
		Try
			Dim lstWhere As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"
			For Each spParameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
			Next
			' For example, @pConfigurationKey and @pConfigurationValue give "WHERE
			' [pConfigurationKey] = @pConfigurationKey AND [pConfigurationValue] =
			' @pConfigurationValue". An empty ParamArray reads the whole table, and its first row
			' is returned.
			If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Using dtDataTable As New clsDtpConfigurations
						sdaDataAdapter.Fill(dtDataTable)
						If (dtDataTable.Rows.Count > 0) Then GetDataRow = dtDataTable.Rows(0)
					End Using
				End Using
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataRow: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' This is the pattern variant of GetDataRow. String-valued parameters use LIKE and all others
	''' use '=', and the first match or Nothing is returned.
	''' </summary>
	Friend Shared Function GetDataRowLike( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
	) As clsDrpConfigurations
		GetDataRowLike = Nothing
		Try
			Dim lstWhere As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"
			For Each spParameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' Because only the first row is kept, a broad pattern such as "Mail%" returns a
				' single row even when many keys match.
				If TypeOf(spParameter.Value) Is String Then ' use LIKE
					lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
				Else ' use =
					lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Using dtDataTable As New clsDtpConfigurations
						sdaDataAdapter.Fill(dtDataTable)
						If (dtDataTable.Rows.Count > 0) Then GetDataRowLike = dtDataTable.Rows(0)
					End Using
				End Using
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataRow: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Performs an exact-key lookup on the caller's connection and returns the first matching row
	''' or Nothing. Unlike the DataSet helpers, it does not touch the shared connection string.
	''' </summary>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal strpConfigurationKey As String _
	) As clsDrpConfigurations
		GetDataRow = Nothing
		Try
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations] " & _
			 "WHERE [pConfigurationKey] = @pConfigurationKey"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Using dtDataTable As New clsDtpConfigurations
						sdaDataAdapter.Fill(dtDataTable)
						If (dtDataTable.Rows.Count > 0) Then GetDataRow = dtDataTable.Rows(0)
					End Using
				End Using
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataRow: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Loads the entire table into a new clsDtpConfigurations on the caller's connection. An empty
	''' table yields an empty result, not Nothing.
	''' </summary>
	Friend Shared Function GetDataTable( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection _
	) As clsDtpConfigurations
		Try
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					GetDataTable = New clsDtpConfigurations
					sdaDataAdapter.Fill(GetDataTable)
				End Using
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Loads the whole table sorted by strOrderBy, which is spliced in as SQL text and must be a
	''' valid ORDER BY expression. The sort text comes before the connection in the argument order.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
		ByVal strOrderBy As String, _
		ByVal scConnection As System.Data.SqlClient.SqlConnection _
	) As clsDtpConfigurations
		Try
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]" & _
			 " ORDER BY " & strOrderBy

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtpConfigurations
					sdaDataAdapter.Fill(GetDataTableSort)
				End Using
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

	''' <summary>
	''' Loads every row matching all parameters by equality into a clsDtpConfigurations. With no
	''' parameters it returns the whole table, as GetDataTable(scConnection) does.
	''' </summary>
	Friend Shared Function GetDataTable( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
	) As clsDtpConfigurations
		Try
			Dim lstWhere As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT " & _
			 "[pConfigurationKey], " & _
			 "[pConfigurationValue], " & _
			 "[pConfigurationDescription] " & _
			 "FROM [pConfigurations]"
			For Each spParameter As System.Data.SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				' A String value is compared with '=' here, not LIKE, so pattern characters are
				' matched literally.
				lstWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
			Next
			If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				' This attaches the caller's parameter objects, so they must not already sit in
				' another command's collection.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					GetDataTable = New clsDtpConfigurations
					sdaDataAdapter.Fill(GetDataTable)
				End Using
			End Using
		Catch oException As System.Threading.ThreadAbortException
			Throw
		Catch oException As System.Exception
			Throw New System.ApplicationException("clsDbpConfigurations.GetDataTable: " & _
			 "Error retrieving data from table ""pConfigurations"": " & oException.Message, oException)
		End Try
	End Function

#End Region

End Class
