' Opens short-lived SQL Server connections to check connectivity, to run a list of upgrade
' statements in order, and to list user tables and each table's columns with their types. Each
' method opens its own connection from the given connection string and closes it before it
' returns. Every command gets a one-second timeout, so a statement that runs longer fails with a
' timeout exception.
Imports GameDay.modGlobals

Public Class clsDatabase

    ''' <summary>
    ''' Reports failure by returning the caught exception instead of throwing it, so callers test
    ''' the result against Nothing. An open failure, a bad connection string or a timeout on the
    ''' trivial SELECT 1 all come back as the exception object.
    ''' </summary>
    Friend Shared Function TestConnection(ByVal strConnectionString As String) As System.Exception

        Try
            Using iConnection As New SqlClient.SqlConnection(strConnectionString)
                iConnection.Open()
                Using iCommand As New SqlClient.SqlCommand("SELECT 1", iConnection)
                    iCommand.CommandTimeout = 1
                    iCommand.ExecuteNonQuery()
                End Using
                iConnection.Close()
            End Using
        Catch ex As Exception
            Return ex
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' Runs the statements on one connection in list order. They are not wrapped in a transaction,
    ''' so if one throws, the ones before it stay applied, the rest are skipped and the exception
    ''' reaches the caller. An empty list only opens and closes the connection.
    ''' </summary>
    Friend Shared Sub UpgradeDatabase(ByVal strConnectionString As String,
                                      ByVal lstCommands As List(Of String))

        Using iConnection As New SqlClient.SqlConnection(strConnectionString)
            iConnection.Open()
            For iLoop As Integer = 0 To lstCommands.Count - 1
                Using iCommand As New SqlClient.SqlCommand(lstCommands(iLoop), iConnection)
                    iCommand.CommandTimeout = 1
                    iCommand.ExecuteNonQuery()
                End Using
            Next
            iConnection.Close()
        End Using

    End Sub

    Private Shared Function GetTableList(ByVal strConnectionString As String) As List(Of String)

        ' The filter keeps only user tables. The reader takes column 0 of sys.tables, which is the
        ' table name.
        Const strSQL As String = "SELECT * FROM sys.tables WHERE type_desc = 'USER_TABLE'"
        Dim lReturn As New List(Of String)
        Dim strTable As String

        Using iConnection As New SqlClient.SqlConnection(strConnectionString)
            iConnection.Open()
            Using iCommand As New SqlClient.SqlCommand(strSQL, iConnection)
                iCommand.CommandTimeout = 1
                Using iReader As SqlClient.SqlDataReader = iCommand.ExecuteReader()
                    While iReader.Read()
                        strTable = iReader.GetString(0)
                        lReturn.Add(strTable)
                    End While
                    iReader.Close()
                End Using
            End Using
            iConnection.Close()
        End Using

        Return lReturn

    End Function

    Private Shared Function GetTableFields(ByVal strConnectionString As String, ByVal strTable As String) As List(Of String)

        ' The command text passes @table_name as the first argument of sp_columns. Each result row
        ' becomes "name type", for example "Id int".
        Dim strSQL As String = "exec sp_columns @table_name"
        Dim lReturn As New List(Of String)
        Dim strField As String

        Using iConnection As New SqlClient.SqlConnection(strConnectionString)
            iConnection.Open()
            Using iCommand As New SqlClient.SqlCommand(strSQL, iConnection)
                iCommand.CommandTimeout = 1
                iCommand.Parameters.AddWithValue("@table_name", strTable)
                Using iReader As SqlClient.SqlDataReader = iCommand.ExecuteReader()
                    While iReader.Read()
                        strField = iReader.GetString(iReader.GetOrdinal("COLUMN_NAME")) & " " & iReader.GetString(iReader.GetOrdinal("TYPE_NAME"))
                        lReturn.Add(strField)
                    End While
                    iReader.Close()
                End Using
            End Using
            iConnection.Close()
        End Using

        Return lReturn

    End Function

End Class
