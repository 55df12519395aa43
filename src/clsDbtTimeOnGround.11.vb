' Reads rows of the tTimeOnGround table from SQL Server into ADO.NET containers through a set of
' shared query functions that keep no state between calls. Each function builds its SELECT over
' the same fixed column list, opens a fresh SqlConnection from g_strConnectionString, runs the
' command with a five-second timeout and lets a SqlDataAdapter fill either a new
' clsDttTimeOnGround instance or a new DataSet whose table is named tTimeOnGround. Filtered
' variants turn each SqlParameter name into a WHERE term joined with AND. Sorted variants append
' the caller's ORDER BY text verbatim. Any failure other than a thread abort reaches the caller as
' an ApplicationException that holds the original exception as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Select Methods"

#Region "Like Sort for All Fields"

    ''' <summary>
    ''' Returns a DataTable containing records from the "tTimeOnGround" table with values that match the provided parameters.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause for the select statement.</param>
    ''' <param name="aspParams">An array of parameters to be used with the WHERE clause.</param>
    ''' <returns>A DataTable object containing records.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbtTimeOnGround.clsDttTimeOnGround
        ' Building the SQL and filling the result both sit inside one Try. A bad parameter name, a
        ' connection failure, a timeout or a syntax error in strOrderBy therefore all leave
        ' through the same wrapping catch below.
        Try
            ' Holds one predicate per parameter. They are joined with AND, so a row is returned
            ' only when every supplied parameter matches.
            Dim strWhereClauses As New List(Of String)
            ' The columns are listed by name rather than with *, so the filled table has exactly
            ' these columns in this order. A column added to tTimeOnGround does not appear in any
            ' result until it is added to this list and to the copies in the other functions.
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

            ' Parameter names double as column names. The text after the '@' must be an exact
            ' column of tTimeOnGround, or the server rejects the query.
            For Each spParam As SqlParameter In aspParams
                ' A name without a leading '@' is rejected before any SQL is sent. The
                ' ApplicationException thrown here is caught by the general catch below, so the
                ' caller sees it wrapped, with this message appended to the outer text.
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' A String value becomes a LIKE pattern, so the caller supplies any wildcards.
                    ' For example, @TimeOnGroundHealthState holding "In%" yields
                    ' "[TimeOnGroundHealthState] LIKE @TimeOnGroundHealthState". A value with no %
                    ' or _ acts as an equality test. Trim strips every leading and trailing '@',
                    ' so "@@X" still names column X.
                    strWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Any value that is not a String gets an equality test, including a Guid, a
                    ' number, DBNull or Nothing. For example, @PlayerID holding a Guid yields
                    ' "[PlayerID] = @PlayerID".
                    strWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With no parameters, the WHERE keyword is left out and every row is read. With
            ' @PlayerID (Guid) and @TimeOnGroundHealthState (String), the appended text is " WHERE
            ' [PlayerID] = @PlayerID AND [TimeOnGroundHealthState] LIKE @TimeOnGroundHealthState".
            If strWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")

            ' strOrderBy is inserted as raw SQL after any WHERE clause, so it must be valid column
            ' syntax such as "[GameDayID] DESC". An empty or Nothing value leaves a bare ORDER BY,
            ' which the server rejects and which comes back as the wrapped ApplicationException.
            strSQL &= " ORDER BY " & strOrderBy

            ' Each call opens its own connection. The Using block disposes it even when Open or
            ' Fill throws, so no connection outlives the call.
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                ' The connection is opened before Fill runs, so the adapter uses it as it is and
                ' leaves it open rather than opening and closing it itself.
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The limit is five seconds. A query that runs longer raises a SqlException,
                    ' which the general catch wraps.
                    sqlCommand.CommandTimeout = 5
                    ' The caller's own SqlParameter objects are attached to this command. A
                    ' SqlParameter can belong to only one parameter collection at a time, so
                    ' callers should build fresh parameter objects for each call instead of
                    ' passing ones already attached to another command.
                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' The result is held in the function's implicit return variable. If Fill
                        ' throws, the catch replaces the return with an exception, so a caller
                        ' never receives a half-filled table.
                        GetDataTableLikeSort = New clsDbtTimeOnGround.clsDttTimeOnGround

                        ' Fill adds one row per matching record. When nothing matches, the table
                        ' comes back empty rather than as Nothing.
                        sqlDataAdapter.Fill(GetDataTableLikeSort)
                    End Using
                End Using

                ' The connection is closed explicitly here; leaving the Using block would close
                ' and dispose it anyway.
                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so the general catch below does not wrap it.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped here, including the missing-'@' check above. The
            ' original message is appended to this text, and the original exception is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "All Fields, One Key Field"

    ''' <summary>
    ''' Returns a DataTable containing one record from the "tTimeOnGround" table with a value that matches the "guidTimeOnGroundID" parameter.
    ''' </summary>
    ''' <param name="guidTimeOnGroundID">A Guid containing the value to match.</param>
    ''' <returns>A DataTable object containing one record.</returns>
    Friend Shared Function GetDataTable(ByVal guidTimeOnGroundID As Guid) As clsDbtTimeOnGround.clsDttTimeOnGround
        ' Unlike the filtered variants, the command text is fixed and only the key value changes,
        ' so nothing supplied by the caller is concatenated into the SQL.
        Try
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID"

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.CommandTimeout = 5
                    ' AddWithValue infers the SQL type from the Guid, so the comparison against
                    ' TimeOnGroundID is made as a uniqueidentifier.
                    sqlCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTable = New clsDbtTimeOnGround.clsDttTimeOnGround

                        ' A key with no matching row gives an empty table. Callers must check the
                        ' row count before reading the first row.
                        sqlDataAdapter.Fill(GetDataTable)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            ' As in the other functions, a thread abort passes through unwrapped.
            Throw
        Catch ex As Exception
            ' Connection, timeout and data-reading failures for this key lookup are all wrapped
            ' with the original kept as InnerException.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "All Fields, One Key Field, One Sort Field"

    ''' <summary>
    ''' Returns a DataTable containing one record from the "tTimeOnGround" table with a value that matches the "guidTimeOnGroundID" parameter.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause for the select statement.</param>
    ''' <param name="guidTimeOnGroundID">A Guid containing the value to match.</param>
    ''' <returns>A DataTable object containing one record.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidTimeOnGroundID As Guid) As clsDbtTimeOnGround.clsDttTimeOnGround
        Try
            ' The caller's ORDER BY text follows the key filter directly. Because the filter is a
            ' single key value, the sort only affects the result when more than one row shares
            ' that TimeOnGroundID.
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.CommandTimeout = 5
                    ' Only the key is passed as a parameter. strOrderBy is already part of the
                    ' command text, so a syntax error in it fails at Fill, not here.
                    sqlCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataTableSort = New clsDbtTimeOnGround.clsDttTimeOnGround

                        ' As in GetDataTable, the result is empty when the key has no row.
                        sqlDataAdapter.Fill(GetDataTableSort)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures here, including a bad strOrderBy, are wrapped the same way as in the other
            ' functions.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "All Records"

    ''' <summary>
    ''' Returns a DataSet containing all records from the "tTimeOnGround" table.
    ''' </summary>
    ''' <returns>A DataSet object containing records.</returns>
    Friend Shared Function GetDataSet() As DataSet
        Try
            ' There is no WHERE and no ORDER BY, so every row comes back in whatever order the
            ' server produces.
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The same five-second limit covers this read of the entire table.
                    sqlCommand.CommandTimeout = 5

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' Each call creates a new DataSet, and the adapter adds a single table to
                        ' it.
                        GetDataSet = New DataSet

                        ' The table inside the DataSet is named "tTimeOnGround", so callers can
                        ' reach it through Tables("tTimeOnGround") or Tables(0).
                        sqlDataAdapter.Fill(GetDataSet, "tTimeOnGround")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Read and connection failures are wrapped with the original exception kept as
            ' InnerException.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "All Records, One Sort Field"

    ''' <summary>
    ''' Returns a DataSet containing all records from the "tTimeOnGround" table.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause for the select statement.</param>
    ''' <returns>A DataSet object containing records.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet
        ' A call that passes only a string binds to this overload rather than the ParamArray
        ' GetDataSetSort below, because Visual Basic prefers the form that needs no ParamArray
        ' expansion.
        Try
            ' strOrderBy is concatenated directly onto the full-table query. For example,
            ' "[GameDayID], [PlayerID]" sorts by game day, then by player within each game day.
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.CommandTimeout = 5

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSetSort = New DataSet

                        ' As in GetDataSet, the single filled table is named "tTimeOnGround".
                        sqlDataAdapter.Fill(GetDataSetSort, "tTimeOnGround")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A bad strOrderBy appears here as the wrapped SqlException.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Filtered"

    ''' <summary>
    ''' Returns a DataSet containing records from the "tTimeOnGround" table with values that match the provided parameters.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters to be used with the WHERE clause.</param>
    ''' <returns>A DataSet object containing records.</returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' A call with no arguments binds to the parameterless GetDataSet above. An empty array
        ' passed explicitly still runs here and simply omits the WHERE clause.
        Try
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

            For Each spParam As SqlParameter In aspParams
                ' The same leading-'@' rule applies here. The exception it raises is wrapped again
                ' by the general catch.
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every parameter becomes an equality test, whatever its value type. A String
                ' value such as "In%" is compared literally rather than as a pattern;
                ' GetDataSetLike is the variant that uses LIKE for strings.
                strWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With @ClubID and @GameDayID, the appended text is " WHERE [ClubID] = @ClubID AND
            ' [GameDayID] = @GameDayID".
            If strWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.CommandTimeout = 5
                    ' The caller's parameter objects become part of this command, so each call
                    ' needs its own set.
                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSet = New DataSet

                        ' The result table is named "tTimeOnGround" inside the new DataSet.
                        sqlDataAdapter.Fill(GetDataSet, "tTimeOnGround")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A bad column name derived from a parameter reaches the caller through this wrapper.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Filtered and Sorted"

    ''' <summary>
    ''' Returns a DataSet containing records from the "tTimeOnGround" table with values that match the provided parameters.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause for the select statement.</param>
    ''' <param name="aspParams">An array of parameters to be used with the WHERE clause.</param>
    ''' <returns>A DataSet object containing records.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' This uses the same equality-only rule as the filtered GetDataSet, so string
                ' values are not treated as patterns.
                strWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters, the query becomes a full-table read that is only sorted.
            If strWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")

            ' The sort follows the WHERE clause. With @GameDayID and strOrderBy "[PlayerID]", the
            ' tail reads " WHERE [GameDayID] = @GameDayID ORDER BY [PlayerID]".
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.CommandTimeout = 5
                    ' The caller's parameter objects are attached here and cannot be reused in
                    ' another call.
                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSetSort = New DataSet

                        ' The single filled table is named "tTimeOnGround".
                        sqlDataAdapter.Fill(GetDataSetSort, "tTimeOnGround")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures from the filter or the sort text are wrapped with the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Like Filtered"

    ''' <summary>
    ''' Returns a DataSet containing records from the "tTimeOnGround" table with values that match the provided parameters.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters to be used with the WHERE clause.</param>
    ''' <returns>A DataSet object containing records.</returns>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' This is the same String-to-LIKE split as GetDataTableLikeSort, but with no
                    ' ORDER BY and with the result returned in a DataSet.
                    strWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Values that are not Strings still need an exact match, so a Guid key and a
                    ' string pattern can be combined in one call.
                    strWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' All the predicates must hold, so the LIKE and equality terms narrow the result
            ' together.
            If strWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")

            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.CommandTimeout = 5
                    ' These parameter objects are attached to this command, so pass fresh ones on
                    ' each call.
                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        GetDataSetLike = New DataSet

                        ' As in the other DataSet functions, the table is named "tTimeOnGround".
                        sqlDataAdapter.Fill(GetDataSetLike, "tTimeOnGround")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Invalid LIKE patterns are sent as parameter values rather than SQL text, so they
            ' cannot break the query syntax; errors from column names still arrive wrapped here.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

End Class
