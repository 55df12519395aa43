' Reads rows of the gTimeClock table from SQL Server through shared functions that return a single
' typed row, a typed clsDtgTimeClock table, or an untyped DataSet. Each function starts from the
' same seven-column SELECT. It may add a WHERE clause built from the names of the SqlParameter
' objects passed in, and an ORDER BY clause passed through CheckOrderBy. The caller supplies the
' connection and transaction, and nothing here opens, closes or commits them. Every function uses
' a five-second command timeout, rethrows ThreadAbortException unchanged, and wraps any other
' failure in an ApplicationException that names the table.
Partial Friend NotInheritable Class clsDbgTimeClock
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbgTimeClock.clsDrgTimeClock
        Dim objDataRow As clsDbgTimeClock.clsDrgTimeClock = Nothing
        Try
            Dim aryColumns As New System.Collections.Generic.List(Of String)
            Dim spParameter As System.Data.SqlClient.SqlParameter
            ' Every function here selects these seven columns in this order, so the typed table
            ' receives the same shape whichever function fills it.
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            For Each spParameter In aspParams
                ' The '@' check runs inside the Try, so this exception is caught below and
                ' rethrown wrapped, with its message prefixed by the function and table text.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' Trim strips '@' from both ends of the name to give the bracketed column
                    ' identifier, while the untouched name stays as the placeholder that the bound
                    ' parameter fills. Names are not matched against the selected columns, so an
                    ' unknown column fails on the server and surfaces through the catch below.
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            ' Conditions are joined with AND, so a row must satisfy all of them; two parameters
            ' give "WHERE [X] = @X AND [Y] = @Y". An empty list leaves the query unfiltered.
            If aryColumns.Count > 0 Then strSelect = strSelect & " WHERE " & System.String.Join(" AND ", aryColumns.ToArray)
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                ' Five seconds replaces SqlCommand's default of 30, and a slower query raises a
                ' timeout that the general catch wraps.
                scCommand.CommandTimeout = 5
                ' The same parameter objects are bound to the command, which matches them to the
                ' placeholders written above by name. AddRange throws if a parameter still belongs
                ' to another command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbgTimeClock.clsDtgTimeClock
                        daAdapter.Fill(dtTable)
                        ' Only the first filled row is kept. The typed table is disposed when this
                        ' Using block ends.
                        If dtTable.Rows.Count > 0 Then objDataRow = dtTable.Rows(0)
                    End Using
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            ' Catching the abort first keeps it out of the general handler below, so it propagates
            ' as itself instead of inside an ApplicationException.
            Throw
        Catch ex As System.Exception
            ' The original exception becomes InnerException and its message is copied in, so
            ' callers see both the table name and the underlying SQL, timeout or validation error.
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataRow: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataRow
    End Function
    Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbgTimeClock.clsDrgTimeClock
        Dim objDataRow As clsDbgTimeClock.clsDrgTimeClock = Nothing
        Try
            Dim aryColumns As New System.Collections.Generic.List(Of String)
            Dim spParameter As System.Data.SqlClient.SqlParameter
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                ElseIf TypeOf spParameter.Value Is System.String Then
                    ' The test looks at the runtime type of Value, not at SqlDbType. A Nothing or
                    ' DBNull value, or text held in another type, falls through to equality.
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If aryColumns.Count > 0 Then strSelect = strSelect & " WHERE " & System.String.Join(" AND ", aryColumns.ToArray)
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbgTimeClock.clsDtgTimeClock
                        daAdapter.Fill(dtTable)
                        ' As in GetDataRow, no match leaves Nothing, and among several matches the
                        ' first row is whichever SQL Server returns first.
                        If dtTable.Rows.Count > 0 Then objDataRow = dtTable.Rows(0)
                    End Using
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataRow: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataRow
    End Function
    ''' <summary>
    ''' Loads every row of gTimeClock, unfiltered and unsorted, into a new typed table that is
    ''' handed to the caller rather than disposed here.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDbgTimeClock.clsDtgTimeClock
        Dim objDataTable As clsDbgTimeClock.clsDtgTimeClock
        Try
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    objDataTable = New clsDbgTimeClock.clsDtgTimeClock
                    ' Fill adds the rows to the freshly created table. If it throws, the exception
                    ' is wrapped below and no table is returned.
                    daAdapter.Fill(objDataTable)
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataTable: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataTable
    End Function
    ''' <summary>
    ''' Loads all rows, sorted when strOrderBy is non-empty. The text goes through CheckOrderBy
    ''' before it is appended, and a null or empty strOrderBy skips both that call and the ORDER BY
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As System.String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDbgTimeClock.clsDtgTimeClock
        Dim objDataTable As clsDbgTimeClock.clsDtgTimeClock
        Try
            ' The ORDER BY can be appended directly to the base SELECT because this overload never
            ' adds a WHERE clause that would have to come before it.
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]" & If(String.IsNullOrEmpty(strOrderBy), "", " ORDER BY " & CheckOrderBy(strOrderBy))
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    objDataTable = New clsDbgTimeClock.clsDtgTimeClock
                    daAdapter.Fill(objDataTable)
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataTable: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataTable
    End Function
    ''' <summary>
    ''' Returns all rows that match every parameter by equality, with the filter built as in
    ''' GetDataRow, but returns the whole typed table instead of one row. With no parameters it
    ''' returns the entire table, like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbgTimeClock.clsDtgTimeClock
        Dim objDataTable As clsDbgTimeClock.clsDtgTimeClock
        Try
            Dim aryColumns As New System.Collections.Generic.List(Of String)
            Dim spParameter As System.Data.SqlClient.SqlParameter
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            ' Each condition is "[column] = @name", so a table row must match all of them to be
            ' loaded.
            If aryColumns.Count > 0 Then strSelect = strSelect & " WHERE " & System.String.Join(" AND ", aryColumns.ToArray)
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    objDataTable = New clsDbgTimeClock.clsDtgTimeClock
                    daAdapter.Fill(objDataTable)
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataTable: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataTable
    End Function
    ''' <summary>
    ''' Combines the equality filter of the overload above with the optional sort of
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As System.String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbgTimeClock.clsDtgTimeClock
        Dim objDataTable As clsDbgTimeClock.clsDtgTimeClock
        Try
            Dim aryColumns As New System.Collections.Generic.List(Of String)
            Dim spParameter As System.Data.SqlClient.SqlParameter
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If aryColumns.Count > 0 Then strSelect = strSelect & " WHERE " & System.String.Join(" AND ", aryColumns.ToArray)
            ' The sort is appended only after the WHERE clause, because SQL requires ORDER BY to
            ' follow it; two parameters and an order give "... WHERE [X] = @X AND [Y] = @Y ORDER
            ' BY " followed by whatever CheckOrderBy returns.
            If Not String.IsNullOrEmpty(strOrderBy) Then strSelect = strSelect & " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    objDataTable = New clsDbgTimeClock.clsDtgTimeClock
                    daAdapter.Fill(objDataTable)
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataTable: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataTable
    End Function
    ''' <summary>
    ''' Returns every row that matches all parameters, comparing String values with LIKE and all
    ''' other values with equality, in no guaranteed order.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbgTimeClock.clsDtgTimeClock
        Dim objDataTable As clsDbgTimeClock.clsDtgTimeClock
        Try
            Dim aryColumns As New System.Collections.Generic.List(Of String)
            Dim spParameter As System.Data.SqlClient.SqlParameter
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                ElseIf TypeOf spParameter.Value Is System.String Then
                    ' Without wildcards, LIKE still requires the whole column value to match the
                    ' pattern. A leading or trailing % widens the match, so "%A" matches any value
                    ' ending in A.
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If aryColumns.Count > 0 Then strSelect = strSelect & " WHERE " & System.String.Join(" AND ", aryColumns.ToArray)
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    objDataTable = New clsDbgTimeClock.clsDtgTimeClock
                    daAdapter.Fill(objDataTable)
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataTable: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataTable
    End Function
    ''' <summary>
    ''' Works like GetDataTableLike, with an ORDER BY added after the filter when strOrderBy is
    ''' non-empty.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As System.String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbgTimeClock.clsDtgTimeClock
        Dim objDataTable As clsDbgTimeClock.clsDtgTimeClock
        Try
            Dim aryColumns As New System.Collections.Generic.List(Of String)
            Dim spParameter As System.Data.SqlClient.SqlParameter
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                ElseIf TypeOf spParameter.Value Is System.String Then
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If aryColumns.Count > 0 Then strSelect = strSelect & " WHERE " & System.String.Join(" AND ", aryColumns.ToArray)
            ' Only the text returned by CheckOrderBy is appended. An exception from that call is
            ' wrapped by the catch below like any other failure.
            If Not String.IsNullOrEmpty(strOrderBy) Then strSelect = strSelect & " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    objDataTable = New clsDbgTimeClock.clsDtgTimeClock
                    daAdapter.Fill(objDataTable)
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataTable: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
        Return objDataTable
    End Function
    ''' <summary>
    ''' Loads all rows into a new untyped DataSet, under a table named "gTimeClock", for callers
    ''' that need a DataSet rather than the typed table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As System.Data.DataSet
        Try
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    ' The function name serves as the implicit return variable, so the DataSet
                    ' assigned here is what the function returns once the Using blocks end. A
                    ' failure rethrows, so no partly filled DataSet reaches the caller.
                    GetDataSet = New System.Data.DataSet
                    ' Passing "gTimeClock" names the DataTable that the adapter creates, so
                    ' callers reach it as Tables("gTimeClock") rather than under the adapter's
                    ' default name "Table".
                    daAdapter.Fill(GetDataSet, "gTimeClock")
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataSet: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' DataSet counterpart of GetDataTableSort: returns all rows, sorted only when strOrderBy is
    ''' non-empty, with the order text passed through CheckOrderBy first.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As System.String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As System.Data.DataSet
        Try
            ' A null or empty strOrderBy leaves the plain SELECT, and CheckOrderBy is not called.
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]" & If(String.IsNullOrEmpty(strOrderBy), "", " ORDER BY " & CheckOrderBy(strOrderBy))
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    GetDataSetSort = New System.Data.DataSet
                    daAdapter.Fill(GetDataSetSort, "gTimeClock")
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataSet: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' DataSet counterpart of the filtered GetDataTable: each parameter becomes an equality
    ''' condition joined with AND, and the result table is named "gTimeClock".
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As System.Data.DataSet
        Try
            Dim aryColumns As New System.Collections.Generic.List(Of String)
            Dim spParameter As System.Data.SqlClient.SqlParameter
            Dim strSelect As System.String = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' A parameter whose Value is DBNull still produces "= @name". Under SQL
                    ' Server's default ANSI null handling that comparison is never true, so it
                    ' matches no rows rather than rows where the column is NULL.
                    aryColumns.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If aryColumns.Count > 0 Then strSelect = strSelect & " WHERE " & System.String.Join(" AND ", aryColumns.ToArray)
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
                    GetDataSet = New System.Data.DataSet
                    ' The result is returned through the function name, as in the parameterless
                    ' GetDataSet.
                    daAdapter.Fill(GetDataSet, "gTimeClock")
                End Using
            End Using
        Catch taEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbgTimeClock.GetDataSet: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
        End Try
    End Function
End Class
