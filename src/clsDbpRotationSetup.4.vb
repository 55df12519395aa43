' Reads rows of the pRotationSetup table in several shapes: as a DataSet through GetRecord and
' GetRecordLike, which open their own connection from g_strConnectionString, or as a typed
' clsDtpRotationSetup table or a single clsDrpRotationSetup row on a connection the caller
' supplies. The filtered variants turn each SqlParameter's name, without its '@', into a column
' test joined with AND, so each parameter both names a column and carries the value to compare.
' The Like variants switch tests on string values to LIKE. The Sort variants check a caller's
' ORDER BY clause against a pattern and then append it. Every query selects the same eight columns
' with a five-second command timeout, and every method rethrows thread aborts unchanged and wraps
' other failures in an ApplicationException labelled with the class name.
Partial Friend NotInheritable Class clsDbpRotationSetup
#Region "GetRecord"
	
	'---------------------------------------------------------------------
	' GetRecord: this routine retrieves a record set
	' based on the parameters passed to the routine.  Only
	' columns passed will be used as keys.
	'---------------------------------------------------------------------
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		' Errors raised inside this Try, including the missing-'@' check below, reach the generic
		' Catch and come back wrapped a second time in an ApplicationException whose inner
		' exception is the first one.
		Try
			
			Dim slKeys As List(Of String) = New List(Of String)
			
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			' Each parameter name doubles as the column name: passing @GameDayID and
			' @RotationSetupQuarter makes the query end with ' WHERE [GameDayID] = @GameDayID AND
			' [RotationSetupQuarter] = @RotationSetupQuarter'.
			For Each spParam As SqlClient.SqlParameter In aspParams
				' The '@' check runs before any connection is opened, so a badly named parameter
				' fails without touching the database.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Trim removes '@' from both ends of the name, and the result is placed in the SQL
				' text inside brackets, so it must name a column of pRotationSetup or the server
				' rejects the query.
				slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' With no parameters no WHERE clause is added and every row of the table is returned.
			If slKeys.Count > 0 Then strSearch &= " WHERE " & String.Join(" AND ", slKeys.ToArray)
			' This method, like GetRecordLike, opens and disposes its own connection from the
			' shared g_strConnectionString, so the caller needs no connection of its own.
			Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
					' CommandTimeout is in seconds; a query running longer than five seconds fails
					' and is reported through the wrapping Catch below.
					scCommand.CommandTimeout = 5
					' The same parameter objects that produced the WHERE text are attached to the
					' command, so the names in the SQL and those in the collection agree.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                        ' The result is a DataSet holding one table named pRotationSetup; it has
                        ' no rows, rather than being Nothing, when nothing matches.
                        GetRecord = New DataSet
                        sdaAdapter.Fill(GetRecord, "pRotationSetup")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' A thread abort is rethrown unchanged so that it is not hidden inside an
			' ApplicationException.
			Throw
		Catch ex As Exception
			' Other failures are rethrown with the table name and the original message, keeping
			' the original exception as the inner exception.
			Throw New ApplicationException("clsDbpRotationSetup.GetRecord: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetRecordLike"
	
	'---------------------------------------------------------------------
	' GetRecordLike: this routine retrieves a record set.  Values are
	' evaluated using 'like'.
	'---------------------------------------------------------------------
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
		Try
			
			Dim slKeys As List(Of String) = New List(Of String)
			
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Only values whose runtime type is String get LIKE, so any wildcards must be in
				' the value itself: @RotationNote set to '%bench%' gives '[RotationNote] LIKE
				' @RotationNote', while @RotationSetupQuarter set to 3 still gives
				' '[RotationSetupQuarter] = @RotationSetupQuarter'.
				If TypeOf spParam.Value Is String Then
					slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					' Non-string values, including DBNull.Value, are compared with '='; under the
					' default ANSI_NULLS setting '= NULL' matches no rows.
					slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If slKeys.Count > 0 Then strSearch &= " WHERE " & String.Join(" AND ", slKeys.ToArray)
			' As in GetRecord, the connection is opened here from g_strConnectionString and closed
			' when the Using block ends.
			Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                        GetRecordLike = New DataSet
                        sdaAdapter.Fill(GetRecordLike, "pRotationSetup")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetRecord: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataRow for Active Connection"
	
	'---------------------------------------------------------------------
	' GetDataRow (Row Object)
	'  This function will return only one row in a clsDrpRotationSetup row object
	' given a valid SQL Connection object.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrpRotationSetup
		Try
			
			' With no WHERE and no ORDER BY the query reads the whole table, and which row comes
			' first is left to the server.
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			' The caller owns scConnection; SqlDataAdapter.Fill opens it if it is closed and
			' closes it again afterwards, and leaves an already open connection open.
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					' Rows are loaded into the typed clsDtpRotationSetup table so that Rows(0) can
					' be handed back as a clsDrpRotationSetup row.
					Using dtResults As clsDtpRotationSetup = New clsDtpRotationSetup()
						sdaAdapter.Fill(dtResults)
						' When no rows come back the function's return value is never assigned, so
						' it returns Nothing, and callers must check for that.
						If dtResults.Rows.Count > 0 Then GetDataRow = dtResults.Rows(0)
					End Using
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function
	'---------------------------------------------------------------------
	' GetDataRow (Row Object)
	'  This function will return only one row in a clsDrpRotationSetup row object
	' given a valid SQL Connection object.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpRotationSetup
		Try
			
			Dim slKeys As List(Of String) = New List(Of String)
			
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			' The WHERE text is built the same way as in GetRecord; when several rows match, only
			' the first row the server returns is given back.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' An empty parameter list leaves the query unfiltered, so this overload then behaves
			' like the one-argument GetDataRow.
			If slKeys.Count > 0 Then strSearch &= " WHERE " & String.Join(" AND ", slKeys.ToArray)
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					Using dtResults As clsDtpRotationSetup = New clsDtpRotationSetup()
						sdaAdapter.Fill(dtResults)
						' If no row matches, the result stays Nothing.
						If dtResults.Rows.Count > 0 Then GetDataRow = dtResults.Rows(0)
					End Using
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

	'---------------------------------------------------------------------
	' GetDataRowLike (Row Object)
	' This function will return only one row in a clsDrpRotationSetup row object
	' given a valid SQL Connection object. Parameter values will use LIKE
	' if the type of the paramter value is a string.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpRotationSetup
		Try
			
			Dim slKeys As List(Of String) = New List(Of String)
			
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' The same string-only LIKE rule as in GetRecordLike applies, but only one row is
				' kept, so a broad pattern such as '%' returns whichever matching row the server
				' sends first.
				If TypeOf spParam.Value Is String Then
					slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If slKeys.Count > 0 Then strSearch &= " WHERE " & String.Join(" AND ", slKeys.ToArray)
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					Using dtResults As clsDtpRotationSetup = New clsDtpRotationSetup()
						sdaAdapter.Fill(dtResults)
						' Nothing is returned when no row matches the filter.
						If dtResults.Rows.Count > 0 Then GetDataRowLike = dtResults.Rows(0)
					End Using
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataRow by Key"
	
	'---------------------------------------------------------------------
	' GetDataRow (Row Object)
	'  This function will return only one row in a clsDrpRotationSetup row object
	' given a valid SQL Connection object and the necessary key value(s).
	'---------------------------------------------------------------------
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRotationSetupID As Guid) As clsDrpRotationSetup
		Try
			
			' The Guid is compared against RotationSetupID through a parameter, so the value never
			' becomes part of the SQL text.
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup] WHERE [RotationSetupID] = @RotationSetupID"
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				' AddWithValue infers the parameter type from the Guid value, which SqlClient maps
				' to a uniqueidentifier parameter.
				scCommand.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					Using dtResults As clsDtpRotationSetup = New clsDtpRotationSetup()
						sdaAdapter.Fill(dtResults)
						' The first matching row is returned, or Nothing when the Guid is not
						' found.
						If dtResults.Rows.Count > 0 Then GetDataRow = dtResults.Rows(0)
					End Using
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataTable for Active Connection"
	
	'---------------------------------------------------------------------
	' GetDataTable
	'  This function will load a clsDtpRotationSetup object from the database based
	' on the given valid SQL Connection object.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtpRotationSetup
		Try
			
			' All rows are read, in no defined order.
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					' The table is created before Fill runs, so an empty table, not Nothing, is
					' returned when pRotationSetup has no rows.
					GetDataTable = New clsDtpRotationSetup()
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function
	'---------------------------------------------------------------------
	' GetDataTableSort (Sorted by clause)
	'  This function will load a clsDtpRotationSetup object from the database based
	' on the given valid SQL Connection object.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtpRotationSetup
		Try
			
			' Only column names, each optionally followed by ASC or DESC, pass, e.g.
			' "[RotationSetupQuarter], [RotationSetupRow] DESC". Quotes, semicolons, parentheses,
			' hyphens and other words are rejected, and so are Nothing and an empty string. The clause goes
			' into the SQL as text, not as a parameter, so this check is the only thing standing
			' between the caller's string and the query.
			If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			' The checked clause follows ORDER BY with no WHERE, so this overload sorts the whole
			' table.
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup] ORDER BY " & strOrderBy
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtpRotationSetup()
					sdaAdapter.Fill(GetDataTableSort)
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

	'---------------------------------------------------------------------
	' GetDataTable (Filter by parameters)
	'  This function will load a clsDtpRotationSetup object from the database based
	' on the given valid SQL Connection object and the parameter values.
	' ONLY COLUMNS PASSED IN WILL BE USED AS KEYS.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpRotationSetup
		Try
			
			Dim slKeys As List(Of String) = New List(Of String)
			
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			' This is the same equality filter as in GetRecord, but it runs on the caller's
			' connection and loads into the typed table.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If slKeys.Count > 0 Then strSearch &= " WHERE " & String.Join(" AND ", slKeys.ToArray)
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					' An empty typed table is returned when no row matches.
					GetDataTable = New clsDtpRotationSetup()
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function
	'---------------------------------------------------------------------
	' GetDataTableSort (Filter by parameters; Sorted by clause)
	'  This function will load a clsDtpRotationSetup object from the database based
	' on the given valid SQL Connection object and the parameter values.
	' ONLY COLUMNS PASSED IN WILL BE USED AS KEYS.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpRotationSetup
		Try
			
			Dim slKeys As List(Of String) = New List(Of String)
			
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' The WHERE part is finished before the ORDER BY is checked, so a parameter missing
			' its '@' is reported ahead of a bad sort clause.
			If slKeys.Count > 0 Then strSearch &= " WHERE " & String.Join(" AND ", slKeys.ToArray)
			' This is the same pattern as in the unfiltered GetDataTableSort: qualified names such
			' as p.[RotationSetupRow] and comma lists with ASC or DESC pass, while Nothing or any
			' other token throws before the command is built.
			If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			' ORDER BY has to follow WHERE in the SQL text, which is why it is appended last.
			strSearch &= " ORDER BY " & strOrderBy
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				' Only the filter parameters are attached; the ORDER BY text is plain SQL and uses
				' none of them.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtpRotationSetup()
					sdaAdapter.Fill(GetDataTableSort)
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

	'---------------------------------------------------------------------
	' GetDataTableLike (Filter by parameters using LIKE)
	'  This function will load a clsDtpRotationSetup object from the database based
	' on the given valid SQL Connection object and the parameter values.
	' ONLY COLUMNS PASSED IN WILL BE USED AS KEYS.  Values that are strings 
	' will be filtered by LIKE.
	'---------------------------------------------------------------------
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpRotationSetup
		Try
			
			Dim slKeys As List(Of String) = New List(Of String)
			
			Dim strSearch As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Strings get LIKE and everything else gets '=', in the order the parameters were
				' passed; for example @GameDayID holding a Guid followed by @RotationNote holding
				' 'Q%' gives '[GameDayID] = @GameDayID AND [RotationNote] LIKE @RotationNote'.
				If TypeOf spParam.Value Is String Then
					slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					slKeys.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' With no parameters the method returns the whole table, the same result as the
			' one-argument GetDataTable.
			If slKeys.Count > 0 Then strSearch &= " WHERE " & String.Join(" AND ", slKeys.ToArray)
			Using scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSearch, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
					' All matching rows are loaded, in no defined order, into a new typed table
					' that is empty rather than Nothing when none match.
					GetDataTableLike = New clsDtpRotationSetup()
					sdaAdapter.Fill(GetDataTableLike)
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' ThreadAbortException passes through unwrapped here too, so only other failures
			' receive the ApplicationException wrapper.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try
	End Function

#End Region

End Class
