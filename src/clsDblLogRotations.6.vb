Partial Friend NotInheritable Class clsDblLogRotations

    ''' <summary>
    ''' Runs inside the caller's connection and transaction, so the caller opens, commits or rolls
    ''' back. A LogID with no matching record deletes nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLogID As System.Guid)
        'This procedure deletes a record from table "lLogRotations".

        Try

            Dim strSQL As String            'String containing the SQL statement.

            strSQL = "DELETE FROM [lLogRotations]" & _
                " WHERE [LogID] = @LogID"

            'Create a new command using the connection and transaction objects.
            Using sqlCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                'Add the command parameters.
                sqlCommand.CommandTimeout = 5
                sqlCommand.Parameters.AddWithValue("@LogID", guidLogID)

                'Execute the non-query.
                sqlCommand.ExecuteNonQuery()

            End Using

        Catch objException As System.Threading.ThreadAbortException
            ' Rethrown unchanged so thread aborts are never wrapped in ApplicationException.
            Throw 'Do not process thread exceptions.
        Catch objException As System.Exception
            Throw New System.ApplicationException(
                "clsDblLogRotations.Delete: Error deleting data from table ""lLogRotations"": " & _
                objException.Message, objException)
        End Try

    End Sub

End Class
