Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpInjury
	
	''' <summary>
	''' Returns a DataSet of pInjury records
	''' matching the argument-specified SqlParameter array.
	''' </summary>
	''' <param name="aspParams">SQL parameters to match</param>
	''' <remarks>Note that this function was designed to take
	''' any number of comma-delimited SqlParameter arguments.
	''' For example:
	'''    ds = clsDbpInjury.GetRecordLike(New SqlParameter("@InjuryID", txtInjuryID.Text))</remarks>
	Friend Shared Function GetRecordLike( _
			ByVal ParamArray aspParams() As SqlParameter) As DataSet
		
		Const THIS_PROC As String = "clsDbpInjury.GetRecord"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			Dim lst As New List(Of String)
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			
			For Each spParam As SqlParameter In aspParams
				' The name with its "@" trimmed from both ends becomes the bracketed column name,
				' so "@PlayerID" yields "[PlayerID] = @PlayerID". This exception is raised inside
				' the Try, so it reaches the caller wrapped with the procedure and table prefix.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					' Any String value is compared with LIKE, even one with no wildcard, so "%"
					' and "_" in it act as patterns. Other types, including a Nothing value, use
					' "=". For "@InjuryNote" = "Knee%" the clause is "[InjuryNote] LIKE
					' @InjuryNote".
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			' With no parameters no WHERE is added and every row is read.
			If lst.Count > 0 Then strSQL &= " WHERE " & Join(lst.ToArray, " AND ")
			
			' This member opens its own connection from g_strConnectionString, while the others
			' use the connection the caller passes.
			Using scConnection As New SqlConnection(g_strConnectionString)
				Call scConnection.Open
				
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' Five seconds; a slower query fails with a SqlException that the handler
					' below wraps.
					scCommand.CommandTimeout = 5
					' A SqlParameter can belong to only one command's collection at a time, so
					' each call needs parameter instances not already added to another command.
					scCommand.Parameters.AddRange(aspParams)
					
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						GetRecordLike = New DataSet
						' The table is named "pInjury" inside the DataSet, so callers look it up
						' by that name.
						sdaAdapter.Fill(GetRecordLike, THIS_TABLE)
						
					End Using
					
				End Using
				
				scConnection.Close()
				
			End Using	'scConnection
			
		Catch ex As System.Threading.ThreadAbortException
			' This handler sits before the general one so a thread abort leaves with its own type
			' instead of being wrapped as an ApplicationException.
			Throw
		Catch ex As Exception
			' Every other failure, timeouts included, is rethrown as ApplicationException carrying
			' the procedure and table names, with the cause kept as InnerException.
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function	'GetRecordLike
	
	''' <summary>
	''' Returns a single clsDrpInjury instance
	''' (the first row of the DataTable)
	''' filling its data fields with the values stored for
	''' the entire pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection) As clsDrpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataRow"
		Const THIS_TABLE As String = "pInjury"
		
		Dim drpInjury As clsDrpInjury = Nothing
		
		Try
			' The whole table is read even though only its first row is kept.
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtpInjury As New clsDtpInjury
						
						' Fill opens the given connection if it is closed and closes it again
						' afterward, so callers may pass it either open or closed.
						sdaAdapter.Fill(dtpInjury)
						
						' An empty result leaves drpInjury as Nothing, which callers must check.
						' With no ORDER BY the server may return matching rows in any order, so
						' the first row is not a fixed one.
						If (dtpInjury.Rows.Count > 0) Then
							' Option Strict Off lets this DataRow be narrowed to clsDrpInjury
							' without a cast; a row of another type fails only at run time.
							drpInjury = dtpInjury.Rows(0)
						End If
						
					End Using
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
		Return drpInjury
	End Function	'GetDataRow
	
	''' <summary>
	''' Builds an ORDER BY list from comma-delimited column names of the
	''' pInjury table, each optionally bracketed and followed by ASC or DESC.
	''' </summary>
	Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
		' Only these names may reach the ORDER BY text, and the matched entry is emitted instead
		' of the caller's spelling. For example "injurydatestart desc, [PlayerID]" becomes
		' "[InjuryDateStart] DESC, [PlayerID]".
		Dim astrColumns() As String = {"InjuryID", "PlayerID", "InjuryDateStart", "InjuryDateExpectedRecovery", "InjuryDateActualRecovery", "InjuryNote", "InjuryIsActive"}
		Dim lst As New List(Of String)
		
		' A Nothing or empty argument splits into one empty term, which fails the check below, so
		' at least one sort column is always required. A trailing comma such as "PlayerID," fails
		' the same way.
		For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
			Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			' Each term must be a column alone or a column and one direction, so "PlayerID ASC
			' DESC" is rejected.
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
				Throw New ArgumentException("Invalid ORDER BY term: " & strTerm)
			End If
			
			Dim strColumn As String = astrParts(0)
			' Brackets are removed only as a matched pair; "[PlayerID" keeps its bracket and then
			' matches no column.
			If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
				strColumn = strColumn.Substring(1, strColumn.Length - 2)
			End If
			
			Dim strMatch As String = Nothing
			For Each strName As String In astrColumns
				If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then
					strMatch = strName
					Exit For
				End If
			Next
			If strMatch Is Nothing Then
				Throw New ArgumentException("Invalid ORDER BY column: " & astrParts(0))
			End If
			
			Dim strItem As String = "[" & strMatch & "]"
			' With no direction the term is emitted bare, leaving the server's default ascending
			' order.
			If astrParts.Length = 2 Then
				If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
					strItem &= " ASC"
				ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
					strItem &= " DESC"
				Else
					Throw New ArgumentException("Invalid ORDER BY direction: " & astrParts(1))
				End If
			End If
			
			lst.Add(strItem)
		Next
		
		Return Join(lst.ToArray, ", ")
	End Function	'BuildOrderBy
	
	''' <summary>
	''' Returns a single clsDrpInjury instance
	''' (the first row of the DataTable)
	''' filling its data fields with the values stored for
	''' the argument-specified SqlParameters.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="aspParams">Array of SqlParameter instances (may
	''' be comma-delimited)</param>
	''' <remarks>Note that this function was designed to take
	''' any number of comma-delimited SqlParameter arguments.</remarks>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDrpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataRow"
		Const THIS_TABLE As String = "pInjury"
		
		Dim drpInjury As clsDrpInjury = Nothing
		
		Try
			Dim lst As New List(Of String)
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' Strings are matched exactly here, unlike GetDataRowLike, so "%" in a value
					' is compared literally.
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lst.Count > 0 Then strSQL &= " WHERE " & Join(lst.ToArray, " AND ")
			
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtpInjury As New clsDtpInjury
						
						sdaAdapter.Fill(dtpInjury)
						
						If dtpInjury.Rows.Count > 0 Then
							drpInjury = dtpInjury.Rows(0)
						End If
						
					End Using
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
		Return drpInjury
	End Function
	
	''' <summary>
	''' Returns a single clsDrpInjury instance
	''' (the first row of the DataTable)
	''' filling its data fields with the values stored for
	''' the argument-specified lookup-LIKE SqlParameter.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="aspParams">Array of SqlParameter instances (may
	''' be comma-delimited)</param>
	''' <remarks>Note that this function was designed to take
	''' any number of comma-delimited SqlParameter arguments.</remarks>
	Friend Shared Function GetDataRowLike( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDrpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataRow"
		Const THIS_TABLE As String = "pInjury"
		
		Dim drpInjury As clsDrpInjury = Nothing
		
		Try
			Dim lst As New List(Of String)
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					' Same rule as GetRecordLike: String values become LIKE patterns and other
					' values use "=".
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lst.Count > 0 Then strSQL &= " WHERE " & Join(lst.ToArray, " AND ")
			
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtpInjury As New clsDtpInjury
						
						sdaAdapter.Fill(dtpInjury)
						
						If dtpInjury.Rows.Count > 0 Then
							drpInjury = dtpInjury.Rows(0)
						End If
						
					End Using
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
		Return drpInjury
	End Function
	
	''' <summary>
	''' Returns a single clsDrpInjury instance
	''' (the first row of the DataTable)
	''' filling its data fields with the values stored for
	''' the argument-specified guidInjuryID.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="guidInjuryID">guidInjuryID of InjuryID field to match</param>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal guidInjuryID As System.Guid) As clsDrpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataRow"
		Const THIS_TABLE As String = "pInjury"
		
		Dim drpInjury As clsDrpInjury = Nothing
		
		Try
			' The SQL is fixed, so this overload can match on InjuryID only.
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				' AddWithValue takes its SQL type from the Guid value, so the parameter is sent as
				' uniqueidentifier.
				scCommand.Parameters.AddWithValue("@InjuryID", guidInjuryID)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtpInjury As New clsDtpInjury
						
						sdaAdapter.Fill(dtpInjury)
						
						If dtpInjury.Rows.Count > 0 Then
							drpInjury = dtpInjury.Rows(0)
						End If
						
					End Using
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
		Return drpInjury
	End Function
	
	''' <summary>
	''' Returns a clsDtpInjury instance filled with data from the pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection) As clsDtpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataTable"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' The result is assigned before Fill; if Fill throws, the exception propagates
					' and the caller receives no table at all.
					GetDataTable = New clsDtpInjury
					
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns a clsDtpInjury instance filled with data from the pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="strOrderBy">ORDER BY clause</param>
	''' <remarks>Note that this function was designed to take
	''' any number of comma-delimited ORDER BY arguments.</remarks>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection) As clsDtpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataTable"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			' BuildOrderBy runs while the SQL is built, so a bad sort term throws before any query
			' is sent and is wrapped like a database error.
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] ORDER BY " & BuildOrderBy(strOrderBy)
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtpInjury
					
					sdaAdapter.Fill(GetDataTableSort)
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns a clsDtpInjury instance filled with data from the pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="aspParams">Array of SqlParameters
	''' (may be comma-delimited)</param>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataTable"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			Dim lst As New List(Of String)
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' Exact-match variant: String values are compared with "=", not LIKE.
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lst.Count > 0 Then strSQL &= " WHERE " & Join(lst.ToArray, " AND ")
			
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					GetDataTable = New clsDtpInjury
					
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns a clsDtpInjury instance filled with data from the pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="strOrderBy">ORDER BY clause</param>
	''' <param name="aspParams">Array of SqlParameters
	''' (may be comma-delimited)</param>
	''' <remarks>Note that this function was designed to take
	''' any number of comma-delimited ORDER BY arguments.</remarks>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataTable"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			Dim lst As New List(Of String)
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' Exact-match variant, as in GetDataTable: String values are compared with
					' "=".
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lst.Count > 0 Then strSQL &= " WHERE " & Join(lst.ToArray, " AND ")
			
			' ORDER BY must follow the WHERE clause, so the sort is appended only after the
			' filters.
			strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)
			
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtpInjury
					
					sdaAdapter.Fill(GetDataTableSort)
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns a clsDtpInjury instance filled with data from the pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="aspParams">Array of SqlParameters
	''' (may be comma-delimited)</param>
	Friend Shared Function GetDataTableLike( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataTable"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			Dim lst As New List(Of String)
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lst.Count > 0 Then strSQL &= " WHERE " & Join(lst.ToArray, " AND ")
			
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					GetDataTableLike = New clsDtpInjury
					
					sdaAdapter.Fill(GetDataTableLike)
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns a clsDtpInjury instance filled with data from the pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="strOrderBy">ORDER BY clause</param>
	''' <param name="aspParams">Array of SqlParameters
	''' (may be comma-delimited)</param>
	''' <remarks>Note that this function was designed to take
	''' any number of comma-delimited ORDER BY arguments.</remarks>
	Friend Shared Function GetDataTableLikeSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataTable"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			Dim lst As New List(Of String)
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			
			If lst.Count > 0 Then strSQL &= " WHERE " & Join(lst.ToArray, " AND ")
			
			' The sort is appended after the filters for the same reason.
			strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)
			
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					GetDataTableLikeSort = New clsDtpInjury
					
					sdaAdapter.Fill(GetDataTableLikeSort)
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns a clsDtpInjury instance filled with data from the pInjury table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="guidInjuryID">guidInjuryID of InjuryID field to match</param>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection, _
			ByVal guidInjuryID As System.Guid) As clsDtpInjury
		
		Const THIS_PROC As String = "clsDbpInjury.GetDataTable"
		Const THIS_TABLE As String = "pInjury"
		
		Try
			Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@InjuryID", guidInjuryID)
				
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					GetDataTable = New clsDtpInjury
					
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(THIS_PROC & ": Error retrieving data from table """ & THIS_TABLE & """: " & ex.Message, ex)
		End Try
		
	End Function
	
End Class
