Option Strict On
Option Explicit On
Option Infer Off
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbWebUser

	'**************************************************************************************************
	'* Public singular data retrieval methods
	'**************************************************************************************************

	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection,
													ByVal ParamArray aspParams() As SqlParameter) As clsDrWebUser

		' Returns the first row that satisfies every parameter, or Nothing when none do. With no
		' parameters there is no WHERE clause, so a row from the whole table comes back. Without
		' an ORDER BY, SQL Server decides which of several matches comes first.
		Dim	drReturn As clsDrWebUser = Nothing
		Try

			'Build a SQL string to select the matching rows from the database
			Dim	strCommand As String
			Dim	lstWheres As New List(Of String)

			strCommand = _
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"
			For Each parameter As SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					' This exception is raised inside the Try, so the Catch below wraps it in a
					' second ApplicationException.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If
				If TypeOf parameter.Value Is String Then
					' Each parameter name, minus its '@', becomes the column it filters, so names
					' must match WebUser columns exactly. For example, "@WebUserName" with the
					' value "ad%" gives "[WebUserName] LIKE @WebUserName", and % and _ in string
					' values act as wildcards.
					lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					' Non-string values are compared with "=". A DBNull value gives "= @name",
					' which matches no row under standard null comparison.
					lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If
			Next
			' Conditions are joined with AND, so a row must satisfy all of them.
			If lstWheres.Count > 0 Then strCommand &= " WHERE " & Join(lstWheres.ToArray, " AND ")

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Add filter parameters to select command
				scCommand.CommandTimeout = 5
				' An SqlParameter can belong to only one command's parameter collection, so
				' callers need new parameter objects for each call.
				scCommand.Parameters.AddRange(aspParams)

				'Fill a data table and return the first matching row
				Using dtWebUser As New clsDtWebUser
					' Fill opens the connection if it is closed and closes it again afterwards. A
					' connection that is already open is left open.
					sdaAdapter.Fill(dtWebUser)
					If dtWebUser.Rows.Count > 0 Then
						' The cast relies on clsDtWebUser creating its rows as clsDrWebUser.
						drReturn = DirectCast(dtWebUser.Rows(0), clsDrWebUser)
					End If
				End Using

			End Using

		Catch tae As Threading.ThreadAbortException
			' Rethrown unchanged so a thread abort is not turned into an ApplicationException.
			Throw
		Catch ex As Exception
			' Any other failure is wrapped here, including a query that runs past the five-second
			' CommandTimeout. The original exception stays available as InnerException.
			Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return drReturn

	End Function

	''' <summary>
	''' Looks up one account by primary key and returns Nothing when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection,
									  ByVal guidWebUserID As Guid) As clsDrWebUser

		Dim	drReturn As clsDrWebUser = Nothing
		Try

			'Build a SQL string to select the single matching row from the database
			Dim	strCommand As String =
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser] " & _
				"WHERE [WebUserID] = @WebUserID"

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Add parameters to select command based on primary key(s)
				scCommand.CommandTimeout = 5
				' AddWithValue infers the SQL type from the Guid, so the comparison is made
				' against a uniqueidentifier.
				scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)

				'Fill a data table with a maximum of one row based on primary key(s)
				Using dtWebUser As New clsDtWebUser
					sdaAdapter.Fill(dtWebUser)
					If dtWebUser.Rows.Count > 0 Then
						drReturn = DirectCast(dtWebUser.Rows(0), clsDrWebUser)
					End If
				End Using

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return drReturn

	End Function

	'**************************************************************************************************
	'* Public data table retrieval methods
	'**************************************************************************************************

	'Retrieve whole table
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtWebUser

		' Returns every account without a filter. When WebUser has no rows, the result is an empty
		' table, not Nothing.
		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to retrieve all rows from the database
			Dim	strCommand As String =
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data table with all rows from the table
				scCommand.CommandTimeout = 5
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	''' <summary>
	''' strOrderBy is placed into the SQL text as is, so it must be valid ORDER BY syntax over
	''' WebUser columns, for example "[WebUserName], [WebUserActive] DESC". An empty string leaves a
	''' bare ORDER BY and the query fails.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
													  ByVal scConnection As SqlConnection) As clsDtWebUser

		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to retrieve all rows from the database
			Dim	strCommand As String =
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser] " & _
				"ORDER BY " & strOrderBy

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data table with all rows from the table
				scCommand.CommandTimeout = 5
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	'Retrieve filtered table
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection,
												  ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

		' Exact-match filter: unlike the Like methods, string values are also compared with "=".
		' Parameter names follow the same column-name rule as above, and no parameters means every
		' row.
		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to select the matching rows from the database
			Dim	strCommand As String
			Dim	lstWheres As New List(Of String)

			strCommand = _
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"
			For Each parameter As SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If
				lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
			Next
			If lstWheres.Count > 0 Then strCommand &= " WHERE " & Join(lstWheres.ToArray, " AND ")

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data table with the matching rows from the table
				scCommand.CommandTimeout = 5
				' Each call needs its own parameter objects, because a parameter can sit in only
				' one command's collection.
				scCommand.Parameters.AddRange(aspParams)
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	''' <summary>
	''' Same as the filtered GetDataTable, with strOrderBy appended under the same ORDER BY rules as
	''' GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
													  ByVal scConnection As SqlConnection,
													  ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to select the matching rows from the database
			Dim	strCommand As String
			Dim	lstWheres As New List(Of String)

			strCommand = _
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"
			For Each parameter As SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If
				lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
			Next
			If lstWheres.Count > 0 Then strCommand &= " WHERE " & Join(lstWheres.ToArray, " AND ")
			' ORDER BY must come after WHERE, so it is appended only once the filter is complete.
			strCommand &= " ORDER BY " & strOrderBy

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data table with the matching rows from the table
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	'Retrieve filtered table with LIKE clause
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection,
													  ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

		' Pattern filter: string values use LIKE and all other values use "=". With no parameters,
		' every row is returned.
		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to select the matching rows from the database
			Dim	strCommand As String
			Dim	lstWheres As New List(Of String)

			strCommand = _
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"
			For Each parameter As SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If
				If TypeOf parameter.Value Is String Then
					lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If
			Next
			If lstWheres.Count > 0 Then strCommand &= " WHERE " & Join(lstWheres.ToArray, " AND ")

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data table with the matching rows from the table
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	''' <summary>
	''' Combines the LIKE filter with ordering. strOrderBy follows the same rules as in
	''' GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String,
														  ByVal scConnection As SqlConnection,
														  ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to select the matching rows from the database
			Dim	strCommand As String
			Dim	lstWheres As New List(Of String)

			strCommand = _
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"
			For Each parameter As SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If
				If TypeOf parameter.Value Is String Then
					lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If
			Next
			If lstWheres.Count > 0 Then strCommand &= " WHERE " & Join(lstWheres.ToArray, " AND ")
			' Appended after the WHERE clause, which SQL requires.
			strCommand &= " ORDER BY " & strOrderBy

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data table with the matching rows from the table
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	'Retrieve single-row table
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection,
												  ByVal guidWebUserID As Guid) As clsDtWebUser

		' Returns a table holding at most one row. An unknown ID gives an empty table rather than
		' Nothing.
		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to select the single matching row from the database
			Dim	strCommand As String =
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser] " & _
				"WHERE [WebUserID] = @WebUserID"

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Add parameters to select command based on primary key(s)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)

				'Fill a data table with a maximum of one row based on primary key(s)
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	''' <summary>
	''' The key filter yields at most one row, but strOrderBy must still be valid SQL or the whole
	''' query fails.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
													  ByVal scConnection As SqlConnection,
													  ByVal guidWebUserID As Guid) As clsDtWebUser

		Dim	dtReturn As clsDtWebUser
		Try

			'Build a SQL string to select the single matching row from the database
			Dim	strCommand As String =
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser] " & _
				"WHERE [WebUserID] = @WebUserID " & _
				"ORDER BY " & strOrderBy

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Add parameters to select command based on primary key(s)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)

				'Fill a data table with a maximum of one row based on primary key(s)
				dtReturn = New clsDtWebUser
				sdaAdapter.Fill(dtReturn)

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dtReturn

	End Function

	'**************************************************************************************************
	'* Public data set retrieval methods
	'**************************************************************************************************

	'Retrieve whole table
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet

		' The rows go into a DataSet table named "WebUser", and callers reach them through
		' Tables("WebUser").
		Dim	dsReturn As DataSet
		Try

			'Build a SQL string to retrieve all rows from the database
			Dim	strCommand As String =
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data set with all rows from the table
				scCommand.CommandTimeout = 5
				dsReturn = New DataSet
				' Naming the table "WebUser" overrides the adapter's default name "Table".
				sdaAdapter.Fill(dsReturn, "WebUser")

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dsReturn

	End Function

	''' <summary>
	''' Ordered version of GetDataSet. strOrderBy is inserted into the SQL text as is, under the
	''' same rules as GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String,
													ByVal scConnection As SqlConnection) As DataSet

		Dim	dsReturn As DataSet
		Try

			'Build a SQL string to retrieve all rows from the database
			Dim	strCommand As String =
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser] " & _
				"ORDER BY " & strOrderBy

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data set with all rows from the table
				scCommand.CommandTimeout = 5
				dsReturn = New DataSet
				sdaAdapter.Fill(dsReturn, "WebUser")

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dsReturn

	End Function

	'Retrieve filtered table
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection,
												ByVal ParamArray aspParams() As SqlParameter) As DataSet

		' Exact-match filter into a data set. It follows the same parameter-name and AND rules as
		' the filtered GetDataTable.
		Dim	dsReturn As DataSet
		Try

			'Build a SQL string to select the matching rows from the database
			Dim	strCommand As String
			Dim	lstWheres As New List(Of String)

			strCommand = _
				"SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] " & _
				"FROM [WebUser]"
			For Each parameter As SqlParameter In aspParams
				If Not parameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If
				lstWheres.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
			Next
			If lstWheres.Count > 0 Then strCommand &= " WHERE " & Join(lstWheres.ToArray, " AND ")

			'Build SqlCommand and SqlDataAdapter objects to retrieve the data
			Using scCommand As New SqlCommand(strCommand, scConnection),
					sdaAdapter As New SqlDataAdapter(scCommand)

				'Fill a data set with the matching rows from the table
				scCommand.CommandTimeout = 5
				' The parameters are attached only after the SQL text is built, and their names
				' must match the placeholders written into the WHERE clause above.
				scCommand.Parameters.AddRange(aspParams)
				dsReturn = New DataSet
				sdaAdapter.Fill(dsReturn, "WebUser")

			End Using

		Catch tae As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try

		Return dsReturn

	End Function

End Class
