' Reads rows from the lTimeClockLog table through SELECT statements over its ten columns, and
' hands them back as a clsDtlTimeClockLog table, a single clsDrlTimeClockLog row or an untyped
' DataSet. Filters arrive as SqlParameters: each name without its '@' becomes a bracketed column
' in a WHERE clause joined with AND, and the Like variants compare String values with LIKE instead
' of '='. Sort variants append the caller's ORDER BY text only after CheckOrderBy accepts it
' against the shared read-only column list. Every method runs on the caller's connection and
' optional transaction with a 5-second timeout, rethrows ThreadAbortException unchanged and wraps
' any other failure in an ApplicationException.
#Region "Imports"
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
#End Region

Partial Friend NotInheritable Class clsDblTimeClockLog

#Region "Sort Order Check"

    ''' <summary>
    ''' Column names that CheckOrderBy accepts in a sort term, compared case-insensitively; they are
    ''' the same ten columns every SELECT here returns.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns() As String = {"GameDayClockID", "GameDayID", "Quarter1Total", "Quarter1Timeout", "Quarter2Total", "Quarter2Timeout", "Quarter3Total", "Quarter3Timeout", "Quarter4Total", "Quarter4Timeout"}

    ''' <summary>
    ''' Splits the sort text on commas and checks each term: one or two space-separated words, the
    ''' first a listed column (optionally bracketed), the second, if present, ASC or DESC; any other
    ''' shape throws an ApplicationException.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Nothing becomes an empty string, and splitting that yields one empty term, so a Nothing
        ' or empty sort order throws; a trailing comma, as in "GameDayID,", throws the same way.
        For Each strTerm As String In If(strOrderBy, "").Split(","c)
            ' Words are split on the space character only, so "Quarter1Total<tab>DESC" stays one
            ' word, fails the column lookup and is rejected.
            Dim astrWords() As String = strTerm.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If astrWords.Length = 0 OrElse astrWords.Length > 2 Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' Outer brackets are removed before the lookup, so "[GameDayID]" and "GameDayID" are
            ' both accepted.
            Dim strColumn As String = astrWords(0).Trim("["c, "]"c)
            If Not Array.Exists(astrOrderByColumns, Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase)) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' Example: "Quarter1Total desc, [GameDayID]" passes: the first term has a listed
            ' column and DESC in any case, and the second is a bracketed column with no direction.
            If astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        Next strTerm
        ' The text is returned exactly as passed, brackets and spacing included; only validation
        ' happens here, no rewriting.
        Return strOrderBy
    End Function

#End Region

#Region "Table Read Methods"

#Region "GetDataRowLike"

    ''' <summary>
    ''' Returns the first row matching all parameter filters, or Nothing when none match; with no
    ''' ORDER BY, SQL Server does not guarantee which matching row comes first.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDrlTimeClockLog

        ' Sets the function's default result, so any path that leaves without an explicit Return
        ' still yields Nothing.
        GetDataRowLike = Nothing

        Try
            Dim astrSqlText As New List(Of String)
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each spParam As SqlParameter In aspParams
                ' The column name comes from the parameter name minus '@', so a name without the
                ' prefix would not match its placeholder; the check throws inside the Try, so the
                ' caller gets it wrapped in the ApplicationException below.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only a String value selects LIKE, so "%" and "_" in it act as wildcards; a Guid,
                ' number or DBNull selects '='. Under the default ANSI_NULLS setting, "= NULL"
                ' matches no rows.
                If TypeOf spParam.Value Is String Then
                    astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' With an empty ParamArray no WHERE clause is added and the whole table is searched.
            If astrSqlText.Count > 0 Then strSqlText &= " WHERE " & Join(astrSqlText.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                ' CommandTimeout is in seconds; a query running longer is cancelled, and the
                ' resulting SqlException is wrapped like any other failure.
                scCommand.CommandTimeout = 5
                ' The caller's own parameter objects are attached; one already held by another
                ' command's collection makes AddRange throw.
                scCommand.Parameters.AddRange(aspParams)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Using dtlTimeClockLog As New clsDtlTimeClockLog
                        ' Fill opens a closed connection for the call and closes it again; when a
                        ' transaction is passed, the connection must already be open and be the
                        ' one the transaction belongs to.
                        sdaDataAdapter.Fill(dtlTimeClockLog)
                        ' The cast requires the typed table to create clsDrlTimeClockLog rows;
                        ' otherwise an InvalidCastException is wrapped like other errors.
                        If dtlTimeClockLog.Rows.Count > 0 Then Return DirectCast(dtlTimeClockLog.Rows(0), clsDrlTimeClockLog)
                    End Using
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not wrapped by the general handler below.
            Throw
        Catch other_exception As Exception
            ' The original exception stays as InnerException, and its message is appended to the
            ' outer message.
            Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        ' Reached only when the query returns zero rows, because every failure above throws.
        Return Nothing

    End Function

#End Region

#Region "GetDataRow"

    ''' <summary>
    ''' Looks up one row by its GameDayClockID and returns the first row read, or Nothing when no
    ''' row has that key.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidGameDayClockID As Guid) As clsDrlTimeClockLog

        GetDataRow = Nothing

        Try
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' AddWithValue infers the parameter type from the Guid, so the value is sent as a
                ' uniqueidentifier rather than as text.
                scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Using dtlTimeClockLog As New clsDtlTimeClockLog
                        sdaDataAdapter.Fill(dtlTimeClockLog)
                        ' Only the first row is returned; any further rows with the same key are
                        ' dropped.
                        If dtlTimeClockLog.Rows.Count > 0 Then Return DirectCast(dtlTimeClockLog.Rows(0), clsDrlTimeClockLog)
                    End Using
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

#End Region

#Region "GetDataTable"

#Region "GetDataTable()"

    ''' <summary>
    ''' Loads every row of the table with no filter and no ordering.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtlTimeClockLog

        Try
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    ' The table is created outside a Using block, so it is not disposed here; the
                    ' caller owns it.
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        ' The Try block either returns the table or throws, so this line only supplies a return
        ' value for the function's end.
        Return Nothing

    End Function

    ''' <summary>
    ''' Same unfiltered read as GetDataTable, with the rows ordered by the validated sort text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtlTimeClockLog

        Try
            ' CheckOrderBy runs inside the Try, so an invalid sort order reaches the caller as an
            ' ApplicationException wrapping the CheckOrderBy exception.
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

#End Region

#Region "GetDataTable(... column values ...)"

    ''' <summary>
    ''' Filters rows by exact equality on every parameter; unlike the Like variants, a String value
    ''' is compared with '=', so wildcard characters match literally.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

        Try
            Dim astrSqlText As New List(Of String)
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: parameters @GameDayID and @Quarter1Total produce "WHERE [GameDayID] =
                ' @GameDayID AND [Quarter1Total] = @Quarter1Total".
                astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If astrSqlText.Count > 0 Then strSqlText &= " WHERE " & Join(astrSqlText.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Combines the exact-match filters of the overload above with a validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

        Try
            Dim astrSqlText As New List(Of String)
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If astrSqlText.Count > 0 Then strSqlText &= " WHERE " & Join(astrSqlText.ToArray, " AND ")
            ' ORDER BY has to follow the WHERE clause, so it is appended after the filters. The
            ' sort text is checked only after every parameter name has passed its prefix check.
            strSqlText &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

#End Region

#Region "GetDataTableLike(... column values ...)"

    ''' <summary>
    ''' Like the exact-match GetDataTable, but a String value becomes a LIKE pattern; it returns
    ''' every matching row instead of only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

        Try
            Dim astrSqlText As New List(Of String)
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice depends on the .NET type of Value, not on the column's SQL type, so a
                ' number passed as a String still produces a LIKE comparison.
                If TypeOf spParam.Value Is String Then
                    astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If astrSqlText.Count > 0 Then strSqlText &= " WHERE " & Join(astrSqlText.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' LIKE-capable filtering as in GetDataTableLike, followed by the validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog

        Try
            Dim astrSqlText As New List(Of String)
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrSqlText.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If astrSqlText.Count > 0 Then strSqlText &= " WHERE " & Join(astrSqlText.ToArray, " AND ")
            ' Appended after the WHERE clause for the same reason as in GetDataTableSort with
            ' filters; with no parameters, only the ORDER BY is added.
            strSqlText &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

#End Region

#Region "GetDataTable(keys)"

    ''' <summary>
    ''' Returns every row whose GameDayClockID equals the given key as a table, unlike GetDataRow,
    ''' which returns a single row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidGameDayClockID As Guid) As clsDtlTimeClockLog

        Try
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Key lookup as in the overload above, with the rows ordered by the validated sort text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidGameDayClockID As Guid) As clsDtlTimeClockLog

        Try
            ' The sort text is validated while this string is built, before the command exists, so
            ' an invalid order sends nothing to the server.
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a table:
                    Dim dtlTimeClockLog As New clsDtlTimeClockLog
                    sdaDataAdapter.Fill(dtlTimeClockLog)
                    Return dtlTimeClockLog
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

#End Region

#End Region

#Region "GetDataSet"

    ''' <summary>
    ''' Loads the whole table into a new untyped DataSet rather than the typed table class.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet

        Try
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a dataset:
                    Dim dsDataSet As New DataSet
                    ' Naming the table lets the caller reach it as Tables("lTimeClockLog"); its
                    ' columns are inferred from the result set, not from clsDtlTimeClockLog.
                    sdaDataAdapter.Fill(dsDataSet, "lTimeClockLog")
                    Return dsDataSet
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Same as GetDataSet, with the rows in the validated sort order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet

        Try
            ' As in GetDataTableSort, an invalid order throws inside the Try, and the caller
            ' receives it wrapped in the GetDataSet ApplicationException.
            Dim strSqlText As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSqlText, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                'Execute the command:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    'Load the returned result into a dataset:
                    Dim dsDataSet As New DataSet
                    sdaDataAdapter.Fill(dsDataSet, "lTimeClockLog")
                    Return dsDataSet
                End Using
            End Using
        Catch thread_abort_exception As System.Threading.ThreadAbortException
            Throw
        Catch other_exception As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from " & _
                                           "table ""lTimeClockLog"": " & other_exception.Message, other_exception)
        End Try

        Return Nothing

    End Function

#End Region

#End Region

End Class
