' Reads rows from the lLogMatchUps table, either into a DataSet over a connection the method opens
' itself or into a single row or a whole table over a connection the caller passes in. Every
' method sends the same eleven-column SELECT and differs only in the WHERE or ORDER BY text
' appended to it. Filters come from SqlParameter objects whose names also serve as column names:
' "@GameDayID" becomes "[GameDayID] = @GameDayID", and the same objects are then bound to the
' command, so one object supplies both the column and the value. The Like variants compare
' string-valued parameters with LIKE instead of equality. Any failure except a thread abort is
' rethrown as an ApplicationException that names the method and keeps the original as its inner
' exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDblLogMatchUps

#Region " Get "

	''' <summary>
	''' Opens its own connection from g_strConnectionString and returns a DataSet holding the rows
	''' that match every parameter. With no parameters, no WHERE is added, so the whole table is
	''' returned.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim alFields As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spParam In aspParams
				' The text after the '@' becomes the bracketed column name, so a name without it
				' is rejected before any SQL is built. Trim removes every leading and trailing
				' '@', so "@PlayerID" yields "[PlayerID] = @PlayerID".
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' Conditions are joined with AND, so two parameters give " WHERE [GameDayID] =
			' @GameDayID AND [PlayerID] = @PlayerID"; a row must match all of them.
			If alFields.Count > 0 Then strSql &= " WHERE " & Join(alFields.ToArray, " AND ")

			Using cnADO As New SqlConnection(g_strConnectionString)
				cnADO.Open()
				Using cmADO As New SqlCommand(strSql, cnADO)
					' Five seconds. A slower query fails, and that failure reaches the caller
					' wrapped by the Catch below.
					cmADO.CommandTimeout = 5
					' Binds the same parameter objects whose names built the WHERE, so each
					' placeholder in the text has a value with a matching name.
					cmADO.Parameters.AddRange(aspParams)
					Using daADO As New SqlDataAdapter(cmADO)
						GetRecord = New DataSet
						' The table is named "lLogMatchUps" inside the DataSet, so callers can
						' look it up by that name.
						daADO.Fill(GetRecord, "lLogMatchUps")
					End Using
				End Using
				cnADO.Close()
			End Using

		Catch eThread As Threading.ThreadAbortException
			' A thread abort is passed on as it is rather than wrapped, so it keeps its own type.
			Throw
		Catch ex As Exception
			' The message names the method and the table. The original exception stays available
			' as InnerException.
			Throw New ApplicationException("clsDblLogMatchUps.GetRecord: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

	End Function

	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim alFields As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Only a String value chooses LIKE. A Guid, a number, DBNull or Nothing is not a
				' String, so it falls to the equality branch.
				If TypeOf spParam.Value Is String Then
					alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If alFields.Count > 0 Then strSql &= " WHERE " & Join(alFields.ToArray, " AND ")

			Using cnADO As New SqlConnection(g_strConnectionString)
				cnADO.Open()
				Using cmADO As New SqlCommand(strSql, cnADO)
					cmADO.CommandTimeout = 5
					cmADO.Parameters.AddRange(aspParams)
					Using daADO As New SqlDataAdapter(cmADO)
						GetRecordLike = New DataSet
						daADO.Fill(GetRecordLike, "lLogMatchUps")
					End Using
				End Using
				cnADO.Close()
			End Using

		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetRecord: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Runs an unfiltered query on the caller's connection and returns the first row, or Nothing
	''' when the table is empty. There is no ORDER BY, so the server decides which row comes first.
	''' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards, so the
	''' connection may be passed in either state.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrlLogMatchUps
		' Preset so that an empty result returns Nothing instead of raising an error.
		GetDataRow = Nothing
		Try
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				Using daADO As New SqlDataAdapter(cmADO)
					Using dtTable As New clsDtlLogMatchUps
						daADO.Fill(dtTable)
						' Only the first row is kept; any further rows are discarded along with
						' the table when its Using block ends.
						If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
					End Using
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataRow: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns the first row that matches every parameter by equality. With no parameters this
	''' behaves like the unfiltered overload above.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrlLogMatchUps
		GetDataRow = Nothing
		Try
			Dim alFields As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"
			For Each spParam In aspParams
				' Same rule as in GetRecord: the name without its '@' is used as the column name.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If alFields.Count > 0 Then strSql &= " WHERE " & Join(alFields.ToArray, " AND ")
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				cmADO.Parameters.AddRange(aspParams)
				Using daADO As New SqlDataAdapter(cmADO)
					Using dtTable As New clsDtlLogMatchUps
						daADO.Fill(dtTable)
						' With several matches, only the first one the server returns is kept.
						If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
					End Using
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataRow: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Row lookup with the same LIKE rule for String values as GetRecordLike. It still returns only
	''' the first match, so a broad pattern such as "%" simply yields whichever row comes first.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrlLogMatchUps
		GetDataRowLike = Nothing
		Try
			Dim alFields As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' A Nothing value goes to the equality branch, because only a String chooses LIKE.
				If TypeOf spParam.Value Is String Then
					alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If alFields.Count > 0 Then strSql &= " WHERE " & Join(alFields.ToArray, " AND ")
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				cmADO.Parameters.AddRange(aspParams)
				Using daADO As New SqlDataAdapter(cmADO)
					Using dtTable As New clsDtlLogMatchUps
						daADO.Fill(dtTable)
						If dtTable.Rows.Count > 0 Then GetDataRowLike = dtTable.Rows(0)
					End Using
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataRow: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Looks a row up by LogID and returns the first match, or Nothing if there is none.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidLogID As Guid) As clsDrlLogMatchUps
		GetDataRow = Nothing
		Try
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps] " & _
				"WHERE [LogID] = @LogID"
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				' AddWithValue infers the SQL type from the Guid argument, so no explicit type is
				' set.
				cmADO.Parameters.AddWithValue("@LogID", guidLogID)
				Using daADO As New SqlDataAdapter(cmADO)
					Using dtTable As New clsDtlLogMatchUps
						daADO.Fill(dtTable)
						If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
					End Using
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataRow: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns every row in server order. Unlike GetDataRow, the table is created outside any
	''' Using, so the caller receives it and owns its disposal.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtlLogMatchUps
		Try
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				Using daADO As New SqlDataAdapter(cmADO)
					GetDataTable = New clsDtlLogMatchUps
					daADO.Fill(GetDataTable)
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns every row sorted by strOrderBy. ORDER BY cannot take a SQL parameter, so the text is
	''' appended directly once the pattern below accepts it. Note that strOrderBy comes first here,
	''' ahead of the connection.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtlLogMatchUps
		Try
			' Only column names, each optionally followed by ASC or DESC, separated by commas.
			' For example, "[LogTimestamp] DESC, [LogRow]" passes, while text with quotes,
			' semicolons, dashes, parentheses or other words is rejected. Nothing and "" also fail, because
			' the pattern needs at least one column name. The exception is raised inside Try, so
			' it arrives wrapped.
			If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps] " & _
				"ORDER BY " & strOrderBy
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				Using daADO As New SqlDataAdapter(cmADO)
					GetDataTableSort = New clsDtlLogMatchUps
					' Fill adds rows in the order the server returns them, so the table keeps the
					' requested sort.
					daADO.Fill(GetDataTableSort)
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns every row that matches all parameters by equality; with no parameters it returns the
	''' whole table, like the overload above.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogMatchUps
		Try
			Dim alFields As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' With an empty parameter array the condition list is empty, so no WHERE is added.
			If alFields.Count > 0 Then strSql &= " WHERE " & Join(alFields.ToArray, " AND ")
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				cmADO.Parameters.AddRange(aspParams)
				Using daADO As New SqlDataAdapter(cmADO)
					GetDataTable = New clsDtlLogMatchUps
					daADO.Fill(GetDataTable)
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Combines equality filtering with a validated sort. Parameter names are checked first, so a
	''' bad name is reported before a bad sort order.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogMatchUps
		Try
			Dim alFields As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If alFields.Count > 0 Then strSql &= " WHERE " & Join(alFields.ToArray, " AND ")
			' Uses the same pattern as the unfiltered sort method, so both accept the same sort
			' text; Nothing or "" is rejected here as well.
			If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			' Appended after the WHERE clause, because SQL requires ORDER BY to come last; for
			' example "... WHERE [GameDayID] = @GameDayID ORDER BY [LogTimestamp]".
			strSql &= " ORDER BY " & strOrderBy
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				cmADO.Parameters.AddRange(aspParams)
				Using daADO As New SqlDataAdapter(cmADO)
					GetDataTableSort = New clsDtlLogMatchUps
					daADO.Fill(GetDataTableSort)
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Table form of the LIKE lookup: every row matching all conditions is returned, with String
	''' values compared by LIKE and all other values by equality.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogMatchUps
		Try
			Dim alFields As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSql As String = "SELECT " & _
				"[LogID], " & _
				"[LogTimestamp], " & _
				"[GameDayID], " & _
				"[LogClockTotal], " & _
				"[LogClockQuarter], " & _
				"[LogClockTimeout], " & _
				"[LogCurrentQuarter], " & _
				"[PlayerID], " & _
				"[LogRow], " & _
				"[LogCol], " & _
				"[LogAction] " & _
				"FROM [lLogMatchUps]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Each parameter is judged on its own, so a single call can mix LIKE and equality,
				' e.g. "[LogAction] LIKE @LogAction AND [PlayerID] = @PlayerID".
				If TypeOf spParam.Value Is String Then
					alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If alFields.Count > 0 Then strSql &= " WHERE " & Join(alFields.ToArray, " AND ")
			Using cmADO As New SqlCommand(strSql, scConnection)
				cmADO.CommandTimeout = 5
				' The parameters are bound only after the SQL text is complete; the names in the
				' text and on the bound objects are the same by construction.
				cmADO.Parameters.AddRange(aspParams)
				Using daADO As New SqlDataAdapter(cmADO)
					GetDataTableLike = New clsDtlLogMatchUps
					' The new table is returned to the caller and not disposed here, so it stays
					' filled after the method returns.
					daADO.Fill(GetDataTableLike)
				End Using
			End Using
		Catch eThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex)
		End Try
	End Function

#End Region

End Class
