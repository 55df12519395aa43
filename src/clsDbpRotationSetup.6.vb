Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpRotationSetup
	
    ''' <summary>
    ''' Returns a DataSet and takes no transaction, so the command runs on the connection alone. If
    ''' that connection has an open local transaction, SqlClient refuses to run it.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
	'*************************************************************
	' Purpose: method to retrieve records by partial match
	' Inputs:  All search columns
	' Returns: DataSet
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Try
			
			Dim dsData As DataSet		' local DataSet
			
			' create Parameters collection based on actual parameters
			
			Dim alsWhere_Clause As New List(Of String)						' List to hold each search column
			For Each pCurrent As SqlParameter In aspParams					' loop thru parameters
				' The bracketed column name is built from the parameter name. The name must carry
				' the '@' and match a column of pRotationSetup, or the query fails when it runs.
				If Not pCurrent.ParameterName.StartsWith("@") Then			' test for missing '@'
					' This is raised inside the Try, so the caller gets it wrapped in the
					' ApplicationException below, with this one as InnerException.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pCurrent.ParameterName)
				End If
				
				' Only String values take LIKE. Guid, numeric, Boolean and DBNull values take the
				' equality branch, and a DBNull compared with = matches no rows under the default
				' ANSI_NULLS setting.
				If TypeOf pCurrent.Value Is String Then								' if a string
					' The name without its leading '@' becomes the column and the full name stays
					' the placeholder, so "@RotationNote" with value "%half%" gives
					' "[RotationNote] LIKE @RotationNote". The caller supplies any wildcards; with
					' none, LIKE matches the whole value only.
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] LIKE " & pCurrent.ParameterName)	' check for partial match
				Else
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] = " & pCurrent.ParameterName)	' add equality test for each field
				End If
			Next
			
			Dim strSQL As String = "SELECT " & _
				"[RotationSetupID], " & _
				"[GameDayID], " & _
				"[RotationSetupQuarter], " & _
				"[PlayerID], " & _
				"[RotationSetupRow], " & _
				"[RotationSetupColumn], " & _
				"[RotationNote], " & _
				"[RotationPlayerBench] " & _
				"FROM [pRotationSetup]"		' base SELECT
			
			' With no parameters no WHERE is added, and every row of the table comes back.
			If alsWhere_Clause.Count > 0 Then
				' Every condition must hold. With "@GameDayID" (a Guid) and "@RotationNote" (a
				' String) the text becomes " WHERE [GameDayID] = @GameDayID AND [RotationNote]
				' LIKE @RotationNote".
				strSQL &= " WHERE " & Join(alsWhere_Clause.ToArray, " AND ")		' concatenate WHERE clause
			End If
				
			Using cmdData As New SqlCommand(strSQL, scConnection)
				' Five seconds instead of the 30-second default. A slower query raises a timeout,
				' which is wrapped below.
				cmdData.CommandTimeout = 5										' set command timeout
				' A SqlParameter already held by another command's collection is rejected here, so
				' each call needs its own parameter instances.
				cmdData.Parameters.AddRange(aspParams)							' add parameters
					
				Using adpData As New SqlDataAdapter(cmdData)
					dsData = New DataSet()
					' The rows are stored under the table name "pRotationSetup", and callers read
					' them back from the DataSet by that name.
					adpData.Fill(dsData, "pRotationSetup")						' fill table
				End Using
			End Using
			
			' return data
			Return dsData
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
            ' just throw
			Throw
			
		Catch exError As Exception
			' Every other failure is rethrown as ApplicationException with the original as
			' InnerException. This covers timeouts, SQL errors and the '@' check.
			Throw New ApplicationException("clsDbpRotationSetup.GetRecord: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' Returns the first row of a SELECT with no ORDER BY over the whole table, so SQL Server does
	''' not define which row that is. Returns Nothing when the table is empty.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection _
            , ByVal stTransaction As SqlTransaction) As clsDrpRotationSetup
	'*************************************************************
	' Purpose: method to get first record
	' Inputs:  SqlTransaction
	' Returns: DataRow
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim drData As clsDrpRotationSetup = Nothing		' local DataRow
		
		Try
            Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
			
			' When the connection has an open local transaction, stTransaction must be that
			' transaction or SqlClient refuses to run the command.
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5							' set command timeout
					
				Using adpData As New SqlDataAdapter(cmdData)
					Using dtData As New clsDtpRotationSetup()
						adpData.Fill(dtData)						' fill data table
						If dtData.Rows.Count > 0 Then
							' The assignment succeeds only if clsDtpRotationSetup yields rows of
							' type clsDrpRotationSetup; otherwise the InvalidCastException is
							' wrapped below.
							drData = dtData.Rows(0)					' retrieve row
						End If
					End Using
				End Using
			End Using
					
			' return data
			Return drData
				
		Catch exThreadAbort As System.Threading.ThreadAbortException
			' Rethrown unwrapped so the abort does not end up inside an ApplicationException.
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function

    ''' <summary>
    ''' Exact match on every supplied column, strings included. If several rows match, only the
    ''' first of an unordered result is returned; if none match, Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal ParamArray aspParams() As SqlParameter) As clsDrpRotationSetup
	'*************************************************************
	' Purpose: method to get single record based on search columns
	' Inputs:  SqlTransaction and search columns
	' Returns: DataRow
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim drData As clsDrpRotationSetup = Nothing		' local DataRow
		
		Try
			
			' create Parameters collection based on actual parameters
			
			Dim alsWhere_Clause As New List(Of String)						' List to hold each search column
			For Each pCurrent As SqlParameter In aspParams					' loop thru parameters
				If Not pCurrent.ParameterName.StartsWith("@") Then			' test for missing '@'
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pCurrent.ParameterName)
				End If
				
				' Equality even for String values, so a '%' or '_' in a value is compared
				' literally.
				alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] = " & pCurrent.ParameterName)	' add equality test for each field
			Next
			Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
		
			If alsWhere_Clause.Count > 0 Then
				strSQL &= " WHERE " & Join(alsWhere_Clause.ToArray, " AND ")		' concatenate WHERE clause
			End If
				
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5										' set command timeout
				cmdData.Parameters.AddRange(aspParams)							' add parameters
					
				Using adpData As New SqlDataAdapter(cmdData)
					Using dtData As New clsDtpRotationSetup()
						adpData.Fill(dtData)												' fill data table
						If dtData.Rows.Count > 0 Then
							drData = dtData.Rows(0)											' retrieve row
						End If
					End Using
				End Using
			End Using
			
			Return drData							' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' String values use LIKE and others use equality. Only the first matching row is returned, in
	''' no defined order, or Nothing when none match.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal ParamArray aspParams() As SqlParameter) As clsDrpRotationSetup
	'*************************************************************
	' Purpose: method to get single record based on partial match
	' Inputs:  SqlTransaction and search columns
	' Returns: DataRow
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim drData As clsDrpRotationSetup = Nothing		' local DataRow
		
		Try
			
			' create Parameters collection based on actual parameters
			
			Dim alsWhere_Clause As New List(Of String)						' List to hold each search column
			For Each pCurrent As SqlParameter In aspParams					' loop thru parameters
				If Not pCurrent.ParameterName.StartsWith("@") Then			' test for missing '@'
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pCurrent.ParameterName)
				End If
				
				If TypeOf pCurrent.Value Is String Then								' if a string
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] LIKE " & pCurrent.ParameterName)	' check for partial match
				Else
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] = " & pCurrent.ParameterName)	' add equality test for each field
				End If
			Next
			Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
		
			If alsWhere_Clause.Count > 0 Then
				strSQL &= " WHERE " & Join(alsWhere_Clause.ToArray, " AND ")		' concatenate WHERE clause
			End If
				
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5										' set command timeout
				cmdData.Parameters.AddRange(aspParams)							' add parameters
					
				Using adpData As New SqlDataAdapter(cmdData)
					Using dtData As New clsDtpRotationSetup()
						adpData.Fill(dtData)												' fill data table
						If dtData.Rows.Count > 0 Then
							drData = dtData.Rows(0)											' retrieve row
						End If
					End Using
				End Using
			End Using
			
			Return drData							' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' RotationSetupID is the key, so at most one row comes back. Returns Nothing when no row has
	''' that ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection _
        , ByVal stTransaction As SqlTransaction _
        , ByVal guidRotationSetupID As Guid) As clsDrpRotationSetup
	'*************************************************************
	' Purpose: method to get single record based on Primary Key
	' Inputs:  SqlTransaction and Primary Key values
	' Returns: DataRow
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim drData As clsDrpRotationSetup = Nothing		' local DataRow
		
		Try
            Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]" & _
                " WHERE [RotationSetupID] = @RotationSetupID"
			
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5											' set command timeout
				' AddWithValue infers the uniqueidentifier type from the Guid.
				cmdData.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)				' add primary key parameter
			
				Using adpData As New SqlDataAdapter(cmdData)
					Using dtData As New clsDtpRotationSetup()
						adpData.Fill(dtData)												' fill data table
						If dtData.Rows.Count > 0 Then
							drData = dtData.Rows(0)											' retrieve row
						End If
					End Using
				End Using
			End Using
					
			' return data
			Return drData
				
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' No filter and no ORDER BY, so every row comes back in whatever order the server returns.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction) As clsDtpRotationSetup
	'*************************************************************
	' Purpose: method to retrieve all records
	' Inputs:  SqlTransaction
	' Returns: DataTable
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim dtData As clsDtpRotationSetup		' local DataTable
		
		Try
			
			Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
			
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5												' set command timeout
					
				Using adpData As New SqlDataAdapter(cmdData)
					' A new table is made on every call; an empty table, not Nothing, is returned
					' when there are no rows.
					dtData = New clsDtpRotationSetup()
					adpData.Fill(dtData)												' fill data table
				End Using
			End Using
					
			Return dtData											' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' strOrderBy is inserted as SQL text, not as a parameter, so it must be a valid ORDER BY list
	''' such as "[RotationSetupQuarter], [RotationSetupRow]". An empty string leaves "ORDER BY" with
	''' nothing after it and the query fails.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
		, ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction) As clsDtpRotationSetup
	'*************************************************************
	' Purpose: method to retrieve all records, sorted
	' Inputs:  ORDER BY clause and SqlTransaction
	' Returns: DataTable
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim dtData As clsDtpRotationSetup		' local DataTable
		
		Try
            Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]" & _
                        " ORDER BY " & strOrderBy     ' base SELECT
			
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5												' set command timeout
					
				Using adpData As New SqlDataAdapter(cmdData)
					dtData = New clsDtpRotationSetup()
					adpData.Fill(dtData)												' fill data table
				End Using
			End Using
					
			Return dtData											' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' Exact match on every supplied column. With no parameters all rows come back, and an empty
	''' table is returned when nothing matches.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal ParamArray aspParams() As SqlParameter) As clsDtpRotationSetup
	'*************************************************************
	' Purpose: method to retrieve records based on search columns
	' Inputs:  SqlTransaction and search columns
	' Returns: DataTable
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim dtData As clsDtpRotationSetup		' local DataTable
		
		Try
			
			' create Parameters collection based on actual parameters
			
			Dim alsWhere_Clause As New List(Of String)						' List to hold each search column
			For Each pCurrent As SqlParameter In aspParams					' loop thru parameters
				If Not pCurrent.ParameterName.StartsWith("@") Then			' test for missing '@'
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pCurrent.ParameterName)
				End If
				
				alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] = " & pCurrent.ParameterName)	' add equality test for each field
			Next
			Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
		
			If alsWhere_Clause.Count > 0 Then
				strSQL &= " WHERE " & Join(alsWhere_Clause.ToArray, " AND ")		' concatenate WHERE clause
			End If
				
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5										' set command timeout
				cmdData.Parameters.AddRange(aspParams)							' add parameters
					
				Using adpData As New SqlDataAdapter(cmdData)
					dtData = New clsDtpRotationSetup()
					adpData.Fill(dtData)												' fill data table
				End Using
			End Using
			
			Return dtData							' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' Same filter as the equality GetDataTable, followed by the caller's ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
		, ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal ParamArray aspParams() As SqlParameter) As clsDtpRotationSetup
	'*************************************************************
	' Purpose: method to retrieve records based on search columns, sorted
	' Inputs:  ORDER BY clause, SqlTransaction and search columns
	' Returns: DataTable
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim dtData As clsDtpRotationSetup		' local DataTable
		
		Try
			
			' create Parameters collection based on actual parameters
			
			Dim alsWhere_Clause As New List(Of String)						' List to hold each search column
			For Each pCurrent As SqlParameter In aspParams					' loop thru parameters
				If Not pCurrent.ParameterName.StartsWith("@") Then			' test for missing '@'
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pCurrent.ParameterName)
				End If
				
				alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] = " & pCurrent.ParameterName)	' add equality test for each field
			Next
			Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
		
			If alsWhere_Clause.Count > 0 Then
				strSQL &= " WHERE " & Join(alsWhere_Clause.ToArray, " AND ")		' concatenate WHERE clause
			End If
			
			' ORDER BY must follow the WHERE clause, so this append stays after it.
			strSQL &= " ORDER BY " & strOrderBy					' concatenate ORDER BY clause
				
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5										' set command timeout
				cmdData.Parameters.AddRange(aspParams)							' add parameters
					
				Using adpData As New SqlDataAdapter(cmdData)
					dtData = New clsDtpRotationSetup()
					adpData.Fill(dtData)												' fill data table
				End Using
			End Using
			
			Return dtData							' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' String values use LIKE and others use equality. An empty table, not Nothing, is returned
	''' when no rows match.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal ParamArray aspParams() As SqlParameter) As clsDtpRotationSetup
	'*************************************************************
	' Purpose: method to retrieve records based on partial match
	' Inputs:  SqlTransaction and search columns
	' Returns: DataTable
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim dtData As clsDtpRotationSetup		' local DataTable
		
		Try
			
			' create Parameters collection based on actual parameters
			
			Dim alsWhere_Clause As New List(Of String)						' List to hold each search column
			For Each pCurrent As SqlParameter In aspParams					' loop thru parameters
				If Not pCurrent.ParameterName.StartsWith("@") Then			' test for missing '@'
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pCurrent.ParameterName)
				End If
				
				If TypeOf pCurrent.Value Is String Then								' if a string
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] LIKE " & pCurrent.ParameterName)	' check for partial match
				Else
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] = " & pCurrent.ParameterName)	' add equality test for each field
				End If
			Next
			Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
		
			If alsWhere_Clause.Count > 0 Then
				strSQL &= " WHERE " & Join(alsWhere_Clause.ToArray, " AND ")		' concatenate WHERE clause
			End If
				
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5										' set command timeout
				cmdData.Parameters.AddRange(aspParams)							' add parameters
					
				Using adpData As New SqlDataAdapter(cmdData)
					dtData = New clsDtpRotationSetup()
					adpData.Fill(dtData)												' fill data table
				End Using
			End Using
			
			Return dtData							' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
	''' <summary>
	''' LIKE for String values and equality otherwise, then sorted by strOrderBy under the same
	''' rules as GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String _
		, ByVal scConnection As SqlConnection _
		, ByVal stTransaction As SqlTransaction _
		, ByVal ParamArray aspParams() As SqlParameter) As clsDtpRotationSetup
	'*************************************************************
	' Purpose: method to retrieve records based on partial match, sorted
	' Inputs:  ORDER BY clause, SqlTransaction and search columns
	' Returns: DataTable
	' Assumes: nothing
	' Effects: nothing
	'*************************************************************
			
		Dim dtData As clsDtpRotationSetup		' local DataTable
		
		Try
			
			' create Parameters collection based on actual parameters
			
			Dim alsWhere_Clause As New List(Of String)						' List to hold each search column
			For Each pCurrent As SqlParameter In aspParams					' loop thru parameters
				If Not pCurrent.ParameterName.StartsWith("@") Then			' test for missing '@'
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pCurrent.ParameterName)
				End If
				
				If TypeOf pCurrent.Value Is String Then								' if a string
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] LIKE " & pCurrent.ParameterName)	' check for partial match
				Else
					alsWhere_Clause.Add("[" & pCurrent.ParameterName.Trim("@"c) & "] = " & pCurrent.ParameterName)	' add equality test for each field
				End If
			Next
			Dim strSQL As String = "SELECT " & _
                "[RotationSetupID], " & _
                        "[GameDayID], " & _
                        "[RotationSetupQuarter], " & _
                        "[PlayerID], " & _
                        "[RotationSetupRow], " & _
                        "[RotationSetupColumn], " & _
                        "[RotationNote], " & _
                        "[RotationPlayerBench] " & _
                        "FROM [pRotationSetup]"     ' base SELECT
		
			If alsWhere_Clause.Count > 0 Then
				strSQL &= " WHERE " & Join(alsWhere_Clause.ToArray, " AND ")		' concatenate WHERE clause
			End If
				
			' Appended after the WHERE clause, which SQL Server requires.
			strSQL &= " ORDER BY " & strOrderBy					' concatenate ORDER BY clause
			
			Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdData.CommandTimeout = 5										' set command timeout
				cmdData.Parameters.AddRange(aspParams)							' add parameters
					
				Using adpData As New SqlDataAdapter(cmdData)
					dtData = New clsDtpRotationSetup()
					adpData.Fill(dtData)												' fill data table
				End Using
			End Using
			
			Return dtData							' return data
			
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
			
		Catch exError As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & exError.Message, exError)
			
		End Try
			
	End Function
	
End Class
