' Reads and writes rows of the pPlayCall table, whose columns are a Guid key, a description and
' two bit flags. Every operation is one parameterized SQL statement with a 5-second command
' timeout, offered in three forms: one opens and closes its own connection from
' g_strConnectionString, one runs on a connection the caller has already opened, and one also
' enlists a caller's transaction so several statements commit or roll back together. Insert either
' generates the key and returns it or stores a key the caller supplies. Update and GetDataRow can
' also take SqlParameter arrays whose names, minus the leading '@', become the column names in the
' SET or WHERE clause. Any failure other than a thread abort is rethrown as ApplicationException,
' with the method name in the message and the original error as InnerException.
Partial Friend NotInheritable Class clsDbpPlayCall

#Region "Insert Methods"

    ''' <summary>
    ''' Inserts a row on a private connection and returns the key generated for it. Because each
    ''' call opens its own connection, the insert commits on its own and cannot join a caller's
    ''' transaction.
    ''' </summary>
    Friend Shared Function Insert(ByVal strPlayCallDescription As String, _
                                  ByVal blnPlayCallIsActive As Boolean, _
                                  ByVal blnPlayCallIsCurrent As Boolean) As Guid

        ' Build INSERT SQL statement
        Const strSQL As String = "INSERT INTO [pPlayCall] " & _
                                    "([PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]) " & _
                                 "VALUES " & _
                                    "(@PlayCallID, @PlayCallDescription, @PlayCallIsActive, @PlayCallIsCurrent)"
        ' The key is generated on the client before the statement runs, so the caller learns the
        ' new ID without reading it back. A failed insert throws before the Return, so a returned
        ' Guid always belongs to a row that was written.
        Dim guidId As Guid = System.Guid.NewGuid

        ' Opening the connection is inside the Try, so a connection failure is wrapped in the same
        ' ApplicationException as a failed statement.
        Try
            ' Database connection & command
            Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
                cnDb.Open()
                Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)

                    ' Set command timeout to 5 seconds
                    cmdDb.CommandTimeout = 5

                    ' Add command parameters
                    cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidId
                    ' No size is given for the NVarChar parameter, so SqlClient sizes it from the
                    ' string it is given.
                    cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                    cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                    cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                    ' Execute statement
                    cmdDb.ExecuteNonQuery()
                End Using

                ' Close the connection
                cnDb.Close()
            End Using

        Catch thred As Threading.ThreadAbortException
            ' Rethrows a thread abort unchanged, so it passes the general handler below instead of
            ' being wrapped.
            Throw
        Catch excDb As Exception
            ' Callers get one exception type with the method and table in the message, e.g.
            ' "clsDbpPlayCall.Insert: Error inserting record to table "pPlayCall": <server
            ' message>", and the original error in InnerException.
            Throw New ApplicationException("clsDbpPlayCall.Insert: Error inserting record to table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

        Return guidId
    End Function

    ''' <summary>
    ''' Same insert as above, but the caller chooses the key. The database reports any rejection of
    ''' that ID, such as a constraint violation, and it comes back as ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidPlayCallID As Guid, _
                             ByVal strPlayCallDescription As String, _
                             ByVal blnPlayCallIsActive As Boolean, _
                             ByVal blnPlayCallIsCurrent As Boolean)

        ' Build INSERT SQL statement
        Const strSQL As String = "INSERT INTO [pPlayCall] " & _
                                    "([PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]) " & _
                                 "VALUES " & _
                                    "(@PlayCallID, @PlayCallDescription, @PlayCallIsActive, @PlayCallIsCurrent)"

        Try
            ' Database connection & command
            Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
                ' The connection opened here is disposed at End Using, which also closes it on the
                ' exception path where the explicit Close below is skipped.
                cnDb.Open()
                Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)

                    ' Set command timeout to 5 seconds
                    cmdDb.CommandTimeout = 5

                    ' Add command parameters
                    cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                    cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                    cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                    cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                    ' Execute statement
                    cmdDb.ExecuteNonQuery()
                End Using

                ' Close the connection
                cnDb.Close()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Insert: Error inserting record to table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on a connection the caller owns. The connection must already be open, because this
    ''' method neither opens nor closes it, and it is still open afterwards for the caller's next
    ''' statement.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                  ByVal strPlayCallDescription As String, _
                                  ByVal blnPlayCallIsActive As Boolean, _
                                  ByVal blnPlayCallIsCurrent As Boolean) As Guid

        ' Build INSERT SQL statement
        Const strSQL As String = "INSERT INTO [pPlayCall] " & _
                                    "([PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]) " & _
                                 "VALUES " & _
                                    "(@PlayCallID, @PlayCallDescription, @PlayCallIsActive, @PlayCallIsCurrent)"
        ' As in the first overload, the key is returned only when ExecuteNonQuery completes
        ' without throwing.
        Dim guidId As Guid = System.Guid.NewGuid

        Try
            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidId
                cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Insert: Error inserting record to table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

        Return guidId
    End Function

    ''' <summary>
    ''' Caller-owned connection with a caller-chosen key. The connection must be open, and it stays
    ''' open after the call.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal guidPlayCallID As Guid, _
                             ByVal strPlayCallDescription As String, _
                             ByVal blnPlayCallIsActive As Boolean, _
                             ByVal blnPlayCallIsCurrent As Boolean)

        ' Build INSERT SQL statement
        Const strSQL As String = "INSERT INTO [pPlayCall] " & _
                                    "([PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]) " & _
                                 "VALUES " & _
                                    "(@PlayCallID, @PlayCallDescription, @PlayCallIsActive, @PlayCallIsCurrent)"

        ' The Using block disposes only the command, not scConnection, which the caller still
        ' owns.
        Try
            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Insert: Error inserting record to table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

    ''' <summary>
    ''' Runs inside the caller's transaction. The connection passed must be the one the transaction
    ''' belongs to. The row becomes permanent only when the caller commits, and the returned Guid
    ''' refers to no stored row if the caller rolls back.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                  ByVal stTransaction As SqlClient.SqlTransaction, _
                                  ByVal strPlayCallDescription As String, _
                                  ByVal blnPlayCallIsActive As Boolean, _
                                  ByVal blnPlayCallIsCurrent As Boolean) As Guid

        ' Build INSERT SQL statement
        Const strSQL As String = "INSERT INTO [pPlayCall] " & _
                                    "([PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]) " & _
                                 "VALUES " & _
                                    "(@PlayCallID, @PlayCallDescription, @PlayCallIsActive, @PlayCallIsCurrent)"
        ' The key is made here even though the row may later be rolled back. Guid.NewGuid needs no
        ' database round trip, so discarding an unused key costs nothing.
        Dim guidId As Guid = System.Guid.NewGuid

        Try
            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidId
                cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Insert: Error inserting record to table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

        Return guidId
    End Function

    ''' <summary>
    ''' Transactional insert with a caller-chosen key. SqlClient refuses to execute a command on a
    ''' connection that has a pending local transaction unless the command is given that
    ''' transaction, so the transaction must be passed here.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal guidPlayCallID As Guid, _
                             ByVal strPlayCallDescription As String, _
                             ByVal blnPlayCallIsActive As Boolean, _
                             ByVal blnPlayCallIsCurrent As Boolean)

        ' Build INSERT SQL statement
        Const strSQL As String = "INSERT INTO [pPlayCall] " & _
                                    "([PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]) " & _
                                 "VALUES " & _
                                    "(@PlayCallID, @PlayCallDescription, @PlayCallIsActive, @PlayCallIsCurrent)"

        ' A mismatch between scConnection and stTransaction is raised when the statement runs, and
        ' it is wrapped like any other error.
        Try
            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Insert: Error inserting record to table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

#End Region

#Region "Update Methods"

    ''' <summary>
    ''' Overwrites all three data columns of the row whose key matches. The affected-row count from
    ''' ExecuteNonQuery is ignored, so an unknown ID updates nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidPlayCallID As Guid, _
                             ByVal strPlayCallDescription As String, _
                             ByVal blnPlayCallIsActive As Boolean, _
                             ByVal blnPlayCallIsCurrent As Boolean)

        ' Build UPDATE SQL statement
        Const strSQL As String = "UPDATE [pPlayCall] SET " & _
                                    "[PlayCallDescription] = @PlayCallDescription, " & _
                                    "[PlayCallIsActive] = @PlayCallIsActive, " & _
                                    "[PlayCallIsCurrent] = @PlayCallIsCurrent " & _
                                 "WHERE [PlayCallID] = @PlayCallID"

        Try
            ' Database connection & command
            Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
                ' A new connection per call, so the update commits at once and is not part of any
                ' caller's transaction.
                cnDb.Open()
                Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)

                    ' Set command timeout to 5 seconds
                    cmdDb.CommandTimeout = 5

                    ' Add command parameters
                    cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                    cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                    cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                    cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                    ' Execute statement
                    cmdDb.ExecuteNonQuery()
                End Using

                ' Close the connection
                cnDb.Close()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Update: Error updating record in table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

    ''' <summary>
    ''' Partial update: only the columns named by the supplied parameters are set. Each parameter's
    ''' name with its '@' removed must match a pPlayCall column, and its Value becomes the new
    ''' value.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidPlayCallID As Guid, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Build list of fields
        Dim lstFields As New List(Of String)

        ' The name checks are inside the Try, so a bad name leaves as ApplicationException, with
        ' the check's own message nested after the "Error updating record" prefix.
        Try
            ' Add field to list
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name is pasted into the SQL text as a bracketed column. The leading '@' is
                ' required because the same string also serves as the placeholder name.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: a parameter "@PlayCallIsActive" with Value False adds
                ' "[PlayCallIsActive] = @PlayCallIsActive", giving "UPDATE [pPlayCall] SET
                ' [PlayCallIsActive] = @PlayCallIsActive WHERE [PlayCallID] = @PlayCallID". With
                ' no parameters the SET list is empty and the statement fails when executed.
                lstFields.Add("[" & spParam.ParameterName.TrimStart(New Char() {CType("@", Char)}) & "] = " & spParam.ParameterName)
            Next

            ' Build UPDATE SQL statement
            Dim strSQL As String = "UPDATE [pPlayCall] SET " & String.Join(", ", lstFields.ToArray) & " WHERE " & _
                                   "[PlayCallID] = @PlayCallID"

            ' Database connection & command
            Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
                cnDb.Open()
                Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)

                    ' Set command timeout to 5 seconds
                    cmdDb.CommandTimeout = 5

                    ' Add command parameters
                    cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                    ' The key parameter is added by this method, so callers pass only the columns
                    ' to change. The caller's own SqlParameter objects are put into this command's
                    ' collection.
                    cmdDb.Parameters.AddRange(aspParams)

                    ' Execute statement
                    cmdDb.ExecuteNonQuery()
                End Using

                ' Close the connection
                cnDb.Close()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Update: Error updating record in table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

    ''' <summary>
    ''' Full update on a connection the caller has opened and keeps owning. Like the other
    ''' overloads, it silently does nothing when no row has the given key.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal guidPlayCallID As Guid, _
                             ByVal strPlayCallDescription As String, _
                             ByVal blnPlayCallIsActive As Boolean, _
                             ByVal blnPlayCallIsCurrent As Boolean)

        ' Build UPDATE SQL statement
        Const strSQL As String = "UPDATE [pPlayCall] SET " & _
                                    "[PlayCallDescription] = @PlayCallDescription, " & _
                                    "[PlayCallIsActive] = @PlayCallIsActive, " & _
                                    "[PlayCallIsCurrent] = @PlayCallIsCurrent " & _
                                 "WHERE [PlayCallID] = @PlayCallID"

        ' Only the command is disposed. scConnection stays open for the caller.
        Try
            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Update: Error updating record in table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

    ''' <summary>
    ''' Partial update on a caller-owned open connection, building its SET list the same way as the
    ''' connection-owning overload.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal guidPlayCallID As Guid, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Build list of fields
        Dim lstFields As New List(Of String)

        Try
            ' Add field to list
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The '@' prefix is checked before any SQL is built, so a malformed name fails
                ' before anything is sent to the server.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' TrimStart removes only leading '@' characters, so "@PlayCallDescription" becomes
                ' the column [PlayCallDescription].
                lstFields.Add("[" & spParam.ParameterName.TrimStart(New Char() {CType("@", Char)}) & "] = " & spParam.ParameterName)
            Next

            ' Build UPDATE SQL statement
            Dim strSQL As String = "UPDATE [pPlayCall] SET " & String.Join(", ", lstFields.ToArray) & " WHERE " & _
                                   "[PlayCallID] = @PlayCallID"

            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                ' @PlayCallID is added first and the caller's parameters after it. Order does not
                ' matter here because SqlClient binds parameters by name.
                cmdDb.Parameters.AddRange(aspParams)

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Update: Error updating record in table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

    ''' <summary>
    ''' Full update inside the caller's transaction. The change is undone if the caller rolls back.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal guidPlayCallID As Guid, _
                             ByVal strPlayCallDescription As String, _
                             ByVal blnPlayCallIsActive As Boolean, _
                             ByVal blnPlayCallIsCurrent As Boolean)

        ' Build UPDATE SQL statement
        Const strSQL As String = "UPDATE [pPlayCall] SET " & _
                                    "[PlayCallDescription] = @PlayCallDescription, " & _
                                    "[PlayCallIsActive] = @PlayCallIsActive, " & _
                                    "[PlayCallIsCurrent] = @PlayCallIsCurrent " & _
                                 "WHERE [PlayCallID] = @PlayCallID"

        ' Errors here, including a timeout after 5 seconds, leave the transaction for the caller
        ' to commit or roll back. This method does neither.
        Try
            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                cmdDb.Parameters.Add("@PlayCallDescription", SqlDbType.NVarChar).Value = strPlayCallDescription
                cmdDb.Parameters.Add("@PlayCallIsActive", SqlDbType.Bit).Value = blnPlayCallIsActive
                cmdDb.Parameters.Add("@PlayCallIsCurrent", SqlDbType.Bit).Value = blnPlayCallIsCurrent

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Update: Error updating record in table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

    ''' <summary>
    ''' Partial update inside the caller's transaction. The parameter rules are the same as for the
    ''' other ParamArray Update overloads.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal guidPlayCallID As Guid, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Build list of fields
        Dim lstFields As New List(Of String)

        Try
            ' Add field to list
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The same '@' check as in the other partial updates. A failure surfaces as
                ' ApplicationException before the transaction has been used.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstFields.Add("[" & spParam.ParameterName.TrimStart(New Char() {CType("@", Char)}) & "] = " & spParam.ParameterName)
            Next

            ' Build UPDATE SQL statement
            Dim strSQL As String = "UPDATE [pPlayCall] SET " & String.Join(", ", lstFields.ToArray) & " WHERE " & _
                                   "[PlayCallID] = @PlayCallID"

            ' Database command
            Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout to 5 seconds
                cmdDb.CommandTimeout = 5

                ' Add command parameters
                cmdDb.Parameters.Add("@PlayCallID", SqlDbType.UniqueIdentifier).Value = guidPlayCallID
                ' The command carries both scConnection and stTransaction, so this update takes
                ' part in the caller's transaction.
                cmdDb.Parameters.AddRange(aspParams)

                ' Execute statement
                cmdDb.ExecuteNonQuery()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.Update: Error updating record in table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

    End Sub

#End Region

#Region "Get Methods"

    ''' <summary>
    ''' Reads the whole table without a filter and keeps only the first row, or returns Nothing when
    ''' the table is empty. With no ORDER BY, which row comes first is whatever order the server
    ''' returns.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrpPlayCall

        Dim drpData As clsDrpPlayCall = Nothing

        ' Build SELECT SQL statement
        Const strSQL As String = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"

        ' Every fetched row is loaded into memory before one is kept, so the cost grows with the
        ' table size.
        Try
            ' Database connection & command
            Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
                cnDb.Open()
                Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)

                    ' Set command timeout to 5 seconds
                    cmdDb.CommandTimeout = 5

                    ' Fill the data table in a using statement so that it will be disposed
                    Using adpDb As New SqlClient.SqlDataAdapter(cmdDb)
                        ' Loading into the typed table is what lets the first row be cast to
                        ' clsDrpPlayCall. If that cast fails, it is wrapped like any other error.
                        Using dtpData As New clsDtpPlayCall

                            ' Load data table
                            adpDb.Fill(dtpData)

                            ' Get first row
                            If dtpData.Rows.Count > 0 Then drpData = CType(dtpData.Rows(0), clsDrpPlayCall)

                        End Using
                    End Using
                End Using

                ' Close the connection
                cnDb.Close()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.GetDataRow: Error retrieving data from table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

        ' The row is returned after its table's Using block has ended. Disposing a DataTable does
        ' not clear its rows, so the values are still readable.
        Return drpData
    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal every supplied parameter's Value, combined with
    ''' AND, or Nothing when no row matches. Under the default ANSI_NULLS setting, a DBNull value
    ''' matches no rows.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpPlayCall

        Dim drpData As clsDrpPlayCall = Nothing

        Try
            ' Build a list of clauses
            Dim lstClauses As New List(Of String)

            ' Build SELECT SQL statement
            Dim strSQL As String = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"

            ' Add parameters to SQL
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Names must start with '@' here too, because each name is used both as a column
                ' name and as its placeholder.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes '@' from both ends of the name, not only the start as in the Update
                ' methods. "@PlayCallIsCurrent" gives the clause "[PlayCallIsCurrent] =
                ' @PlayCallIsCurrent".
                lstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & spParam.ParameterName)

            Next

            ' Now, add the list of clauses to the SQL String
            If lstClauses.Count > 0 Then
                ' Example: parameters @PlayCallIsActive=True and @PlayCallIsCurrent=True give "...
                ' FROM [pPlayCall] WHERE [PlayCallIsActive] = @PlayCallIsActive AND
                ' [PlayCallIsCurrent] = @PlayCallIsCurrent". With no parameters no WHERE is added
                ' and the query reads the whole table.
                strSQL = strSQL & " WHERE " & Join(lstClauses.ToArray, " AND ")
            End If

            ' Database connection & command
            Using cnDb As New SqlClient.SqlConnection(g_strConnectionString)
                cnDb.Open()
                Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)

                    ' Set command timeout to 5 seconds
                    cmdDb.CommandTimeout = 5

                    ' Add command parameters
                    cmdDb.Parameters.AddRange(aspParams)

                    ' Fill the data table in a using statement so that it will be disposed
                    Using adpDb As New SqlClient.SqlDataAdapter(cmdDb)
                        ' As in the unfiltered overload, all matching rows are fetched and only
                        ' the first is kept, so callers who filter on the key get the single row
                        ' for that key.
                        Using dtpData As New clsDtpPlayCall

                            ' Load data table
                            adpDb.Fill(dtpData)

                            ' Get first row
                            If dtpData.Rows.Count > 0 Then drpData = CType(dtpData.Rows(0), clsDrpPlayCall)
                        End Using
                    End Using
                End Using

                ' Close the connection
                cnDb.Close()
            End Using

        Catch thred As Threading.ThreadAbortException
            Throw
        Catch excDb As Exception
            Throw New ApplicationException("clsDbpPlayCall.GetDataRow: Error retrieving data from table ""pPlayCall"": " & excDb.Message, excDb)
        End Try

        ' Nothing means no row matched. Errors never return Nothing; they throw
        ' ApplicationException instead.
        Return drpData
    End Function

#End Region

End Class
