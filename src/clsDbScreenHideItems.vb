Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbScreenHideItems

    ''' <summary>
    ''' Inserts a new record into the ScreenHideItems table.
    ''' </summary>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <returns>The ItemID value of the inserted record.</returns>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method creates its own SQL connection and transaction and is not part of an enclosing scope transaction.</remarks>
    Friend Shared Function Insert(ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean) As System.Guid

        ' No explicit transaction is opened. The single INSERT commits by itself once it succeeds,
        ' so a later failure in the caller leaves this row in place. Any failure below, including
        ' the 5 second command timeout, reaches the caller as ApplicationException.
        Try

            ' set up command text
            Const cstrCmd As String = "INSERT INTO [ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) " & _
                            "VALUES (@ItemID, @TemplateID, @EndPoint, @Hidden)"

            ' save Primary Key values
            Dim guidItemID As System.Guid = System.Guid.NewGuid()

            ' get a connection to the database
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)

                ' open the connection
                scConnection.Open()

                ' create the command object
                Using scCommand As New SqlCommand(cstrCmd, scConnection)

                    ' set up a 5 second timeout period in case the insert is locked
                    scCommand.CommandTimeout = 5

                    ' set the parameter values
                    scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                    scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                    ' VarChar with no size takes its length from the value. Characters outside the
                    ' column's code page are changed by the server. A Nothing strEndPoint leaves
                    ' @EndPoint without a value, and SQL Server rejects that as a parameter not
                    ' supplied, so this path cannot store NULL.
                    scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                    ' The Boolean is sent as bit 1 or 0.
                    scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                    ' Insert the record to the database
                    scCommand.ExecuteNonQuery()

                End Using

                ' Using also closes the connection. This call covers only the normal path, and an
                ' exception that skips it still releases the connection.
                scConnection.Close()

            End Using

            ' The key was made on the client before the insert, so the caller gets it without
            ' reading it back. It is returned only after ExecuteNonQuery has succeeded.
            Return guidItemID

        Catch ex As System.Threading.ThreadAbortException

            ' Rethrown unchanged so a thread abort keeps its own type and is not wrapped as
            ' ApplicationException.
            Throw

        Catch ex As Exception
            ' The message names the method and table and appends the inner message. The original
            ' exception stays as InnerException with its stack trace.
            Throw New System.ApplicationException("clsDbScreenHideItems.Insert: Error inserting record to table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Inserts a new record into the ScreenHideItems table.
    ''' </summary>
    ''' <param name="guidItemID">Primary key to assign to the new record.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method creates its own SQL connection and transaction and is not part of an enclosing scope transaction.</remarks>
    Friend Shared Sub Insert(ByVal guidItemID As System.Guid, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean)

        ' Same as the key-generating overload, except ItemID comes from the caller, who is
        ' responsible for its uniqueness. The key is saved only if this returns without an
        ' exception.
        Try

            ' set up command text
            Const cstrCmd As String = "INSERT INTO [ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) " & _
                            "VALUES (@ItemID, @TemplateID, @EndPoint, @Hidden)"

            ' get a connection to the database
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)

                ' open the connection
                scConnection.Open()

                ' create the command object
                Using scCommand As New SqlCommand(cstrCmd, scConnection)

                    ' set up a 5 second timeout period in case the insert is locked
                    scCommand.CommandTimeout = 5

                    ' set the parameter values
                    scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                    scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                    ' The same VarChar and Nothing rules apply as in the overload above.
                    scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                    scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                    ' Insert the record to the database
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Insert: Error inserting record to table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new record into the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <returns>The ItemID value of the inserted record.</returns>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method requires that its caller maintain the connection object and make use of transaction 
    ''' objects as needed as it does not participate in an enclosing scope transaction.</remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean) As System.Guid

        ' scConnection must already be open. It is neither opened nor closed here and stays open
        ' after a failure. If it has a pending SqlTransaction, ADO.NET rejects a command without
        ' that transaction, so callers inside a transaction need the overload that takes
        ' stTransaction.
        Try

            ' set up command text
            Const cstrCmd As String = "INSERT INTO [ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) " & _
                            "VALUES (@ItemID, @TemplateID, @EndPoint, @Hidden)"

            ' save Primary Key values
            Dim guidItemID As System.Guid = System.Guid.NewGuid()

            ' create the command object
            Using scCommand As New SqlCommand(cstrCmd, scConnection)

                ' set up a 5 second timeout period in case the insert is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                ' Insert the record to the database
                scCommand.ExecuteNonQuery()

            End Using

            ' Returned only after the insert succeeded on the caller's connection. No transaction
            ' is attached, so the row commits by itself.
            Return guidItemID

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Insert: Error inserting record to table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Inserts a new record into the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="guidItemID">Primary key to assign to the new record.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method requires that its caller maintain the connection object and make use of transaction 
    ''' objects as needed as it does not participate in an enclosing scope transaction.</remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemID As System.Guid, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean)

        ' Caller-supplied key on the caller's open connection. The same pending-transaction rule
        ' applies as in the overload above.
        Try

            ' set up command text
            Const cstrCmd As String = "INSERT INTO [ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) " & _
                            "VALUES (@ItemID, @TemplateID, @EndPoint, @Hidden)"

            ' create the command object
            Using scCommand As New SqlCommand(cstrCmd, scConnection)

                ' set up a 5 second timeout period in case the insert is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                ' Insert the record to the database
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Insert: Error inserting record to table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new record into the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="stTransaction">Transaction object to register this action with.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <returns>The ItemID value of the inserted record.</returns>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method participates in an enclosing scope transaction.</remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean) As System.Guid

        ' stTransaction must belong to scConnection, because SqlCommand refuses a transaction from
        ' another connection. The row lasts only once the caller commits. A rollback removes it
        ' even though its key was already returned.
        Try

            ' set up command text
            Const cstrCmd As String = "INSERT INTO [ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) " & _
                            "VALUES (@ItemID, @TemplateID, @EndPoint, @Hidden)"

            ' save Primary Key values
            Dim guidItemID As System.Guid = System.Guid.NewGuid()

            ' create the command object
            Using scCommand As New SqlCommand(cstrCmd, scConnection, stTransaction)

                ' set up a 5 second timeout period in case the insert is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                ' Insert the record to the database
                scCommand.ExecuteNonQuery()

            End Using

            ' Until the caller commits, this key names a row that other connections may not see
            ' and that a rollback removes.
            Return guidItemID

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Insert: Error inserting record to table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Inserts a new record into the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="stTransaction">Transaction object to register this action with.</param>
    ''' <param name="guidItemID">Primary key to assign to the new record.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method participates in an enclosing scope transaction.</remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidItemID As System.Guid, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean)

        ' Caller-supplied key inside the caller's transaction. stTransaction must belong to
        ' scConnection, and the row lasts only after commit.
        Try

            ' set up command text
            Const cstrCmd As String = "INSERT INTO [ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) " & _
                            "VALUES (@ItemID, @TemplateID, @EndPoint, @Hidden)"

            ' create the command object
            Using scCommand As New SqlCommand(cstrCmd, scConnection, stTransaction)

                ' set up a 5 second timeout period in case the insert is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                ' Insert the record to the database
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Insert: Error inserting record to table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a specified record within the ScreenHideItems table.
    ''' </summary>
    ''' <param name="guidItemID">Primary key value of the record to update.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method creates its own SQL connection and transaction and is not part of an enclosing scope transaction.</remarks>
    Friend Shared Sub Update(ByVal guidItemID As System.Guid, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean)

        ' The row is matched only by ItemID. A key that matches no row changes nothing and raises
        ' no error, because the affected-row count is not checked. All three columns are
        ' overwritten, so callers pass the current value of any field they mean to keep.
        Try

            ' set up command text
            Const cstrCmd As String = "UPDATE [ScreenHideItems] " & _
                "SET [TemplateID] = @TemplateID, [EndPoint] = @EndPoint, [Hidden] = @Hidden " & _
                "WHERE [ItemID] = @ItemID"

            ' get a connection to the database
            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(g_strConnectionString)

                ' open the connection
                scConnection.Open()

                ' create the command object
                Using scCommand As New SqlClient.SqlCommand(cstrCmd, scConnection)

                    ' set up a 5 second timeout period in case the update is locked
                    scCommand.CommandTimeout = 5

                    ' set the parameter values
                    scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                    scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                    ' The same VarChar and Nothing rules apply as in Insert.
                    scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                    scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                    ' Update the record to the database
                    scCommand.ExecuteNonQuery()

                End Using

                ' Using also closes the connection when an exception skips this line.
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Update: Error updating record in table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a specified record within the ScreenHideItems table.
    ''' </summary>
    ''' <param name="guidItemID">Primary key value of the record to update.</param>
    ''' <param name="aspParams">Array of SqlParameter objects that contains the field criteria for the update.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method creates its own SQL connection and transaction and is not part of an enclosing scope transaction.</remarks>
    Friend Shared Sub Update(ByVal guidItemID As System.Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Holds one "[Column] = @Column" fragment per parameter, joined with commas in the SET
        ' clause.
        Dim alngSets As New List(Of String)

        Try

            ' create command text
            For Each spParam As SqlClient.SqlParameter In aspParams

                ' Each name must match a real column. This check throws inside the Try, so the
                ' caller gets it wrapped again with the Update error prefix and the original as
                ' InnerException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The column name comes from the parameter name, so a parameter named "@EndPoint"
                ' becomes "[EndPoint] = @EndPoint". TrimStart removes every leading '@', so
                ' "@@Hidden" also maps to [Hidden]. Only names go into the SQL text, and values
                ' stay parameters.
                alngSets.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With an empty aspParams the SET list is empty, so the server rejects the statement
            ' and the caller gets ApplicationException. With two parameters the text reads "UPDATE
            ' [ScreenHideItems] SET [TemplateID] = @TemplateID, [Hidden] = @Hidden WHERE [ItemID]
            ' = @ItemID".
            Dim strCmd As String = "UPDATE [ScreenHideItems] SET " & String.Join(", ", alngSets.ToArray) & " WHERE [ItemID] = @ItemID"

            ' get a connection to the database
            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(g_strConnectionString)

                ' open the connection
                scConnection.Open()

                ' create the command object
                Using scCommand As New SqlClient.SqlCommand(strCmd, scConnection)

                    ' set up a 5 second timeout period in case the update is locked
                    scCommand.CommandTimeout = 5

                    ' set the parameter values
                    scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                    ' AddRange hands the caller's SqlParameter objects to this command's
                    ' collection. ADO.NET refuses a parameter that already belongs to another
                    ' collection, and names must be unique within the command. @ItemID is already
                    ' taken by the key.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Update the record to the database
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Update: Error updating record in table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a specified record within the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="guidItemID">Primary key value of the record to update.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method requires that its caller maintain the connection object and make use of transaction 
    ''' objects as needed as it does not participate in an enclosing scope transaction.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemID As System.Guid, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean)

        ' scConnection must already be open and is left open. A pending transaction on it makes
        ' ADO.NET reject this command, so use the stTransaction overload then. A key that matches
        ' no row raises no error.
        Try

            ' set up command text
            Const cstrCmd As String = "UPDATE [ScreenHideItems] " & _
                "SET [TemplateID] = @TemplateID, [EndPoint] = @EndPoint, [Hidden] = @Hidden " & _
                "WHERE [ItemID] = @ItemID"

            ' create the command object
            Using scCommand As New SqlClient.SqlCommand(cstrCmd, scConnection)

                ' set up a 5 second timeout period in case the update is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                ' Update the record to the database
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Update: Error updating record in table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a specified record within the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="guidItemID">Primary key value of the record to update.</param>
    ''' <param name="aspParams">Array of SqlParameter objects that contains the field criteria for the update.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method requires that its caller maintain the connection object and make use of transaction 
    ''' objects as needed as it does not participate in an enclosing scope transaction.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemID As System.Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim alngSets As New List(Of String)

        ' Builds the same SET list as the own-connection overload. An empty aspParams fails on the
        ' server, and a name without '@' fails before anything is sent.
        Try

            ' create command text
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                alngSets.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' Only columns named by aspParams change, and other columns keep their stored values.
            Dim strCmd As String = "UPDATE [ScreenHideItems] SET " & String.Join(", ", alngSets.ToArray) & " WHERE [ItemID] = @ItemID"

            ' create the command object
            Using scCommand As New SqlClient.SqlCommand(strCmd, scConnection)

                ' set up a 5 second timeout period in case the update is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                ' The same parameter-ownership and unique-name rules apply as in the
                ' own-connection overload.
                scCommand.Parameters.AddRange(aspParams)

                ' Update the record to the database
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Update: Error updating record in table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a specified record within the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="stTransaction">Transaction object to register this action with.</param>
    ''' <param name="guidItemID">Primary key value of the record to update.</param>
    ''' <param name="guidTemplateID">Value for the TemplateID field.</param>
    ''' <param name="strEndPoint">Value for the EndPoint field.</param>
    ''' <param name="blnHidden">Value for the Hidden field.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method participates in an enclosing scope transaction.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidItemID As System.Guid, ByVal guidTemplateID As System.Guid, ByVal strEndPoint As String, ByVal blnHidden As Boolean)

        ' stTransaction must belong to scConnection. The change is visible elsewhere only after
        ' commit and is undone by rollback.
        Try

            ' set up command text
            Const cstrCmd As String = "UPDATE [ScreenHideItems] " & _
                "SET [TemplateID] = @TemplateID, [EndPoint] = @EndPoint, [Hidden] = @Hidden " & _
                "WHERE [ItemID] = @ItemID"

            ' create the command object
            Using scCommand As New SqlClient.SqlCommand(cstrCmd, scConnection, stTransaction)

                ' set up a 5 second timeout period in case the update is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                scCommand.Parameters.Add("@TemplateID", SqlDbType.UniqueIdentifier).Value = guidTemplateID
                scCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                scCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                ' Update the record to the database
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Update: Error updating record in table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a specified record within the ScreenHideItems table.
    ''' </summary>
    ''' <param name="scConnection">Connection object to use when performing this action.</param>
    ''' <param name="stTransaction">Transaction object to register this action with.</param>
    ''' <param name="guidItemID">Primary key value of the record to update.</param>
    ''' <param name="aspParams">Array of SqlParameter objects that contains the field criteria for the update.</param>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method participates in an enclosing scope transaction.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidItemID As System.Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim alngSets As New List(Of String)

        ' Same SET-list rules as the other ParamArray overloads, with the command joined to the
        ' caller's transaction.
        Try

            ' create command text
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                alngSets.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            Dim strCmd As String = "UPDATE [ScreenHideItems] SET " & String.Join(", ", alngSets.ToArray) & " WHERE [ItemID] = @ItemID"

            ' create the command object
            Using scCommand As New SqlClient.SqlCommand(strCmd, scConnection, stTransaction)

                ' set up a 5 second timeout period in case the update is locked
                scCommand.CommandTimeout = 5

                ' set the parameter values
                scCommand.Parameters.Add("@ItemID", SqlDbType.UniqueIdentifier).Value = guidItemID
                ' The caller's SqlParameter objects become owned by this command's collection.
                scCommand.Parameters.AddRange(aspParams)

                ' Update the record to the database
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.Update: Error updating record in table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Retrieves the first record from the ScreenHideItems table and returns it as a clsDrScreenHideItems object.
    ''' </summary>
    ''' <returns>A clsDrScreenHideItems object.</returns>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method creates its own SQL connection and is not part of an enclosing scope transaction.</remarks>
    Friend Shared Function GetDataRow() As clsDrScreenHideItems

        ' Stays Nothing when the table is empty, so callers must check for Nothing.
        GetDataRow = Nothing

        ' The read runs on its own connection with no transaction, so it does not see uncommitted
        ' work on another connection's transaction.
        Try

            ' set up command text
            Const cstrCmd As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            ' get a connection to the database
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)

                ' open the connection
                scConnection.Open()

                ' set up the command object used to cycle through the records
                Using scCommand As New SqlCommand(cstrCmd, scConnection)

                    ' set up a 5 second timeout period in case the query is locked
                    scCommand.CommandTimeout = 5

                    ' create a data adapter to fill the datatable
                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                        ' create a datatable to load from the database
                        Using dtTable As New clsDtScreenHideItems()

                            ' fill the datatable with results from the query
                            sdaAdapter.Fill(dtTable)

                            ' get the first record from the table
                            If dtTable.Rows.Count > 0 Then
                                ' With no WHERE and no ORDER BY, SQL Server does not define which
                                ' row comes first. Fill still reads the whole table into memory,
                                ' and only Rows(0) is kept. The assignment needs the table's rows
                                ' to be clsDrScreenHideItems, and any other row type fails the
                                ' cast and is reported as a retrieval error.
                                GetDataRow = dtTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Retrieves the first record from the ScreenHideItems table and returns it as a clsDrScreenHideItems object.
    ''' </summary>
    ''' <param name="aspParams">Array of SqlParameter objects that contains the field criteria for the select.</param>
    ''' <returns>A clsDrScreenHideItems object.</returns>
    ''' <exception cref="System.ApplicationException"></exception>
    ''' <remarks>This method creates its own SQL connection and is not part of an enclosing scope transaction.</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrScreenHideItems

        ' Stays Nothing when no row matches the criteria.
        GetDataRow = Nothing

        Try
            ' Holds one "[Column] = @Column" fragment per parameter, joined with AND.
            Dim alngCriteria As New List(Of String)

            ' create command text
            Dim strCmd As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each spParam As SqlClient.SqlParameter In aspParams

                ' A name without '@' throws before any connection opens and reaches the caller
                ' wrapped with the GetDataRow prefix.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim removes '@' from both ends, unlike TrimStart in Update. So "@Hidden@" maps
                ' to [Hidden] while the parameter keeps its full name. "@TemplateID" gives
                ' "[TemplateID] = @TemplateID".
                alngCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If alngCriteria.Count > 0 Then
                ' No parameters means no WHERE, and the call then behaves like the parameterless
                ' overload. Two parameters give "WHERE [TemplateID] = @TemplateID AND [Hidden] =
                ' @Hidden". Only equality is used, so under the default ANSI_NULLS setting a
                ' DBNull value matches no row.
                strCmd = strCmd & " WHERE " & Join(alngCriteria.ToArray, " AND ")
            End If

            ' get a connection to the database
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)

                ' open the connection
                scConnection.Open()

                ' set up the command object used to cycle through the records
                Using scCommand As New SqlCommand(strCmd, scConnection)

                    ' set up a 5 second timeout period in case the query is locked
                    scCommand.CommandTimeout = 5
                    ' Same ownership rule as in Update: a SqlParameter already in another
                    ' command's collection is refused.
                    scCommand.Parameters.AddRange(aspParams)

                    ' create a data adapter to fill the datatable
                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                        ' create a datatable to load from the database
                        Using dtTable As New clsDtScreenHideItems()

                            ' fill the datatable with results from the query
                            sdaAdapter.Fill(dtTable)

                            ' get the first record from the table
                            If dtTable.Rows.Count > 0 Then
                                ' Without an ORDER BY, the first of several matching rows is not
                                ' defined.
                                GetDataRow = dtTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Using also closes the connection when an exception skips this line.
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

End Class
