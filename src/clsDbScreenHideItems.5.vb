' Read-only queries against the ScreenHideItems table, each selecting the four columns ItemID,
' TemplateID, EndPoint and Hidden on a caller-supplied connection with a five-second command
' timeout. One group fills a new DataSet under the table name "ScreenHideItems"; the GetDataRow
' group fills a clsDtScreenHideItems and hands back only its first row, or Nothing, optionally
' inside a caller's transaction. Filters come either from a single Guid bound to @ItemID or from
' SqlParameter arrays whose names, minus '@', double as column names and are joined with AND. The
' Like variants switch string-valued filters from = to LIKE. Failures are rethrown as
' ApplicationException carrying the original as inner exception, except thread aborts, which pass
' through unchanged.
Partial Friend NotInheritable Class clsDbScreenHideItems

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' GetDataSetSort
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As System.Data.DataSet

		' Returns every row whose columns equal all supplied parameter values, sorted by
		' strOrderBy.
		Try

			Dim asWhereList As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			For Each sp As System.Data.SqlClient.SqlParameter In aspParams
				' Each parameter name serves both as the placeholder in the SQL text and, once
				' trimmed, as the column name, so a name without '@' is rejected before any SQL is
				' built. The Catch below wraps this exception like any other.
				If sp.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
				' Worked example: a parameter named "@TemplateID" produces "[TemplateID] =
				' @TemplateID". Trim removes '@' from both ends of the name, so "@EndPoint"
				' becomes the column EndPoint.
				asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] = " + sp.ParameterName)
			Next
			' With an empty parameter array no WHERE clause is added, so every row in the table is
			' returned.
			If asWhereList.Count > 0 Then strSql += " WHERE " + Join(asWhereList.ToArray, " AND ")
			' strOrderBy is appended exactly as given, so it must be valid SQL ordering text such
			' as "[EndPoint], [ItemID] DESC". An empty string leaves a bare ORDER BY, and the
			' resulting SQL error is wrapped below.
			strSql += " ORDER BY " + strOrderBy

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				' A query running longer than five seconds raises a SqlException, which reaches
				' the caller wrapped as an ApplicationException.
				scmCommand.CommandTimeout = 5
				' The same parameter objects that produced the WHERE text are bound here, so every
				' placeholder has exactly one matching value.
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					' Fill creates the "ScreenHideItems" table inside the new DataSet, and callers
					' look it up by that name. If the connection is closed, Fill opens it and
					' closes it again afterwards.
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			' This handler comes before the general one so that thread aborts are rethrown as they
			' are instead of being wrapped.
			Throw
		Catch ex As Exception
			' Everything else, including the missing-'@' check above, becomes an
			' ApplicationException that keeps the original exception as InnerException.
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Returns rows matching all parameters, using LIKE for string values and = for everything
	''' else, with no ORDER BY, so row order is whatever the server returns.
	''' </summary>
	Friend Shared Function GetDataSetLike( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As System.Data.DataSet

		Try

			Dim asWhereList As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			For Each sp As System.Data.SqlClient.SqlParameter In aspParams
				If sp.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
				' The comparison is chosen by the runtime type of Value. Example: "@EndPoint" set
				' to "abc%" and "@Hidden" set to True give "[EndPoint] LIKE @EndPoint AND [Hidden]
				' = @Hidden". A string without % or _ therefore behaves like an equality match,
				' and Nothing or DBNull values take the = branch.
				If TypeOf sp.Value Is String Then
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] LIKE " + sp.ParameterName)
				Else
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] = " + sp.ParameterName)
				End If
			Next
			If asWhereList.Count > 0 Then strSql += " WHERE " + Join(asWhereList.ToArray, " AND ")

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Combines the LIKE filtering of GetDataSetLike with the verbatim ordering of GetDataSetSort.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As System.Data.DataSet

		Try

			Dim asWhereList As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			For Each sp As System.Data.SqlClient.SqlParameter In aspParams
				If sp.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
				If TypeOf sp.Value Is String Then
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] LIKE " + sp.ParameterName)
				Else
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] = " + sp.ParameterName)
				End If
			Next
			If asWhereList.Count > 0 Then strSql += " WHERE " + Join(asWhereList.ToArray, " AND ")

			' ORDER BY is appended only after the optional WHERE clause, because SQL requires that
			' order.
			strSql += " ORDER BY " + strOrderBy

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' GetDataSet Overload
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal guidItemID As System.Guid) As System.Data.DataSet

		' Looks up rows by a single ItemID and returns them in a DataSet whose table is empty when
		' no row matches.
		Try

			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] WHERE [ItemID] = @ItemID"

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scmCommand.CommandTimeout = 5
				' AddWithValue infers the UniqueIdentifier SQL type from the Guid argument.
				scmCommand.Parameters.AddWithValue("@ItemID", guidItemID)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' GetDataSetSort Overload
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal guidItemID As System.Guid) As System.Data.DataSet

		' Same ItemID lookup as GetDataSet, with caller-specified ordering appended after the
		' WHERE clause.
		Try

			' The WHERE clause is fixed, so strOrderBy is the only caller text that enters the
			' SQL, and it is inserted as given.
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] WHERE [ItemID] = @ItemID" _
			 + " ORDER BY " + strOrderBy

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddWithValue("@ItemID", guidItemID)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' GetRecord Overload
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Friend Shared Function GetRecord( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal guidItemID As System.Guid) As System.Data.DataSet

		' Runs the same query as GetDataSet with a Guid and also returns a DataSet rather than a
		' row. The only difference is the method name in the error message.
		Try

			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] WHERE [ItemID] = @ItemID"

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddWithValue("@ItemID", guidItemID)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetRecord: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Equality-only parameter filtering with no sort, returning a DataSet, so its rules for '@'
	''' names and empty arrays are the same as GetDataSetSort's.
	''' </summary>
	Friend Shared Function GetRecord( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As System.Data.DataSet

		Try

			Dim asWhereList As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			For Each sp As System.Data.SqlClient.SqlParameter In aspParams
				If sp.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
				asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] = " + sp.ParameterName)
			Next
			If asWhereList.Count > 0 Then strSql += " WHERE " + Join(asWhereList.ToArray, " AND ")

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetRecord: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' LIKE-for-strings filtering that returns a DataSet, and matches GetDataSetLike apart from the
	''' error label.
	''' </summary>
	Friend Shared Function GetRecordLike( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As System.Data.DataSet

		Try

			Dim asWhereList As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			For Each sp As System.Data.SqlClient.SqlParameter In aspParams
				If sp.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
				If TypeOf sp.Value Is String Then
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] LIKE " + sp.ParameterName)
				Else
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] = " + sp.ParameterName)
				End If
			Next
			If asWhereList.Count > 0 Then strSql += " WHERE " + Join(asWhereList.ToArray, " AND ")

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dsDataSet As New System.Data.DataSet
					sdaDataAdapter.Fill(dsDataSet, "ScreenHideItems")
					Return dsDataSet
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetRecord: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

	End Function

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' GetDataRow
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Friend Shared Function GetDataRow( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDrScreenHideItems

		' Stays Nothing when the query yields no rows, which is how callers detect "not found".
		Dim drScreenHideItems As clsDrScreenHideItems = Nothing

		Try

			' With neither WHERE nor ORDER BY, the "first" row is whichever the server returns
			' first, and SQL does not fix that order.
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			' Passing the transaction lets the read join work the caller has in progress. The
			' transaction must belong to scConnection, and Nothing is accepted when the connection
			' has no open transaction.
			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scmCommand.CommandTimeout = 5
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					' The typed table is filled directly, so its rows come back as its own row
					' class rather than plain DataRows.
					Using dtDataTable As New clsDtScreenHideItems
						sdaDataAdapter.Fill(dtDataTable)
						' Only the first row is kept, and the DirectCast requires
						' clsDtScreenHideItems to produce clsDrScreenHideItems rows. With zero
						' rows the variable stays Nothing.
						If dtDataTable.Rows.Count > 0 Then drScreenHideItems = DirectCast(dtDataTable.Rows(0), clsDrScreenHideItems)
					End Using
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

		' The return sits after the Try block, so an empty result yields Nothing while real errors
		' have already been thrown as ApplicationException.
		Return drScreenHideItems

	End Function

	''' <summary>
	''' Builds equality filters from the parameters and returns the first matching row, or Nothing,
	''' within the given transaction.
	''' </summary>
	Friend Shared Function GetDataRow( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDrScreenHideItems

		Dim drScreenHideItems As clsDrScreenHideItems = Nothing

		Try

			Dim asWhereList As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			For Each sp As System.Data.SqlClient.SqlParameter In aspParams
				If sp.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
				' Example: "@ItemID" and "@Hidden" give "WHERE [ItemID] = @ItemID AND [Hidden] =
				' @Hidden". An empty array drops the WHERE clause, so the first row of the whole
				' table is returned.
				asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] = " + sp.ParameterName)
			Next
			If asWhereList.Count > 0 Then strSql += " WHERE " + Join(asWhereList.ToArray, " AND ")

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Using dtDataTable As New clsDtScreenHideItems
						sdaDataAdapter.Fill(dtDataTable)
						' When several rows match, only the first one is returned and the rest are
						' discarded.
						If dtDataTable.Rows.Count > 0 Then drScreenHideItems = DirectCast(dtDataTable.Rows(0), clsDrScreenHideItems)
					End Using
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

		Return drScreenHideItems

	End Function

	''' <summary>
	''' Same as the parameterised GetDataRow, except that string values are compared with LIKE, so
	''' wildcard patterns can pick the single row returned.
	''' </summary>
	Friend Shared Function GetDataRowLike( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDrScreenHideItems

		Dim drScreenHideItems As clsDrScreenHideItems = Nothing

		Try

			Dim asWhereList As New System.Collections.Generic.List(Of String)
			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
			For Each sp As System.Data.SqlClient.SqlParameter In aspParams
				If sp.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
				' Wildcards in a string value widen the match, and with multiple matches and no
				' ORDER BY, which matching row comes first is not fixed.
				If TypeOf sp.Value Is String Then
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] LIKE " + sp.ParameterName)
				Else
					asWhereList.Add("[" + sp.ParameterName.Trim("@"c) + "] = " + sp.ParameterName)
				End If
			Next
			If asWhereList.Count > 0 Then strSql += " WHERE " + Join(asWhereList.ToArray, " AND ")

			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Using dtDataTable As New clsDtScreenHideItems
						sdaDataAdapter.Fill(dtDataTable)
						If dtDataTable.Rows.Count > 0 Then drScreenHideItems = DirectCast(dtDataTable.Rows(0), clsDrScreenHideItems)
					End Using
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

		Return drScreenHideItems

	End Function

	''' <summary>
	''' Fetches the row with the given ItemID inside the caller's transaction, returning Nothing
	''' when it is absent.
	''' </summary>
	Friend Shared Function GetDataRow( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
	 ByVal guidItemID As System.Guid) As clsDrScreenHideItems

		Dim drScreenHideItems As clsDrScreenHideItems = Nothing

		Try

			Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] WHERE [ItemID] = @ItemID"
			Using scmCommand As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scmCommand.CommandTimeout = 5
				scmCommand.Parameters.AddWithValue("@ItemID", guidItemID)
				Using sdaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Using dtDataTable As New clsDtScreenHideItems
						sdaDataAdapter.Fill(dtDataTable)
						' The filter is on one ItemID, so the first row is taken from whatever
						' rows share that value.
						If dtDataTable.Rows.Count > 0 Then drScreenHideItems = DirectCast(dtDataTable.Rows(0), clsDrScreenHideItems)
					End Using
				End Using
			End Using

		Catch threadEx As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " + ex.Message, ex)
		End Try

		Return drScreenHideItems

	End Function

End Class
