' Reads rows of the lTimeClockLog table through ADO.NET and returns them as a single typed row, a
' typed table, or an untyped DataSet. Every method selects the same ten columns. The overloads
' differ only in how the WHERE clause is built (none, a fixed GameDayClockID match, equality per
' parameter, or LIKE for string-valued parameters) and in whether caller-supplied ORDER BY text is
' appended. In the parameter-driven overloads, each SqlParameter's name becomes a column name, so
' the caller's parameter names define the filter. Each call uses a five-second command timeout and
' wraps any failure except ThreadAbortException in an ApplicationException that keeps the original
' as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblTimeClockLog

#Region " Methods "

    ''' <summary>
    ''' Returns the first row that matches all the given column = value filters, or Nothing when no
    ''' row matches. Each parameter's name, without its '@', is used as a column name, so parameters
    ''' must be named after real columns of lTimeClockLog. With no parameters the WHERE clause is
    ''' left out and the first row of the whole table comes back. With several matches only the
    ''' first row Fill delivers is kept, and without ORDER BY the query does not fix which row that
    ''' is.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrlTimeClockLog
        Dim drlReturn As clsDrlTimeClockLog = Nothing

        Try
            Dim strConditions As New List(Of String)
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each sp As SqlParameter In aspParams
                ' The leading '@' is required because the same name serves both as the SQL
                ' placeholder and, once stripped, as the column name. This exception is raised
                ' inside the Try, so the general Catch below wraps it again and the caller sees
                ' the method prefix in front of this message.
                If (Not sp.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Trim removes '@' from both ends of the name. Example: a parameter named
                ' "@GameDayID" adds the condition "[GameDayID] = @GameDayID".
                strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' Conditions are joined with AND, so a row must match every parameter. Example:
            ' @GameDayID and @Quarter1Total give "WHERE [GameDayID] = @GameDayID AND
            ' [Quarter1Total] = @Quarter1Total".
            If (strConditions.Count > 0) Then strCommand &= " WHERE " & Join(strConditions.ToArray, " AND ")

            Using scCommand As New SqlCommand(strCommand, scConnection)
                ' CommandTimeout is in seconds. A query running longer than five seconds fails
                ' with a SqlException, which the Catch below wraps.
                scCommand.CommandTimeout = 5
                ' The caller's parameter objects are attached to this command's collection.
                ' ADO.NET refuses a SqlParameter that already belongs to another collection, so
                ' each call needs freshly created parameter objects.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtlReturn As New clsDtlTimeClockLog
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards, so the connection may be passed in either state.
                        sdaAdapter.Fill(dtlReturn)
                        If (dtlReturn.Rows.Count > 0) Then
                            ' The cast assumes the typed table creates rows of type
                            ' clsDrlTimeClockLog. If it does not, the InvalidCastException is
                            ' wrapped like any other error.
                            drlReturn = DirectCast(dtlReturn.Rows(0), clsDrlTimeClockLog)
                        End If
                    End Using
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that a thread abort is not turned into
            ' an ordinary ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure becomes an ApplicationException whose message names the method
            ' and the table and whose InnerException keeps the original. This includes a bad
            ' parameter name, a timeout and a cast error.
            Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return drlReturn
    End Function
    ''' <summary>
    ''' Works like the parameter-driven GetDataRow, except that parameters whose Value is a String
    ''' are compared with LIKE, so the caller can put SQL wildcards such as % in the value. All
    ''' other values, including DBNull, still use equality.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrlTimeClockLog
        Dim drlReturn As clsDrlTimeClockLog = Nothing

        Try
            Dim strConditions As New List(Of String)
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each sp As SqlParameter In aspParams
                If (Not sp.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The test is on the runtime type of Value, not on the parameter's SqlDbType.
                ' Example: "@GameDayID" with a String value gives "[GameDayID] LIKE @GameDayID",
                ' while the same name with a Guid value gives "[GameDayID] = @GameDayID".
                If (TypeOf sp.Value Is String) Then
                    strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If (strConditions.Count > 0) Then strCommand &= " WHERE " & Join(strConditions.ToArray, " AND ")

            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtlReturn As New clsDtlTimeClockLog
                        sdaAdapter.Fill(dtlReturn)
                        If (dtlReturn.Rows.Count > 0) Then
                            drlReturn = DirectCast(dtlReturn.Rows(0), clsDrlTimeClockLog)
                        End If
                    End Using
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return drlReturn
    End Function
    ''' <summary>
    ''' Looks up the row with the given GameDayClockID and returns it, or Nothing when no row has
    ''' that value. The filter text is fixed, so no name check is needed here.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidGameDayClockID As System.Guid) As clsDrlTimeClockLog
        Dim drlReturn As clsDrlTimeClockLog = Nothing

        Try
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"
            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                ' AddWithValue infers the parameter type from the Guid, so the value is sent as a
                ' uniqueidentifier rather than as text.
                scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtlReturn As New clsDtlTimeClockLog
                        sdaAdapter.Fill(dtlReturn)
                        If (dtlReturn.Rows.Count > 0) Then
                            drlReturn = DirectCast(dtlReturn.Rows(0), clsDrlTimeClockLog)
                        End If
                    End Using
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return drlReturn
    End Function

    ''' <summary>
    ''' Returns every row of lTimeClockLog in a new typed table, or an empty table (never Nothing)
    ''' when the table has no rows. Unlike in the row methods, the table is not inside a Using block
    ''' because it is handed to the caller, who becomes responsible for it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function
    ''' <summary>
    ''' Returns all rows ordered by strOrderBy, which is appended verbatim after ORDER BY and so
    ''' must be valid SQL, such as "[GameDayID], [Quarter1Total] DESC". An empty string leaves a
    ''' bare ORDER BY, and the resulting query error surfaces as an ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function
    ''' <summary>
    ''' Table-returning form of the parameter-driven GetDataRow. It builds the same equality filter
    ''' from parameter names but returns all matching rows. With no parameters it returns the whole
    ''' table, just as the parameterless overload does.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strConditions As New List(Of String)
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each sp As SqlParameter In aspParams
                If (Not sp.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If (strConditions.Count > 0) Then strCommand &= " WHERE " & Join(strConditions.ToArray, " AND ")

            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strConditions As New List(Of String)
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each sp As SqlParameter In aspParams
                If (Not sp.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If (strConditions.Count > 0) Then strCommand &= " WHERE " & Join(strConditions.ToArray, " AND ")
            ' Appended after the WHERE clause because SQL requires ORDER BY to follow it. With no
            ' parameters the result is simply the whole table in the requested order.
            strCommand &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function
    ''' <summary>
    ''' Returns all rows that match the filters, using LIKE for String values and equality for all
    ''' others. It applies the same rules GetDataRowLike uses, but keeps every match instead of only
    ''' the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strConditions As New List(Of String)
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each sp As SqlParameter In aspParams
                If (Not sp.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' As in GetDataRowLike, a String value without wildcard characters still goes
                ' through LIKE, so the comparison follows LIKE's rules rather than those of =.
                If (TypeOf sp.Value Is String) Then
                    strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If (strConditions.Count > 0) Then strCommand &= " WHERE " & Join(strConditions.ToArray, " AND ")

            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function
    ''' <summary>
    ''' Applies the LIKE/equality filtering of GetDataTableLike and then the caller's ORDER BY text,
    ''' appended verbatim after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strConditions As New List(Of String)
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            For Each sp As SqlParameter In aspParams
                If (Not sp.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If (TypeOf sp.Value Is String) Then
                    strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If (strConditions.Count > 0) Then strCommand &= " WHERE " & Join(strConditions.ToArray, " AND ")
            ' strOrderBy is used as given. Column names in it must exist in lTimeClockLog or the
            ' query fails and is wrapped like any other error.
            strCommand &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function

    ''' <summary>
    ''' Returns a table holding the rows whose GameDayClockID equals the given Guid; zero matches
    ''' give an empty table. This is the table counterpart of the GetDataRow overload with the same
    ''' argument.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidGameDayClockID As System.Guid) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"
            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function
    ''' <summary>
    ''' Uses the same fixed GameDayClockID filter, with the caller's ORDER BY text appended verbatim
    ''' after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidGameDayClockID As System.Guid) As clsDtlTimeClockLog
        Dim dtlReturn As clsDtlTimeClockLog

        Try
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtlReturn = New clsDtlTimeClockLog
                    sdaAdapter.Fill(dtlReturn)
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataTable: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dtlReturn
    End Function

    ''' <summary>
    ''' Returns all rows in a new untyped DataSet, inside a DataTable named "lTimeClockLog", so
    ''' callers read them as Tables("lTimeClockLog"). Column types here come from the result set
    ''' rather than from the typed table class.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet
        Dim dsReturn As DataSet

        Try
            Dim strCommand As String = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"
            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsReturn = New DataSet
                    ' The second argument names the DataTable that Fill creates in the DataSet;
                    ' without it the adapter would use its default name "Table".
                    sdaAdapter.Fill(dsReturn, "lTimeClockLog")
                End Using
            End Using
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
        End Try

        Return dsReturn
    End Function

#End Region

End Class
