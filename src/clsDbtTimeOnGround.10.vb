' Reads rows of the tTimeOnGround table into the typed table clsDttTimeOnGround, or into a single
' clsDrtTimeOnGround row. The shared functions each open their own connection from
' g_strConnectionString and select the same fixed column list. They then narrow it by the primary
' key, by a WHERE clause built from caller-supplied SqlParameter names, or by a checked ORDER BY
' expression. Parameter names double as column names, so '@ClubID' becomes the condition on
' [ClubID]. Any failure other than a thread abort reaches the caller as an ApplicationException
' wrapping the original error.
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid


Partial Friend NotInheritable Class clsDbtTimeOnGround
	Inherits Object


#Region "Methods - Data Row Access - Retrieve Data"

	''' <summary>
	''' Returns the first row matching every supplied parameter, or Nothing when no row matches.
	''' String values are compared with LIKE and all other values with '='. With no parameters there
	''' is no WHERE clause, so the result is whichever row the server returns first from the
	''' unordered table.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrtTimeOnGround
	Dim drtResult As clsDrtTimeOnGround = Nothing
	Dim lstFields As List(Of String)
	Dim strSQL As String
	Dim prmRow As SqlParameter


		Try
			lstFields = New List(Of String)
			' The column list and its order are repeated in every function here, so adding or
			' renaming a column means changing each copy and keeping it in line with the columns
			' clsDttTimeOnGround expects.
			strSQL = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " _
					 & "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
					 & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
					 & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
					 & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
					 & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
					 & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
					 & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
					 & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
					 & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
					 & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
					 & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " _
					 & "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " _
					 & "[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " _
					 & "FROM [tTimeOnGround]"

			' Each parameter name, minus its '@', is used directly as a column name. A name that
			' does not match a column fails at the server and comes back wrapped by the catch
			' below.
			For Each prmRow In aspParams
				' The check runs before any connection is opened, so a badly named parameter costs
				' no database round trip. The name is also used as the placeholder in the SQL, and
				' that only binds if it carries the '@'.
				If (prmRow.ParameterName.StartsWith("@") = False) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " _
							 & "Parameter: " & prmRow.ParameterName)
				End If
				' The choice follows the runtime type of Value. For example, '@ClubID' holding a
				' Guid gives "[ClubID] = @ClubID", while a parameter holding the String "Sm%"
				' gives "[Name] LIKE @Name", where '%' and '_' in the value act as wildcards.
				If (TypeOf prmRow.Value Is String) Then
					' Trim removes '@' from both ends of the name, so a name such as '@@X@' still
					' maps to column [X].
					lstFields.Add("[" & prmRow.ParameterName.Trim("@"c) & "] LIKE " & prmRow.ParameterName)
				Else
					lstFields.Add("[" & prmRow.ParameterName.Trim("@"c) & "] = " & prmRow.ParameterName)
				End If
			Next

			' For two parameters '@ClubID' and '@PlayerID', the text appended is " WHERE [ClubID]
			' = @ClubID AND [PlayerID] = @PlayerID". All conditions are combined with AND, never
			' OR.
			If (lstFields.Count > 0) Then
				strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
			End If

			' The Using blocks release the command, adapter and connection even when Fill throws,
			' so no connection is left open on the error path.
			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand(strSQL, cnnDB)
					' Five seconds is the limit for the whole query. A longer-running read raises
					' a SqlException, which the catch below wraps as an ApplicationException.
					cmdRead.CommandTimeout = 5
					' The same parameter objects that named the columns are bound here, so their
					' values travel as parameters and are never pasted into the SQL text. Under
					' ADO.NET a parameter can belong to only one command's collection, so callers
					' should pass new SqlParameter objects on each call.
					cmdRead.Parameters.AddRange(aspParams)
					Using adpTemp As New SqlDataAdapter(cmdRead)
						Using dttTemp As New clsDttTimeOnGround()
							adpTemp.Fill(dttTemp)
							' Extra matching rows are read into the table but ignored, so a caller
							' needing uniqueness must pass enough parameters to single out one
							' row.
							If (dttTemp.Rows.Count > 0) Then
								' This cast works only because the rows of clsDttTimeOnGround are
								' created as clsDrtTimeOnGround. A plain DataTable here would make
								' the cast throw, and the error would come back wrapped.
								drtResult = CType(dttTemp.Rows(0), clsDrtTimeOnGround)
							End If
						End Using
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			'RETHROW THESE EXCEPTIONS
			Throw

		Catch excAny As Exception
			'WRAP ALL OTHER EXCEPTIONS IN A DATA EXCEPTION
			'AND THROW THE WRAPPED EXCEPTION
			Throw New ApplicationException( _
					 "clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " _
					 & excAny.Message, excAny)
		End Try
		'RETURN THE DATA ROW OBJECT TO THE CALLER
		Return drtResult 'clsDrtTimeOnGround
	End Function

	''' <summary>
	''' Looks up one row by its primary key, returning Nothing when the key is absent rather than
	''' throwing.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal guidTimeOnGroundID As System.Guid) As clsDrtTimeOnGround
	Dim drtResult As clsDrtTimeOnGround = Nothing
	Dim strSQL As String


		Try

			'SEE IF THE ROW EXISTS BASED ON THE PRIMARY KEY
			strSQL = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " _
					 & "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
					 & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
					 & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
					 & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
					 & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
					 & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
					 & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
					 & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
					 & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
					 & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
					 & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " _
					 & "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " _
					 & "[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " _
					 & "FROM [tTimeOnGround] " _
					 & "WHERE [TimeOnGroundID] = @TimeOnGroundID"

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand(strSQL, cnnDB)
					cmdRead.CommandTimeout = 5
					' AddWithValue infers the SQL type from the Guid, so the key is sent as a
					' uniqueidentifier value.
					cmdRead.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
					Using adpTemp As New SqlDataAdapter(cmdRead)
						Using dttTemp As New clsDttTimeOnGround()
							adpTemp.Fill(dttTemp)
							' At most one row can match a primary key, so taking Rows(0) loses
							' nothing.
							If (dttTemp.Rows.Count > 0) Then
								drtResult = CType(dttTemp.Rows(0), clsDrtTimeOnGround)
							End If
						End Using
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			'RETHROW THESE EXCEPTIONS
			Throw

		Catch excAny As Exception
			'WRAP ALL OTHER EXCEPTIONS IN A DATA EXCEPTION
			'AND THROW THE WRAPPED EXCEPTION
			Throw New ApplicationException( _
					 "clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " _
					 & excAny.Message, excAny)
		End Try
		'RETURN THE DATA ROW OBJECT TO THE CALLER
		Return drtResult 'clsDrtTimeOnGround
	End Function

#End Region


#Region "Methods - Data Table Access - Retrieve Data"

	''' <summary>
	''' Loads every row of tTimeOnGround in server order. An empty table yields an empty
	''' clsDttTimeOnGround, not Nothing. Calling GetDataTable with no arguments binds to this
	''' overload rather than the ParamArray one, and both give the same rows.
	''' </summary>
	Friend Shared Function GetDataTable() As clsDttTimeOnGround
	Dim dttResult As clsDttTimeOnGround
	Dim strSQL As String


		Try
			'FOR ADO CALL
			strSQL = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " _
					 & "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
					 & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
					 & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
					 & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
					 & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
					 & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
					 & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
					 & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
					 & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
					 & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
					 & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " _
					 & "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " _
					 & "[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " _
					 & "FROM [tTimeOnGround]"

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand(strSQL, cnnDB)
					cmdRead.CommandTimeout = 5
					Using adpTemp As New SqlDataAdapter(cmdRead)
						' The table is created inside the Using but not disposed, because
						' ownership passes to the caller through the return value.
						dttResult = New clsDttTimeOnGround()
						adpTemp.Fill(dttResult)
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			'RETHROW THESE EXCEPTIONS
			Throw

		Catch excAny As Exception
			'WRAP ALL OTHER EXCEPTIONS IN A DATA EXCEPTION
			'AND THROW THE WRAPPED EXCEPTION
			Throw New ApplicationException( _
					 "clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " _
					 & excAny.Message, excAny)
		End Try
		'RETURN THE DATA TABLE OBJECT SO THAT THE
		' CALLING PRCOEDURE ACCESSES THE OBJECT
		Return dttResult 'clsDttTimeOnGround
	End Function

	''' <summary>
	''' Loads every row, sorted by the caller's ORDER BY text. Nothing, an empty string or blank
	''' text all return the table unsorted.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDttTimeOnGround
	Dim dttResult As clsDttTimeOnGround
	Dim strSQL As String


		Try
			'ONLY ALLOW COLUMN NAMES, BRACKETS, COMMAS AND SORT KEYWORDS IN THE SORT EXPRESSION
			If (strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[\w+\]|\w+)(\.(\[\w+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[\w+\]|\w+)(\.(\[\w+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase)) Then
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			End If

			'FOR ADO CALL
			strSQL = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " _
					 & "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
					 & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
					 & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
					 & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
					 & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
					 & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
					 & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
					 & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
					 & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
					 & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
					 & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " _
					 & "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " _
					 & "[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " _
					 & "FROM [tTimeOnGround] "
			' Trim of Nothing yields an empty string, so a Nothing sort expression skips ORDER BY
			' here just as a blank one does. The FROM text above ends in a space, which is why no
			' space is added before ORDER BY.
			If (Trim(strOrderBy) <> "") Then
				strSQL &= "ORDER BY " & strOrderBy
			End If

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand(strSQL, cnnDB)
					cmdRead.CommandTimeout = 5
					Using adpTemp As New SqlDataAdapter(cmdRead)
						dttResult = New clsDttTimeOnGround()
						adpTemp.Fill(dttResult)
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			'RETHROW THESE EXCEPTIONS
			Throw

		Catch excAny As Exception
			'WRAP ALL OTHER EXCEPTIONS IN A DATA EXCEPTION
			'AND THROW THE WRAPPED EXCEPTION
			Throw New ApplicationException( _
					 "clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " _
					 & excAny.Message, excAny)
		End Try
		'RETURN THE DATA TABLE OBJECT SO THAT THE
		' CALLING PRCOEDURE ACCESSES THE OBJECT
		Return dttResult 'clsDttTimeOnGround
	End Function

	''' <summary>
	''' Returns all rows matching every parameter with exact '=' comparisons, String values
	''' included, unlike GetDataTableLike. An empty parameter list returns the whole table.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDttTimeOnGround
	Dim dttResult As clsDttTimeOnGround
	Dim lstFields As List(Of String)
	Dim strSQL As String
	Dim prmRow As SqlParameter


		Try
			lstFields = New List(Of String)
			strSQL = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " _
					 & "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
					 & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
					 & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
					 & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
					 & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
					 & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
					 & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
					 & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
					 & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
					 & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
					 & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " _
					 & "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " _
					 & "[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " _
					 & "FROM [tTimeOnGround]"

			For Each prmRow In aspParams
				If (prmRow.ParameterName.StartsWith("@") = False) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " _
							 & "Parameter: " & prmRow.ParameterName)
				End If
				' Every condition uses '='. A String value such as "Sm%" is matched literally, not
				' as a pattern.
				lstFields.Add("[" & prmRow.ParameterName.Trim("@"c) & "] = " & prmRow.ParameterName)
			Next

			If (lstFields.Count > 0) Then
				strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
			End If

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand(strSQL, cnnDB)
					cmdRead.CommandTimeout = 5
					' The parameters are bound only after the WHERE text is complete. The names
					' written into the text and the names bound here come from the same objects,
					' so they always match.
					cmdRead.Parameters.AddRange(aspParams)
					Using adpTemp As New SqlDataAdapter(cmdRead)
						dttResult = New clsDttTimeOnGround()
						adpTemp.Fill(dttResult)
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			'RETHROW THESE EXCEPTIONS
			Throw

		Catch excAny As Exception
			'WRAP ALL OTHER EXCEPTIONS IN A DATA EXCEPTION
			'AND THROW THE WRAPPED EXCEPTION
			Throw New ApplicationException( _
					 "clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " _
					 & excAny.Message, excAny)
		End Try
		'RETURN THE DATA TABLE OBJECT SO THAT THE
		' CALLING PRCOEDURE ACCESSES THE OBJECT
		Return dttResult 'clsDttTimeOnGround
	End Function

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
				ByVal ParamArray aspParams() As SqlParameter) As clsDttTimeOnGround
	Dim dttResult As clsDttTimeOnGround
	Dim lstFields As List(Of String)
	Dim strSQL As String
	Dim prmRow As SqlParameter


		Try
			lstFields = New List(Of String)
			strSQL = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " _
					 & "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
					 & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
					 & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
					 & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
					 & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
					 & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
					 & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
					 & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
					 & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
					 & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
					 & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " _
					 & "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " _
					 & "[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " _
					 & "FROM [tTimeOnGround]"

			For Each prmRow In aspParams
				If (prmRow.ParameterName.StartsWith("@") = False) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " _
							 & "Parameter: " & prmRow.ParameterName)
				End If
				lstFields.Add("[" & prmRow.ParameterName.Trim("@"c) & "] = " & prmRow.ParameterName)
			Next

			If (lstFields.Count > 0) Then
				strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
			End If

			'ONLY ALLOW COLUMN NAMES, BRACKETS, COMMAS AND SORT KEYWORDS IN THE SORT EXPRESSION
			If (strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[\w+\]|\w+)(\.(\[\w+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[\w+\]|\w+)(\.(\[\w+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase)) Then
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			End If
			' The leading space is needed here because the FROM text in this function has no
			' trailing space.
			If (Trim(strOrderBy) <> "") Then
				strSQL &= " ORDER BY " & strOrderBy
			End If

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand(strSQL, cnnDB)
					cmdRead.CommandTimeout = 5
					cmdRead.Parameters.AddRange(aspParams)
					Using adpTemp As New SqlDataAdapter(cmdRead)
						dttResult = New clsDttTimeOnGround()
						adpTemp.Fill(dttResult)
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			'RETHROW THESE EXCEPTIONS
			Throw

		Catch excAny As Exception
			'WRAP ALL OTHER EXCEPTIONS IN A DATA EXCEPTION
			'AND THROW THE WRAPPED EXCEPTION
			Throw New ApplicationException( _
					 "clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " _
					 & excAny.Message, excAny)
		End Try
		'RETURN THE DATA TABLE OBJECT SO THAT THE
		' CALLING PRCOEDURE ACCESSES THE OBJECT
		Return dttResult 'clsDttTimeOnGround
	End Function

	''' <summary>
	''' Returns every row matching all parameters, using LIKE for String values and '=' for all
	''' others, just as GetDataRowLike does for a single row. A String value without '%' or '_'
	''' therefore behaves much like an equality test.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDttTimeOnGround
	Dim dttResult As clsDttTimeOnGround
	Dim lstFields As List(Of String)
	Dim strSQL As String
	Dim prmRow As SqlParameter


		Try
			lstFields = New List(Of String)
			strSQL = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " _
					 & "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
					 & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
					 & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
					 & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
					 & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
					 & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
					 & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
					 & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
					 & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
					 & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
					 & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " _
					 & "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " _
					 & "[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " _
					 & "FROM [tTimeOnGround]"

			For Each prmRow In aspParams
				If (prmRow.ParameterName.StartsWith("@") = False) Then
					Throw New ApplicationException("Parameter name missing leading '@'. " _
							 & "Parameter: " & prmRow.ParameterName)
				End If
				' Only values whose runtime type is String switch to LIKE. A Guid, a number or
				' DBNull always gives an '=' condition.
				If (TypeOf prmRow.Value Is String) Then
					lstFields.Add("[" & prmRow.ParameterName.Trim("@"c) & "] LIKE " & prmRow.ParameterName)
				Else
					lstFields.Add("[" & prmRow.ParameterName.Trim("@"c) & "] = " & prmRow.ParameterName)
				End If
			Next

			If (lstFields.Count > 0) Then
				strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
			End If

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand(strSQL, cnnDB)
					cmdRead.CommandTimeout = 5
					cmdRead.Parameters.AddRange(aspParams)
					Using adpTemp As New SqlDataAdapter(cmdRead)
						dttResult = New clsDttTimeOnGround()
						adpTemp.Fill(dttResult)
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			'RETHROW THESE EXCEPTIONS
			Throw

		Catch excAny As Exception
			'WRAP ALL OTHER EXCEPTIONS IN A DATA EXCEPTION
			'AND THROW THE WRAPPED EXCEPTION
			Throw New ApplicationException( _
					 "clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " _
					 & excAny.Message, excAny)
		End Try
		'RETURN THE DATA TABLE OBJECT SO THAT THE
		' CALLING PRCOEDURE ACCESSES THE OBJECT
		Return dttResult 'clsDttTimeOnGround
	End Function

#End Region


End Class 'clsDbtTimeOnGround
