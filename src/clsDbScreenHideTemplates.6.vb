' Reads rows from the ScreenHideTemplates table, always the TemplateID, TemplateName and
' TemplateSortOrder columns, and returns them either as a clsDtScreenHideTemplates table or as a
' new DataSet. The variants differ only in how the SQL is built: no filter, a single TemplateID
' key, equality filters built from the caller's parameters, or LIKE filters for string values,
' each with an optional ORDER BY. Every method runs its command on the connection and transaction
' the caller passes in, with a five-second timeout, and fills the result through an
' SqlDataAdapter. The command and adapter are disposed before returning, but the connection stays
' the caller's. Failures come back as an ApplicationException wrapping the original error, except
' a thread abort, which is rethrown as is.
Partial Friend NotInheritable Class clsDbScreenHideTemplates

#Region " GetDataTable Functions "

	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				' The '@' prefix is required because the same name is the placeholder in the SQL
				' text and, once stripped, the column name. The ApplicationException raised here
				' is caught by the general Catch below and wrapped again.
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				' Trim strips '@' from both ends of the name, so "@TemplateName" yields the
				' fragment "[TemplateName] = @TemplateName".
				arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
			Next
			' Fragments are joined with AND. Parameters @TemplateName and @TemplateSortOrder give
			' "... WHERE [TemplateName] = @TemplateName AND [TemplateSortOrder] =
			' @TemplateSortOrder".
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				' The timeout is in seconds. A query that runs longer raises an SqlException,
				' which the Catch below wraps.
				cmdData.CommandTimeout = 5
				' The caller's parameter objects are attached directly, so their values and types
				' are sent as given. Their names match the placeholders because the loop above
				' built the text from the same names.
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dtData As New clsDtScreenHideTemplates
					' Fill opens the connection if it is closed and closes it again afterwards. A
					' connection that is already open is left open. If the connection has a
					' pending transaction, stTransaction must be that transaction.
					adData.Fill(dtData)
					Return dtData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			' Rethrown unchanged so that a thread abort is not turned into an ApplicationException
			' by the general Catch below.
			Throw
		Catch ex As Exception
			' Every other failure, including the missing-'@' check and a timeout, comes out as one
			' ApplicationException naming the table. The original exception is kept as
			' InnerException.
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Uses the same equality filter as the parameter overload of GetDataTable and then adds an
	''' ORDER BY. For example, strOrderBy "[TemplateSortOrder], [TemplateName]" sorts by sort order
	''' first and by name within equal orders.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
			Next
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)
			' ORDER BY must come after the WHERE clause, so it is appended last. strOrderBy goes
			' into the SQL as raw text, not as a parameter. An empty string leaves a bare ORDER
			' BY, and the query then fails inside the Try.
			strSQL &= " ORDER BY " & strOrderBy

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dtData As New clsDtScreenHideTemplates
					adData.Fill(dtData)
					Return dtData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Works like the parameter overload of GetDataTable, except that string-valued parameters are
	''' compared with LIKE. Any wildcards must already be in the values the caller supplies.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				' The operator is chosen by the runtime type of Value. "Temp%" gives
				' "[TemplateName] LIKE @TemplateName" and matches names starting with "Temp". A
				' Guid, an Integer or DBNull.Value is not a String, so it gets "=". A string with
				' no '%' or '_' makes LIKE behave as an exact match.
				If TypeOf prmParam.Value Is String Then
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
				Else
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
				End If
			Next
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dtData As New clsDtScreenHideTemplates
					adData.Fill(dtData)
					Return dtData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Combines the LIKE/equality filter of GetDataTableLike with the appended ORDER BY of
	''' GetDataTableSort, so both rules apply unchanged.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				If TypeOf prmParam.Value Is String Then
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
				Else
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
				End If
			Next
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)
			' Appended after the WHERE clause, which may be absent when no parameters are given.
			' In that case the statement is the full SELECT followed directly by the ORDER BY.
			strSQL &= " ORDER BY " & strOrderBy

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dtData As New clsDtScreenHideTemplates
					adData.Fill(dtData)
					Return dtData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' A fixed lookup by TemplateID. No filter is built, so the text can be a constant. When no row
	''' has that key, the returned table is empty rather than Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidTemplateID As System.Guid) As clsDtScreenHideTemplates
		Try
			Const strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				' AddWithValue infers the UniqueIdentifier SQL type from the Guid argument, so the
				' comparison with [TemplateID] needs no conversion.
				cmdData.Parameters.AddWithValue("@TemplateID", guidTemplateID)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dtData As New clsDtScreenHideTemplates
					adData.Fill(dtData)
					Return dtData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The same single-key lookup as the Guid overload of GetDataTable. strOrderBy is concatenated
	''' after the constant WHERE clause, so the constant must keep ending at the filter.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidTemplateID As System.Guid) As clsDtScreenHideTemplates
		Try
			Const strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
			Using cmdData As New SqlClient.SqlCommand(strSQL & " ORDER BY " & strOrderBy, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddWithValue("@TemplateID", guidTemplateID)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dtData As New clsDtScreenHideTemplates
					adData.Fill(dtData)
					Return dtData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region " GetDataSet Functions "

	''' <summary>
	''' Loads the whole table, with no filter and no sort, into a new DataSet.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As DataSet
		Try
			Const strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dsData As New DataSet
					' The table-name argument makes the result reachable as
					' dsData.Tables("ScreenHideTemplates"). Without it the adapter would name the
					' table "Table".
					adData.Fill(dsData, "ScreenHideTemplates")
					Return dsData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Loads the whole table unfiltered, with strOrderBy appended as raw ORDER BY text after the
	''' constant SELECT.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As DataSet
		Try
			Const strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL & " ORDER BY " & strOrderBy, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dsData As New DataSet
					adData.Fill(dsData, "ScreenHideTemplates")
					Return dsData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The DataSet counterpart of the parameter overload of GetDataTable. It uses the same '@'
	''' check, the same column-from-name rule and the same AND-joined equality fragments, and
	''' returns all rows when no parameters are given.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
			Next
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dsData As New DataSet
					' Filled under the name "ScreenHideTemplates" so that callers can find the
					' table by name, as in the other DataSet methods.
					adData.Fill(dsData, "ScreenHideTemplates")
					Return dsData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The DataSet counterpart of GetDataTableSort with parameters: equality filters first, then
	''' the caller's ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
			Next
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)
			' Added after the WHERE clause is built, because the fragments must precede the sort
			' in the statement.
			strSQL &= " ORDER BY " & strOrderBy

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dsData As New DataSet
					adData.Fill(dsData, "ScreenHideTemplates")
					Return dsData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The DataSet counterpart of GetDataTableLike. String values use LIKE and all other values use
	''' "=".
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				' Branches on the runtime type of Value, as in GetDataTableLike. A parameter
				' created with a String value but a non-string SqlDbType still gets LIKE, because
				' only Value is inspected.
				If TypeOf prmParam.Value Is String Then
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
				Else
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
				End If
			Next
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dsData As New DataSet
					adData.Fill(dsData, "ScreenHideTemplates")
					Return dsData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The DataSet counterpart of GetDataTableLikeSort. The LIKE/equality filter is built first,
	''' and the raw ORDER BY text is appended after it.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Try
			' ### Create WHERE clause from supplied parameters
			Dim arrWHEREFragments As New List(Of String)
			Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
			For Each prmParam As SqlClient.SqlParameter In aspParams
				If prmParam.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
				End If
				If TypeOf prmParam.Value Is String Then
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
				Else
					arrWHEREFragments.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
				End If
			Next
			If arrWHEREFragments.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", arrWHEREFragments.ToArray)
			' Concatenated after any WHERE clause. With no parameters the rows are unfiltered but
			' still sorted.
			strSQL &= " ORDER BY " & strOrderBy

			' ### Retrieve the data
			Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5
				cmdData.Parameters.AddRange(aspParams)
				Using adData As New SqlClient.SqlDataAdapter(cmdData)
					Dim dsData As New DataSet
					adData.Fill(dsData, "ScreenHideTemplates")
					Return dsData
				End Using
			End Using
		Catch t As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
		End Try
	End Function

#End Region

End Class
