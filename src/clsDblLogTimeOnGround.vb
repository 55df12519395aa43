Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblLogTimeOnGround
    '''<summary>Reads a row from "lLogTimeOnGround" table into a DataSet.</summary>
    '''<param name="aspParams">Array of input parameters to locate a row. Must contain the name and value to search for. Name must start with "@", e.g., "@FieldName".</param>
    '''<returns>A DataSet containing the selected row(s).</returns>
    '''<exception>Throws ApplicationException on error reading from database.</exception>
    Friend Shared Function GetDataSet( _
                              ByVal ParamArray aspParams() As SqlParameter _
                                         ) As DataSet
        ' Returns every row that matches all parameters, so zero, one or many rows are possible.
        Try
            Dim aslPredicates As New List(Of String)
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            'creates parameter string from passed parameters to add to query
            For Each spParam As SqlParameter In aspParams
                ' This check runs before any connection is opened, but it sits inside Try, so the
                ' caller receives it wrapped by the catch below with the method prefix added.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The parameter name without its "@" is used as the column name, so "@GameDayID"
                ' becomes "[GameDayID] = @GameDayID". A name that is not a column of
                ' lLogTimeOnGround fails when the query runs.
                aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'adds parameters to query
            If aslPredicates.Count > 0 Then
                ' Predicates are joined with AND, so a row must match every parameter. With no
                ' parameters there is no WHERE, and every row of the table is returned.
                strSqlQuery &= " WHERE " & Join(aslPredicates.ToArray, " AND ")
            End If
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    ' Five seconds replaces the ADO.NET default of thirty. A slower query raises a
                    ' timeout SqlException, which reaches the caller through the
                    ' ApplicationException below.
                    scCommand.CommandTimeout = 5
                    ' An SqlParameter can belong to only one parameter collection, and disposing
                    ' the command does not release it. Each call therefore needs fresh
                    ' SqlParameter objects, because passing ones already added to another command
                    ' makes AddRange throw.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        ' The table inside the DataSet is named "lLogTimeOnGround", and callers
                        ' look it up by that name. A search with no match is not an error; it just
                        ' returns no rows.
                        GetDataSet = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetDataSet, "lLogTimeOnGround")
                    End Using
                End Using
                ' On an exception this line is skipped, and End Using still closes the connection.
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not reported as a database error.
            Throw
        Catch Exc As Exception
            ' The inner exception keeps the original error, such as an SqlException with its error
            ' number, while the message copies only its text.
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetDataSet

    '''<summary>Reads a row from "lLogTimeOnGround" table into a DataSet.</summary>
    '''<param name="strOrderBy">SQL ORDER BY clause.</param>
    '''<param name="aspParams">Array of input parameters to locate a row. Must contain the name and value to search for. Name must start with "@", e.g., "@FieldName".</param>
    '''<returns>A DataSet containing the selected row(s).</returns>
    '''<exception>Throws ApplicationException on error reading from database.</exception>
    Friend Shared Function GetDataSetSort( _
                              ByVal strOrderBy As String, _
                              ByVal ParamArray aspParams() As SqlParameter _
                                         ) As DataSet
        ' Same filtering as GetDataSet with parameters, followed by ORDER BY strOrderBy.
        Try
            Dim aslPredicates As New List(Of String)
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            'creates parameter string from passed parameters to add to query
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'adds parameters to query
            If aslPredicates.Count > 0 Then
                strSqlQuery &= " WHERE " & Join(aslPredicates.ToArray, " AND ")
            End If
            ' Column names in ORDER BY cannot be sent as parameters, so strOrderBy is placed in
            ' the text as given and must be valid T-SQL, such as "[LogTimestamp] DESC". An empty
            ' string leaves a bare ORDER BY and the query fails. It has to follow the WHERE clause
            ' because SQL requires that order.
            strSqlQuery &= " ORDER BY " & strOrderBy
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetDataSetSort, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetDataSetSort

    '''<summary>Reads a row from "lLogTimeOnGround" table into a DataSet.</summary>
    '''<param name="aspParams">Array of input parameters to locate a row. Must contain the name and value to search for. Name must start with "@", e.g., "@FieldName".</param>
    '''<returns>A DataSet containing the selected row(s).</returns>
    '''<exception>Throws ApplicationException on error reading from database.</exception>
    Friend Shared Function GetDataSetLike( _
                              ByVal ParamArray aspParams() As SqlParameter _
                                         ) As DataSet
        ' Same as GetDataSet with parameters, except that String values are matched with LIKE.
        Try
            Dim aslPredicates As New List(Of String)
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            'creates parameter string from passed parameters to add to query
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' Only String values get LIKE, and the value is sent as given, so the caller
                    ' supplies any % or _ wildcards. For example, "A%" matches every entry
                    ' starting with A, while a value with no wildcard matches like equality.
                    aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Any non-String value, including DBNull.Value, is compared with "=". Under
                    ' the SQL Server default ANSI_NULLS setting, "= NULL" matches no row.
                    aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'adds parameters to query
            If aslPredicates.Count > 0 Then
                strSqlQuery &= " WHERE " & Join(aslPredicates.ToArray, " AND ")
            End If
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLike = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetDataSetLike, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetDataSetLIKE

    '''<summary>Reads a row from "lLogTimeOnGround" table into a DataSet.</summary>
    '''<param name="strOrderBy">SQL ORDER BY clause.</param>
    '''<param name="aspParams">Array of input parameters to locate a row. Must contain the name and value to search for. Name must start with "@", e.g., "@FieldName".</param>
    '''<returns>A DataSet containing the selected row(s).</returns>
    '''<exception>Throws ApplicationException on error reading from database.</exception>
    Friend Shared Function GetDataSetLikeSort( _
                              ByVal strOrderBy As String, _
                              ByVal ParamArray aspParams() As SqlParameter _
                                         ) As DataSet
        ' Combines the LIKE matching of GetDataSetLike with the ORDER BY of GetDataSetSort.
        Try
            Dim aslPredicates As New List(Of String)
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            'creates parameter string from passed parameters to add to query
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'adds parameters to query
            If aslPredicates.Count > 0 Then
                strSqlQuery &= " WHERE " & Join(aslPredicates.ToArray, " AND ")
            End If
            ' As in GetDataSetSort, strOrderBy must be valid, non-empty T-SQL, and it is appended
            ' after the WHERE clause.
            strSqlQuery &= " ORDER BY " & strOrderBy
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetDataSetLikeSort, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetDataSetLikeSort

    '''<summary>Reads a row from "lLogTimeOnGround" DataBase table into a System.Data.DataSet.</summary>
    '''<param name="guidLogID">Primary key to locate record.</param>
    '''<returns>A DataSet containing the selected row.</returns>
    '''<exception>Throws ApplicationException on error reading the records.</exception>
    Friend Shared Function GetDataSet( _
                              ByVal guidLogID As system.Guid _
                                         ) As DataSet
        ' Looks up a single LogID. A key with no match yields an empty result rather than an
        ' error.
        Try
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID"
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    ' AddWithValue takes the SQL type from the Guid, so the key is sent as
                    ' uniqueidentifier.
                    scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSet = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetDataSet, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetDataSet

    '''<summary>Reads a row from "lLogTimeOnGround" DataBase table into a System.Data.DataSet.</summary>
    '''<param name="strOrderBy">SQL ORDER BY clause.</param>
    '''<param name="guidLogID">Primary key to locate record.</param>
    '''<returns>A DataSet containing the selected row.</returns>
    '''<exception>Throws ApplicationException on error reading the records.</exception>
    Friend Shared Function GetDataSetSort( _
                              ByVal strOrderBy As String, _
                              ByVal guidLogID As system.Guid _
                                         ) As DataSet
        Try
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID ORDER BY " & strOrderBy
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetDataSetSort, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetDataSetSort

    '''<summary>Reads a record from "lLogTimeOnGround" DataBase table into a DataSet.</summary>
    '''<param name="guidLogID">Primary key to locate record.</param>
    '''<returns>A DataSet containing the selected record.</returns>
    '''<exception>Throws ApplicationException on error reading the record.</exception>
    Friend Shared Function GetRecord( _
                              ByVal guidLogID As system.Guid _
                                         ) As DataSet
        ' Runs the same query as GetDataSet by key; only the method name in its error message
        ' differs.
        Try
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID"
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddWithValue("@LogID", guidLogID)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetRecord, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetRecord: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetRecord

    '''<summary>Reads a row from "lLogTimeOnGround" table into a DataSet.</summary>
    '''<param name="aspParams">Array of input parameters to locate a row. Must contain the name and value to search for. Name must start with "@", e.g., "@FieldName".</param>
    '''<returns>A DataSet containing the selected row(s).</returns>
    '''<exception>Throws ApplicationException on error reading from database.</exception>
    Friend Shared Function GetRecord( _
                              ByVal ParamArray aspParams() As SqlParameter _
                                         ) As DataSet
        ' Runs the same query as GetDataSet with parameters, apart from the error message prefix.
        Try
            Dim aslPredicates As New List(Of String)
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            'creates parameter string from passed parameters to add to query
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter name must appear once, because two parameters with the same name
                ' declare the same SQL variable twice and the query fails.
                aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'adds parameters to query
            If aslPredicates.Count > 0 Then
                strSqlQuery &= " WHERE " & Join(aslPredicates.ToArray, " AND ")
            End If
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetRecord, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetRecord: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetRecord

    '''<summary>Reads a row from "lLogTimeOnGround" table into a DataSet.</summary>
    '''<param name="aspParams">Array of input parameters to locate a row. Must contain the name and value to search for. Name must start with "@", e.g., "@FieldName".</param>
    '''<returns>A DataSet containing the selected row(s).</returns>
    '''<exception>Throws ApplicationException on error reading from database.</exception>
    Friend Shared Function GetRecordLike( _
                              ByVal ParamArray aspParams() As SqlParameter _
                                         ) As DataSet
        ' Runs the same query as GetDataSetLike, apart from the error message prefix.
        Try
            Dim aslPredicates As New List(Of String)
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            'creates parameter string from passed parameters to add to query
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aslPredicates.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'adds parameters to query
            If aslPredicates.Count > 0 Then
                strSqlQuery &= " WHERE " & Join(aslPredicates.ToArray, " AND ")
            End If
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetRecordLike = New DataSet
                        '--- perform the query ---
                        sdaDataAdapter.Fill(GetRecordLike, "lLogTimeOnGround")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetRecord: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetRecordLIKE

    '''<summary>Reads a ROW from "lLogTimeOnGround" DataBase table into a clsDrlLogTimeOnGround object.</summary>
    '''<param name="scConnection">SQL table DataBase open connection.</param>
    '''<returns>A clsDrlLogTimeOnGround object containing the selected row. If row missing, returns Nothing.</returns>
    '''<exception>Throws ApplicationException on error reading the record.</exception>
    Friend Shared Function GetDataRow( _
                              ByVal scConnection As SqlConnection _
                                          ) As clsDblLogTimeOnGround.clsDrlLogTimeOnGround
        ' This stays Nothing when the query returns no row, which is the documented result for a
        ' missing row. Every failure path throws instead of returning.
        GetDataRow = Nothing
        Try
            'sets query to include the column list
            Dim strSqlQuery As String = _
                "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            ' The caller owns scConnection, and this method never opens or closes it. Fill leaves
            ' the connection in the state it found it, opening and closing it around the read if
            ' it was closed.
            Using scCommand As New SqlCommand(strSqlQuery, scConnection)
                scCommand.CommandTimeout = 5
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtRecords As New clsDblLogTimeOnGround.clsDtlLogTimeOnGround
                        '--- perform the query ---
                        sdaDataAdapter.Fill(dtRecords)
                        ' The cast relies on the typed table creating its rows as
                        ' clsDrlLogTimeOnGround. An InvalidCastException here is wrapped as
                        ' ApplicationException like any other failure.
                        If dtRecords.Rows.Count > 0 Then GetDataRow = CType(dtRecords.Rows(0), clsDrlLogTimeOnGround)
                    End Using
                End Using
            End Using
        Catch Thr As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataRow: Error retrieving data from table ""lLogTimeOnGround"": " & Exc.Message, Exc)
        End Try
    End Function    'GetDataRow

End Class 'clsDblLogTimeOnGround
