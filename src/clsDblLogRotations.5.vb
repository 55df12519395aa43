' Reads rows of the lLogRotations table into ADO.NET containers and deletes rows from it by LogID.
' Every read method builds a SELECT of the same eleven columns and may add a WHERE clause, either
' a fixed LogID test or one built from caller-supplied SqlParameter objects, and may add an ORDER
' BY. It then runs the query through a SqlDataAdapter on the caller's connection and transaction
' and returns the filled result. The deletes either open their own connection or reuse one passed
' in. Any failure other than a thread abort is rethrown as an ApplicationException whose message
' names the method and the table, with the original exception kept as InnerException.
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDblLogRotations

    ''' <summary>
    ''' Returns every lLogRotations row whose LogID equals guidLogID. The adapter fills a
    ''' clsDtlLogRotations instance directly rather than going through a DataSet, and no match gives
    ''' an empty result, not Nothing. The connection may be open or closed, because
    ''' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards.
    ''' stTransaction may be Nothing when the connection has no pending transaction, but must be
    ''' that transaction when one is active, or the command refuses to run.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLogID As Guid) As clsDtlLogRotations
        Try
            Dim strSQL As String
            ' Every query in this class selects the same columns in the same order, so callers can
            ' read any of the results by the same column names.
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                    "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                    "FROM [lLogRotations] " & _
                    "WHERE [LogID] = @LogID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Five seconds. A slower query raises a SqlException, which the general Catch
                ' below wraps.
                scCommand.CommandTimeout = 5
                ' The Guid goes to the server as a parameter, which AddWithValue types from the
                ' .NET value, instead of being concatenated into the SQL text.
                scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim datTable As New clsDtlLogRotations
                    sdaAdapter.Fill(datTable)
                    ' Returning inside the Using blocks still disposes the adapter and the command
                    ' first. The filled result is disconnected from them and stays usable.
                    Return datTable
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            ' Rethrown bare so a thread abort keeps its own type instead of being wrapped by the
            ' general handler below.
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            ' The message is prefixed with the method and table names, while the original
            ' exception, such as a SqlException, stays reachable through InnerException.
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLogID As Guid) As clsDtlLogRotations
        Try
            Dim strSQL As String
            ' The space after @LogID on the WHERE line is needed; without it the ORDER BY keyword
            ' would run into the parameter name.
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                    "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                    "FROM [lLogRotations] " & _
                    "WHERE [LogID] = @LogID " & _
                    "ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim datTable As New clsDtlLogRotations
                    sdaAdapter.Fill(datTable)
                    Return datTable
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of lLogRotations, unfiltered, in a new DataSet. Its single table is named
    ''' "lLogRotations".
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As DataSet
        Try
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    ' Naming the table lets callers reach it as ds.Tables("lLogRotations") rather
                    ' than by the adapter's default name "Table".
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered read sorted by strOrderBy. The sort text is spliced into the SQL exactly as
    ''' given, with the same requirement that it be a valid sort expression. An empty table still
    ''' comes back as a DataSet holding one table with no rows.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As DataSet
        Try
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations] " & _
                        "ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Filters by equality, one test per parameter, and takes the column name from the parameter's
    ''' own name. Every test is ANDed, so a row must match all parameters. Passing no parameters
    ''' produces no WHERE and returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim aWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations]"

            For Each sp In aspParams
                ' The leading "@" is required because the same name is used both as the SQL
                ' placeholder and, once stripped, as the column name. A name like "GameDayID" is
                ' rejected here, before any SQL is sent.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Worked example: a parameter named "@GameDayID" adds "[GameDayID] = @GameDayID".
                ' Trim removes "@" from both ends of the name, so the bracketed part is the bare
                ' column name, which must exist in lLogRotations or the server reports an invalid
                ' column.
                aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            ' With two parameters, @GameDayID and @RotationID, the SQL ends "WHERE [GameDayID] =
            ' @GameDayID AND [RotationID] = @RotationID".
            If aWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhereClause.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' The caller's SqlParameter objects are attached as they are, so their values and
                ' types bind to the placeholders built above. A SqlParameter can belong to only
                ' one parameter collection at a time, so callers build fresh parameters for each
                ' call rather than reusing ones already added here.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Same parameter-driven equality filter as the GetDataSet overload above, followed by a
    ''' caller-supplied sort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim aWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If aWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhereClause.ToArray(), " AND ")
            End If

            ' Appended only after the optional WHERE, because SQL requires ORDER BY to come last.
            ' strOrderBy is inserted verbatim.
            strSQL &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim aWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' The choice is made on the runtime type of Value. A String gives LIKE; any other
                ' type, including Nothing and DBNull.Value, gives "=". A "= NULL" test matches no
                ' rows under the server's default NULL handling.
                If TypeOf sp.Value Is String Then
                    aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    ' Non-string values, such as a Guid or an integer, are compared exactly, as in
                    ' the GetDataSet overload.
                    aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If aWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhereClause.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE and equality filter of GetDataSetLike with a caller-supplied ORDER BY
    ''' placed after it.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim aWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Same per-parameter choice as GetDataSetLike: String values use LIKE, everything
                ' else uses "=".
                If TypeOf sp.Value Is String Then
                    aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If aWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhereClause.ToArray(), " AND ")
            End If

            ' Added after the optional WHERE so the clause order stays valid even when no
            ' parameters are passed.
            strSQL &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same LogID query as GetDataTable, but the result is a DataSet holding a table named
    ''' "lLogRotations" instead of a clsDtlLogRotations instance.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLogID As Guid) As DataSet
        Try
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                    "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                    "FROM [lLogRotations] " & _
                    "WHERE [LogID] = @LogID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query and returns the same shape as the Guid overload of GetDataSet; only the
    ''' method name in the error message differs. Every row matching the LogID is returned, so
    ''' callers check Tables("lLogRotations").Rows.Count, which is zero when nothing matches.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLogID As Guid) As DataSet
        Try
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                    "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                    "FROM [lLogRotations] " & _
                    "WHERE [LogID] = @LogID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetRecord: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same equality filter from parameter names as the GetDataSet parameter overload,
    ''' with the same "@" check and AND joining. With no parameters it returns every row.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim aWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' For example, a parameter named "@RotationID" becomes "[RotationID] =
                ' @RotationID".
                aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If aWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhereClause.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetRecord: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same LIKE-for-strings, equals-for-others filter as GetDataSetLike. Only the
    ''' method name in the error message differs.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim aWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                        "[LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] " & _
                        "FROM [lLogRotations]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' For example, a String value "%Sub" on @LogRotationAction adds
                ' "[LogRotationAction] LIKE @LogRotationAction", while a Guid on @GameDayID adds
                ' an equality test.
                If TypeOf sp.Value Is String Then
                    aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWhereClause.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If aWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhereClause.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill the dataset
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "lLogRotations")
                    Return ds
                End Using
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch exc As Exception           ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.GetRecord: Error retrieving data from table ""lLogRotations"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Deletes every row with the given LogID on a connection of its own, built from
    ''' g_strConnectionString. No transaction is involved, so the delete takes effect as soon as the
    ''' statement completes. The affected-row count from ExecuteNonQuery is discarded, so an unknown
    ''' LogID completes silently.
    ''' </summary>
    Friend Shared Sub Delete(ByVal guidLogID As Guid)
        Try
            Dim strSQL As String
            strSQL = "DELETE FROM [lLogRotations] WHERE [LogID] = @LogID"
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                ' The connection must be opened explicitly, because ExecuteNonQuery, unlike
                ' SqlDataAdapter.Fill, does not open a closed connection.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                    ' Runs the DELETE; a timeout after five seconds or a constraint error surfaces
                    ' as a SqlException and is wrapped below.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Closing here happens before End Using, which would also close and dispose the
                ' connection, so either path releases it.
                scConnection.Close()
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception       ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.Delete: Error deleting data from table ""lLogRotations"": " & excError.Message, excError)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by LogID on a connection supplied by the caller, which must already be open because
    ''' ExecuteNonQuery does not open it. The command is created without a transaction, so it is
    ''' usable only on a connection that has no pending local transaction; otherwise SqlCommand
    ''' refuses to execute. The caller keeps ownership of the connection and must close it.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal guidLogID As Guid)
        Try
            Dim strSQL As String
            strSQL = "DELETE FROM [lLogRotations] WHERE [LogID] = @LogID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                ' Rows affected are ignored here too, so deleting a LogID that is absent is not
                ' reported.
                scCommand.ExecuteNonQuery()
            End Using
        Catch threadExc As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, the same way as in the read methods.
            Throw
        Catch excError As Exception       ' Include useful information such as the name of the procedure that failed.
            Throw New ApplicationException("clsDblLogRotations.Delete: Error deleting data from table ""lLogRotations"": " & excError.Message, excError)
        End Try
    End Sub

End Class
