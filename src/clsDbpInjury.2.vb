' Reads and updates rows of the pInjury table through ADO.NET SqlClient, and each method builds
' its own SQL text. The lookup methods open a new connection from g_strConnectionString and run
' one command with a five-second timeout. They fill a new clsDtpInjury through a SqlDataAdapter,
' then return either the whole table or its first row. Update instead runs on a connection and
' transaction that the caller supplies. Filters arrive as SqlParameter objects whose names, minus
' the leading '@', must equal column names, and any sort text is checked against strOrderByPattern
' before it is appended. Each method rethrows ThreadAbortException unchanged and wraps any other
' failure in an ApplicationException that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbpInjury

    ''' <summary>
    ''' Accepts one or more comma-separated sort items, matched case-insensitively. Each item is a
    ''' bracketed name or a word-character name, optionally qualified by one dotted part, optionally
    ''' followed by ASC or DESC. For example, "[InjuryDateStart] DESC, p.PlayerID" matches. Text
    ''' containing a semicolon, parentheses, quotes or a third dotted part does not match, so only
    ''' this shape can reach the ORDER BY clause.
    ''' </summary>
    Private Const strOrderByPattern As String = "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))?(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))?(\s+(ASC|DESC))?)*\s*$"

    ''' <summary>
    ''' Builds the SET list from the names of the supplied parameters and runs the command on the
    ''' caller's open connection and transaction. It neither opens, closes, commits nor rolls back,
    ''' so the caller owns all of those steps.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As Data.SqlClient.SqlConnection, ByVal stTransaction As Data.SqlClient.SqlTransaction, ByVal guidInjuryID As System.Guid, ByVal ParamArray aspParams As Data.SqlClient.SqlParameter())

        Dim aList As New Generic.List(Of String)
        Dim strSQL As String
        Dim asp As Data.SqlClient.SqlParameter
        Dim cmd As Data.SqlClient.SqlCommand

        Try

            ' Each parameter name becomes both the column and the placeholder, so a name that
            ' differs from the column name makes the statement fail at the server.
            For Each asp In aspParams
                ' A name without '@' would be spliced in as a bare identifier rather than a
                ' placeholder, so it is rejected before any SQL is sent.
                If Not asp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                aList.Add("[" & asp.ParameterName.TrimStart("@") & "] = " & asp.ParameterName)
            Next

            ' With parameters @InjuryNote and @InjuryIsActive, this produces "UPDATE [pInjury] SET
            ' [InjuryNote] = @InjuryNote, [InjuryIsActive] = @InjuryIsActive WHERE [InjuryID] =
            ' @InjuryID".
            strSQL = "UPDATE [pInjury] SET " & String.Join(", ", aList.ToArray) & " WHERE [InjuryID] = @InjuryID"

            ' Passing stTransaction enlists the command in the caller's transaction. The UPDATE
            ' becomes permanent only when the caller commits.
            cmd = New Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
            Try
                ' CommandTimeout is in seconds, so a statement still running after five seconds
                ' fails and arrives at the outer Catch.
                cmd.CommandTimeout = 5
                ' The key is typed explicitly as UniqueIdentifier to match the [InjuryID] column,
                ' which is the only row the WHERE clause targets.
                cmd.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                ' The caller's parameters are attached after @InjuryID, and they supply the values
                ' for every placeholder in the SET list.
                cmd.Parameters.AddRange(aspParams)
                cmd.ExecuteNonQuery()
            Finally
                If Not cmd Is Nothing Then cmd.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            ' Thread aborts are rethrown as-is so they are not hidden inside the
            ' ApplicationException built below.
            Throw
        Catch e As Exception
            ' Any other failure, such as a bad column name, a timeout or a missing '@', is
            ' wrapped. The message names the method, and the original exception is kept as the
            ' inner exception.
            Throw New ApplicationException("clsDbpInjury.Update: Error updating record in table ""pInjury"": " & e.Message, e)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first row of an unfiltered, unsorted SELECT, or Nothing when the table is empty.
    ''' With no ORDER BY, which row comes first is left to the database.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrpInjury

        ' Nothing stays the result unless at least one row is read.
        GetDataRow = Nothing

        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter
        Dim dt As clsDtpInjury

        Try

            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
            ' Each call opens its own connection, and the nested Finally blocks dispose it whether
            ' the query succeeds or fails.
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        dt = New clsDtpInjury
                        Try
                            da.Fill(dt)
                            ' Only row 0 is handed back; any further rows that were filled are
                            ' ignored.
                            If dt.Rows.Count > 0 Then GetDataRow = dt.Rows(0)
                        Finally
                            If Not dt Is Nothing Then dt.Dispose()
                        End Try
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                ' Close runs only on the success path. On failure, the Finally below still
                ' disposes the connection, which also closes it.
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal all the supplied parameter values, or Nothing when
    ''' none match. With no parameters, it behaves like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDrpInjury

        GetDataRow = Nothing

        Dim aList As Generic.List(Of String)
        Dim asp As Data.SqlClient.SqlParameter
        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter
        Dim dt As clsDtpInjury

        Try

            aList = New Generic.List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            'Build our parameter list
            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                ' Trim removes '@' from both ends, so "@PlayerID" maps to [PlayerID]. A parameter
                ' value of Nothing produces an equality against NULL, which under the default ANSI
                ' NULL setting matches no rows.
                aList.Add("[" & asp.ParameterName.Trim("@") & "] = " & asp.ParameterName)
            Next

            ' The conditions are combined with AND. For example, @PlayerID and @InjuryIsActive
            ' give "WHERE [PlayerID] = @PlayerID AND [InjuryIsActive] = @InjuryIsActive". An empty
            ' list adds no WHERE clause at all.
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    ' The same parameter objects that named the columns now supply their values,
                    ' so the names in the SQL and in the collection always agree.
                    cmd.Parameters.AddRange(aspParams)
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        dt = New clsDtpInjury
                        Try
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then GetDataRow = dt.Rows(0)
                        Finally
                            If Not dt Is Nothing Then dt.Dispose()
                        End Try
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Works like the filtered GetDataRow, but string values are matched with LIKE, so the caller
    ''' controls the wildcards in the value.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDrpInjury

        GetDataRowLike = Nothing

        Dim aList As Generic.List(Of String)
        Dim asp As Data.SqlClient.SqlParameter
        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter
        Dim dt As clsDtpInjury

        Try

            aList = New Generic.List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            'Build our parameter list
            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                ' The choice is made on the runtime type of the value. A value of "%knee%" gives
                ' "[InjuryNote] LIKE @InjuryNote", while a Guid, Boolean, date, Nothing or DBNull
                ' value falls through to "=".
                If TypeOf asp.Value Is String Then
                    aList.Add("[" & asp.ParameterName.Trim("@") & "] LIKE " & asp.ParameterName)
                Else
                    aList.Add("[" & asp.ParameterName.Trim("@") & "] = " & asp.ParameterName)
                End If
            Next

            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        dt = New clsDtpInjury
                        Try
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then GetDataRowLike = dt.Rows(0)
                        Finally
                            If Not dt Is Nothing Then dt.Dispose()
                        End Try
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Looks up a single injury by its key and returns Nothing when the ID is not found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidInjuryID As System.Guid) As clsDrpInjury

        GetDataRow = Nothing

        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter
        Dim dt As clsDtpInjury

        Try

            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    ' AddWithValue infers the SQL type from the Guid, which yields
                    ' UniqueIdentifier, the same type that Update sets explicitly.
                    cmd.Parameters.AddWithValue("@InjuryID", guidInjuryID)
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        dt = New clsDtpInjury
                        Try
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then GetDataRow = dt.Rows(0)
                        Finally
                            If Not dt Is Nothing Then dt.Dispose()
                        End Try
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row of pInjury in a new table. An empty table comes back with zero rows, not
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtpInjury

        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter

        Try

            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        GetDataTable = New clsDtpInjury
                        ' The function name serves as the result variable. The table is filled in
                        ' place, and unlike in the GetDataRow methods it is not disposed here
                        ' because it is returned to the caller.
                        da.Fill(GetDataTable)
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row ordered by strOrderBy, which must match strOrderByPattern.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtpInjury

        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter

        Try

            ' The check runs before any connection is opened. A Nothing argument makes
            ' Regex.IsMatch throw an ArgumentNullException, which the outer Catch wraps like a
            ' failed match.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, strOrderByPattern, Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The sort text has to be concatenated because ORDER BY cannot take a parameter; the
            ' regex check above is what limits its shape.
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] ORDER BY " & strOrderBy
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        GetDataTableSort = New clsDtpInjury
                        da.Fill(GetDataTableSort)
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Returns all rows whose columns equal every supplied parameter value. When no parameters are
    ''' passed, it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtpInjury

        Dim aList As Generic.List(Of String)
        Dim asp As Data.SqlClient.SqlParameter
        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter

        Try

            aList = New Generic.List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            'Build our parameter list
            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                aList.Add("[" & asp.ParameterName.Trim("@") & "] = " & asp.ParameterName)
            Next

            ' The same name-to-column mapping as in GetDataRow. For example, a lone @PlayerID
            ' gives "WHERE [PlayerID] = @PlayerID".
            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        GetDataTable = New clsDtpInjury
                        da.Fill(GetDataTable)
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Combines the equality filter with a validated sort. The WHERE clause is built first, so
    ''' ORDER BY always comes last in the statement.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtpInjury

        Dim aList As Generic.List(Of String)
        Dim asp As Data.SqlClient.SqlParameter
        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter

        Try

            aList = New Generic.List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            'Build our parameter list
            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                aList.Add("[" & asp.ParameterName.Trim("@") & "] = " & asp.ParameterName)
            Next

            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            ' An invalid sort is thrown from inside the outer Try, so the caller sees it wrapped.
            ' For example, "Name;" surfaces as "clsDbpInjury.GetDataTable: Error retrieving data
            ' from table "pInjury": Invalid sort expression: Name;".
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, strOrderByPattern, Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        GetDataTableSort = New clsDtpInjury
                        da.Fill(GetDataTableSort)
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row matching all parameters, using LIKE for string values and "=" for all
    ''' other values.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtpInjury

        Dim aList As Generic.List(Of String)
        Dim asp As Data.SqlClient.SqlParameter
        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter

        Try

            aList = New Generic.List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            'Build our parameter list
            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                ' A string value without % or _ still goes through LIKE, so the caller must add
                ' wildcards to get partial matches.
                If TypeOf asp.Value Is String Then
                    aList.Add("[" & asp.ParameterName.Trim("@") & "] LIKE " & asp.ParameterName)
                Else
                    aList.Add("[" & asp.ParameterName.Trim("@") & "] = " & asp.ParameterName)
                End If
            Next

            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        GetDataTableLike = New clsDtpInjury
                        da.Fill(GetDataTableLike)
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Combines LIKE filtering for string values with a sort that must match strOrderByPattern,
    ''' appended after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtpInjury

        Dim aList As Generic.List(Of String)
        Dim asp As Data.SqlClient.SqlParameter
        Dim strSQL As String
        Dim cn As Data.SqlClient.SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim da As Data.SqlClient.SqlDataAdapter

        Try

            aList = New Generic.List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            'Build our parameter list
            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                If TypeOf asp.Value Is String Then
                    aList.Add("[" & asp.ParameterName.Trim("@") & "] LIKE " & asp.ParameterName)
                Else
                    aList.Add("[" & asp.ParameterName.Trim("@") & "] = " & asp.ParameterName)
                End If
            Next

            If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            ' Validation happens after the filter list is built but before the connection opens,
            ' so a bad sort never reaches the server.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, strOrderByPattern, Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy
            cn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Try
                cn.Open()
                cmd = New Data.SqlClient.SqlCommand(strSQL, cn)
                Try
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    da = New Data.SqlClient.SqlDataAdapter(cmd)
                    Try
                        GetDataTableLikeSort = New clsDtpInjury
                        da.Fill(GetDataTableLikeSort)
                    Finally
                        If Not da Is Nothing Then da.Dispose()
                    End Try
                Finally
                    If Not cmd Is Nothing Then cmd.Dispose()
                End Try
                cn.Close()
            Finally
                If Not cn Is Nothing Then cn.Dispose()
            End Try

        Catch eThreadAbort As Threading.ThreadAbortException
            Throw
        Catch e As Exception
            ' Errors from every GetDataTable variant share this message prefix, so the inner
            ' exception is what tells the failures apart.
            Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & e.Message, e)
        End Try

    End Function

End Class
