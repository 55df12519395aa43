' Reads and writes rows of the lLogRotations table through ADO.NET SqlClient, as shared methods
' that keep no state between calls. The two Update overloads run on a connection and transaction
' the caller supplies, so they can join a larger unit of work. Every read opens its own connection
' from modGlobals.g_strConnectionString, fills a clsDtlLogRotations table, and either returns that
' table or casts its first row to clsDrlLogRotations. Overloads that take SqlParameter arrays turn
' each parameter name into a column name and AND the conditions together, so parameter names must
' match column names. Every method rethrows thread aborts unchanged and wraps any other failure in
' an ApplicationException.
Partial Friend NotInheritable Class clsDblLogRotations

#Region " Methods "

    ''' <summary>
    ''' Updates the database record for the supplied dataobject.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection object.</param>
    ''' <param name="stTransaction">A valid SqlTransaction object.</param>
    ''' <exception cref="System.Threading.ThreadAbortException"></exception>
    ''' <exception cref="System.Exception"></exception>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal guidLogID As System.Guid, _
                             ByVal dtLogTimestamp As System.DateTime, _
                             ByVal guidGameDayID As System.Guid, _
                             ByVal intLogClockTotal As Integer, _
                             ByVal intLogClockQuarter As Integer, _
                             ByVal intLogClockTimeout As Integer, _
                             ByVal intLogCurrentQuarter As Integer, _
                             ByVal guidRotationID As System.Guid, _
                             ByVal intLogRotationRow As Integer, _
                             ByVal intLogRotationCol As Integer, _
                             ByVal strLogRotationAction As String)

        Try

            ' Every column except LogID is overwritten, so the caller must pass the current value
            ' of any field it does not mean to change; LogID is used only to find the row.
            Dim strSql As String = "UPDATE [lLogRotations] SET [LogTimestamp] = @LogTimestamp, [GameDayID] = @GameDayID, [LogClockTotal] = @LogClockTotal, [LogClockQuarter] = @LogClockQuarter, [LogClockTimeout] = @LogClockTimeout, [LogCurrentQuarter] = @LogCurrentQuarter, [RotationID] = @RotationID, [LogRotationRow] = @LogRotationRow, [LogRotationCol] = @LogRotationCol, [LogRotationAction] = @LogRotationAction WHERE [LogID] = @LogID"
            ' The command joins the caller's connection and transaction, so the connection must
            ' already be open and the transaction still active; commit or rollback is left to the
            ' caller.
            Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' Five seconds is the server-side limit; when it is exceeded a SqlException is
                ' raised, which the outer Catch wraps.
                sqcCommand.CommandTimeout = 5
                Dim prmParam As SqlClient.SqlParameter

                prmParam = sqcCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier)
                prmParam.Value = guidLogID
                ' DateTime2 keeps the full precision of a .NET DateTime, whereas the older
                ' DateTime SQL type would round the fractional seconds.
                prmParam = sqcCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2)
                prmParam.Value = dtLogTimestamp
                prmParam = sqcCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier)
                prmParam.Value = guidGameDayID
                prmParam = sqcCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int)
                prmParam.Value = intLogClockTotal
                prmParam = sqcCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int)
                prmParam.Value = intLogClockQuarter
                prmParam = sqcCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int)
                prmParam.Value = intLogClockTimeout
                prmParam = sqcCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int)
                prmParam.Value = intLogCurrentQuarter
                prmParam = sqcCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier)
                prmParam.Value = guidRotationID
                prmParam = sqcCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int)
                prmParam.Value = intLogRotationRow
                prmParam = sqcCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int)
                prmParam.Value = intLogRotationCol
                ' With no size given, SqlClient infers the VarChar length from the string
                ' assigned; a Nothing string is not converted to DBNull.Value here.
                prmParam = sqcCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar)
                prmParam.Value = strLogRotationAction

                ' The affected-row count is discarded, so a LogID that matches no row completes
                ' without any error.
                sqcCommand.ExecuteNonQuery()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not turned into the
            ' ApplicationException below and keeps its original stack.
            Throw
        Catch ex As Exception
            ' Any other failure is wrapped with the method and table name prefixed to the message,
            ' and the original exception is kept as InnerException.
            Throw New System.ApplicationException("clsDblLogRotations.Update: Error updating record in table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates only the columns named by the supplied parameters, on the caller's connection and
    ''' transaction, for the row whose LogID matches guidLogID.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal guidLogID As System.Guid, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim lstCols As New List(Of String)

        Try

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Names without the leading '@' are rejected before any SQL is built, because the
                ' same name is used both as the parameter placeholder and, once stripped, as the
                ' column name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: a parameter named "@LogClockQuarter" becomes "[LogClockQuarter] =
                ' @LogClockQuarter"; TrimStart removes only leading '@' characters, unlike the
                ' Trim used by the read methods.
                lstCols.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With two parameters, @LogClockTotal and @LogCurrentQuarter, this yields "UPDATE
            ' [lLogRotations] SET [LogClockTotal] = @LogClockTotal, [LogCurrentQuarter] =
            ' @LogCurrentQuarter WHERE [LogID] = @LogID"; with none, the SET list is empty and the
            ' server rejects the statement.
            Dim strSql As String = "UPDATE [lLogRotations] SET " & String.Join(", ", lstCols.ToArray) & " WHERE [LogID] = @LogID"
            Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqcCommand.CommandTimeout = 5

                ' The key parameter is added here, so aspParams must not contain an @LogID of its
                ' own, or the command would declare that name twice.
                sqcCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                ' The caller's own parameter objects are attached to this command, carrying
                ' whatever type, size and value the caller set on them.
                sqcCommand.Parameters.AddRange(aspParams)

                ' As in the full overload, the affected-row count is ignored and a missing row is
                ' not reported.
                sqcCommand.ExecuteNonQuery()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.Update: Error updating record in table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a single clsDrlLogRotations object.
    ''' </summary>
    ''' <remarks>
    ''' If more than one row is found, returns the first row.
    ''' </remarks>
    ''' <exception cref="System.Threading.ThreadAbortException"></exception>
    ''' <exception cref="System.Exception"></exception>
    Friend Shared Function GetDataRow() As clsDrlLogRotations

        ' Stays Nothing when the query returns no rows, which is how callers can tell that nothing
        ' was found.
        Dim drlRow As clsDrlLogRotations = Nothing

        Try

            ' There is no WHERE or ORDER BY, so the whole table is loaded into memory and which
            ' row comes back first is up to the server.
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            ' Reads use a fresh connection rather than a caller's transaction, so they run outside
            ' any transaction that Update is taking part in.
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        Using dtlTable As New clsDtlLogRotations
                            ' Fill loads the rows into the typed table, which lets the first row
                            ' be cast to the typed row class below.
                            sdaAdapter.Fill(dtlTable)
                            If dtlTable.Rows.Count > 0 Then
                                ' Only row 0 is kept; any further rows are ignored.
                                drlRow = CType(dtlTable.Rows(0), clsDblLogRotations.clsDrlLogRotations)
                            End If
                        End Using
                    End Using
                End Using
                ' The connection is closed explicitly before End Using disposes it.
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapped message names GetDataRow and the table, with the original exception kept
            ' as InnerException.
            Throw New System.ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return drlRow

    End Function

    ''' <summary>
    ''' Returns a single clsDrlLogRotations object.
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameters, from which a query condition is built ANDing together conditions for each parameter.</param>
    ''' <remarks>
    ''' If more than one row is found, returns the first row.
    ''' </remarks>
    ''' <exception cref="System.Threading.ThreadAbortException"></exception>
    ''' <exception cref="System.Exception"></exception>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrlLogRotations

        Dim drlRow As clsDrlLogRotations = Nothing

        Try

            ' Each parameter adds one equality test, and the tests are joined with AND, so every
            ' condition must hold for a row to match.
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: "@GameDayID" becomes "[GameDayID] = @GameDayID"; a parameter whose
                ' value is DBNull produces "= NULL", which matches no rows under the default
                ' ANSI_NULLS setting.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            ' With @GameDayID and @LogCurrentQuarter the filter reads "WHERE [GameDayID] =
            ' @GameDayID AND [LogCurrentQuarter] = @LogCurrentQuarter"; with no parameters no
            ' WHERE is added, and the call behaves like the parameterless overload.
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    ' The parameter values reach the server as parameters, not as SQL text; only
                    ' their names are written into the statement.
                    sqcCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        Using dtlTable As New clsDtlLogRotations
                            sdaAdapter.Fill(dtlTable)
                            If dtlTable.Rows.Count > 0 Then
                                ' The first matching row is returned; without an ORDER BY, which
                                ' match comes first among several is not fixed.
                                drlRow = CType(dtlTable.Rows(0), clsDblLogRotations.clsDrlLogRotations)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return drlRow

    End Function

    ''' <summary>
    ''' Returns a single clsDrlLogRotations object.
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameters, from which a query condition is built ANDing together LIKE conditions for each parameter.</param>
    ''' <remarks>
    ''' If more than one row is found, returns the first row.
    ''' </remarks>
    ''' <exception cref="System.Threading.ThreadAbortException"></exception>
    ''' <exception cref="System.Exception"></exception>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrlLogRotations

        Dim drlRow As clsDrlLogRotations = Nothing

        Try

            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only parameters whose Value is a String get LIKE; a DBNull or Nothing value is
                ' not a String and falls to the equality branch.
                If TypeOf (spParam.Value) Is String Then
                    ' The caller supplies any wildcards. Example: @LogRotationAction with value
                    ' "In%" gives "[LogRotationAction] LIKE @LogRotationAction" and matches
                    ' actions starting with "In"; a value without '%' or '_' matches like
                    ' equality.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values such as Guids and Integers keep exact matching, because
                    ' LIKE applies only to character data.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            ' Mixed example: a string @LogRotationAction and a Guid @RotationID yield "WHERE
            ' [LogRotationAction] LIKE @LogRotationAction AND [RotationID] = @RotationID".
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    sqcCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        Using dtlTable As New clsDtlLogRotations
                            sdaAdapter.Fill(dtlTable)
                            If dtlTable.Rows.Count > 0 Then
                                ' As with GetDataRow, only the first matching row is returned.
                                drlRow = CType(dtlTable.Rows(0), clsDblLogRotations.clsDrlLogRotations)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return drlRow

    End Function

    ''' <summary>
    ''' Returns a single clsDrlLogRotations object populated with data.
    ''' </summary>
    ''' <exception cref="System.Threading.ThreadAbortException"></exception>
    ''' <exception cref="System.Exception"></exception>
    Friend Shared Function GetDataRow(ByVal guidLogID As System.Guid) As clsDrlLogRotations

        Dim drlRow As clsDrlLogRotations = Nothing

        Try

            ' Filters on the LogID key alone, so at most one row is expected, and Nothing is
            ' returned when the key is absent.
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations] WHERE [LogID] = @LogID"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    ' AddWithValue infers the UniqueIdentifier type from the Guid value, so no
                    ' explicit SqlDbType is needed.
                    sqcCommand.Parameters.AddWithValue("@LogID", guidLogID)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        Using dtlTable As New clsDtlLogRotations
                            sdaAdapter.Fill(dtlTable)
                            If dtlTable.Rows.Count > 0 Then
                                drlRow = CType(dtlTable.Rows(0), clsDblLogRotations.clsDrlLogRotations)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return drlRow

    End Function

    ''' <summary>
    ''' Returns a clsDtlLogRotations object populated with data.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtlLogRotations

        ' Stays Nothing only if an exception occurs, and in that case the method throws instead of
        ' returning.
        Dim dtlTable As clsDtlLogRotations = Nothing

        Try

            ' Returns every row with no filter or ordering; row order is whatever the server
            ' produces.
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        ' The table is created inside the adapter block but is not disposed here;
                        ' the returned instance belongs to the caller, and an empty table, not
                        ' Nothing, means there are no rows.
                        dtlTable = New clsDtlLogRotations
                        sdaAdapter.Fill(dtlTable)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return dtlTable

    End Function

    ''' <summary>
    ''' Returns a clsDtlLogRotations object populated with data.
    ''' </summary>
    ''' <param name="strOrderBy">Controls the order in which returned rows are sorted.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtlLogRotations

        Dim dtlTable As clsDtlLogRotations = Nothing

        Try

            ' strOrderBy is appended to the SQL text as given, so it must be a valid ORDER BY list
            ' such as "[LogTimestamp] DESC"; an empty string leaves "ORDER BY " with nothing after
            ' it, which the server rejects.
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations] ORDER BY " & strOrderBy
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        dtlTable = New clsDtlLogRotations
                        ' The typed table keeps the server's sort order as filled, so callers can
                        ' read its rows in sequence.
                        sdaAdapter.Fill(dtlTable)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapped message names GetDataTable rather than GetDataTableSort, so the message
            ' text alone does not show which of the two methods failed.
            Throw New System.ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return dtlTable

    End Function

    ''' <summary>
    ''' Returns a clsDtlLogRotations object populated with data.
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameters, from which a query condition is built ANDing together conditions for each parameter.</param>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtlLogRotations

        Dim dtlTable As clsDtlLogRotations = Nothing

        Try

            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Each parameter becomes an equality test on the column of the same name, ANDed
                ' with the others; with no parameters the whole table is returned.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    ' The parameters are added after the SQL text is built; the names written into
                    ' the text and the parameter names must stay identical for the server to bind
                    ' them.
                    sqcCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        dtlTable = New clsDtlLogRotations
                        ' An empty result still returns a table with the schema of
                        ' clsDtlLogRotations and zero rows.
                        sdaAdapter.Fill(dtlTable)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return dtlTable

    End Function

    ''' <summary>
    ''' Returns a clsDtlLogRotations object populated with data.
    ''' </summary>
    ''' <param name="strOrderBy">Controls the order in which returned rows are sorted.</param>
    ''' <param name="aspParams">One or more SqlParameters, from which a query condition is built ANDing together conditions for each parameter.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtlLogRotations

        Dim dtlTable As clsDtlLogRotations = Nothing

        Try

            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same equality conditions as GetDataTable; the '@' check runs for each parameter
                ' before any database work.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            ' The WHERE clause is added before ORDER BY because SQL requires that order; swapping
            ' these two steps would produce invalid SQL.
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' Example: strOrderBy "[LogClockTotal]" with @GameDayID gives "... WHERE [GameDayID] =
            ' @GameDayID ORDER BY [LogClockTotal]", and the text is appended as given, as in the
            ' other Sort overload.
            strSql &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    sqcCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        dtlTable = New clsDtlLogRotations
                        sdaAdapter.Fill(dtlTable)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return dtlTable

    End Function

    ''' <summary>
    ''' Returns a clsDtlLogRotations object populated with data.
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameters, from which a query condition is built ANDing together LIKE conditions for each parameter.</param>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtlLogRotations

        Dim dtlTable As clsDtlLogRotations = Nothing

        Try

            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' As in GetDataRowLike, string values are matched with LIKE and every other value
                ' with equality.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            Dim strSql As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            ' Patterns come from the parameter values, so "%" alone on a string column matches
            ' every non-null value in it.
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using sqcCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    sqcCommand.CommandTimeout = 5
                    sqcCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(sqcCommand)
                        dtlTable = New clsDtlLogRotations
                        ' Every matching row is loaded, not just the first, and the filled table
                        ' is handed to the caller.
                        sdaAdapter.Fill(dtlTable)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

        Return dtlTable

    End Function

#End Region

End Class
