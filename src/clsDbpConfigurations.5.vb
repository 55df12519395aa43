' Reads rows of the pConfigurations table from SQL Server into a DataSet, a clsDtpConfigurations
' table, or one clsDrpConfigurations row taken from such a table. Each method builds a SELECT of
' the same three columns and may add a WHERE clause built from the names of the SqlParameter
' objects passed in. It runs the query through a SqlDataAdapter with a five-second timeout. Any
' failure other than a thread abort is rethrown as an ApplicationException that keeps the original
' as InnerException. The Like variants compare string values with LIKE instead of =, and the Sort
' variants pass the caller's ORDER BY text through CheckOrderBy before appending it.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpConfigurations
    ''' <summary>
    ''' Looks up rows by key and returns a new DataSet whose single table is named
    ''' "pConfigurations". When no row matches, that table is present but empty. There is no
    ''' transaction argument, so this overload suits a connection with no pending local transaction.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String) As DataSet
        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]" & _
                " WHERE [pConfigurationKey] = @pConfigurationKey"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' CommandTimeout is in seconds. A query still running after 5 seconds fails with a
                ' SqlException, which the general catch below wraps.
                cmdToExecute.CommandTimeout = 5
                ' The key travels as a parameter value and is never spliced into the SQL text.
                ' AddWithValue infers the parameter type from the .NET value, so a String becomes
                ' an nvarchar parameter.
                cmdToExecute.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dstToFill As New DataSet
                    ' Fill opens the connection if it is closed and closes it again afterwards; a
                    ' connection that was already open is left open. The name given here becomes
                    ' the DataTable's TableName.
                    daToFill.Fill(dstToFill, "pConfigurations")

                    ' Returning inside the Using blocks still disposes the adapter and the
                    ' command, while the DataSet goes to the caller undisposed.
                    Return dstToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            ' This handler sits ahead of the general one, so a thread abort propagates unchanged
            ' instead of being wrapped in an ApplicationException.
            Throw
        Catch exExcpt As Exception
            ' The original exception is kept as InnerException, so the SqlException details stay
            ' reachable under the added method and table prefix.
            Throw New ApplicationException("clsDbpConfigurations.GetRecord: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            For Each spParam As SqlParameter In aspParams
                ' This check runs inside the Try, so its exception is caught below and rethrown
                ' wrapped, with this message as the inner exception's text.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim("@"c) strips "@" from both ends of the name, so "@pConfigurationKey" yields
                ' the column pConfigurationKey.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
            ' The clause is added only when a parameter was given, because a bare " WHERE " would
            ' be invalid SQL.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.CommandTimeout = 5
                ' The same parameter objects that named the columns now supply the values, so
                ' every placeholder written into the WHERE clause has a parameter behind it.
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dstToFill As New DataSet
                    daToFill.Fill(dstToFill, "pConfigurations")

                    Return dstToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetRecord: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    ''' <summary>
    ''' Works like the parameter-array GetRecord, except that string values are matched as patterns,
    ''' so several rows can be found from a partial value.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A parameter whose Value is a String is compared with LIKE, so "%" and "_" in it
                ' act as wildcards; "mail%" matches every key starting with "mail". Any other
                ' value, including Nothing or DBNull, gets = instead.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.CommandTimeout = 5
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dstToFill As New DataSet
                    daToFill.Fill(dstToFill, "pConfigurations")

                    Return dstToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetRecord: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of an unfiltered read of the whole table, or Nothing when the table is
    ''' empty. The query has no ORDER BY, so SQL Server does not promise which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDrpConfigurations
        Dim drFirstRow As clsDrpConfigurations = Nothing

        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            ' The command is given the transaction because SqlClient rejects a command on a
            ' connection with a pending local transaction unless the command carries that
            ' transaction.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    ' Filling the typed clsDtpConfigurations table is what lets its first row be
                    ' assigned to a clsDrpConfigurations variable.
                    Using dtToFill As New clsDtpConfigurations
                        daToFill.Fill(dtToFill)
                        ' With zero rows drFirstRow stays Nothing, so callers must test for
                        ' Nothing rather than expect an exception.
                        If dtToFill.Rows.Count > 0 Then
                            drFirstRow = dtToFill.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try

        ' The return sits after the Try, so the found row and the Nothing result for no rows leave
        ' by the same path.
        Return drFirstRow
    End Function

    ''' <summary>
    ''' Uses the same filter building as the parameter-array GetRecord, but inside the given
    ''' transaction. Only the first matching row is kept, and Nothing is returned when none match.
    ''' With several matches and no ORDER BY, which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrpConfigurations
        Dim drFirstRow As clsDrpConfigurations = Nothing

        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Using dtToFill As New clsDtpConfigurations
                        daToFill.Fill(dtToFill)
                        If dtToFill.Rows.Count > 0 Then
                            drFirstRow = dtToFill.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try

        Return drFirstRow
    End Function

    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrpConfigurations
        Dim drFirstRow As clsDrpConfigurations = Nothing

        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' As in GetRecordLike, only the runtime type of Value picks the operator; the
                ' parameter's declared SqlDbType plays no part here.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Using dtToFill As New clsDtpConfigurations
                        daToFill.Fill(dtToFill)
                        If dtToFill.Rows.Count > 0 Then
                            drFirstRow = dtToFill.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try

        Return drFirstRow
    End Function

    ''' <summary>
    ''' Key lookup inside a transaction that returns the matching row, or Nothing when the key is
    ''' absent.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction,
     ByVal strpConfigurationKey As String) As clsDrpConfigurations
        Dim drFirstRow As clsDrpConfigurations = Nothing

        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]" & _
                " WHERE [pConfigurationKey] = @pConfigurationKey"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5
                cmdToExecute.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Using dtToFill As New clsDtpConfigurations
                        daToFill.Fill(dtToFill)
                        If dtToFill.Rows.Count > 0 Then
                            drFirstRow = dtToFill.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try

        Return drFirstRow
    End Function

    ''' <summary>
    ''' Returns every row of the table, in no guaranteed order, as a new clsDtpConfigurations owned
    ''' by the caller. An empty table yields a table with no rows, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtpConfigurations
        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dtToFill As New clsDtpConfigurations
                    daToFill.Fill(dtToFill)

                    Return dtToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    ''' <summary>
    ''' Like GetDataTable, but sorted by caller text that CheckOrderBy checks first.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtpConfigurations
        Try
            ' CheckOrderBy runs while the SQL string is built, before any command exists. An
            ' invalid sort therefore throws before the database is reached, and the catch below
            ' wraps that error. Accepted text such as "pConfigurationValue DESC,
            ' pConfigurationKey" is appended exactly as given.
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dtToFill As New clsDtpConfigurations
                    daToFill.Fill(dtToFill)

                    Return dtToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    ''' <summary>
    ''' Filtered table read. Parameters map to columns and are joined with AND exactly as in
    ''' GetDataRow, but every matching row is returned.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpConfigurations
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dtToFill As New clsDtpConfigurations
                    daToFill.Fill(dtToFill)

                    Return dtToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter with a checked sort, so callers get matching rows in a set
    ''' order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpConfigurations
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' ORDER BY must follow WHERE in the SQL text, so it is appended only after the
            ' optional WHERE clause is in place.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dtToFill As New clsDtpConfigurations
                    daToFill.Fill(dtToFill)

                    Return dtToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    ''' <summary>
    ''' Table version of the LIKE search: string parameters match as patterns, other values with =,
    ''' and all matching rows are returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpConfigurations
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' TypeOf applied to a Nothing value is False, so an unset parameter value falls to
                ' the = branch.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdToExecute.CommandTimeout = 5
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dtToFill As New clsDtpConfigurations
                    daToFill.Fill(dtToFill)

                    Return dtToFill
                End Using
            End Using
        Catch saExcpt As System.Threading.ThreadAbortException
            Throw
        Catch exExcpt As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & exExcpt.Message, exExcpt)
        End Try
    End Function

    ' Accepts only the table's columns, optionally bracketed, each optionally followed by ASC or DESC.
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' These are the permitted column names, compared case-insensitively below, so
        ' "pconfigurationkey" is accepted too.
        Dim astrColumns() As String = {"pConfigurationKey", "pConfigurationValue", "pConfigurationDescription"}

        ' Each comma-separated term is checked on its own. "pConfigurationKey, pConfigurationValue
        ' DESC" gives two terms, and a trailing comma adds an empty term that fails.
        For Each strPart As String In Split(strOrderBy, ",")
            ' Splitting on spaces with RemoveEmptyEntries allows repeated spaces, so
            ' "pConfigurationValue   DESC" still gives two words. Only spaces separate words, so a
            ' tab leaves the term as a single word that matches no column.
            Dim astrWords() As String = strPart.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim blnValid As Boolean = False

            ' Only a lone column, or a column plus a direction, can pass. An empty term from ""
            ' has zero words, and "pConfigurationKey DESC X" has three, so both are rejected.
            If astrWords.Length = 1 OrElse astrWords.Length = 2 Then
                Dim strColumn As String = astrWords(0)
                ' Brackets are removed only when both are present with something inside.
                ' "[pConfigurationKey]" becomes pConfigurationKey, while "[]" and
                ' "[pConfigurationKey" stay as they are and match nothing.
                If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then
                    strColumn = strColumn.Substring(1, strColumn.Length - 2)
                End If

                For Each strAllowed As String In astrColumns
                    ' The loop does not stop at a match; blnValid only ever moves from False to
                    ' True here.
                    If String.Equals(strColumn, strAllowed, StringComparison.OrdinalIgnoreCase) Then blnValid = True
                Next

                ' The direction word is checked only after the column has matched. Anything other
                ' than ASC or DESC, in any letter case, rejects the term.
                If blnValid AndAlso astrWords.Length = 2 Then
                    blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse
                        String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
                End If
            End If

            ' One bad term rejects the whole string, and the message quotes the full input.
            If Not blnValid Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        Next

        ' The input is returned unchanged rather than rebuilt from the checked parts. Its spacing,
        ' brackets and letter case therefore reach the SQL exactly as the caller wrote them.
        Return strOrderBy
    End Function
End Class
