' Reads rows of the pGameDayPlayers table into the typed table clsDtpGameDayPlayers, or into a
' single typed row clsDrpGameDayPlayers. Each call opens its own connection from
' g_strConnectionString and closes it before returning, so no state is shared between calls.
' Filters come either as one GUID bound to @GameDayPlayerID or as caller-built SqlParameter
' objects. The names of those parameters, minus the '@', serve as column names and are joined with
' AND, and the Like variants switch string-valued parameters to LIKE. Sort variants check the
' ORDER BY text with CheckOrderBy before appending it, and any failure other than a thread abort
' leaves as an ApplicationException wrapping the original.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbpGameDayPlayers
    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDrpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified search criteria.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDbpGameDayPlayers.clsDrpGameDayPlayers
        ' Stays Nothing unless the query returns at least one row, so callers must test for
        ' Nothing rather than expect an exception when nothing matches.
        Dim drData As clsDbpGameDayPlayers.clsDrpGameDayPlayers = Nothing
        ' Everything up to the fill, including the '@' check below, runs inside this Try, so a
        ' rejected parameter name also reaches the caller wrapped by the general catch.
        Try
            Dim strSql As String
            Dim strWhereClauses As New List(Of String)
            Dim prmParameter As SqlParameter
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers]"
            ' Construct the WHERE clauses:
            For Each prmParameter In aspParams
                ' Each parameter name doubles as a column name, so "@ClubID" filters the ClubID
                ' column; a name without the '@' could not be bound by SqlClient, and it is
                ' refused here before any connection is opened.
                If Not prmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
                End If
                ' Trim removes '@' from both ends, so "@PlayerID" gives "[PlayerID] = @PlayerID";
                ' the column is bracketed but its name comes straight from the parameter and must
                ' exist in the table.
                strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
            Next
            ' With no parameters the WHERE is left out and the whole table is read. With
            ' @GameDayID and @ClubID the query ends in " WHERE [GameDayID] = @GameDayID AND
            ' [ClubID] = @ClubID"; the leading space is needed because the base text ends right
            ' after the table name.
            If strWhereClauses.Count > 0 Then strSql += " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                ' The connection must be open before the adapter runs the command; Fill would
                ' otherwise open and close it itself.
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    ' Five seconds; a query that runs longer fails with a timeout, which the
                    ' general catch wraps like any other error.
                    cmdRex.CommandTimeout = 5
                    ' The caller's own SqlParameter objects are attached to this command.
                    ' SqlClient lets a parameter belong to only one collection, so callers should
                    ' build fresh parameters for each call rather than reuse them.
                    cmdRex.Parameters.AddRange(aspParams)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        Using dtbGameDayPlayers As New clsDtpGameDayPlayers
                            adpRex.Fill(dtbGameDayPlayers)
                            ' Only the first row is kept when several match, and with no ORDER BY
                            ' the query does not fix which row comes first.
                            If dtbGameDayPlayers.Rows.Count > 0 Then drData = dtbGameDayPlayers.Rows(0)
                        End Using
                    End Using
                End Using
                ' The Using block still disposes the connection when an exception skips this
                ' Close.
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            ' Rethrown unchanged so that a thread abort keeps its own type instead of being
            ' wrapped by the general catch below.
            Throw
        Catch exError As System.Exception
            ' The original exception stays available as InnerException, and its message is
            ' appended for logs that show only the outer text.
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return drData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDrpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified search criteria.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbpGameDayPlayers.clsDrpGameDayPlayers
        ' Same single-row lookup as GetDataRow, except that string-valued filters match by
        ' pattern.
        Dim drData As clsDbpGameDayPlayers.clsDrpGameDayPlayers = Nothing
        Try
            Dim strSql As String
            Dim strWhereClauses As New List(Of String)
            Dim prmParameter As SqlParameter
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers]"
            ' Construct the WHERE clauses:
            For Each prmParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
                End If
                ' A parameter whose Value is a String gets LIKE, so the caller supplies any
                ' wildcards. "%Smith" matches names ending in Smith, and a value with no wildcard
                ' matches as plain equality. A Nothing or non-string value, such as a Guid or
                ' number, keeps "=".
                If TypeOf prmParameter.Value Is String Then
                    strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] LIKE " & prmParameter.ParameterName)
                Else
                    strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
                End If
            Next
            ' Clauses are joined exactly as in GetDataRow, so LIKE and "=" conditions can be
            ' mixed. For example, @PlayerFullName = "A%" with a Guid @ClubID gives
            ' "[PlayerFullName] LIKE @PlayerFullName AND [ClubID] = @ClubID".
            If strWhereClauses.Count > 0 Then strSql += " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    ' The same caller-owned parameters are bound here, so the same one-collection
                    ' limit applies as in GetDataRow.
                    cmdRex.Parameters.AddRange(aspParams)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        Using dtbGameDayPlayers As New clsDtpGameDayPlayers
                            adpRex.Fill(dtbGameDayPlayers)
                            ' A pattern can match many rows, and only the first one returned is
                            ' kept.
                            If dtbGameDayPlayers.Rows.Count > 0 Then drData = dtbGameDayPlayers.Rows(0)
                        End Using
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return drData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDrpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified primary key value.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidGameDayPlayerID As System.Guid) As clsDbpGameDayPlayers.clsDrpGameDayPlayers
        ' Nothing is returned when no row has this GameDayPlayerID.
        Dim drData As clsDbpGameDayPlayers.clsDrpGameDayPlayers = Nothing
        Try
            Dim strSql As String
            ' The key is always bound as a parameter, so no caller text enters the SQL here.
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers] " & _
                    "WHERE [GameDayPlayerID] = @GameDayPlayerID"
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    ' AddWithValue infers the SQL type from the Guid, which matches the
                    ' uniqueidentifier comparison on GameDayPlayerID.
                    cmdRex.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        Using dtbGameDayPlayers As New clsDtpGameDayPlayers
                            adpRex.Fill(dtbGameDayPlayers)
                            ' Only the first matching row is kept; the result is Nothing when the
                            ' ID is not found.
                            If dtbGameDayPlayers.Rows.Count > 0 Then drData = dtbGameDayPlayers.Rows(0)
                        End Using
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return drData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' Assigned only inside the Try; every path that fails throws from the catch, so the Return
        ' is reached only after a successful fill.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            ' No filter and no ORDER BY, so every row is read and the row order is whatever the
            ' server returns.
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers]"
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        ' The table is created here but not disposed, because it is handed to the
                        ' caller, who then owns it.
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        ' Fill adds the selected columns to the typed table; an empty table, not
                        ' Nothing, comes back when no rows exist.
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table, sorted by the specified ORDER BY clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' Returns every row, sorted when strOrderBy holds a clause that passes CheckOrderBy.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            ' VB Trim turns Nothing into "", so Nothing, "" or blanks all leave the ORDER BY off.
            ' Any other text is checked first and then appended word for word after "ORDER BY ".
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers] " & _
                    If(Trim(strOrderBy) = "", "", "ORDER BY " & CheckOrderBy(strOrderBy))
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified search criteria.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' Same filtering as the parameter form of GetDataRow, but all matching rows are returned
        ' in a table the caller owns.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            Dim strWhereClauses As New List(Of String)
            Dim prmParameter As SqlParameter
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers]"
            ' Construct the WHERE clauses:
            For Each prmParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
                End If
                ' Each condition uses "=", so string values must match exactly; use
                ' GetDataTableLike for patterns.
                strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
            Next
            ' No parameters means no WHERE, and therefore the whole table.
            If strWhereClauses.Count > 0 Then strSql += " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    ' Parameters are bound by name, so each one must keep the same '@' name that
                    ' was written into the WHERE text above.
                    cmdRex.Parameters.AddRange(aspParams)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified search criteria.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' Combines the equality filter of GetDataTable with the checked sort of GetDataTableSort.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            Dim strWhereClauses As New List(Of String)
            Dim prmParameter As SqlParameter
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers]"
            ' Construct the WHERE clauses:
            For Each prmParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
                End If
                ' The filter is built the same way as in GetDataTable, with one "=" condition per
                ' parameter.
                strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
            Next
            ' The WHERE must come before ORDER BY in the SQL text, so filters are appended first.
            If strWhereClauses.Count > 0 Then strSql += " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            ' A blank or Nothing strOrderBy adds no sort. Otherwise the text is checked, so
            ' "ClubID DESC" gives "... WHERE [GameDayID] = @GameDayID ORDER BY ClubID DESC".
            If Trim(strOrderBy) <> "" Then strSql += " ORDER BY " & CheckOrderBy(strOrderBy)
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    ' The parameters are bound after the SQL text is fixed; the sort clause holds
                    ' no parameters.
                    cmdRex.Parameters.AddRange(aspParams)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified search criteria.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' Returns all rows matching the mixed LIKE and "=" filter, unsorted.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            Dim strWhereClauses As New List(Of String)
            Dim prmParameter As SqlParameter
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers]"
            ' Construct the WHERE clauses:
            For Each prmParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
                End If
                ' The choice is made per parameter from the runtime type of Value, not from its
                ' SqlDbType, so a numeric string still gets LIKE.
                If TypeOf prmParameter.Value Is String Then
                    strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] LIKE " & prmParameter.ParameterName)
                Else
                    strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
                End If
            Next
            ' An empty parameter list returns the whole table, as in the other filtered methods.
            If strWhereClauses.Count > 0 Then strSql += " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    ' The caller's parameters are bound here, so the same rule against reusing
                    ' them applies as in GetDataRow.
                    cmdRex.Parameters.AddRange(aspParams)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified search criteria.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' Sorted form of GetDataTableLike, with filter and sort built in that order.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            Dim strWhereClauses As New List(Of String)
            Dim prmParameter As SqlParameter
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers]"
            ' Construct the WHERE clauses:
            For Each prmParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
                End If
                ' As in GetDataTableLike, a String value means LIKE and any other value means "=".
                If TypeOf prmParameter.Value Is String Then
                    strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] LIKE " & prmParameter.ParameterName)
                Else
                    strWhereClauses.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
                End If
            Next
            ' For example, @PlayerFullName "J%" with "PlayerFullName ASC" gives "WHERE
            ' [PlayerFullName] LIKE @PlayerFullName ORDER BY PlayerFullName ASC".
            If strWhereClauses.Count > 0 Then strSql += " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            ' The sort is appended after the mixed LIKE and "=" filter.
            If Trim(strOrderBy) <> "" Then strSql += " ORDER BY " & CheckOrderBy(strOrderBy)
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    cmdRex.Parameters.AddRange(aspParams)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified primary key value.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidGameDayPlayerID As System.Guid) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' The key form returns a table rather than a row, so "not found" is an empty table instead
        ' of Nothing.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            ' The key is bound as a parameter, so the SQL text is fixed except for the key value.
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers] " & _
                    "WHERE [GameDayPlayerID] = @GameDayPlayerID"
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    ' The parameter name must match "@GameDayPlayerID" in the WHERE text exactly.
                    cmdRex.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        ' The filled table passes to the caller, who owns and disposes it.
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Returns a clsDbpGameDayPlayers.clsDtpGameDayPlayers object filled with the data taken from the pGameDayPlayers table that matches the specified primary key value.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidGameDayPlayerID As System.Guid) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        ' Adds the checked sort to the key lookup; the sort only orders the rows that share this
        ' GameDayPlayerID.
        Dim dtbData As clsDbpGameDayPlayers.clsDtpGameDayPlayers
        Try
            Dim strSql As String
            ' A space follows @GameDayPlayerID so that "ORDER BY" does not run into it; when no
            ' sort is given, the trailing space is harmless.
            strSql = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] " & _
                    "FROM [pGameDayPlayers] " & _
                    "WHERE [GameDayPlayerID] = @GameDayPlayerID " & _
                    If(Trim(strOrderBy) = "", "", "ORDER BY " & CheckOrderBy(strOrderBy))
            ' Create a connection object and a data adapter.
            Using cnkRex As New SqlConnection(g_strConnectionString)
                cnkRex.Open()
                Using cmdRex As New SqlCommand(strSql, cnkRex)
                    cmdRex.CommandTimeout = 5
                    ' The key value is bound the same way as in the other key lookups.
                    cmdRex.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)
                    Using adpRex As New SqlDataAdapter(cmdRex)
                        dtbData = New clsDbpGameDayPlayers.clsDtpGameDayPlayers
                        adpRex.Fill(dtbData)
                    End Using
                End Using
                cnkRex.Close()
            End Using
        Catch exAbort As ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & exError.Message, exError)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Rejects an ORDER BY clause holding anything but column names with ASC or DESC, separated by commas.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is passed through unchecked, and the empty string also matches the pattern.
        ' With either, or a blank clause, the callers leave the ORDER BY out.
        ' "[PlayerFullName] ASC, PlayerGuernseyNum DESC" passes, while any clause
        ' holding a quote, semicolon, dash, parenthesis or other word is refused.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then
            ' Thrown inside the callers' Try blocks, so the caller sees this message wrapped in
            ' their own ApplicationException. "PlayerFullName DESC DESC" and "ClubID, " are both
            ' refused here.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The clause is returned exactly as given, surrounding whitespace included; it is checked,
        ' not rewritten, and callers append it word for word.
        Return strOrderBy
    End Function

End Class
