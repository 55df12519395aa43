Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpGameDay
	#Region " Public Methods "
		
		'''	<summary>
		''' Selects multiple records from the database, filtered by values to be passed in as SqlParameters. 
		'''	For string comparisons, use the GetDataSetLike method, which uses LIKE syntax to allow for wildcard search.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="aspParams">An array of SqlParameters</param>
		Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
			
			Const METHOD_NAME As String = "GetDataSet"
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				For Each spParam As SqlParameter In aspParams
					' The column name comes from the parameter name: "@GameDayDate" becomes
					' "[GameDayDate] = @GameDayDate", so each name must match a column of
					' pGameDay. This throw is inside the Try, so callers receive it as the inner
					' exception of the ApplicationException thrown below.
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' Trim removes '@' from both ends of the name, not only the leading one.
					strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				Next
				' Filters are combined with AND. With no parameters there is no WHERE clause and
				' every row of pGameDay is returned.
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					' The timeout is in seconds. A query that runs longer fails with a
					' SqlException, which is wrapped below.
					scCmd.CommandTimeout = 5
					' A SqlParameter can belong to only one parameter collection at a time, so
					' pass new parameter objects on each call rather than reusing ones from an
					' earlier command.
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						' Fill opens the connection if it is closed and closes it again
						' afterwards; an already open connection is left open. The result table is
						' named "pGameDay", which is the name callers use to find it in the
						' DataSet.
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				' Rethrown unchanged so a thread abort keeps its own type instead of being wrapped
				' in ApplicationException.
				Throw
			Catch ex As Exception
				' The original exception is kept as InnerException, and its message is also copied
				' into the new message.
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		''' <summary>
		''' Filters like GetDataSet and orders the rows by strOrderBy. The sort expression goes into
		''' the SQL text as written, not as a parameter, so it is checked against a pattern first.
		''' </summary>
		Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
			
			Const METHOD_NAME As String = "GetDataSet"
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				Next
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				' The pattern accepts a comma-separated list of column names. Each name may be in
				' brackets, may have one dotted prefix, and may be followed by ASC or DESC, in any
				' case. For example "[GameDayDate] DESC, GameDayHomeClub" passes, while
				' "LEN(GameDayHomeClub)" fails because parentheses, quotes and semicolons are not
				' matched.
				If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*(,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
				' ORDER BY has to follow the WHERE clause, so it is appended only after all
				' filters are built.
				If Not String.IsNullOrEmpty(strOrderBy) Then strCmdText &= " ORDER BY " & strOrderBy
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		'''	<summary>
		''' Selects multiple records from the database, filtered by values to be passed in as SqlParameters. 
		'''	For string comparisons, this method uses LIKE syntax to allow for wildcard search.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="aspParams">An array of SqlParameters</param>
		Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
			
			Const METHOD_NAME As String = "GetDataSet"
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' Only String values are compared with LIKE, so '%' and '_' in them act as
					' wildcards. Any other type, including DBNull, is compared with "=". Under SQL
					' Server's default ANSI_NULLS setting, "=" against a DBNull value matches no
					' rows.
					If TypeOf spParam.Value Is String Then
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		''' <summary>
		''' Same as GetDataSetLike, with the rows ordered by strOrderBy. The sort expression must
		''' pass the same pattern check as in GetDataSetSort.
		''' </summary>
		Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
			
			Const METHOD_NAME As String = "GetDataSet"
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					If TypeOf spParam.Value Is String Then
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				' Same pattern as in GetDataSetSort; the check must run before strOrderBy is
				' joined into the SQL text.
				If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*(,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
				If Not String.IsNullOrEmpty(strOrderBy) Then strCmdText &= " ORDER BY " & strOrderBy
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		'''	<summary>
		''' Selects a single record from the database By its Primary Key.
		'''	This method is overloaded.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="guidGameDayID">The value for the GameDayID parameter.</param>
		Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayID As Guid) As DataSet
			
			Const METHOD_NAME As String = "GetDataSet"
			
			Try
			
				Dim strCmdText As String
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]" & _
					" WHERE [GameDayID] = @GameDayID"
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					With scCmd.Parameters
						' AddWithValue infers the SQL type from the Guid, which gives a
						' uniqueidentifier parameter.
						.AddWithValue("@GameDayID", guidGameDayID)
					End With
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						' When no row has this ID, the "pGameDay" table in the returned DataSet
						' has no rows.
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		''' <summary>
		''' Looks up a single record by GameDayID and adds an ORDER BY. The sort expression is
		''' checked before it is concatenated into the SQL text.
		''' </summary>
		Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayID As Guid) As DataSet
			
			Const METHOD_NAME As String = "GetDataSet"
			
			Try
			
				Dim strCmdText As String
				
				' Same pattern as in GetDataSetSort.
				If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*(,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]" & _
					" WHERE [GameDayID] = @GameDayID" & If(String.IsNullOrEmpty(strOrderBy), "", " ORDER BY " & strOrderBy)
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					With scCmd.Parameters
						.AddWithValue("@GameDayID", guidGameDayID)
					End With
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		'''	<summary>
		''' Selects a single record from the database By its Primary Key.
		'''	This method is overloaded.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="guidGameDayID">The value for the GameDayID parameter.</param>
		Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayID As Guid) As DataSet
			
			Const METHOD_NAME As String = "GetRecord"
			
			Try
			
				Dim strCmdText As String
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]" & _
					" WHERE [GameDayID] = @GameDayID"
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					With scCmd.Parameters
						' GameDayID is matched exactly, so the "pGameDay" table holds at most the
						' rows with this ID.
						.AddWithValue("@GameDayID", guidGameDayID)
					End With
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		'''	<summary>
		''' Selects multiple records from the database, filtered by values to be passed in as SqlParameters. 
		'''	For string comparisons, use the GetRecordLike method, which uses LIKE syntax to allow for wildcard search.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="aspParams">An array of SqlParameters</param>
		Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
			
			Const METHOD_NAME As String = "GetRecord"
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				' The result holds every matching row, not only one.
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				Next
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		'''	<summary>
		''' Selects multiple records from the database, filtered by values to be passed in as SqlParameters. 
		'''	For string comparisons, this method uses LIKE syntax to allow for wildcard search.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="aspParams">An array of SqlParameters</param>
		Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
			
			Const METHOD_NAME As String = "GetRecord"
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' String values use LIKE, so wildcards in them can match many rows; the
					' DataSet holds all of them.
					If TypeOf spParam.Value Is String Then
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				
				Using scCmd As New SqlCommand(strCmdText, scConnection)
					scCmd.CommandTimeout = 5
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Dim dstTemp As New DataSet
						sdaAdapter.Fill(dstTemp, "pGameDay")
						Return dstTemp
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
		End Function
		
		'''	<summary>
		''' Selects the first record from the database as a clsDrpGameDay object.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="stTransaction">An SqlTransaction object on which to run this command.</param>
		Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDrpGameDay
			
			Const METHOD_NAME As String = "GetDataRow"
			
			' Starts as Nothing, so Nothing is returned when the table has no rows.
			Dim drpGameDay As clsDrpGameDay = Nothing
			
			Try
			
				Dim strCmdText As String
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				
				' A command on a connection with a pending local transaction must be given that
				' transaction, or SqlClient refuses to execute it.
				Using scCmd As New SqlCommand(strCmdText, scConnection, stTransaction)
					scCmd.CommandTimeout = 5
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Using dtpGameDay As New clsDtpGameDay
							sdaAdapter.Fill(dtpGameDay)
							' Only the first returned row is kept. The query has no ORDER BY, so
							' when several rows exist the server decides which comes first. The
							' cast requires clsDtpGameDay to create its rows as clsDrpGameDay.
							If dtpGameDay.Rows.Count > 0 Then drpGameDay = CType(dtpGameDay.Rows(0), clsDrpGameDay)
						End Using
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
			Return drpGameDay
			
		End Function
		
		'''	<summary>
		''' Selects multiple records from the database, filtered by values to be passed in as SqlParameters. 
		'''	For string comparisons, use the GetDataRowLike method, which uses LIKE syntax to allow for wildcard search.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="stTransaction">An SqlTransaction object on which to run this command.</param>
		'''	<param name="aspParams">An array of SqlParameters</param>
		Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpGameDay
			
			Const METHOD_NAME As String = "GetDataRow"
			
			Dim drpGameDay As clsDrpGameDay = Nothing
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' Same name-to-column mapping as in GetDataSet: "@GameDayDate" filters on
					' [GameDayDate].
					strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				Next
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				
				' The transaction is passed to the command for the same reason as in the overload
				' above.
				Using scCmd As New SqlCommand(strCmdText, scConnection, stTransaction)
					scCmd.CommandTimeout = 5
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Using dtpGameDay As New clsDtpGameDay
							sdaAdapter.Fill(dtpGameDay)
							' Nothing is returned when no row matches the filters; with several
							' matches only the first returned row is used.
							If dtpGameDay.Rows.Count > 0 Then drpGameDay = CType(dtpGameDay.Rows(0), clsDrpGameDay)
						End Using
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
			Return drpGameDay
			
		End Function
		
		'''	<summary>
		''' Selects multiple records from the database, filtered by values to be passed in as SqlParameters. 
		'''	For string comparisons, this method uses LIKE syntax to allow for wildcard matching.
		''' </summary>
		'''	<param name="scConnection">An SqlConnection object on which to perform the query.</param>
		'''	<param name="stTransaction">An SqlTransaction object on which to run this command.</param>
		'''	<param name="aspParams">An array of SqlParameters</param>
		Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpGameDay
			
			Const METHOD_NAME As String = "GetDataRow"
			
			Dim drpGameDay As clsDrpGameDay = Nothing
			
			Try
			
				Dim strCmdText As String
				Dim strTempSql As New List(Of String)
				
				strCmdText = "SELECT [GameDayID], " & _
					"[GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
					"[GameDayCurrentQuarter], [GameDayActive] " & _
					"FROM [pGameDay]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' As in GetDataSetLike, only String values use LIKE; every other value type is
					' compared with "=".
					If TypeOf spParam.Value Is String Then
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						strTempSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next
				If strTempSql.Count > 0 Then strCmdText &= " WHERE " & Join(strTempSql.ToArray, " AND ")
				
				Using scCmd As New SqlCommand(strCmdText, scConnection, stTransaction)
					scCmd.CommandTimeout = 5
					scCmd.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCmd)
						Using dtpGameDay As New clsDtpGameDay
							sdaAdapter.Fill(dtpGameDay)
							' With wildcard matches, several rows may qualify, but only the first
							' returned row is kept and there is no ORDER BY.
							If dtpGameDay.Rows.Count > 0 Then drpGameDay = CType(dtpGameDay.Rows(0), clsDrpGameDay)
						End Using
					End Using
				End Using
			
			Catch ex As System.Threading.ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbpGameDay." & METHOD_NAME & ": Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
			End Try
			
			Return drpGameDay
			
		End Function
	#End Region
	
End Class
