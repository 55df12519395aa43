' Reads and writes rows of the WebUser table through parameterized SQL. Each insert and update
' comes in three connection modes: a connection opened from the shared g_strConnectionString and
' closed within the call, a connection the caller supplies, or that connection plus a caller's
' transaction. Insert pairs either generate and return a new Guid key or store one the caller
' gives; Update either rewrites all five data columns or builds its SET list from caller-made
' SqlParameter objects. Every command times out after 5 seconds, and every failure except
' ThreadAbortException is rethrown as an ApplicationException that names the method and keeps the
' original as inner exception.
Partial Friend NotInheritable Class clsDbWebUser


    '''<summary>
    ''' Inserts a record into the "WebUser" table.
    '''</summary>
    Friend Shared Function Insert(ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String) As Guid
        ' The key is generated here and sent as @WebUserID, so the caller gets it back without a
        ' follow-up query; the insert runs on its own connection and so commits independently of
        ' any other work.
        Dim strSql As String

        Try
            strSql = "INSERT INTO [WebUser] ([WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription]) VALUES " & _
                "(@WebUserID, @WebUserName, @WebUserPasswordHash, @WebUserHome, @WebUserActive, @WebUserDescription)"
            ' Set before any database work; if the insert then fails the exception propagates, so
            ' the caller never receives this Guid and no row holds it.
            Insert = Guid.NewGuid

            ' The Using blocks close the connection and dispose the command even when Open or
            ' ExecuteNonQuery throws.
            Using dbWebUser As New SqlClient.SqlConnection(g_strConnectionString)
                dbWebUser.Open()

                Using cmdDb As New SqlClient.SqlCommand((strSql), dbWebUser)
                    ' Five seconds; an insert that runs longer raises a timeout SqlException,
                    ' which the general catch below wraps.
                    cmdDb.CommandTimeout = 5

                    ' Types are set explicitly: the hash goes as Char and the other strings as
                    ' VarChar, whose sizes are taken from the values since none is given. A string
                    ' argument that is Nothing leaves its parameter without a value, which SQL
                    ' Server reports as not supplied, reaching the caller as the wrapped
                    ' ApplicationException.
                    cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = Insert
                    cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                    cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                    cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                    cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                    cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                    ' The affected-row count is not read; success means only that no exception was
                    ' raised.
                    cmdDb.ExecuteNonQuery()
                End Using

                dbWebUser.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown untouched so a thread abort is not turned into an ApplicationException by
            ' the general handler below.
            Throw
        Catch ex As Exception
            ' Wraps any other failure, such as a SqlException from the server, putting the
            ' method-name prefix before the original message and keeping the original as
            ' InnerException.
            Throw New ApplicationException("clsDbWebUser.Insert: Error inserting record to table ""WebUser"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Inserts a record into the "WebUser" table.
    '''</summary>
    Friend Shared Sub Insert(ByVal guidWebUserID As Guid, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String)
        ' Same statement as the generating overload, but the key comes from the caller, so whether
        ' it is unique depends on the caller and on the table's own constraints.
        Dim strSql As String

        Try
            strSql = "INSERT INTO [WebUser] ([WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription]) VALUES " & _
                "(@WebUserID, @WebUserName, @WebUserPasswordHash, @WebUserHome, @WebUserActive, @WebUserDescription)"

            Using dbWebUser As New SqlClient.SqlConnection(g_strConnectionString)
                dbWebUser.Open()

                Using cmdDb As New SqlClient.SqlCommand((strSql), dbWebUser)
                    cmdDb.CommandTimeout = 5

                    cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                    cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                    cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                    cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                    cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                    cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                    cmdDb.ExecuteNonQuery()
                End Using

                dbWebUser.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Insert: Error inserting record to table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    ''' Inserts a record into the "WebUser" table.
    '''</summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String) As Guid
        ' Uses the caller's connection as given: it is neither opened nor closed here, so it must
        ' already be open, and its lifetime stays with the caller. If that connection has a
        ' pending local transaction, ADO.NET rejects this command because it carries none; the
        ' overloads taking a SqlTransaction cover that case.
        Dim strSql As String

        Try
            strSql = "INSERT INTO [WebUser] ([WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription]) VALUES " & _
                "(@WebUserID, @WebUserName, @WebUserPasswordHash, @WebUserHome, @WebUserActive, @WebUserDescription)"
            ' Generated before the command runs; if execution fails the exception carries on and
            ' this Guid is discarded.
            Insert = Guid.NewGuid

            ' Only the command is disposed here; the connection outlives this call.
            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = Insert
                cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Insert: Error inserting record to table ""WebUser"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Inserts a record into the "WebUser" table.
    '''</summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidWebUserID As Guid, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String)
        ' Caller's connection and caller's key; as in the overload above, the connection must
        ' already be open and is left open.
        Dim strSql As String

        Try
            strSql = "INSERT INTO [WebUser] ([WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription]) VALUES " & _
                "(@WebUserID, @WebUserName, @WebUserPasswordHash, @WebUserHome, @WebUserActive, @WebUserDescription)"

            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Insert: Error inserting record to table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    ''' Inserts a record into the "WebUser" table.
    '''</summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String) As Guid
        ' Enlists the insert in the caller's transaction, so the row becomes permanent only when
        ' the caller commits and vanishes on rollback; ADO.NET requires stTransaction to belong to
        ' scConnection.
        Dim strSql As String

        Try
            strSql = "INSERT INTO [WebUser] ([WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription]) VALUES " & _
                "(@WebUserID, @WebUserName, @WebUserPasswordHash, @WebUserHome, @WebUserActive, @WebUserDescription)"
            ' Returned while the row is still uncommitted; if the caller rolls back, this key
            ' refers to no row.
            Insert = Guid.NewGuid

            ' Passing stTransaction here is what enlists the command; nothing in this method
            ' commits or rolls back, so after a wrapped exception that choice stays with the
            ' caller.
            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection, stTransaction)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = Insert
                cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Insert: Error inserting record to table ""WebUser"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Inserts a record into the "WebUser" table.
    '''</summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidWebUserID As Guid, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String)
        ' Transactional insert with a caller-chosen key; commit and rollback remain the caller's
        ' job.
        Dim strSql As String

        Try
            strSql = "INSERT INTO [WebUser] ([WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription]) VALUES " & _
                "(@WebUserID, @WebUserName, @WebUserPasswordHash, @WebUserHome, @WebUserActive, @WebUserDescription)"

            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection, stTransaction)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Insert: Error inserting record to table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    ''' Updates a record in the "WebUser" table.
    '''</summary>
    Friend Shared Sub Update(ByVal guidWebUserID As Guid, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String)
        ' Overwrites all five data columns of the row whose WebUserID matches, so every argument
        ' must carry its intended value, not only the changed ones. A key that matches no row
        ' updates nothing and raises no error, because the row count from ExecuteNonQuery is not
        ' examined.
        Dim strSql As String

        Try
            strSql = "UPDATE [WebUser] SET [WebUserName] = @WebUserName, [WebUserPasswordHash] = @WebUserPasswordHash, [WebUserHome] = @WebUserHome, " & _
                "[WebUserActive] = @WebUserActive, [WebUserDescription] = @WebUserDescription " & _
                "WHERE [WebUserID] = @WebUserID"
            ' Own connection, opened and closed within this call, so the update commits on its
            ' own.
            Using dbWebUser As New SqlClient.SqlConnection(g_strConnectionString)
                dbWebUser.Open()

                Using cmdDb As New SqlClient.SqlCommand((strSql), dbWebUser)
                    cmdDb.CommandTimeout = 5

                    cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                    cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                    cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                    cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                    cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                    cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                    ' Zero affected rows counts as success, the same as one.
                    cmdDb.ExecuteNonQuery()
                End Using

                dbWebUser.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Update: Error updating record in table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    ''' Updates a record in the "WebUser" table.
    '''</summary>
    Friend Shared Sub Update(ByVal guidWebUserID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Partial update: only the columns named by the supplied parameters are written, each name
        ' without its leading '@' being used as the column name, so names must match WebUser
        ' columns exactly. @WebUserID is added by the method itself and is not expected among
        ' aspParams.
        Dim listClauses As New List(Of String)
        Dim strSql As String
        Dim spParamCur As SqlClient.SqlParameter

        Try
            ' Checks and builds in one pass; a bad name throws inside the Try and so reaches the
            ' caller wrapped, e.g. 'clsDbWebUser.Update: Error updating record in table "WebUser":
            ' Parameter name missing leading '@'. Parameter: WebUserName'.
            For Each spParamCur In aspParams
                If Not spParamCur.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParamCur.ParameterName)
                End If
                ' Turns '@WebUserHome' into '[WebUserHome] = @WebUserHome'; the column text comes
                ' straight from the parameter name.
                listClauses.Add("[" & spParamCur.ParameterName.TrimStart("@"c) & "] = " & spParamCur.ParameterName)
            Next

            ' With '@WebUserName' and '@WebUserActive' this yields 'UPDATE [WebUser] SET
            ' [WebUserName] = @WebUserName, [WebUserActive] = @WebUserActive WHERE [WebUserID] =
            ' @WebUserID'. An empty aspParams gives a SET with no assignments, which the server
            ' rejects, reaching the caller as the wrapped ApplicationException.
            strSql = "UPDATE [WebUser] SET " & String.Join(", ", listClauses.ToArray()) & " " & _
                "WHERE [WebUserID] = @WebUserID"

            Using dbWebUser As New SqlClient.SqlConnection(g_strConnectionString)
                dbWebUser.Open()

                Using cmdDb As New SqlClient.SqlCommand((strSql), dbWebUser)
                    cmdDb.CommandTimeout = 5

                    ' The key is added before the caller's parameters; SQL Server matches
                    ' parameters by name, so their order does not matter.
                    cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                    ' The caller's SqlParameter objects, with their own types, sizes and values,
                    ' are attached directly to this command; since a SqlParameter can sit in only
                    ' one collection, each call needs newly created parameter objects.
                    cmdDb.Parameters.AddRange(aspParams)

                    cmdDb.ExecuteNonQuery()
                End Using

                dbWebUser.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Update: Error updating record in table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub


    '''<summary>
    ''' Updates a record in the "WebUser" table.
    '''</summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidWebUserID As Guid, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String)
        ' Full-row update on the caller's connection, which must be open and is left open; with no
        ' transaction attached, the pending-transaction rule of the connection-only Insert applies
        ' here too.
        Dim strSql As String

        Try
            strSql = "UPDATE [WebUser] SET [WebUserName] = @WebUserName, [WebUserPasswordHash] = @WebUserPasswordHash, [WebUserHome] = @WebUserHome, " & _
                "[WebUserActive] = @WebUserActive, [WebUserDescription] = @WebUserDescription " & _
                "WHERE [WebUserID] = @WebUserID"

            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Update: Error updating record in table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    ''' Updates a record in the "WebUser" table.
    '''</summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidWebUserID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Same SET-list building as the self-connecting partial Update, run on the caller's open
        ' connection, which is not closed here.
        Dim listClauses As New List(Of String)
        Dim strSql As String
        Dim spParamCur As SqlClient.SqlParameter

        Try
            For Each spParamCur In aspParams
                ' The name check happens before any SQL is sent, so a bad name fails without
                ' touching the database.
                If Not spParamCur.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParamCur.ParameterName)
                End If
                listClauses.Add("[" & spParamCur.ParameterName.TrimStart("@"c) & "] = " & spParamCur.ParameterName)
            Next

            strSql = "UPDATE [WebUser] SET " & String.Join(", ", listClauses.ToArray()) & " " & _
                "WHERE [WebUserID] = @WebUserID"

            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                cmdDb.Parameters.AddRange(aspParams)

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Update: Error updating record in table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub


    '''<summary>
    ''' Updates a record in the "WebUser" table.
    '''</summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidWebUserID As Guid, ByVal strWebUserName As String, ByVal strWebUserPasswordHash As String, ByVal strWebUserHome As String, ByVal blnWebUserActive As Boolean, ByVal strWebUserDescription As String)
        ' Full-row update enlisted in the caller's transaction; the change takes effect only on
        ' the caller's commit, and a key matching no row still completes without error.
        Dim strSql As String

        Try
            strSql = "UPDATE [WebUser] SET [WebUserName] = @WebUserName, [WebUserPasswordHash] = @WebUserPasswordHash, [WebUserHome] = @WebUserHome, " & _
                "[WebUserActive] = @WebUserActive, [WebUserDescription] = @WebUserDescription " & _
                "WHERE [WebUserID] = @WebUserID"

            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection, stTransaction)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                cmdDb.Parameters.Add("@WebUserName", SqlDbType.VarChar).Value = strWebUserName
                cmdDb.Parameters.Add("@WebUserPasswordHash", SqlDbType.Char).Value = strWebUserPasswordHash
                cmdDb.Parameters.Add("@WebUserHome", SqlDbType.VarChar).Value = strWebUserHome
                cmdDb.Parameters.Add("@WebUserActive", SqlDbType.Bit).Value = blnWebUserActive
                cmdDb.Parameters.Add("@WebUserDescription", SqlDbType.VarChar).Value = strWebUserDescription

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Update: Error updating record in table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    ''' Updates a record in the "WebUser" table.
    '''</summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidWebUserID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Partial update inside the caller's transaction, joining the SET-list building of the
        ' ParamArray overloads with the transaction binding of the other transactional methods.
        Dim listClauses As New List(Of String)
        Dim strSql As String
        Dim spParamCur As SqlClient.SqlParameter

        Try
            For Each spParamCur In aspParams
                If Not spParamCur.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParamCur.ParameterName)
                End If
                listClauses.Add("[" & spParamCur.ParameterName.TrimStart("@"c) & "] = " & spParamCur.ParameterName)
            Next

            strSql = "UPDATE [WebUser] SET " & String.Join(", ", listClauses.ToArray()) & " " & _
                "WHERE [WebUserID] = @WebUserID"

            ' Both scConnection and stTransaction are bound to the command; neither is committed,
            ' closed or disposed here.
            Using cmdDb As New SqlClient.SqlCommand((strSql), scConnection, stTransaction)
                cmdDb.CommandTimeout = 5

                cmdDb.Parameters.Add("@WebUserID", SqlDbType.UniqueIdentifier).Value = guidWebUserID
                cmdDb.Parameters.AddRange(aspParams)

                cmdDb.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.Update: Error updating record in table ""WebUser"": " & ex.Message, ex)
        End Try
    End Sub


    '''<summary>
    ''' Retrieves a single record from the "WebUser" table.
    '''</summary>
    Friend Shared Function GetDataRow() As clsDrWebUser
        ' The query has no WHERE clause: every WebUser row is loaded into a clsDtWebUser and only
        ' the first is handed back.
        Dim strSql As String

        ' Stays Nothing when the table is empty, and callers must check for that.
        GetDataRow = Nothing
        Try
            ' Without ORDER BY the server chooses the row order, so which row comes first is not
            ' fixed when the table holds several.
            strSql = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
            Using dbWebUser As New SqlClient.SqlConnection(g_strConnectionString)
                dbWebUser.Open()

                Using cmdDb As New SqlClient.SqlCommand((strSql), dbWebUser)
                    cmdDb.CommandTimeout = 5
                    Using sdaDb As New SqlClient.SqlDataAdapter(cmdDb)
                        Using dt As New clsDtWebUser
                            ' Fill loads every row the query returns before the first is taken, so
                            ' the cost grows with the table's size.
                            sdaDb.Fill(dt)

                            If dt.Rows.Count > 0 Then
                                ' The cast relies on clsDtWebUser creating its rows as
                                ' clsDrWebUser.
                                GetDataRow = CType(dt.Rows(0), clsDrWebUser)
                            End If
                        End Using
                    End Using
                End Using

                dbWebUser.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Same wrapping as the write methods, with the GetDataRow prefix; a timeout during
            ' Fill arrives here as well.
            Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try
    End Function

End Class
