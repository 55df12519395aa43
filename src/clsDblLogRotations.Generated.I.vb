' Writes one log row to lLogRotations over its own connection and returns the key it created for
' that row. The GUID is made on the client before the command runs, so the caller gets the key
' without reading anything back. The server fills in the timestamp. Failures are rethrown wrapped,
' and thread aborts pass through unchanged.
Partial Friend NotInheritable Class clsDblLogRotations

    ''' <summary>
    ''' Opens and closes a connection from g_strConnectionString on every call, so the insert
    ''' commits by itself and is outside any transaction the caller holds. Delete, by contrast, runs
    ''' on the caller's connection and transaction. No value is returned on failure; the exception
    ''' propagates instead.
    ''' </summary>
    Friend Shared Function Insert(
            ByVal guidGameDayID As System.Guid,
            ByVal intLogClockTotal As Integer,
            ByVal intLogClockQuarter As Integer,
            ByVal intLogClockTimeout As Integer,
            ByVal intLogCurrentQuarter As Integer,
            ByVal guidRotationID As System.Guid,
            ByVal intLogRotationRow As Integer,
            ByVal intLogRotationCol As Integer,
            ByVal strLogRotationAction As String) As System.Guid
        'This function inserts a record to table "lLogRotations"
        '  and returns the guidLogID value.

        Try

            Dim strSQL As String                'String containing the SQL statement.
            Dim guidLogID As System.Guid        'Value of the "LogID" field for the current record.

            ' The column list and the VALUES list must stay in the same order. LogTimestamp takes
            ' CURRENT_TIMESTAMP on the server, so it has no parameter and its value comes from the
            ' database clock, not the caller's.
            strSQL = "INSERT INTO [lLogRotations] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction])" & _
                " VALUES (" & _
                "@LogID, " & _
                "CURRENT_TIMESTAMP, " & _
                "@GameDayID, " & _
                "@LogClockTotal, " & _
                "@LogClockQuarter, " & _
                "@LogClockTimeout, " & _
                "@LogCurrentQuarter, " & _
                "@RotationID, " & _
                "@LogRotationRow, " & _
                "@LogRotationCol, " & _
                "@LogRotationAction)"

            'Initialize the ID of the new record.
            guidLogID = Guid.NewGuid()

            'Create a new connection object.
            Using sqlConnection As New SqlClient.SqlConnection(g_strConnectionString)

                'Open the connection.
                sqlConnection.Open()

                'Create a new command object.
                Using sqlCommand As New SqlClient.SqlCommand(strSQL, sqlConnection)

                    'Add the command parameters.
                    sqlCommand.CommandTimeout = 1
                    ' Each parameter is given an explicit SQL type instead of one inferred from
                    ' the value, so the GUIDs go as uniqueidentifier and the integers as int. The
                    ' command timeout set just above is one second.
                    sqlCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
                    sqlCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    sqlCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
                    sqlCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
                    sqlCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
                    sqlCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
                    sqlCommand.Parameters.Add("@RotationID", SqlDbType.UniqueIdentifier).Value = guidRotationID
                    sqlCommand.Parameters.Add("@LogRotationRow", SqlDbType.Int).Value = intLogRotationRow
                    sqlCommand.Parameters.Add("@LogRotationCol", SqlDbType.Int).Value = intLogRotationCol
                    sqlCommand.Parameters.Add("@LogRotationAction", SqlDbType.VarChar).Value = strLogRotationAction

                    'Execute the non-query.
                    sqlCommand.ExecuteNonQuery()

                End Using

                'Close the connection.
                sqlConnection.Close()

            End Using

            'Return the new ID value.
            Insert = guidLogID

        Catch objException As System.Threading.ThreadAbortException
            Throw 'Do not process thread exceptions.
        Catch objException As System.Exception
            ' Any other failure, a timeout included, becomes an ApplicationException that names
            ' this method and the table and keeps the original as its inner exception.
            Throw New System.ApplicationException(
                "clsDblLogRotations.Insert: " &
                "Error inserting record to table ""lLogRotations"": " &
                objException.Message, objException)
        End Try

    End Function

End Class
