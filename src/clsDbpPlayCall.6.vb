' Reads rows of the pPlayCall table into a clsDtpPlayCall or a DataSet, through shared functions
' that differ only in how they filter and sort. Every function writes its own SELECT of the same
' four columns, runs it on the caller's connection and transaction with a five-second timeout, and
' fills a new container through a SqlDataAdapter. Filters come either from a single Guid matched
' against PlayCallID or from a ParamArray of SqlParameter objects whose names double as column
' names, joined with AND, and the Like variants turn string values into LIKE tests. Sort variants
' paste the caller's ORDER BY text onto the end of the statement. Failures other than a thread
' abort come back as an ApplicationException carrying the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpPlayCall

	''' <summary>
	''' Returns every row of pPlayCall, unfiltered and in whatever order the server yields, in a new
	''' clsDtpPlayCall. The connection and transaction go straight to the command, so stTransaction
	''' must belong to scConnection, or be Nothing when the connection has no pending transaction.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) _
		As clsDtpPlayCall
		
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				' The command times out after five seconds rather than the default thirty; the
				' resulting SqlException is wrapped by the Catch below like any other failure.
				scCommand.CommandTimeout = 5
				
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					' Fill opens a closed connection for the read and closes it again, while one
					' that is already open stays open. The table is fully loaded before the Using
					' blocks dispose the adapter and command, so the returned object stays usable.
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			' A thread abort is rethrown as is, so the general handler below does not bury it
			' inside an ApplicationException.
			Throw
		Catch excError As Exception
			' The wrapper prefixes the method and table names to the original message and keeps
			' the original as InnerException, so callers can still reach the SqlException details.
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	''' <summary>
	''' Runs the same query as the first GetDataTable, with strOrderBy appended verbatim after ORDER
	''' BY. It must be valid T-SQL such as "[PlayCallDescription] DESC"; an empty string leaves a
	''' bare ORDER BY that the server rejects, which surfaces as the wrapped ApplicationException.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) _
		As clsDtpPlayCall
		
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] ORDER BY " & strOrderBy
						
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5
				
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	''' <summary>
	''' Filters by equality on one column per parameter, taking each column name from the parameter
	''' name. An empty ParamArray adds no WHERE and returns all rows, the same as the two-argument
	''' overload.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) _
		As clsDtpPlayCall
		
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			lstWhere = New List(Of String)
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			For Each spParam In aspParams
				' This check runs inside the Try, so its ApplicationException is caught by the
				' general handler and rethrown wrapped in a second ApplicationException with the
				' table prefix.
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				
				' Trim removes "@" from both ends, so a parameter named "@PlayCallIsActive" yields
				' "[PlayCallIsActive] = @PlayCallIsActive". The name must therefore match a column
				' of pPlayCall exactly, or the server reports an invalid column.
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			
			' For "@PlayCallIsActive" and "@PlayCallIsCurrent" the statement ends "WHERE
			' [PlayCallIsActive] = @PlayCallIsActive AND [PlayCallIsCurrent] =
			' @PlayCallIsCurrent"; with no parameters, no WHERE is added.
			If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
			
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5
				
				' The caller's own SqlParameter objects join this command's collection and remain
				' there after disposal. A later call therefore needs new parameter objects rather
				' than the same ones, since ADO.NET rejects a parameter already held by another
				' collection.
				scCommand.Parameters.AddRange(aspParams)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	''' <summary>
	''' Combines the equality filter of the ParamArray overload with the caller's ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) _
		As clsDtpPlayCall
		
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			lstWhere = New List(Of String)
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			
			If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
			
			' ORDER BY must follow the WHERE clause, so it is appended only after the filter has
			' been joined in; reversing the two steps would produce invalid SQL.
			strSQL = strSQL & " ORDER BY " & strOrderBy

			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5
				
				scCommand.Parameters.AddRange(aspParams)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) _
		As clsDtpPlayCall
		
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			lstWhere = New List(Of String)
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				
				' The test is on the runtime type of Value, not on the SqlDbType, so a String
				' value takes LIKE while a Boolean, Guid or DBNull value takes equality.
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					' Non-string values, such as a Boolean for @PlayCallIsActive, still need an
					' exact match.
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
			
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5
				
				scCommand.Parameters.AddRange(aspParams)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) _
		As clsDtpPlayCall
		
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			lstWhere = New List(Of String)
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
			
			strSQL = strSQL & " ORDER BY " & strOrderBy

			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5
				
				scCommand.Parameters.AddRange(aspParams)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	''' <summary>
	''' Fetches the rows whose PlayCallID equals the given Guid; an unmatched Guid yields an empty
	''' table rather than an exception.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal guidPlayCallID As Guid) _
		As clsDtpPlayCall
		
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"
			
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				' AddWithValue infers the UniqueIdentifier type from the Guid, and the parameter
				' name matches the @PlayCallID placeholder in the statement.
				scCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	''' <summary>
	''' Applies the Guid filter and then appends the caller's ORDER BY text, which must be valid
	''' T-SQL here too.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal guidPlayCallID As Guid) _
		As clsDtpPlayCall
		
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtpDataTable As clsDtpPlayCall
		
		Try
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID ORDER BY " & strOrderBy
			
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dtpDataTable = New clsDtpPlayCall
					sdaDataAdapter.Fill(dtpDataTable)
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dtpDataTable
	End Function
	
	''' <summary>
	''' Returns the whole table inside a new DataSet rather than a clsDtpPlayCall, for callers that
	''' need a DataSet container.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) _
		As DataSet
		
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dstDataSet As DataSet
		
		Try
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"

			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dstDataSet = New DataSet
					' Naming the table "pPlayCall" lets callers reach it as Tables("pPlayCall");
					' without a name the adapter would call it "Table".
					sdaDataAdapter.Fill(dstDataSet, "pPlayCall")
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			' Wraps failures the same way as the table readers, but with the GetDataSet prefix in
			' the message.
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dstDataSet
	End Function
	
	''' <summary>
	''' DataSet counterpart of GetDataTableSort without filters; strOrderBy is appended verbatim.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) _
		As DataSet
		
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dstDataSet As DataSet
		
		Try
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] ORDER BY " & strOrderBy
						
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5
				
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dstDataSet = New DataSet
					sdaDataAdapter.Fill(dstDataSet, "pPlayCall")
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dstDataSet
	End Function
	
	''' <summary>
	''' DataSet counterpart of the ParamArray GetDataTable: one equality test per parameter, joined
	''' with AND, and no WHERE when the array is empty.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) _
		As DataSet
		
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dstDataSet As DataSet
		
		Try
			lstWhere = New List(Of String)
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			
			If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
			
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.AddRange(aspParams)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dstDataSet = New DataSet
					sdaDataAdapter.Fill(dstDataSet, "pPlayCall")
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dstDataSet
	End Function
	
	''' <summary>
	''' Builds the equality filter from the parameters, appends the caller's ORDER BY text, and
	''' fills the result into a DataSet table named "pPlayCall".
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) _
		As DataSet
		
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dstDataSet As DataSet
		
		Try
			lstWhere = New List(Of String)
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			
			If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
			
			strSQL = strSQL & " ORDER BY " & strOrderBy

			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5
				
				scCommand.Parameters.AddRange(aspParams)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dstDataSet = New DataSet
					sdaDataAdapter.Fill(dstDataSet, "pPlayCall")
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dstDataSet
	End Function
	
	''' <summary>
	''' DataSet counterpart of GetDataTableLike; String values use LIKE and everything else uses
	''' equality.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) _
		As DataSet
		
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dstDataSet As DataSet
		
		Try
			lstWhere = New List(Of String)
			strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				
				' For example, "@PlayCallDescription" holding "Run%" and "@PlayCallIsActive"
				' holding True produce "WHERE [PlayCallDescription] LIKE @PlayCallDescription AND
				' [PlayCallIsActive] = @PlayCallIsActive".
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
			
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.AddRange(aspParams)
				sdaDataAdapter = New SqlDataAdapter(scCommand)
				Using sdaDataAdapter
					dstDataSet = New DataSet
					sdaDataAdapter.Fill(dstDataSet, "pPlayCall")
				End Using
			End Using
		Catch thrThread As Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & excError.Message, excError)
		End Try
		
		Return dstDataSet
	End Function
	
End Class
