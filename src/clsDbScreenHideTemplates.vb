Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbScreenHideTemplates

#Region "Insert"

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Inserts the record into the table. </summary>
    ''' 
    ''' <param name="strTemplateName"> TemplateName of data to insert </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to insert </param>
    ''' 
    ''' <returns>
    '''   TemplateID of the inserted row. </returns>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Function Insert( _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer) _
            As Guid

        ' Opens and closes its own connection for this one insert, so it cannot join a caller's
        ' transaction.
        Const strSQL As String = "INSERT INTO [ScreenHideTemplates] " & _
                        "([TemplateID], [TemplateName], [TemplateSortOrder]) " & _
                        "VALUES (@TemplateID, @TemplateName, @TemplateSortOrder)"

        Dim guidTemplateID As Guid

        Try
            ' The ID is made here, before the insert, so it can be returned without reading the
            ' row back. If the insert fails, the exception means no ID reaches the caller.
            guidTemplateID = Guid.NewGuid

            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmSql As New SqlCommand(strSQL, cnMain)
                    ' Commands get five seconds. A slower one fails with a timeout, which is
                    ' wrapped below like any other error.
                    cmSql.CommandTimeout = 5

                    cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                    ' The name is sent as non-Unicode VarChar with no size set. A Nothing name
                    ' leaves the parameter value null, which SqlClient treats as a parameter not
                    ' supplied, so the insert fails.
                    cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                    cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                    cmSql.ExecuteNonQuery()
                End Using

                cnMain.Close()
            End Using
        Catch ex As ThreadAbortException
            ' ThreadAbortException is passed on unwrapped so that an aborting thread is not
            ' reported as a database error.
            Throw
        Catch ex As Exception
            ' Every other failure, including connection, timeout and constraint errors, becomes an
            ' ApplicationException that names this method, with the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbScreenHideTemplates.Insert: Error inserting record to table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return guidTemplateID
    End Function

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Inserts the record into the table. </summary>
    ''' 
    ''' <param name="guidTemplateID"> TemplateID of data to insert </param>
    ''' <param name="strTemplateName"> TemplateName of data to insert </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to insert </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Insert( _
                ByVal guidTemplateID As Guid, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer)

        ' The caller supplies TemplateID here, so unlike the overload above, uniqueness of the ID
        ' is up to the caller.
        Const strSQL As String = "INSERT INTO [ScreenHideTemplates] " & _
                        "([TemplateID], [TemplateName], [TemplateSortOrder]) " & _
                        "VALUES (@TemplateID, @TemplateName, @TemplateSortOrder)"

        Try
            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmSql As New SqlCommand(strSQL, cnMain)
                    cmSql.CommandTimeout = 5

                    cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                    cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                    cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                    cmSql.ExecuteNonQuery()
                End Using

                cnMain.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Insert: Error inserting record to table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Inserts the record into the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="strTemplateName"> TemplateName of data to insert </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to insert </param>
    ''' 
    ''' <returns>
    '''   TemplateID of the inserted row. </returns>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Function Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer) _
            As Guid

        ' The caller owns scConnection. It must already be open, and it is left open here.
        Const strSQL As String = "INSERT INTO [ScreenHideTemplates] " & _
                        "([TemplateID], [TemplateName], [TemplateSortOrder]) " & _
                        "VALUES (@TemplateID, @TemplateName, @TemplateSortOrder)"

        Dim guidTemplateID As Guid

        Try
            guidTemplateID = Guid.NewGuid

            ' If scConnection has a pending transaction, SqlClient refuses a command without one.
            ' Use the transaction overloads in that case.
            Using cmSql As New SqlCommand(strSQL, scConnection)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Insert: Error inserting record to table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return guidTemplateID
    End Function

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Inserts the record into the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="guidTemplateID"> TemplateID of data to insert </param>
    ''' <param name="strTemplateName"> TemplateName of data to insert </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to insert </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal guidTemplateID As Guid, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer)

        ' Uses the caller's open connection and caller-supplied ID. Neither is checked here.
        Const strSQL As String = "INSERT INTO [ScreenHideTemplates] " & _
                        "([TemplateID], [TemplateName], [TemplateSortOrder]) " & _
                        "VALUES (@TemplateID, @TemplateName, @TemplateSortOrder)"

        Try
            Using cmSql As New SqlCommand(strSQL, scConnection)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Insert: Error inserting record to table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Inserts the record into the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="stTransaction"> SQL transaction to use </param>
    ''' <param name="strTemplateName"> TemplateName of data to insert </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to insert </param>
    ''' 
    ''' <returns>
    '''   TemplateID of the inserted row. </returns>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Function Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer) _
            As Guid

        ' stTransaction must belong to scConnection. The insert is committed or rolled back only
        ' with that transaction, by the caller.
        Const strSQL As String = "INSERT INTO [ScreenHideTemplates] " & _
                        "([TemplateID], [TemplateName], [TemplateSortOrder]) " & _
                        "VALUES (@TemplateID, @TemplateName, @TemplateSortOrder)"

        Dim guidTemplateID As Guid

        Try
            guidTemplateID = Guid.NewGuid

            ' The command must carry the transaction, because SqlClient rejects commands on a
            ' connection with a pending transaction unless the transaction is set.
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Insert: Error inserting record to table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return guidTemplateID
    End Function

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Inserts the record into the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="stTransaction"> SQL transaction to use </param>
    ''' <param name="guidTemplateID"> TemplateID of data to insert </param>
    ''' <param name="strTemplateName"> TemplateName of data to insert </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to insert </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidTemplateID As Guid, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer)

        ' Combines the caller's connection, transaction and ID. Nothing is committed here.
        Const strSQL As String = "INSERT INTO [ScreenHideTemplates] " & _
                        "([TemplateID], [TemplateName], [TemplateSortOrder]) " & _
                        "VALUES (@TemplateID, @TemplateName, @TemplateSortOrder)"

        Try
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Insert: Error inserting record to table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Update"

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Updates the record in the table. </summary>
    ''' 
    ''' <param name="guidTemplateID"> TemplateID of data to update </param>
    ''' <param name="strTemplateName"> TemplateName of data to update </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to update </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Update( _
                ByVal guidTemplateID As Guid, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer)

        ' Overwrites both the name and the sort order of the row with this TemplateID.
        Const strSQL As String = "UPDATE [ScreenHideTemplates] " & _
                        "SET [TemplateName] = @TemplateName, " & _
                        "[TemplateSortOrder] = @TemplateSortOrder " & _
                        "WHERE [TemplateID] = @TemplateID"

        Try
            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmSql As New SqlCommand(strSQL, cnMain)
                    cmSql.CommandTimeout = 5

                    cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                    cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                    cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                    ' The affected-row count is ignored, so an unknown TemplateID changes nothing
                    ' and raises no error.
                    cmSql.ExecuteNonQuery()
                End Using

                cnMain.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Update: Error updating record in table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Updates the record in the table. </summary>
    ''' 
    ''' <param name="guidTemplateID"> TemplateID of data to update </param>
    ''' <param name="aspParams"> Parameters to build field list from, prefixed with "@" </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Update( _
                ByVal guidTemplateID As Guid, _
                ByVal ParamArray aspParams() As SqlParameter)

        ' Updates only the columns named by aspParams, leaving the others as they are.
        Dim lstFields As New List(Of String)
        Dim strSQL As String
        Dim spParam As SqlParameter

        Try
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Each parameter becomes one SET item: @TemplateName and @TemplateSortOrder give
                ' "[TemplateName] = @TemplateName, [TemplateSortOrder] = @TemplateSortOrder". The
                ' name without its "@" is written into the SQL text as a column name. Only the
                ' value is sent as a parameter, so names must be column names fixed in code.
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters the SET list is empty and the server rejects the statement. That
            ' error comes back wrapped in ApplicationException like any other.
            strSQL = "UPDATE [ScreenHideTemplates] " & _
                            "SET " & String.Join(", ", lstFields.ToArray()) & " " & _
                            "WHERE [TemplateID] = @TemplateID"

            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmSql As New SqlCommand(strSQL, cnMain)
                    cmSql.CommandTimeout = 5

                    ' TemplateID is added separately because the WHERE clause always uses
                    ' @TemplateID, whatever the caller passes.
                    cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID

                    ' A SqlParameter can belong to only one parameter collection at a time, so
                    ' callers must pass new parameter objects on each call instead of reusing ones
                    ' from an earlier call.
                    cmSql.Parameters.AddRange(aspParams)

                    cmSql.ExecuteNonQuery()
                End Using

                cnMain.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Update: Error updating record in table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Updates the record in the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="guidTemplateID"> TemplateID of data to update </param>
    ''' <param name="strTemplateName"> TemplateName of data to update </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to update </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal guidTemplateID As Guid, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer)

        ' Same statement as the self-connecting overload, run on the caller's open connection,
        ' which stays open.
        Const strSQL As String = "UPDATE [ScreenHideTemplates] " & _
                        "SET [TemplateName] = @TemplateName, " & _
                        "[TemplateSortOrder] = @TemplateSortOrder " & _
                        "WHERE [TemplateID] = @TemplateID"

        Try
            Using cmSql As New SqlCommand(strSQL, scConnection)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                ' An unknown TemplateID changes no row and raises no error.
                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Update: Error updating record in table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Updates the record in the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="guidTemplateID"> TemplateID of data to update </param>
    ''' <param name="aspParams"> Parameters to build field list from, prefixed with "@" </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal guidTemplateID As Guid, _
                ByVal ParamArray aspParams() As SqlParameter)

        ' Builds the same partial SET list as the self-connecting overload, but runs it on the
        ' caller's open connection.
        Dim lstFields As New List(Of String)
        Dim strSQL As String
        Dim spParam As SqlParameter

        Try
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same SET list as the overload that opens its own connection. Example:
                ' @TemplateName gives "[TemplateName] = @TemplateName", and the name is written
                ' into the SQL text.
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            strSQL = "UPDATE [ScreenHideTemplates] " & _
                            "SET " & String.Join(", ", lstFields.ToArray()) & " " & _
                            "WHERE [TemplateID] = @TemplateID"

            Using cmSql As New SqlCommand(strSQL, scConnection)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID

                cmSql.Parameters.AddRange(aspParams)

                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Update: Error updating record in table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Updates the record in the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="stTransaction"> SQL transaction to use </param>
    ''' <param name="guidTemplateID"> TemplateID of data to update </param>
    ''' <param name="strTemplateName"> TemplateName of data to update </param>
    ''' <param name="intTemplateSortOrder"> TemplateSortOrder of data to update </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidTemplateID As Guid, _
                ByVal strTemplateName As String, _
                ByVal intTemplateSortOrder As Integer)

        ' Same full update, run inside the caller's transaction, so it takes effect only when that
        ' transaction is committed.
        Const strSQL As String = "UPDATE [ScreenHideTemplates] " & _
                        "SET [TemplateName] = @TemplateName, " & _
                        "[TemplateSortOrder] = @TemplateSortOrder " & _
                        "WHERE [TemplateID] = @TemplateID"

        Try
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                cmSql.Parameters.Add("@TemplateName", SqlDbType.VarChar).Value = strTemplateName
                cmSql.Parameters.Add("@TemplateSortOrder", SqlDbType.Int).Value = intTemplateSortOrder

                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Update: Error updating record in table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Updates the record in the table. </summary>
    ''' 
    ''' <param name="scConnection"> SQL connection to use </param>
    ''' <param name="stTransaction"> SQL transaction to use </param>
    ''' <param name="guidTemplateID"> TemplateID of data to update </param>
    ''' <param name="aspParams"> Parameters to build field list from, prefixed with "@" </param>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidTemplateID As Guid, _
                ByVal ParamArray aspParams() As SqlParameter)

        ' Partial update inside the caller's transaction. The parameter objects are attached to
        ' this command.
        Dim lstFields As New List(Of String)
        Dim strSQL As String
        Dim spParam As SqlParameter

        Try
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same SET list as the other overloads. An empty parameter list leaves SET empty,
                ' and the statement fails inside the caller's transaction.
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            strSQL = "UPDATE [ScreenHideTemplates] " & _
                            "SET " & String.Join(", ", lstFields.ToArray()) & " " & _
                            "WHERE [TemplateID] = @TemplateID"

            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                cmSql.CommandTimeout = 5

                cmSql.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID

                cmSql.Parameters.AddRange(aspParams)

                cmSql.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Update: Error updating record in table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Select"

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Reads all items in the table into a DataTable and returns the first row. </summary>
    ''' 
    ''' <returns>
    '''   The first DataRow of the table, or Nothing if the table is empty. </returns>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow() As clsDrScreenHideTemplates
        ' Unfiltered. Returns one arbitrary row, or Nothing when the table is empty.
        Const strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] " & _
                                 "FROM [ScreenHideTemplates]"
        Dim dr As clsDrScreenHideTemplates = Nothing

        Try
            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmSql As New SqlCommand(strSQL, cnMain)
                    cmSql.CommandTimeout = 5

                    Using adSql As New SqlDataAdapter(cmSql)
                        Using dt As New clsDtScreenHideTemplates
                            ' Fill opens nothing here, because cnMain is already open. The whole
                            ' table is read even though only one row is kept.
                            adSql.Fill(dt)

                            ' The query has no ORDER BY, so the server decides which row comes
                            ' first. TemplateSortOrder does not affect which row is returned.
                            If dt.Rows.Count > 0 Then
                                dr = DirectCast(dt.Rows(0), clsDrScreenHideTemplates)
                            End If
                        End Using
                    End Using
                End Using

                cnMain.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dr
    End Function

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Reads the items in the table that match the given parameters into a
    '''   DataTable and returns the first row. </summary>
    ''' 
    ''' <returns>
    '''   The first matching DataRow, or Nothing if no row matches. </returns>
    ''' 
    ''' <param name="aspParams">   Fields/params to match, must be
    '''                            prefixed with "@" (AND is used) </param>
    ''' 
    ''' <remarks>
    '''   Creates a "SELECT ... WHERE xyz = @xyz" and fills the DataTable
    '''   using the DataAdapter's .Fill(DataTableObject) method.
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow( _
            ByVal ParamArray aspParams() As SqlParameter) _
        As clsDrScreenHideTemplates
        Dim lstWhere As New List(Of String)
        ' The WHERE clause is appended to this base query only when filters are given.
        Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] " & _
                               "FROM [ScreenHideTemplates]"
        Dim spParam As SqlParameter
        Dim dr As clsDrScreenHideTemplates = Nothing

        Try
            For Each spParam In aspParams
                ' The "@" is required because the same text serves both as the placeholder and,
                ' once stripped, as the column name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Example: @TemplateName and @TemplateSortOrder give "[TemplateName] =
                ' @TemplateName AND [TemplateSortOrder] = @TemplateSortOrder"; a row must meet
                ' every condition.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters no WHERE clause is added, and every row qualifies, as in the
            ' parameterless overload.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmSql As New SqlCommand(strSQL, cnMain)
                    cmSql.CommandTimeout = 5
                    ' These parameter objects join this command's collection, so the same objects
                    ' cannot be passed to another call.
                    cmSql.Parameters.AddRange(aspParams)

                    Using adSql As New SqlDataAdapter(cmSql)
                        Using dt As New clsDtScreenHideTemplates
                            adSql.Fill(dt)

                            If dt.Rows.Count > 0 Then
                                ' More than one row may match. Only the first is returned, and
                                ' with no ORDER BY the server picks which one.
                                dr = DirectCast(dt.Rows(0), clsDrScreenHideTemplates)
                            End If
                        End Using
                    End Using
                End Using

                cnMain.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dr
    End Function

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Reads the items in the table that match the given parameters into a
    '''   DataTable and returns the first row. String values are matched with LIKE. </summary>
    ''' 
    ''' <returns>
    '''   The first matching DataRow, or Nothing if no row matches. </returns>
    ''' 
    ''' <param name="aspParams">   Fields/params to match, must be
    '''                            prefixed with "@" (AND is used) </param>
    ''' 
    ''' <remarks>
    '''   Creates a "SELECT ... WHERE xyz LIKE @xyz" and fills the DataTable
    '''   using the DataAdapter's .Fill(DataTableObject) method.
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRowLike( _
            ByVal ParamArray aspParams() As SqlParameter) _
        As clsDrScreenHideTemplates
        Dim lstWhere As New List(Of String)
        ' Like GetDataRow, but string filters become LIKE patterns.
        Dim strSQL As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] " & _
                               "FROM [ScreenHideTemplates]"
        Dim spParam As SqlParameter
        Dim dr As clsDrScreenHideTemplates = Nothing

        Try
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Only values whose runtime type is String are matched with LIKE, so % and _
                ' inside them act as wildcards. Guids, numbers and DBNull are compared with =.
                If TypeOf spParam.Value Is String Then
                    ' Example: @TemplateName with value "Def%" gives "[TemplateName] LIKE
                    ' @TemplateName" and matches any name that starts with "Def".
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmSql As New SqlCommand(strSQL, cnMain)
                    ' The timeout also limits how long a broad LIKE match may scan.
                    cmSql.CommandTimeout = 5
                    cmSql.Parameters.AddRange(aspParams)

                    Using adSql As New SqlDataAdapter(cmSql)
                        Using dt As New clsDtScreenHideTemplates
                            adSql.Fill(dt)

                            If dt.Rows.Count > 0 Then
                                ' Several rows may match a LIKE pattern. Only the first is
                                ' returned, with no defined order.
                                dr = DirectCast(dt.Rows(0), clsDrScreenHideTemplates)
                            End If
                        End Using
                    End Using
                End Using

                cnMain.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dr
    End Function

#End Region

End Class
