' Reads rows of the lTimeClockLog table through a SqlConnection supplied by the caller. It returns
' either a DataSet whose single table is named "lTimeClockLog" or the first row of the typed
' clsDtlTimeClockLog table. Every method writes out the same ten-column SELECT, and may add a
' WHERE clause built from SqlParameter names or from GameDayClockID. It may also append ORDER BY
' text supplied by the caller. The result is filled through a SqlDataAdapter with a five-second
' timeout. Parameter-driven methods read each parameter name, minus its '@', as a column name and
' join the tests with AND. Failures come back as an ApplicationException that wraps the original
' error.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblTimeClockLog

#Region "Get Data - DataSet"

    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetDataSetSort
    ' Created by SQLModeller
    '   Generate a DataSet containing the whole table, using a sort.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection) As DataSet
        ' The Try covers both building the command and the fill. Any failure, including a bad sort
        ' expression or a timeout, reaches the caller as an ApplicationException whose
        ' InnerException holds the original error.
        Try
            ' There is no WHERE clause, so every row is returned. strOrderBy is appended verbatim
            ' and must be a valid ORDER BY list, for example "[GameDayID], [Quarter1Total] DESC".
            ' Otherwise SQL Server rejects the statement and the error is wrapped below.
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] ORDER BY " & strOrderBy
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' CommandTimeout is measured in seconds. A query that runs longer than five
                ' seconds raises a SqlException, which the outer Catch wraps.
                cmd.CommandTimeout = 5
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    ' Fill opens the connection if it is closed and closes it again afterwards; a
                    ' connection that is already open stays open. Naming the table "lTimeClockLog"
                    ' lets callers reach it through ds.Tables("lTimeClockLog"). A result with no
                    ' rows still produces that table, with its columns and zero rows.
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged, so a thread abort keeps its own type
            ' instead of being folded into the ApplicationException below.
            Throw
        Catch ex As Exception
            ' The message puts a method label and the table name in front of the original text.
            ' Passing ex as the inner exception keeps the database error and its stack trace.
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetDataSet
    ' Created by SQLModeller
    '   Generate a DataSet containing a subset of the table, based
    '   upon supplied parameters.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' A call with no parameters arrives as an empty array. No WHERE is then added, and the
        ' whole table comes back in no guaranteed order.
        Try
            Dim slstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            ' Each parameter becomes one equality test. For example, @GameDayID and @Quarter1Total
            ' produce "WHERE [GameDayID] = @GameDayID AND [Quarter1Total] = @Quarter1Total". Each
            ' name must therefore spell a real column of lTimeClockLog, or the server reports an
            ' invalid column.
            For Each Param As SqlParameter In aspParams
                ' Without the '@', the text after "=" would be read as a column rather than a
                ' parameter, as in "[GameDayID] = GameDayID". The ApplicationException thrown here
                ' is itself caught by the outer Catch and wrapped a second time.
                If Not Param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                End If
                ' Trim("@"c) removes every leading and trailing '@' to form the bracketed column
                ' name. The unchanged parameter name stays on the right-hand side so it matches
                ' the parameter added to the command.
                slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
            Next
            ' The tests are joined with " AND ", so a row must pass every one of them. A parameter
            ' whose value is DBNull produces "= NULL", which matches no rows under the default
            ' ANSI_NULLS setting.
            If slstWhere.Count > 0 Then strSQL &= " WHERE " & Join(slstWhere.ToArray, " AND ")
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                ' AddRange attaches the caller's own SqlParameter objects. A SqlParameter can
                ' belong to only one parameter collection at a time, so each call needs parameter
                ' objects that are not already held by another command.
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' lTimeClockLog.GetDataSetSort
    ' Created by SQLModeller
    '   Generate a DataSet containing a subset of the table, based
    '   upon supplied parameters, sorted accordingly.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' This overload combines the parameter filter of GetDataSet with the sort text of the
        ' first GetDataSetSort. With no parameters it returns the whole table in strOrderBy order.
        Try
            Dim slstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            ' The name check and the column-name derivation match GetDataSet exactly, so the same
            ' naming rules apply to the parameters.
            For Each Param As SqlParameter In aspParams
                If Not Param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                End If
                slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
            Next
            If slstWhere.Count > 0 Then strSQL &= " WHERE " & Join(slstWhere.ToArray, " AND ")
            ' ORDER BY is appended after the optional WHERE, which is the order SQL requires.
            ' Appending it before the WHERE would make the statement invalid.
            strSQL &= " ORDER BY " & strOrderBy
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                ' The parameters are added only after the SQL text is complete. Their names must
                ' still match the placeholders written into the WHERE clause.
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' clsDblTimeClockLog.GetDataSetLike
    ' Created by SQLModeller
    '   Generate a DataSet containing a subset of the table, based
    '   upon supplied parameters. If parameter is of type String, then
    '   return any substring matches.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' Works like GetDataSet, except that string values are tested with LIKE instead of
        ' equality.
        Try
            Dim slstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each Param As SqlParameter In aspParams
                If Not Param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                End If
                ' The test is on the runtime type of Param.Value, not on the parameter's declared
                ' DbType. A Guid or Integer value keeps "=", and so does a value of Nothing or
                ' DBNull.
                If TypeOf Param.Value Is String Then
                    ' No wildcards are added here. A value "abc" matches only the text "abc"; the
                    ' caller must pass "%abc%" to match substrings. A value such as "a_c" also
                    ' treats the underscore as a single-character wildcard.
                    slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] LIKE " & Param.ParameterName)
                Else
                    slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
                End If
            Next
            ' The empty-array case behaves as in GetDataSet: no WHERE, and the whole table is
            ' returned.
            If slstWhere.Count > 0 Then strSQL &= " WHERE " & Join(slstWhere.ToArray, " AND ")
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetDataSetLikeSort
    ' Created by SQLModeller
    '   Generate a DataSet containing a subset of the table, based
    '   upon supplied parameters, sorted accordingly. If parameter is
    '   of type String, then return any substring matches.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' Combines the LIKE handling of GetDataSetLike with the trailing ORDER BY of the sorted
        ' overloads.
        Try
            Dim slstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each Param As SqlParameter In aspParams
                If Not Param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                End If
                ' As in GetDataSetLike, only String values switch to LIKE, and any '%' wildcards
                ' must already be in the value.
                If TypeOf Param.Value Is String Then
                    slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] LIKE " & Param.ParameterName)
                Else
                    slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
                End If
            Next
            If slstWhere.Count > 0 Then strSQL &= " WHERE " & Join(slstWhere.ToArray, " AND ")
            ' The sort text goes after the WHERE clause, so the rows are filtered first and then
            ' ordered by strOrderBy.
            strSQL &= " ORDER BY " & strOrderBy
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetDataSet
    ' Created by SQLModeller
    '   Generate a DataSet containing a subset of the table, based
    '   upon primary key arguments..
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidGameDayClockID As System.Guid) As DataSet
        ' Filters on GameDayClockID through a fixed parameter name, so none of the name checking
        ' used by the ParamArray overloads is needed.
        Try
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                ' AddWithValue infers the parameter type, UniqueIdentifier, from the System.Guid
                ' value.
                cmd.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' lTimeClockLog.GetDataSetSort
    ' Created by SQLModeller
    '   Generate a DataSet containing a subset of the table, based
    '   upon primary key arguments, sorted accordingly.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidGameDayClockID As System.Guid) As DataSet
        Try
            ' WHERE comes before ORDER BY, so the sort applies only to the rows whose
            ' GameDayClockID equals the argument.
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID ORDER BY " & strOrderBy
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                cmd.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#Region "Get Record - DataSet"

    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetRecord
    ' Created by SQLModeller
    '   Generate a DataSet containing records match to the
    '   primary keys. ( Use for updates )
    ' NB Alter as necessary if editing only specific columns, or
    '    only a subset of columns, to update and then
    '    Update with Column List
    '--------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidGameDayClockID As System.Guid) As DataSet
        ' Sends the same SQL and returns the same shape of DataSet as the GameDayClockID overload
        ' of GetDataSet; only the method name in the wrapped error differs.
        Try
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                cmd.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message names GetRecord, which separates these failures from the GetDataSet
            ' overloads in logs.
            Throw New ApplicationException("clsDblTimeClockLog.GetRecord: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetRecord
    ' Created by SQLModeller
    '   Generate a DataSet containing record(s) matched to the
    '   supplied parameters. Use for updates: NOTE alter as 
    '   necessary if editing only certain columns or a subset of
    '   columns to update, and then
    '   Update with Column List
    '--------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' Applies the same parameter rules as the ParamArray GetDataSet: '@' required, names used
        ' as columns, tests joined with AND, and no WHERE when no parameters are given.
        Try
            Dim slstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each Param As SqlParameter In aspParams
                If Not Param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                End If
                ' The name after Trim must exactly match a column name, or the server reports an
                ' invalid column and the error is wrapped as a GetRecord failure.
                slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
            Next
            If slstWhere.Count > 0 Then strSQL &= " WHERE " & Join(slstWhere.ToArray, " AND ")
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetRecord: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetRecordLike
    ' Created by SQLModeller
    '   Generate a DataSet containing record(s) matched to the
    '   supplied parameters. If parameter is of type String, then
    '   return any substring matches.
    ' NB Alter as necessary if editing only specific columns, or
    '    only a subset of columns, to update and then
    '    Update Record with Column List
    '--------------------------------------------------------------------
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' Applies the same LIKE-or-equality choice as GetDataSetLike and reports failures under
        ' the GetRecord label.
        Try
            Dim slstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each Param As SqlParameter In aspParams
                If Not Param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                End If
                ' String values use LIKE and keep any wildcards exactly as the caller wrote them;
                ' every other value type uses "=".
                If TypeOf Param.Value Is String Then
                    slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] LIKE " & Param.ParameterName)
                Else
                    slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
                End If
            Next
            If slstWhere.Count > 0 Then strSQL &= " WHERE " & Join(slstWhere.ToArray, " AND ")
            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.CommandTimeout = 5
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New DataSet
                    da.Fill(ds, "lTimeClockLog")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetRecord: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#Region "Get Data - DataRow"

    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetDataRow
    ' Created by SQLModeller
    '   Initialise a datarow containing the table fields, taken from
    '   the first row returned.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDblTimeClockLog.clsDrlTimeClockLog
        ' There is no WHERE and no ORDER BY, so the "first row" is whichever row SQL Server
        ' happens to return first. That row can differ between calls.
        Try
            ' Starts as Nothing so that an empty table returns Nothing instead of a row; callers
            ' must check for Nothing before reading fields.
            Dim drlReturn As clsDblTimeClockLog.clsDrlTimeClockLog = Nothing
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            ' The transaction is passed because SqlClient refuses to run a command on a connection
            ' with a pending local transaction unless that transaction is assigned to the command.
            ' stTransaction may be Nothing when no transaction is open.
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.CommandTimeout = 5
                Using da As New SqlDataAdapter(cmd)
                    ' The CType below depends on this typed table producing clsDrlTimeClockLog
                    ' rows. A row of any other type would make the cast throw
                    ' InvalidCastException, which the outer Catch wraps.
                    Using dtlReturn As New clsDblTimeClockLog.clsDtlTimeClockLog
                        ' Fill(DataTable) maps the result columns onto the table's existing
                        ' columns by name.
                        da.Fill(dtlReturn)
                        ' Only row 0 is kept; any further rows are read into the table and then
                        ' ignored.
                        If dtlReturn.Rows.Count > 0 Then
                            drlReturn = CType(dtlReturn.Rows(0), clsDblTimeClockLog.clsDrlTimeClockLog)
                        End If
                    End Using
                End Using
            End Using
            ' Sits outside the Using blocks, so the result is returned after the adapter and
            ' command have been disposed.
            Return drlReturn
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


    '--------------------------------------------------------------------
    ' clsDBl_TimeClockLog.GetDataRow
    ' Created by SQLModeller
    '   Generate a Data Row containing the first record matched to the
    '   supplied parameters.
    '--------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDblTimeClockLog.clsDrlTimeClockLog
        ' Applies the parameter rules of GetDataSet, runs inside stTransaction, and returns a
        ' typed row instead of a DataSet.
        Try
            Dim drlReturn As clsDblTimeClockLog.clsDrlTimeClockLog = Nothing
            Dim slstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each Param As SqlParameter In aspParams
                If Not Param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                End If
                slstWhere.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
            Next
            ' With no parameters the WHERE is omitted, and this overload behaves like the
            ' parameterless GetDataRow.
            If slstWhere.Count > 0 Then strSQL &= " WHERE " & Join(slstWhere.ToArray, " AND ")
            ' The command runs within the caller's transaction. Rows that transaction has written
            ' but not yet committed are therefore visible to this query.
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.CommandTimeout = 5
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Using dtlReturn As New clsDblTimeClockLog.clsDtlTimeClockLog
                        da.Fill(dtlReturn)
                        ' There is no ORDER BY, so when several rows match, which one is returned
                        ' is not fixed. A caller that needs a specific row should filter down to
                        ' exactly one.
                        If dtlReturn.Rows.Count > 0 Then
                            drlReturn = CType(dtlReturn.Rows(0), clsDblTimeClockLog.clsDrlTimeClockLog)
                        End If
                    End Using
                End Using
            End Using
            ' Returns Nothing when no row matched the parameters.
            Return drlReturn
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try
    End Function


#End Region

End Class
