' Shared routines read and write the ScreenHide table, whose rows hold an EndPoint string and a
' Hidden bit, through SqlClient. Each write comes in three forms. One opens and closes its own
' connection from modGlobals.g_strConnectionString. One runs on a caller's open connection. One
' also enlists in the caller's transaction. The ParamArray overloads build the SET or WHERE list
' from SqlParameter names, where the name minus its '@' is the column. Reads fill a
' clsDtScreenHide and return either the whole table or its first row as clsDrScreenHide, and every
' failure except ThreadAbortException is rewrapped as ApplicationException naming the method and
' table.
Option Explicit On
Option Strict On
Partial Friend NotInheritable Class clsDbScreenHide

    ''' <summary>
    ''' Self-contained insert: opens a fresh connection, writes one row and releases the connection,
    ''' so it cannot take part in a caller's transaction.
    ''' </summary>
    Friend Shared Sub Insert(ByVal strEndPoint As String, ByVal blnHidden As Boolean)
        Try
            Dim strSql As String = "INSERT INTO [ScreenHide] ([EndPoint], [Hidden]) VALUES (@EndPoint, @Hidden)"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                ' The connection must be open before ExecuteNonQuery; the command does not open it
                ' by itself.
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' Every command in this class uses a five-second timeout; a statement that
                    ' runs longer raises a SqlException, which the Catch below rewraps.
                    cmdCommand.CommandTimeout = 5
                    ' Values travel as parameters rather than being spliced into the SQL text; a
                    ' Nothing strEndPoint leaves @EndPoint without a value, so the server rejects
                    ' the statement and the failure arrives as ApplicationException.
                    cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                    cmdCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                    cmdCommand.ExecuteNonQuery()
                End Using
                ' Disposal at End Using also closes the connection, so it is still released when
                ' an exception skips this line.
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ThreadAbortException is passed on unwrapped so callers and the runtime still see a
            ' thread abort and not an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other error is rewrapped with the method and table in the message; the original
            ' exception stays reachable as InnerException.
            Throw New ApplicationException("clsDbScreenHide.Insert: Error inserting record to table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The connection must already be open and stays owned by the caller; this method neither opens
    ''' nor closes it, so many calls can share one connection.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal strEndPoint As String, ByVal blnHidden As Boolean)
        Try
            Dim strSql As String = "INSERT INTO [ScreenHide] ([EndPoint], [Hidden]) VALUES (@EndPoint, @Hidden)"
            Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                cmdCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                cmdCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Insert: Error inserting record to table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The command is enlisted in stTransaction, which must belong to scConnection; the caller
    ''' commits or rolls back, and only a commit makes the inserted row lasting.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal strEndPoint As String, ByVal blnHidden As Boolean)
        Try
            Dim strSql As String = "INSERT INTO [ScreenHide] ([EndPoint], [Hidden]) VALUES (@EndPoint, @Hidden)"
            Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                cmdCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                cmdCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Insert: Error inserting record to table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Sets Hidden on every row whose EndPoint matches; when no row matches, zero rows change,
    ''' nothing reports it and no row is inserted, so new endpoints need Insert.
    ''' </summary>
    Friend Shared Sub Update(ByVal strEndPoint As String, ByVal blnHidden As Boolean)
        Try
            Dim strSql As String = "UPDATE [ScreenHide] SET [Hidden] = @Hidden" _
                    & " WHERE [EndPoint] = @EndPoint"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                    cmdCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                    ' The affected-row count returned here is discarded, so callers cannot tell an
                    ' update from a miss.
                    cmdCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Update: Error updating record in table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update(ByVal strEndPoint As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Try
            Dim lstFields As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Names are checked before any connection opens; this ApplicationException is
                ' caught by the outer Catch and wrapped a second time.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart drops every leading '@', so "@@Hidden" becomes "[Hidden] = @@Hidden";
                ' the bracketed column and the parameter name can differ that way.
                lstFields.Add("[" & spParam.ParameterName.TrimStart(CType("@", Char)) & "] = " & spParam.ParameterName)
            Next

            ' With an empty aspParams the SET list is empty, the server rejects the statement, and
            ' the caller receives an ApplicationException.
            Dim strSql As String = "UPDATE [ScreenHide] SET " & String.Join(", ", lstFields.ToArray) _
                & " WHERE [EndPoint] = @EndPoint"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    ' @EndPoint is added first; a caller parameter with the same name would
                    ' declare it twice and the command fails.
                    cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                    ' AddRange attaches the caller's own SqlParameter objects; one instance can
                    ' belong to only one parameter collection, so the same objects should not be
                    ' handed to another command while this one holds them.
                    cmdCommand.Parameters.AddRange(aspParams)

                    cmdCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Update: Error updating record in table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Same Hidden update as the private-connection form, but on the caller's already-open
    ''' connection, which is left open.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal strEndPoint As String, ByVal blnHidden As Boolean)
        Try
            Dim strSql As String = "UPDATE [ScreenHide] SET [Hidden] = @Hidden" _
                    & " WHERE [EndPoint] = @EndPoint"
            Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                cmdCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                cmdCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Update: Error updating record in table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal strEndPoint As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Try
            Dim lstFields As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstFields.Add("[" & spParam.ParameterName.TrimStart(CType("@", Char)) & "] = " & spParam.ParameterName)
            Next

            Dim strSql As String = "UPDATE [ScreenHide] SET " & String.Join(", ", lstFields.ToArray) _
                & " WHERE [EndPoint] = @EndPoint"
            Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                cmdCommand.Parameters.AddRange(aspParams)

                cmdCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Update: Error updating record in table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hidden update run inside stTransaction on its own connection; the change is undone if the
    ''' caller rolls back.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal strEndPoint As String, ByVal blnHidden As Boolean)
        Try
            Dim strSql As String = "UPDATE [ScreenHide] SET [Hidden] = @Hidden" _
                    & " WHERE [EndPoint] = @EndPoint"
            Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                cmdCommand.Parameters.Add("@Hidden", SqlDbType.Bit).Value = blnHidden

                cmdCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Update: Error updating record in table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Generic column update inside the caller's transaction; combining several calls in one
    ''' transaction makes them succeed or fail together.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal strEndPoint As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Try
            Dim lstFields As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstFields.Add("[" & spParam.ParameterName.TrimStart(CType("@", Char)) & "] = " & spParam.ParameterName)
            Next

            Dim strSql As String = "UPDATE [ScreenHide] SET " & String.Join(", ", lstFields.ToArray) _
                & " WHERE [EndPoint] = @EndPoint"
            Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.Add("@EndPoint", SqlDbType.VarChar).Value = strEndPoint
                ' Caller parameters are added after @EndPoint, as in the other generic overloads.
                cmdCommand.Parameters.AddRange(aspParams)

                cmdCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.Update: Error updating record in table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole table with no WHERE or ORDER BY and keeps only the first row, so which row
    ''' comes back is not fixed when several exist; an empty table yields Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrScreenHide
        Dim drReply As clsDrScreenHide = Nothing
        Try
            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtTable As New clsDtScreenHide
                            daAdapter.Fill(dtTable)
                            ' Only row 0 is kept; any further rows are discarded with the table.
                            If dtTable.Rows.Count > 0 Then drReply = CType(dtTable.Rows(0), clsDrScreenHide)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
        Return drReply
    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrScreenHide
        Dim drReply As clsDrScreenHide = Nothing
        Try
            Dim lstWheres As New List(Of String)
            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, while Update uses TrimStart, so a
                ' name with a trailing '@' maps to a different column text here.
                lstWheres.Add("[" & spParam.ParameterName.Trim(CType("@", Char)) & "] = " & spParam.ParameterName)
            Next
            ' The WHERE clause is appended only when at least one parameter was given, which
            ' avoids a dangling " WHERE ".
            If lstWheres.Count > 0 Then strSql &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtTable As New clsDtScreenHide
                            daAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then drReply = CType(dtTable.Rows(0), clsDrScreenHide)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
        Return drReply
    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrScreenHide
        Dim drReply As clsDrScreenHide = Nothing
        Try
            Dim lstWheres As New List(Of String)
            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value at call time; a DBNull or non-string
                ' value falls to plain equality.
                If TypeOf spParam.Value Is String Then
                    ' Without wildcards LIKE behaves like equality except that '_', '%' and '[' in
                    ' the value still act as pattern characters.
                    lstWheres.Add("[" & spParam.ParameterName.Trim(CType("@", Char)) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim(CType("@", Char)) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWheres.Count > 0 Then strSql &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtTable As New clsDtScreenHide
                            daAdapter.Fill(dtTable)
                            ' The first matching row is returned; the lack of ORDER BY leaves the
                            ' choice among several matches to the server.
                            If dtTable.Rows.Count > 0 Then drReply = CType(dtTable.Rows(0), clsDrScreenHide)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
        Return drReply
    End Function


    Friend Shared Function GetDataRow(ByVal strEndPoint As String) As clsDrScreenHide
        Dim drReply As clsDrScreenHide = Nothing
        Try
            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]" _
                & " WHERE [EndPoint] = @EndPoint"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    cmdCommand.Parameters.AddWithValue("@EndPoint", strEndPoint)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtTable As New clsDtScreenHide
                            daAdapter.Fill(dtTable)
                            ' When no row has that EndPoint the result stays Nothing, so callers
                            ' must check for it before reading fields.
                            If dtTable.Rows.Count > 0 Then drReply = CType(dtTable.Rows(0), clsDrScreenHide)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
        Return drReply
    End Function

    ''' <summary>
    ''' Returns every row in server order; an empty table gives an empty clsDtScreenHide rather than
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtScreenHide
        Dim datReply As clsDtScreenHide
        Try
            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        ' The table is created outside any Using, so it survives the adapter's
                        ' disposal and belongs to the caller.
                        datReply = New clsDtScreenHide
                        daAdapter.Fill(datReply)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
        Return datReply
    End Function


    ''' <summary>
    ''' Like GetDataTable but with an ORDER BY taken from the caller; because ORDER BY cannot be
    ''' parameterized, the text is screened before being spliced into the SQL.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtScreenHide
        Dim datReply As clsDtScreenHide
        Try
            ' The pattern allows only EndPoint or Hidden, optionally in brackets, each with
            ' optional ASC or DESC, separated by commas and case-insensitive: "[Hidden] DESC,
            ' endpoint" passes, while an empty string or any other column fails.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, _
                    "^\s*\[?(EndPoint|Hidden)\]?(\s+(ASC|DESC))?(\s*,\s*\[?(EndPoint|Hidden)\]?(\s+(ASC|DESC))?)*\s*$", _
                    Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' This ArgumentException is raised inside the Try, so callers receive it as the
                ' InnerException of an ApplicationException.
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            ' Only text that matched the pattern above reaches this concatenation.
            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] ORDER BY " & strOrderBy
            Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdCommand.CommandTimeout = 5
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        datReply = New clsDtScreenHide
                        ' Filling an empty table with the sorted rows, the result keeps the
                        ' server's ORDER BY sequence.
                        daAdapter.Fill(datReply)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " _
                                           & ex.Message, ex)
        End Try
        Return datReply
    End Function

End Class
