Imports System.Data.SqlClient
Imports GameDay.modGlobals

Partial Friend NotInheritable Class clsDblLogRotations


    '''<summary>Create and insert a new record to the table "lLogRotations", returning the unique 
    '''identifier added for the record.</summary>
    Friend Shared Function Insert(ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String) As Guid

        Dim strSQL As String
        Dim guidID As Guid

        Try
            strSQL = "INSERT INTO [lLogRotations] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction]) VALUES (@LogID, @LogTimestamp, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @RotationID, @LogRotationRow, @LogRotationCol, @LogRotationAction)"
            ' The key is made here, before any database work, so the caller gets it without
            ' reading it back. It is returned only if the insert succeeds.
            guidID = Guid.NewGuid()

            'Open the connection to the database in this using block
            '===
            Using dbConnection As New SqlConnection(g_strConnectionString)

                dbConnection.Open()

                'Initialize the command object in this using block
                '===
                Using dbCommand As New SqlCommand(strSQL, dbConnection)

                    'Set the command CommandTimeout
                    dbCommand.CommandTimeout = 5


                    'Add each of the parameters and set the values
                    '===
                    dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidID
                    ' The value is sent as datetime2, so it is not rounded to datetime's 3.33 ms
                    ' steps on the way in. The column's own type decides what precision is stored.
                    dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                    dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                    dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                    dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                    dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                    dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                    dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                    dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                    ' No size is set, so SqlClient takes the size from the string's length. A
                    ' Nothing string is not sent as NULL: SqlClient treats a parameter whose Value
                    ' is Nothing as not supplied, and the server rejects the command.
                    dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                    dbCommand.ExecuteNonQuery()

                End Using

                ' If ExecuteNonQuery throws, this line is skipped. The connection is still closed
                ' when End Using disposes it.
                dbConnection.Close()

            End Using

            ' This is reached only after ExecuteNonQuery returns. A failed insert throws instead,
            ' so no key is ever handed out for a row that was not written.
            Return guidID

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not wrapped and reported as a database
            ' error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, so SqlException details such as
            ' the error number stay available to the caller.
            Throw New ApplicationException("clsDblLogRotations.Insert: Error inserting record to table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    '''<summary>Create and insert a new record to the table "lLogRotations" using a unique identifier 
    '''provided by the calling code.</summary>
    Friend Shared Sub Insert(ByVal guidLogID As Guid, ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String)

        Dim strSQL As String

        Try
            ' The caller chooses LogID here. Only the table's constraints decide whether a LogID
            ' that is already in use is rejected; this code does not check it.
            strSQL = "INSERT INTO [lLogRotations] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction]) VALUES (@LogID, @LogTimestamp, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @RotationID, @LogRotationRow, @LogRotationCol, @LogRotationAction)"

            'Open the connection to the database in this using block
            '===
            Using dbConnection As New SqlConnection(g_strConnectionString)

                dbConnection.Open()

                'Initialize the command object in this using block
                '===
                Using dbCommand As New SqlCommand(strSQL, dbConnection)

                    'Set the command CommandTimeout
                    dbCommand.CommandTimeout = 5


                    'Add each of the parameters and set the values
                    '===
                    dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                    dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                    dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                    dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                    dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                    dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                    dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                    dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                    dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                    dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                    ' Any failure, including the 5 second command timeout, reaches the caller as
                    ' ApplicationException.
                    dbCommand.ExecuteNonQuery()

                End Using

                dbConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Insert: Error inserting record to table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    '''<summary>Create and insert a new record to the table "lLogRotations" using an open database 
    '''connection, returning the unique identifier added for the record.</summary>
    '''<param name="scConnection">An open database connection to use when executing the database operation.</param>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String) As Guid

        Dim strSQL As String
        Dim guidID As Guid

        Try
            strSQL = "INSERT INTO [lLogRotations] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction]) VALUES (@LogID, @LogTimestamp, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @RotationID, @LogRotationRow, @LogRotationCol, @LogRotationAction)"
            ' The key is generated before the command runs and is returned only if the insert
            ' succeeds.
            guidID = Guid.NewGuid()


            'Initialize the command object in this using block
            '===
            Using dbCommand As New SqlCommand(strSQL, scConnection)

                'Set the command CommandTimeout
                dbCommand.CommandTimeout = 5


                'Add each of the parameters and set the values
                '===
                dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidID
                dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                ' scConnection is used as given. It is never opened or closed here, so it must
                ' already be open and the caller must dispose it. No transaction is attached, so
                ' if the connection has a pending local transaction, SqlClient refuses to run the
                ' command.
                dbCommand.ExecuteNonQuery()

            End Using

            Return guidID

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Insert: Error inserting record to table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    '''<summary>Create and insert a new record to the table "lLogRotations" using an open database 
    '''connection and a unique identifier provided by the calling code.</summary>
    '''<param name="scConnection">An open database connection to use when executing the database operation.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidLogID As Guid, ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String)

        Dim strSQL As String

        Try
            ' The caller supplies LogID, as in the overload that opens its own connection.
            ' scConnection must already be open and stays open afterwards.
            strSQL = "INSERT INTO [lLogRotations] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction]) VALUES (@LogID, @LogTimestamp, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @RotationID, @LogRotationRow, @LogRotationCol, @LogRotationAction)"


            'Initialize the command object in this using block
            '===
            Using dbCommand As New SqlCommand(strSQL, scConnection)

                'Set the command CommandTimeout
                dbCommand.CommandTimeout = 5


                'Add each of the parameters and set the values
                '===
                dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                ' If the connection has a pending local transaction, SqlClient refuses to run this
                ' command, because no transaction is attached. Use the overload that takes
                ' stTransaction instead.
                dbCommand.ExecuteNonQuery()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Insert: Error inserting record to table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    '''<summary>Create and insert a new record to the table "lLogRotations" using an open database 
    '''connection and an open database transaction, returning the unique identifier added for the 
    '''record.</summary>
    '''<param name="scConnection">An open database connection to use when executing the database operation.</param>
    '''<param name="stTransaction">An open database transaction to use when executing the database operation.</param>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String) As Guid

        Dim strSQL As String
        Dim guidID As Guid

        Try
            strSQL = "INSERT INTO [lLogRotations] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction]) VALUES (@LogID, @LogTimestamp, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @RotationID, @LogRotationRow, @LogRotationCol, @LogRotationAction)"
            ' The key exists before the transaction commits. If the caller rolls back, the
            ' returned key names no row.
            guidID = Guid.NewGuid()


            'Initialize the command object in this using block
            '===
            Using dbCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                'Set the command CommandTimeout
                dbCommand.CommandTimeout = 5


                'Add each of the parameters and set the values
                '===
                dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidID
                dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                ' The row is written inside stTransaction, and nothing is committed here.
                ' stTransaction must belong to scConnection, or SqlClient throws before the insert
                ' runs.
                dbCommand.ExecuteNonQuery()

            End Using

            ' The row is visible to other connections only after the caller commits. Until then it
            ' stays under the transaction's locks.
            Return guidID

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Insert: Error inserting record to table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    '''<summary>Create and insert a new record to the table "lLogRotations" using an open database 
    '''connection, an open database transaction, and a unique identifier provided by the calling 
    '''code.</summary>
    '''<param name="scConnection">An open database connection to use when executing the database operation.</param>
    '''<param name="stTransaction">An open database transaction to use when executing the database operation.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLogID As Guid, ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String)

        Dim strSQL As String

        Try
            ' The caller supplies LogID. Committing or rolling back stTransaction is left to the
            ' caller.
            strSQL = "INSERT INTO [lLogRotations] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction]) VALUES (@LogID, @LogTimestamp, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @RotationID, @LogRotationRow, @LogRotationCol, @LogRotationAction)"


            'Initialize the command object in this using block
            '===
            Using dbCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                'Set the command CommandTimeout
                dbCommand.CommandTimeout = 5


                'Add each of the parameters and set the values
                '===
                dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                ' stTransaction must belong to scConnection. A rollback by the caller removes this
                ' row.
                dbCommand.ExecuteNonQuery()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Insert: Error inserting record to table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    '''<summary>Update a record in the table "lLogRotations".</summary>
    Friend Shared Sub Update(ByVal guidLogID As Guid, ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String)

        Dim strSQL As String

        Try
            ' Every column except LogID is overwritten, so callers must pass the current values of
            ' fields they do not mean to change. LogID itself is never changed.
            strSQL = "UPDATE [lLogRotations] SET [LogTimestamp] = @LogTimestamp, [GameDayID] = @GameDayID, [LogClockTotal] = @LogClockTotal, [LogClockQuarter] = @LogClockQuarter, [LogClockTimeout] = @LogClockTimeout, [LogCurrentQuarter] = @LogCurrentQuarter, [RotationID] = @RotationID, [LogRotationRow] = @LogRotationRow, [LogRotationCol] = @LogRotationCol, [LogRotationAction] = @LogRotationAction WHERE [LogID] = @LogID"


            'Open the connection to the database in this using block
            '===
            Using dbConnection As New SqlConnection(g_strConnectionString)

                dbConnection.Open()

                'Initialize the command object in this using block
                '===
                Using dbCommand As New SqlCommand(strSQL, dbConnection)

                    'Set the command CommandTimeout
                    dbCommand.CommandTimeout = 5


                    'Add each of the parameters and set the values
                    '===
                    dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                    dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                    dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                    dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                    dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                    dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                    dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                    dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                    dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                    dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                    ' The affected-row count is ignored. A LogID that matches no row changes
                    ' nothing and raises no error.
                    dbCommand.ExecuteNonQuery()

                End Using

                dbConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Update: Error updating record in table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    '''<summary>Update a record in the table "lLogRotations" using a dynamic parameter 
    '''list.</summary>
    '''<param name="aspParams">A dynamic list of the table fields and their corresponding values to use when 
    '''updating the record.</param>
    Friend Shared Sub Update(ByVal guidLogID As Guid, ByVal ParamArray aspParams() As SqlParameter)

        ' The parameters are turned into the SET list, so the set of columns changed is whatever
        ' the caller passes.
        Dim aspUpdateFields As New Generic.List(Of String)
        Dim strSQL As String

        Try

            'Add the fields for each of the parameters to the update fields list
            '===
            For Each spCurParam As SqlParameter In aspParams

                ' This check runs inside the Try, so the error is wrapped again as a
                ' "clsDblLogRotations.Update" ApplicationException. It fails before any connection
                ' is opened.
                If Not spCurParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurParam.ParameterName)
                End If
                ' The parameter name without its leading "@" is used as the column name. For
                ' example, "@LogClockTotal" gives "[LogClockTotal] = @LogClockTotal", so each name
                ' must match a column exactly.
                aspUpdateFields.Add("[" & spCurParam.ParameterName.TrimStart("@"c) & "] = " & spCurParam.ParameterName)
            Next

            ' If aspParams is empty, the SET list is empty and the server rejects the statement.
            ' That error reaches the caller as ApplicationException.
            strSQL = "UPDATE [lLogRotations] SET " & String.Join(", ", aspUpdateFields.ToArray()) & " WHERE [LogID] = @LogID"


            'Open the connection to the database in this using block
            '===
            Using dbConnection As New SqlConnection(g_strConnectionString)

                dbConnection.Open()

                'Initialize the command object in this using block
                '===
                Using dbCommand As New SqlCommand(strSQL, dbConnection)

                    'Set the command CommandTimeout
                    dbCommand.CommandTimeout = 5


                    'Add each of the parameters and set the values
                    '===
                    dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                    ' @LogID is already added for the key, so aspParams must not contain it. A
                    ' SqlParameter can belong to only one command's collection, so callers must
                    ' pass new SqlParameter objects on each call rather than reusing ones from an
                    ' earlier call.
                    dbCommand.Parameters.AddRange(aspParams)

                    ' The affected-row count is ignored, so an unknown LogID updates nothing
                    ' without an error.
                    dbCommand.ExecuteNonQuery()

                End Using

                dbConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Update: Error updating record in table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    '''<summary>Update a record in the table "lLogRotations" using an open database 
    '''connection.</summary>
    '''<param name="scConnection">An open database connection to use when executing the database operation.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidLogID As Guid, ByVal dtLogTimestamp As DateTime, ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidRotationID As Guid, ByVal intLogRotationRow As Integer, ByVal intLogRotationCol As Integer, ByVal strLogRotationAction As String)

        Dim strSQL As String

        Try
            ' Every column except LogID is overwritten. scConnection must be open and is left
            ' open.
            strSQL = "UPDATE [lLogRotations] SET [LogTimestamp] = @LogTimestamp, [GameDayID] = @GameDayID, [LogClockTotal] = @LogClockTotal, [LogClockQuarter] = @LogClockQuarter, [LogClockTimeout] = @LogClockTimeout, [LogCurrentQuarter] = @LogCurrentQuarter, [RotationID] = @RotationID, [LogRotationRow] = @LogRotationRow, [LogRotationCol] = @LogRotationCol, [LogRotationAction] = @LogRotationAction WHERE [LogID] = @LogID"


            'Initialize the command object in this using block
            '===
            Using dbCommand As New SqlCommand(strSQL, scConnection)

                'Set the command CommandTimeout
                dbCommand.CommandTimeout = 5


                'Add each of the parameters and set the values
                '===
                dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                dbCommand.Parameters.Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
                dbCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                dbCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                dbCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                dbCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                dbCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                dbCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                dbCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                dbCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                dbCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                ' The affected-row count is ignored, so a missing LogID changes nothing without an
                ' error. If the connection has a pending local transaction, this command is
                ' refused because none is attached.
                dbCommand.ExecuteNonQuery()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Update: Error updating record in table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

    '''<summary>Update a record in the table "lLogRotations" using an open database connection,  and 
    '''a dynamic parameter list.</summary>
    '''<param name="scConnection">An open database connection to use when executing the database operation.</param>
    '''<param name="aspParams">A dynamic list of the table fields and their corresponding values to use when 
    '''updating the record.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidLogID As Guid, ByVal ParamArray aspParams() As SqlParameter)

        Dim aspUpdateFields As New Generic.List(Of String)
        Dim strSQL As String

        Try

            'Add the fields for each of the parameters to the update fields list
            '===
            For Each spCurParam As SqlParameter In aspParams

                ' This check fails before anything is sent to the server. Its message is wrapped
                ' again by the catch below.
                If Not spCurParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurParam.ParameterName)
                End If
                ' For example, "@LogRotationAction" becomes "[LogRotationAction] =
                ' @LogRotationAction".
                aspUpdateFields.Add("[" & spCurParam.ParameterName.TrimStart("@"c) & "] = " & spCurParam.ParameterName)
            Next

            ' With no parameters the SET list is empty, and the server rejects the statement.
            strSQL = "UPDATE [lLogRotations] SET " & String.Join(", ", aspUpdateFields.ToArray()) & " WHERE [LogID] = @LogID"


            'Initialize the command object in this using block
            '===
            Using dbCommand As New SqlCommand(strSQL, scConnection)

                'Set the command CommandTimeout
                dbCommand.CommandTimeout = 5


                'Add each of the parameters and set the values
                '===
                dbCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                ' aspParams must not contain @LogID, and each SqlParameter must be new to this
                ' call, since a parameter already held by another command's collection cannot be
                ' added here.
                dbCommand.Parameters.AddRange(aspParams)

                ' scConnection is not closed here. A LogID that matches no row changes nothing and
                ' raises no error.
                dbCommand.ExecuteNonQuery()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.Update: Error updating record in table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Sub

End Class
