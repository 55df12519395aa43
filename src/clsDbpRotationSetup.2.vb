Imports System.Data
Imports System.Data.SqlClient
Imports GameDay.modGlobals

Partial Friend NotInheritable Class clsDbpRotationSetup

    ''' <summary>
    ''' Updates a row in the table &quot;pRotationSetup&quot;.
    ''' </summary>
    ''' <param name="scConnection">An open <c>SqlConnection</c> object.</param>
    ''' <param name="stTransaction">A <c>SqlTransaction</c> object, or <c>Nothing</c>.</param>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRotationSetupID As Guid, ByVal guidGameDayID As Guid, ByVal intRotationSetupQuarter As Integer, ByVal guidPlayerID As Guid, ByVal intRotationSetupRow As Integer, ByVal intRotationSetupColumn As Integer, ByVal strRotationNote As String, ByVal blnRotationPlayerBench As Boolean)

        Try

            Dim strSQL As String = "UPDATE [pRotationSetup]" & _
                                   " SET [GameDayID] = @GameDayID" & _
                                   ", [RotationSetupQuarter] = @RotationSetupQuarter" & _
                                   ", [PlayerID] = @PlayerID" & _
                                   ", [RotationSetupRow] = @RotationSetupRow" & _
                                   ", [RotationSetupColumn] = @RotationSetupColumn" & _
                                   ", [RotationNote] = @RotationNote" & _
                                   ", [RotationPlayerBench] = @RotationPlayerBench" & _
                                   " WHERE [RotationSetupID] = @RotationSetupID"

            ' The command runs on the caller's open connection and, when given, inside the
            ' caller's transaction. Committing, rolling back and closing stay with the caller.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' The timeout is in seconds. A statement that runs longer raises SqlException,
                ' which is wrapped below like any other failure.
                scCommand.CommandTimeout = 5

                ' Parameter types are set explicitly to match the column types, so no type is
                ' inferred from the .NET values.
                scCommand.Parameters.Add("@RotationSetupID", SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
                scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                scCommand.Parameters.Add("@RotationSetupQuarter", SqlDbType.Int).Value = intRotationSetupQuarter
                scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                scCommand.Parameters.Add("@RotationSetupRow", SqlDbType.Int).Value = intRotationSetupRow
                scCommand.Parameters.Add("@RotationSetupColumn", SqlDbType.Int).Value = intRotationSetupColumn

                ' A parameter whose Value is Nothing is treated as not supplied and the statement
                ' fails. DBNull.Value stores SQL NULL instead.
                If strRotationNote Is Nothing Then
                    scCommand.Parameters.Add("@RotationNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RotationNote", SqlDbType.NVarChar).Value = strRotationNote
                End If

                scCommand.Parameters.Add("@RotationPlayerBench", SqlDbType.Bit).Value = blnRotationPlayerBench

                ' An ID that matches no row updates nothing and raises no error, because the
                ' affected-row count is not checked.
                scCommand.ExecuteNonQuery()

            End Using  'scCommand

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            ' The original exception is kept as InnerException, so the SQL Server error number and
            ' details are not lost.
            Throw New ApplicationException("clsDbpRotationSetup.Update: Error updating record in table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Updates a row in the table &quot;pRotationSetup&quot; using an array of parameters.
    ''' </summary>
    ''' <param name="scConnection">An open <c>SqlConnection</c> object.</param>
    ''' <param name="stTransaction">A <c>SqlTransaction</c> object, or <c>Nothing</c>.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRotationSetupID As Guid, ByVal ParamArray aspParams() As SqlParameter)

        Dim lstrFields As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams
                ' The '@' prefix is checked before any SQL is built, so a bad name fails before
                ' the connection is used.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The column name is the parameter name without its '@', so each parameter must be
                ' named exactly after a column. For example, @PlayerID sets [PlayerID]. With no
                ' parameters the SET list is empty and the server rejects the statement, which
                ' surfaces as ApplicationException.
                lstrFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Example: @PlayerID and @RotationNote give "UPDATE [pRotationSetup] SET [PlayerID] =
            ' @PlayerID, [RotationNote] = @RotationNote WHERE [RotationSetupID] =
            ' @RotationSetupID".
            Dim strSQL As String = "UPDATE [pRotationSetup] SET " & String.Join(", ", lstrFields.ToArray) & _
                                   " WHERE [RotationSetupID] = @RotationSetupID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@RotationSetupID", SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
                ' The caller's SqlParameter objects are attached to this command. A SqlParameter
                ' can belong to only one command's collection at a time, so pass fresh instances
                ' on each call.
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()

            End Using  'scCommand

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.Update: Error updating record in table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Retrieves the first record from the &quot;pRotationSetup&quot; table as an <c>clsDrpRotationSetup</c> object.
    ''' </summary>
    ''' <remarks>No ordering is applied to the SQL statement so the first record retrieved is essentially random.</remarks>
    ''' <returns><see cref="clsDrpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataRow() As clsDrpRotationSetup

        GetDataRow = Nothing

        Try

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]"

            ' Reads open their own connection from g_strConnectionString, so they never run inside
            ' a transaction the caller holds for Update.
            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtData As New clsDtpRotationSetup

                            sdaAdapter.Fill(dtData)

                            ' If no row is found the function returns Nothing, so callers must
                            ' test for it before reading fields.
                            If dtData.Rows.Count > 0 Then GetDataRow = dtData.Rows(0)

                        End Using  'dtData

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves the first record from the &quot;pRotationSetup&quot; table as an <c>clsDrpRotationSetup</c> object.
    ''' </summary>
    ''' <remarks>Uses the values in the parameter array to form a <c>WHERE</c> clause which is 
    ''' concatenated using the <c>AND</c> operator.</remarks>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns><see cref="clsDrpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrpRotationSetup

        GetDataRow = Nothing

        Try

            Dim lstrFields As New List(Of String)

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]"

            For Each spParam As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so the '@' prefix is required.
                ' Without it the generated text would not refer to the parameter at all.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Conditions are joined with AND. For example, @GameDayID and @RotationSetupQuarter
            ' give "WHERE [GameDayID] = @GameDayID AND [RotationSetupQuarter] =
            ' @RotationSetupQuarter". With no parameters there is no WHERE clause, so any row may
            ' come back first.
            If lstrFields.Count > 0 Then strSQL &= " WHERE " & Join(lstrFields.ToArray, " AND ")

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtData As New clsDtpRotationSetup

                            sdaAdapter.Fill(dtData)

                            If dtData.Rows.Count > 0 Then GetDataRow = dtData.Rows(0)

                        End Using  'dtData

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves the first record from the &quot;pRotationSetup&quot; table as an <c>clsDrpRotationSetup</c> object.
    ''' </summary>
    ''' <remarks>Uses the values in the parameter array to form a <c>WHERE</c> clause which is 
    ''' concatenated using the <c>AND</c> operator.</remarks>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns><see cref="clsDrpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrpRotationSetup

        GetDataRowLike = Nothing

        Try

            Dim lstrFields As New List(Of String)

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only string values get LIKE, so the caller supplies any '%' or '_' wildcards. A
                ' string without wildcards matches the whole value. Guid, number and bit values
                ' still use equality.
                If TypeOf spParam.Value Is String Then
                    lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Conditions are joined with AND. With no parameters there is no WHERE clause, so any
            ' row may come back first.
            If lstrFields.Count > 0 Then strSQL &= " WHERE " & Join(lstrFields.ToArray, " AND ")

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtData As New clsDtpRotationSetup

                            sdaAdapter.Fill(dtData)

                            If dtData.Rows.Count > 0 Then GetDataRowLike = dtData.Rows(0)

                        End Using  'dtData

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves a specific record from the &quot;pRotationSetup&quot; table as an <c>clsDrpRotationSetup</c> object based on its primary key.
    ''' </summary>
    ''' <param name="guidRotationSetupID">GUID value that matches primary key value.</param>
    ''' <returns><see cref="clsDrpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataRow(ByVal guidRotationSetupID As Guid) As clsDrpRotationSetup

        GetDataRow = Nothing

        Try

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]" & _
                                   " WHERE [RotationSetupID] = @RotationSetupID"

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    ' The parameter type is inferred from the Guid, which gives UniqueIdentifier,
                    ' the same as in Update.
                    scCommand.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtData As New clsDtpRotationSetup

                            sdaAdapter.Fill(dtData)

                            ' If no row has this key the function returns Nothing, so callers must
                            ' test for it before reading fields.
                            If dtData.Rows.Count > 0 Then GetDataRow = dtData.Rows(0)

                        End Using  'dtData

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataRow: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves records from the &quot;pRotationSetup&quot; table as an <c>clsDtpRotationSetup</c> object.
    ''' </summary>
    ''' <remarks>No ordering is applied to the SQL statement.</remarks>
    ''' <returns><see cref="clsDtpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataTable() As clsDtpRotationSetup

        GetDataTable = Nothing

        Try

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]"

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' The table is created only once the command is ready. An empty result
                        ' gives an empty table, not Nothing, and on failure the exception is
                        ' thrown rather than returned.
                        GetDataTable = New clsDtpRotationSetup

                        sdaAdapter.Fill(GetDataTable)

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves records from the &quot;pRotationSetup&quot; table as an <c>clsDtpRotationSetup</c> object.
    ''' </summary>
    ''' <param name="strOrderBy">SQL <c>ORDER BY</c> expression applied to the <c>SELECT</c> statement.</param>
    ''' <returns><see cref="clsDtpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtpRotationSetup

        GetDataTableSort = Nothing

        Try

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]" & _
                                   " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        GetDataTableSort = New clsDtpRotationSetup

                        sdaAdapter.Fill(GetDataTableSort)

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves records from the &quot;pRotationSetup&quot; table as an <c>clsDtpRotationSetup</c> object.
    ''' </summary>
    ''' <remarks>Uses the values in the parameter array to form a <c>WHERE</c> clause which is 
    ''' concatenated using the <c>AND</c> operator.</remarks>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns><see cref="clsDtpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtpRotationSetup

        GetDataTable = Nothing

        Try

            Dim lstrFields As New List(Of String)

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Conditions are joined with AND. With no parameters there is no WHERE clause and
            ' every row is returned. A parameter whose value is DBNull gives "= NULL", which
            ' matches no rows while ANSI_NULLS is on.
            If lstrFields.Count > 0 Then strSQL &= " WHERE " & Join(lstrFields.ToArray, " AND ")

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' An empty result gives an empty table, not Nothing. Any error reaches the
                        ' caller as ApplicationException.
                        GetDataTable = New clsDtpRotationSetup

                        sdaAdapter.Fill(GetDataTable)

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves records from the &quot;pRotationSetup&quot; table as an <c>clsDtpRotationSetup</c> object.
    ''' </summary>
    ''' <remarks>Uses the values in the parameter array to form a <c>WHERE</c> clause which is 
    ''' concatenated using the <c>AND</c> operator.</remarks>
    ''' <param name="strOrderBy">SQL <c>ORDER BY</c> expression applied to the <c>SELECT</c> statement.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns><see cref="clsDtpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtpRotationSetup

        GetDataTableSort = Nothing

        Try

            Dim lstrFields As New List(Of String)

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstrFields.Count > 0 Then strSQL &= " WHERE " & Join(lstrFields.ToArray, " AND ")

            ' ORDER BY must follow the WHERE clause, so it is appended only after the filter has
            ' been built.
            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' An empty result gives an empty table, not Nothing. Rows come in
                        ' strOrderBy order within the filtered set.
                        GetDataTableSort = New clsDtpRotationSetup

                        sdaAdapter.Fill(GetDataTableSort)

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function


    ''' <summary>
    ''' Retrieves records from the &quot;pRotationSetup&quot; table as an <c>clsDtpRotationSetup</c> object.
    ''' </summary>
    ''' <remarks>Uses the values in the parameter array to form a <c>WHERE</c> clause which is 
    ''' concatenated using the <c>AND</c> operator.</remarks>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns><see cref="clsDtpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtpRotationSetup

        GetDataTableLike = Nothing

        Try

            Dim lstrFields As New List(Of String)

            Dim strSQL As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench]" & _
                                   " FROM [pRotationSetup]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only string values get LIKE, so the caller supplies any '%' or '_' wildcards. A
                ' string without wildcards matches the whole value. Guid, number and bit values
                ' still use equality.
                If TypeOf spParam.Value Is String Then
                    lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Conditions are joined with AND. With no parameters there is no WHERE clause and
            ' every row is returned.
            If lstrFields.Count > 0 Then strSQL &= " WHERE " & Join(lstrFields.ToArray, " AND ")

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        GetDataTableLike = New clsDtpRotationSetup

                        sdaAdapter.Fill(GetDataTableLike)

                    End Using  'sdaAdapter

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Function

End Class
