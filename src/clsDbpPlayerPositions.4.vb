Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes




Partial Friend NotInheritable Class clsDbpPlayerPositions

#Region "Public Methods - GetDataRow"

	''' <summary>
	''' Returns a strongly typed DataRow into the DataTable filled by the <see cref="GetDataTable">GetDataTable</see> method.
	''' </summary>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="guidPlayerPositionID">Value for parameter @PlayerPositionID, Type: System.Guid, Request Type: Input</param>
	''' <returns><see cref="clsDrpPlayerPositions">clsDrpPlayerPositions</see></returns>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal guidPlayerPositionID As System.Guid _
		) As clsDbpPlayerPositions.clsDrpPlayerPositions

		' Nothing here means no row had this identifier.
		Dim drpReturn As clsDbpPlayerPositions.clsDrpPlayerPositions = Nothing

		Try

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"

			Using scCommand As New SqlCommand(strSQL, scConnection)

				' The timeout is in seconds. A query that runs longer than 5 seconds fails, and
				' the error is wrapped below like any other.
				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Using dtpValues As New clsDbpPlayerPositions.clsDtpPlayerPositions


						' Fill opens the connection if it is closed and closes it again
						' afterwards. A connection that was already open is left open.
						sdaAdapter.Fill(dtpValues)


						' When no row matches, the result stays Nothing and no error is raised.
						' Only the first row is used.
						If dtpValues.Rows.Count > 0 Then
							' The cast relies on the typed table creating its rows as
							' clsDrpPlayerPositions. The returned row still belongs to this table.
							drpReturn = CType(dtpValues.Rows(0), clsDbpPlayerPositions.clsDrpPlayerPositions)
						End If

					End Using 'dtpValues

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			' A thread abort is passed on unchanged so that it is not wrapped in an
			' ApplicationException.
			Throw
		Catch excError As System.Exception

			' Every other failure, including timeouts and bad column names, becomes an
			' ApplicationException. The original exception is kept as InnerException and its
			' message is added to this one.
			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try


		Return drpReturn

	End Function 'GetDataRow

#End Region 'Public Methods - GetDataRow

#Region "Public Methods - GetDataTable"

	''' <summary>
	''' Returns a strongly typed DataTable filled by with all rows.
	''' </summary>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As System.Data.SqlClient.SqlConnection _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		Try

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					' All rows of pPlayerPositions are loaded, with no limit on their number.
					sdaAdapter.Fill(dtpReturn)


					' Returning inside the Using blocks disposes the adapter and command but not
					' the table. The caller owns the table.
					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTable

	''' <summary>
	''' Returns a strongly typed DataTable filled by with all rows.
	''' </summary>
	''' <param name="strOrderBy">Value for the Order By clause, Type: String(250), Request Type: Input</param>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As System.Data.SqlClient.SqlConnection _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		Try

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]" & If(Trim(strOrderBy) = "", "", " ORDER BY " & CheckOrderBy(strOrderBy))

			Using scCommand As New SqlCommand(strSQL, scConnection)

				' Same 5-second limit as every other query in this class.
				scCommand.CommandTimeout = 5

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					sdaAdapter.Fill(dtpReturn)


					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTableSort


	''' <summary>
	''' Returns a strongly typed DataTable filled by with all used to query.
	''' </summary>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="aspParams">Value for parameters, Type: Mixed, Request Type: Input</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		Try

			' This list holds one condition per parameter, in the order the parameters were given.
			Dim lstParams As New List(Of String)

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"


			For Each spParam As SqlParameter In aspParams

				' The leading '@' is required because the same name is written into the SQL as the
				' placeholder. Without it the text would compare the column to a bare word.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' The parameter name is both the column and the placeholder.
				' "@PlayerPositionTitle" becomes "[PlayerPositionTitle] = @PlayerPositionTitle",
				' so every name must match a column of pPlayerPositions once its '@' is trimmed.
				lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)

			Next


			' With no parameters there is no WHERE clause, and every row of the table is returned.
			If lstParams.Count > 0 Then
				' Conditions are combined with AND, so every parameter must match. Two parameters
				' give "WHERE [A] = @A AND [B] = @B".
				strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")
			End If


			' The caller's parameter objects are added to this command's collection. A
			' SqlParameter can belong to only one collection, so the same objects cannot be passed
			' to a second call.
			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					sdaAdapter.Fill(dtpReturn)


					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTable

	''' <summary>
	''' Returns a strongly typed DataTable filled by with all used to query.
	''' </summary>
	''' <param name="strOrderBy">Value for the Order By clause, Type: String(250), Request Type: Input</param>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="aspParams">Value for parameters, Type: Mixed, Request Type: Input</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		Try

			Dim lstParams As New List(Of String)

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"


			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)

			Next


			If lstParams.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")
			End If


			' ORDER BY has to come after the WHERE clause, so it is appended only once the
			' conditions are in place.
			If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)


			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					sdaAdapter.Fill(dtpReturn)


					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTableSort


	''' <summary>
	''' Returns a strongly typed DataTable filled by with all used to query.
	''' </summary>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="aspParams">Value for parameters, Type: Mixed, Request Type: Input</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTableLike( _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		Try

			Dim lstParams As New List(Of String)

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"


			' Each parameter gets one condition; the operator depends on the type of its value.
			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If


				' String values are matched with LIKE, so any '%' or '_' in the value acts as a
				' wildcard. For example, "Goal%" matches every title starting with "Goal". All
				' other value types are compared with '='.
				If TypeOf spParam.Value Is String Then
					lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
				Else
					lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
				End If

			Next


			If lstParams.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")
			End If


			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					sdaAdapter.Fill(dtpReturn)


					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTableLike


	''' <summary>
	''' Returns a strongly typed DataTable filled by with all used to query.
	''' </summary>
	''' <param name="strOrderBy">Value for the Order By clause, Type: String(250), Request Type: Input</param>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="aspParams">Value for parameters, Type: Mixed, Request Type: Input</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTableLikeSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		Try

			Dim lstParams As New List(Of String)

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"


			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If


				' Same rule as GetDataTableLike: string values use LIKE with their own wildcards,
				' and other types use '='.
				If TypeOf spParam.Value Is String Then
					lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
				Else
					lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
				End If

			Next


			If lstParams.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")
			End If


			' Appended after the WHERE clause for the same reason as in GetDataTableSort.
			If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)


			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					sdaAdapter.Fill(dtpReturn)


					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTableLikeSort


	''' <summary>
	''' Returns a strongly typed DataTable filled by with the specified rows.
	''' </summary>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="guidPlayerPositionID">Value for parameter @PlayerPositionID, Type: System.Guid, Request Type: Input</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal guidPlayerPositionID As System.Guid _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		Try

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"

			' This returns a table rather than a single row, so an identifier that does not exist
			' gives an empty table instead of Nothing.
			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					sdaAdapter.Fill(dtpReturn)


					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTable


	''' <summary>
	''' Returns a strongly typed DataTable filled by with the specified rows.
	''' </summary>
	''' <param name="strOrderBy">Value for the Order By clause, Type: String(250), Request Type: Input</param>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="guidPlayerPositionID">Value for parameter @PlayerPositionID, Type: System.Guid, Request Type: Input</param>
	''' <returns><see cref="clsDtpPlayerPositions">clsDtpPlayerPositions</see></returns>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal guidPlayerPositionID As System.Guid _
		) As clsDbpPlayerPositions.clsDtpPlayerPositions

		' Sorting rows filtered by one identifier still passes the clause through CheckOrderBy
		' first.
		Try

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID" & If(Trim(strOrderBy) = "", "", " ORDER BY " & CheckOrderBy(strOrderBy))

			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dtpReturn As New clsDbpPlayerPositions.clsDtpPlayerPositions

					sdaAdapter.Fill(dtpReturn)


					Return dtpReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataTableSort

#End Region 'Public Methods - GetDataTable

#Region "Public Methods - GetDataSet"

	''' <summary>
	''' Returns a DataSet filled by with all rows.
	''' </summary>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <returns><see cref="DataSet">DataSet</see></returns>
	Friend Shared Function GetDataSet( _
			ByVal scConnection As System.Data.SqlClient.SqlConnection _
		) As DataSet

		Try

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' The DataSet starts empty, and Fill adds the single table named below.
					Dim dstReturn As New DataSet

					' The table in the DataSet is named "pPlayerPositions", so callers must look
					' it up by that name.
					sdaAdapter.Fill(dstReturn, "pPlayerPositions")


					Return dstReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataSet

	''' <summary>
	''' Returns a DataSet filled by with all rows.
	''' </summary>
	''' <param name="strOrderBy">Value for the Order By clause, Type: String(250), Request Type: Input</param>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <returns><see cref="DataSet">DataSet</see></returns>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As System.Data.SqlClient.SqlConnection _
		) As DataSet

		Try

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]" & If(Trim(strOrderBy) = "", "", " ORDER BY " & CheckOrderBy(strOrderBy))

			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dstReturn As New DataSet

					' The table is named "pPlayerPositions" here as well.
					sdaAdapter.Fill(dstReturn, "pPlayerPositions")


					Return dstReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataSetSort


	''' <summary>
	''' Returns a DataSet filled by with all used to query.
	''' </summary>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="aspParams">Value for parameters, Type: Mixed, Request Type: Input</param>
	''' <returns><see cref="DataSet">DataSet</see></returns>
	Friend Shared Function GetDataSet( _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter _
		) As DataSet

		Try

			' The filter is built exactly as in the parameterised GetDataTable, always with '='.
			Dim lstParams As New List(Of String)

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"


			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)

			Next


			If lstParams.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")
			End If


			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dstReturn As New DataSet

					' Named "pPlayerPositions", as in the unfiltered GetDataSet.
					sdaAdapter.Fill(dstReturn, "pPlayerPositions")


					Return dstReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataSet

	''' <summary>
	''' Returns a DataSet filled by with all used to query.
	''' </summary>
	''' <param name="strOrderBy">Value for the Order By clause, Type: String(250), Request Type: Input</param>
	''' <param name="scConnection">Connection to be used by the query.</param>
	''' <param name="aspParams">Value for parameters, Type: Mixed, Request Type: Input</param>
	''' <returns><see cref="DataSet">DataSet</see></returns>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As System.Data.SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter _
		) As DataSet

		Try

			' The filter is built exactly as in the parameterised GetDataTableSort, before the
			' sort text is added.
			Dim lstParams As New List(Of String)

			'Create the SQL command.
			Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"


			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)

			Next


			If lstParams.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")
			End If


			' Appended after the WHERE clause, as in the other sorted variants.
			If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)


			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5

				'Create the parameters
				scCommand.Parameters.AddRange(aspParams)

				'Create the adapter.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Dim dstReturn As New DataSet

					sdaAdapter.Fill(dstReturn, "pPlayerPositions")


					Return dstReturn

				End Using 'sdaAdapter

			End Using 'scCommand


		Catch thrErr As System.Threading.ThreadAbortException

			Throw
		Catch excError As System.Exception

			Throw New System.ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)

		End Try

	End Function 'GetDataSetSort

#End Region 'Public Methods - GetDataSet

#Region "Private Methods"

	''' <summary>
	''' Allows only comma-separated column names, each with an optional ASC or DESC, in an Order By clause.
	''' </summary>
	''' <param name="strOrderBy">Value for the Order By clause.</param>
	''' <returns>The unchanged Order By clause.</returns>
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

		' Only column names, each optionally followed by ASC or DESC, pass, because this
		' text is joined into the SQL rather than sent as a parameter. "[PlayerPositionTitle]
		' DESC, PlayerPositionID" passes; anything with a quote, semicolon, dash, parenthesis
		' or other word throws. Nothing and an empty string both pass and are returned
		' unchanged, and the callers then leave the ORDER BY out.
		If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
			Throw New System.ApplicationException("Invalid Order By clause: " & strOrderBy)
		End If

		Return strOrderBy

	End Function 'CheckOrderBy

#End Region 'Private Methods


End Class 'clsDbpPlayerPositions
