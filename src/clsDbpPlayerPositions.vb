' Runs insert, update and single-row select statements against the pPlayerPositions table through
' SqlClient, with every query text either fixed or built from the names of caller-supplied
' SqlParameter objects. Most operations come in three forms: one opens its own connection from
' g_strConnectionString, one runs on a connection the caller already opened, and one also enlists
' the caller's SqlTransaction. Every method gives each command a 5-second timeout. Each one
' rethrows ThreadAbortException unchanged and wraps any other failure in an ApplicationException
' that names the method and the table. The getters fill a clsDtpPlayerPositions table and return
' only its first row, or Nothing.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpPlayerPositions

#Region " Inserts "

#Region " INSERT - No transaction "
    ''' <summary>
    ''' Insert a row into the pPlayerPositions table.
    ''' </summary>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Function Insert( _
                ByVal strPlayerPositionTitle As String) _
                As Guid
        ' Self-contained insert: opens its own connection, writes one row and returns the key it
        ' generated, so callers never supply or pre-check an id.
        Const _strSql As String = "INSERT INTO [pPlayerPositions] ([PlayerPositionID], [PlayerPositionTitle]) VALUES (@PlayerPositionID, @PlayerPositionTitle)"
        ' The key is created on the client before any database work, so the value returned is
        ' exactly the one written to PlayerPositionID.
        Dim _guidPlayerPositionID As Guid = Guid.NewGuid

        Try
            Using _scConnection As New SqlConnection(g_strConnectionString)
                _scConnection.Open()

                Using _cmCommand As New SqlCommand(_strSql, _scConnection)
                    ' CommandTimeout is in seconds, so a statement running longer than 5 seconds
                    ' raises a SqlException that the Catch below wraps.
                    _cmCommand.CommandTimeout = 5

                    _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = _guidPlayerPositionID
                    ' No size is given, so SqlClient sizes the NVarChar from the value. A Nothing
                    ' title is not turned into DBNull.Value, so SqlClient reports the parameter as
                    ' not supplied and the insert fails through the wrapping Catch.
                    _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                    _cmCommand.ExecuteNonQuery()
                End Using

                ' End Using would also close the connection through Dispose, and that is what
                ' releases it when ExecuteNonQuery throws and this line is skipped.
                _scConnection.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            ' Caught first so a thread abort keeps its own type instead of being wrapped as an
            ' ApplicationException by the general Catch below.
            Throw
        Catch ex As Exception
            ' The original exception stays as InnerException. A timeout would read
            ' "clsDbpPlayerPositions.Insert: Error inserting record to table "pPlayerPositions": "
            ' followed by the SqlException's own message.
            Throw New ApplicationException("clsDbpPlayerPositions.Insert: Error inserting record to table ""pPlayerPositions"": " & ex.Message, ex)
        End Try

        ' Reached only when ExecuteNonQuery returned without throwing, so a returned Guid always
        ' belongs to a row that was written.
        Return _guidPlayerPositionID
    End Function


    ''' <summary>
    ''' Insert a row into the pPlayerPositions table.
    ''' </summary>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Sub Insert( _
                ByVal guidPlayerPositionID As Guid, _
                ByVal strPlayerPositionTitle As String)
        ' Same statement as the overload above, but the caller chooses the key, so nothing is
        ' returned and the caller already knows the row's id.
        Const _strSql As String = "INSERT INTO [pPlayerPositions] ([PlayerPositionID], [PlayerPositionTitle]) VALUES (@PlayerPositionID, @PlayerPositionTitle)"


        Try
            Using _scConnection As New SqlConnection(g_strConnectionString)
                _scConnection.Open()

                Using _cmCommand As New SqlCommand(_strSql, _scConnection)
                    _cmCommand.CommandTimeout = 5

                    _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                    _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                    _cmCommand.ExecuteNonQuery()
                End Using

                _scConnection.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Insert: Error inserting record to table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region " INSERT - With connection "

    ''' <summary>
    ''' Insert a row into the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Function Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal strPlayerPositionTitle As String) _
                As Guid
        ' The caller owns scConnection: it must already be open, and this method neither opens nor
        ' closes it, so several calls can share one connection.
        Const _strSql As String = "INSERT INTO [pPlayerPositions] ([PlayerPositionID], [PlayerPositionTitle]) VALUES (@PlayerPositionID, @PlayerPositionTitle)"
        Dim _guidPlayerPositionID As Guid = Guid.NewGuid

        Try
            ' No transaction is attached. SqlClient refuses to run a command without one on a
            ' connection that has a pending local transaction, so use the transaction overloads in
            ' that case.
            Using _cmCommand As New SqlCommand(_strSql, scConnection)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = _guidPlayerPositionID
                _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Insert: Error inserting record to table ""pPlayerPositions"": " & ex.Message, ex)
        End Try

        ' The generated id is returned whether or not the caller later reuses the connection; the
        ' row exists as soon as ExecuteNonQuery succeeds.
        Return _guidPlayerPositionID
    End Function


    ''' <summary>
    ''' Insert a row into the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal guidPlayerPositionID As Guid, _
                ByVal strPlayerPositionTitle As String)
        ' Caller-keyed insert on a caller-owned open connection; nothing is opened, closed or
        ' returned here.
        Const _strSql As String = "INSERT INTO [pPlayerPositions] ([PlayerPositionID], [PlayerPositionTitle]) VALUES (@PlayerPositionID, @PlayerPositionTitle)"


        Try
            Using _cmCommand As New SqlCommand(_strSql, scConnection)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Insert: Error inserting record to table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region " INSERT - With transaction "

    ''' <summary>
    ''' Insert a row into the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to use.</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Function Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal strPlayerPositionTitle As String) _
                As Guid
        ' Transactional insert: the row becomes permanent only when the caller commits
        ' stTransaction, and a rollback discards it even though this method already returned the
        ' new id.
        Const _strSql As String = "INSERT INTO [pPlayerPositions] ([PlayerPositionID], [PlayerPositionTitle]) VALUES (@PlayerPositionID, @PlayerPositionTitle)"
        Dim _guidPlayerPositionID As Guid = Guid.NewGuid

        Try
            ' The transaction must belong to scConnection; SqlClient rejects the command when the
            ' two do not match.
            Using _cmCommand As New SqlCommand(_strSql, scConnection, stTransaction)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = _guidPlayerPositionID
                _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Insert: Error inserting record to table ""pPlayerPositions"": " & ex.Message, ex)
        End Try

        Return _guidPlayerPositionID
    End Function


    ''' <summary>
    ''' Insert a row into the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to use.</param>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidPlayerPositionID As Guid, _
                ByVal strPlayerPositionTitle As String)
        ' Caller-keyed variant of the transactional insert; commit and rollback remain the
        ' caller's responsibility.
        Const _strSql As String = "INSERT INTO [pPlayerPositions] ([PlayerPositionID], [PlayerPositionTitle]) VALUES (@PlayerPositionID, @PlayerPositionTitle)"


        Try
            Using _cmCommand As New SqlCommand(_strSql, scConnection, stTransaction)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Insert: Error inserting record to table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#End Region

#Region " Updates "

#Region " UPDATE - No transaction "

    ''' <summary>
    ''' Update a row in the pPlayerPositions table.
    ''' </summary>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Sub Update( _
                ByVal guidPlayerPositionID As Guid, _
                ByVal strPlayerPositionTitle As String)
        ' Overwrites only the title of the row with the given id. If no row has that id, zero rows
        ' are affected and no error is raised, because ExecuteNonQuery's row count is ignored.
        Const _strSql As String = "UPDATE [pPlayerPositions] SET [PlayerPositionTitle] = @PlayerPositionTitle WHERE [PlayerPositionID] = @PlayerPositionID"

        Try
            Using _scConnection As New SqlConnection(g_strConnectionString)
                _scConnection.Open()

                Using _cmCommand As New SqlCommand(_strSql, _scConnection)
                    _cmCommand.CommandTimeout = 5

                    ' The id travels as a parameter in the WHERE clause, so the key itself is
                    ' never changed by this statement.
                    _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                    _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                    _cmCommand.ExecuteNonQuery()
                End Using

                _scConnection.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Update: Error updating record in table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Update a row in the pPlayerPositions table.
    ''' </summary>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    Friend Shared Sub Update( _
                ByVal guidPlayerPositionID As Guid, _
                ByVal ParamArray aspParams() As SqlParameter)
        ' Builds the SET list from the caller's parameter names, so any subset of columns can be
        ' updated. Each parameter name, without its '@', must equal a column name of
        ' pPlayerPositions.
        Dim _lstrParams As New List(Of String)

        Try
            For Each _spParam As SqlParameter In aspParams
                ' This check runs inside the Try, so its exception is rewrapped by the Catch
                ' below. A parameter named "Title" produces "clsDbpPlayerPositions.Update: Error
                ' updating record in table "pPlayerPositions": Parameter name missing leading '@'.
                ' Parameter: Title".
                If Not _spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _spParam.ParameterName)
                End If

                ' TrimStart removes only leading '@' characters, so "@PlayerPositionTitle" becomes
                ' "[PlayerPositionTitle] = @PlayerPositionTitle".
                _lstrParams.Add("[" & _spParam.ParameterName.TrimStart("@"c) & "] = " & _spParam.ParameterName)
            Next

            ' Two parameters @A and @B give "UPDATE [pPlayerPositions] SET [A] = @A, [B] = @B
            ' WHERE [PlayerPositionID] = @PlayerPositionID". With an empty array the SET list is
            ' empty, so the server rejects the statement and the error arrives wrapped.
            Dim _strSql As String = "UPDATE [pPlayerPositions] SET " & String.Join(", ", _lstrParams.ToArray) & " WHERE [PlayerPositionID] = @PlayerPositionID"

            Using _scConnection As New SqlConnection(g_strConnectionString)
                _scConnection.Open()

                Using _cmCommand As New SqlCommand(_strSql, _scConnection)
                    _cmCommand.CommandTimeout = 5

                    ' The key parameter is added by this method, so the caller's array supplies
                    ' only the columns to set.
                    _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                    ' AddRange places the caller's own SqlParameter objects in this command's
                    ' collection. SqlClient lets a parameter belong to only one collection, so
                    ' pass new instances on each call.
                    _cmCommand.Parameters.AddRange(aspParams)

                    _cmCommand.ExecuteNonQuery()
                End Using

                _scConnection.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Update: Error updating record in table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region " UPDATE - With connection "

    ''' <summary>
    ''' Update a row in the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal guidPlayerPositionID As Guid, _
                ByVal strPlayerPositionTitle As String)
        ' Fixed-title update on a caller-owned open connection; a missing id again affects zero
        ' rows without error.
        Const _strSql As String = "UPDATE [pPlayerPositions] SET [PlayerPositionTitle] = @PlayerPositionTitle WHERE [PlayerPositionID] = @PlayerPositionID"

        Try
            ' No transaction is attached, so this overload cannot run while the connection has a
            ' pending local transaction.
            Using _cmCommand As New SqlCommand(_strSql, scConnection)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Update: Error updating record in table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Update a row in the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal guidPlayerPositionID As Guid, _
                ByVal ParamArray aspParams() As SqlParameter)
        ' Column-list update on a caller-owned connection. The SQL is built the same way as in the
        ' self-connecting overload, with the same '@' rule and column-name rule.
        Dim _lstrParams As New List(Of String)

        Try
            For Each _spParam As SqlParameter In aspParams
                If Not _spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _spParam.ParameterName)
                End If

                _lstrParams.Add("[" & _spParam.ParameterName.TrimStart("@"c) & "] = " & _spParam.ParameterName)
            Next

            ' The statement has the same shape as in the self-connecting version. Only the
            ' connection source differs, so changes to the SQL must be copied across all three
            ' dynamic update overloads.
            Dim _strSql As String = "UPDATE [pPlayerPositions] SET " & String.Join(", ", _lstrParams.ToArray) & " WHERE [PlayerPositionID] = @PlayerPositionID"

            Using _cmCommand As New SqlCommand(_strSql, scConnection)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                ' The caller's parameter objects join this command's collection, so they must not
                ' be reused for another command.
                _cmCommand.Parameters.AddRange(aspParams)

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Update: Error updating record in table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region " UPDATE - With transaction "

    ''' <summary>
    ''' Update a row in the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to use.</param>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    ''' <param name="strPlayerPositionTitle">pPlayerPositions.PlayerPositionTitle: Title</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidPlayerPositionID As Guid, _
                ByVal strPlayerPositionTitle As String)
        ' Transactional title update: the change is visible to other connections only after the
        ' caller commits stTransaction, subject to the server's isolation level.
        Const _strSql As String = "UPDATE [pPlayerPositions] SET [PlayerPositionTitle] = @PlayerPositionTitle WHERE [PlayerPositionID] = @PlayerPositionID"

        Try
            ' Passing stTransaction binds the command to it, which SqlClient requires while that
            ' transaction is open on scConnection.
            Using _cmCommand As New SqlCommand(_strSql, scConnection, stTransaction)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                _cmCommand.Parameters.Add("@PlayerPositionTitle", SqlDbType.NVarChar).Value = strPlayerPositionTitle

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Update: Error updating record in table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Update a row in the pPlayerPositions table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to use.</param>
    ''' <param name="guidPlayerPositionID">pPlayerPositions.PlayerPositionID: ID</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidPlayerPositionID As Guid, _
                ByVal ParamArray aspParams() As SqlParameter)
        ' Transactional column-list update. A bad parameter name throws before any SQL runs,
        ' leaving the caller's transaction untouched, though the caller still decides whether to
        ' roll back.
        Dim _lstrParams As New List(Of String)

        Try
            For Each _spParam As SqlParameter In aspParams
                If Not _spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _spParam.ParameterName)
                End If

                _lstrParams.Add("[" & _spParam.ParameterName.TrimStart("@"c) & "] = " & _spParam.ParameterName)
            Next

            Dim _strSql As String = "UPDATE [pPlayerPositions] SET " & String.Join(", ", _lstrParams.ToArray) & " WHERE [PlayerPositionID] = @PlayerPositionID"

            ' The command joins the caller's transaction, so a later rollback undoes this update
            ' together with the caller's other work.
            Using _cmCommand As New SqlCommand(_strSql, scConnection, stTransaction)
                _cmCommand.CommandTimeout = 5

                _cmCommand.Parameters.Add("@PlayerPositionID", SqlDbType.UniqueIdentifier).Value = guidPlayerPositionID
                _cmCommand.Parameters.AddRange(aspParams)

                _cmCommand.ExecuteNonQuery()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.Update: Error updating record in table ""pPlayerPositions"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#End Region

#Region " Getters "

#Region " GET - No where clause "

    ''' <summary>
    ''' Get a single data row using no filter.
    ''' </summary>
    Friend Shared Function GetDataRow() _
                As clsDrpPlayerPositions
        ' Returns the first row of an unfiltered, unordered select, so which row comes back
        ' depends on the server's return order. Returns Nothing when the table is empty.
        Dim _drResult As clsDrpPlayerPositions = Nothing
        Const _strSql As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

        Try
            Using _scConnection As New SqlConnection(g_strConnectionString)
                _scConnection.Open()

                Using _cmCommand As New SqlCommand(_strSql, _scConnection)
                    _cmCommand.CommandTimeout = 5

                    Using _daAdapter As New SqlDataAdapter(_cmCommand)
                        Using _dstResult As New clsDtpPlayerPositions
                            ' The connection is already open, so Fill leaves it open. All matching
                            ' rows are read even though only the first is kept.
                            _daAdapter.Fill(_dstResult)

                            If _dstResult.Rows.Count > 0 Then
                                ' DirectCast succeeds because clsDtpPlayerPositions holds rows of
                                ' type clsDrpPlayerPositions. The row is returned after the
                                ' table's Using block has ended.
                                _drResult = DirectCast(_dstResult.Rows(0), clsDrpPlayerPositions)
                            End If

                        End Using
                    End Using
                End Using

                _scConnection.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)
        End Try

        ' Nothing means no row was found; every failure arrives as an exception instead.
        Return _drResult
    End Function

#End Region


#Region " GET - With where clause "

    ''' <summary>
    ''' Gets a single data row using the specified filter.
    ''' </summary>
    Friend Shared Function GetDataRow( _
                ByVal ParamArray aspParams() As SqlParameter) _
                As clsDrpPlayerPositions
        ' Equality filter built from the parameters: each parameter's name without the '@' is
        ' compared with its value, and all conditions must hold.
        Dim _drResult As clsDrpPlayerPositions = Nothing

        Try
            Dim _lstrParams As New List(Of String)
            For Each _spParam As SqlParameter In aspParams
                If Not _spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _spParam.ParameterName)
                End If

                ' Trim strips '@' from both ends of the name to form the column, so
                ' "@PlayerPositionTitle" becomes "[PlayerPositionTitle] = @PlayerPositionTitle".
                _lstrParams.Add("[" & _spParam.ParameterName.Trim("@"c) & "] = " & _spParam.ParameterName)
            Next

            Dim _strSql As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            ' With no parameters no WHERE clause is added, so this behaves like the parameterless
            ' GetDataRow and returns the first row of the whole table.
            If _lstrParams.Count > 0 Then
                ' Join joins the conditions with " AND ", so @A and @B give "WHERE [A] = @A AND
                ' [B] = @B". A row must match every parameter.
                _strSql &= " WHERE " & Join(_lstrParams.ToArray, " AND ")
            End If

            Using _scConnection As New SqlConnection(g_strConnectionString)
                _scConnection.Open()

                Using _cmCommand As New SqlCommand(_strSql, _scConnection)
                    _cmCommand.CommandTimeout = 5
                    ' The parameters are added after the SQL is built, and their names must match
                    ' the placeholders produced above.
                    _cmCommand.Parameters.AddRange(aspParams)

                    Using _daAdapter As New SqlDataAdapter(_cmCommand)
                        Using _dstResult As New clsDtpPlayerPositions
                            _daAdapter.Fill(_dstResult)

                            If _dstResult.Rows.Count > 0 Then
                                ' When several rows match, only the first is returned and the rest
                                ' are dropped; nothing reports the extra matches.
                                _drResult = DirectCast(_dstResult.Rows(0), clsDrpPlayerPositions)
                            End If

                        End Using
                    End Using
                End Using

                _scConnection.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)
        End Try

        ' Nothing when no row satisfies all the conditions.
        Return _drResult
    End Function


    ''' <summary>
    ''' Gets a single data row using the specified filter.
    ''' Supports LIKE on string parameters.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
                ByVal ParamArray aspParams() As SqlParameter) _
                As clsDrpPlayerPositions
        ' Same filter builder as GetDataRow, except that parameters holding strings are compared
        ' with LIKE, so the caller supplies any % or _ wildcards inside the value.
        Dim _drResult As clsDrpPlayerPositions = Nothing

        Try
            Dim _lstrParams As New List(Of String)
            For Each _spParam As SqlParameter In aspParams
                If Not _spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _spParam.ParameterName)
                End If

                ' The choice depends on the runtime type of Value. A String value "Goal%" gives
                ' "[PlayerPositionTitle] LIKE @PlayerPositionTitle" and matches titles starting
                ' with Goal, while a Guid value or Nothing falls through to "=".
                If TypeOf _spParam.Value Is String Then
                    _lstrParams.Add("[" & _spParam.ParameterName.Trim("@"c) & "] LIKE " & _spParam.ParameterName)
                Else
                    _lstrParams.Add("[" & _spParam.ParameterName.Trim("@"c) & "] = " & _spParam.ParameterName)
                End If
            Next

            Dim _strSql As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            If _lstrParams.Count > 0 Then
                ' String and non-string conditions are combined with " AND ", so a LIKE on the
                ' title plus an equality on the id must both hold.
                _strSql &= " WHERE " & Join(_lstrParams.ToArray, " AND ")
            End If

            Using _scConnection As New SqlConnection(g_strConnectionString)
                _scConnection.Open()

                Using _cmCommand As New SqlCommand(_strSql, _scConnection)
                    _cmCommand.CommandTimeout = 5
                    ' The same '@' and reuse rules apply: each name must start with '@', and each
                    ' SqlParameter object can join only this one command.
                    _cmCommand.Parameters.AddRange(aspParams)

                    Using _daAdapter As New SqlDataAdapter(_cmCommand)
                        Using _dstResult As New clsDtpPlayerPositions
                            _daAdapter.Fill(_dstResult)

                            If _dstResult.Rows.Count > 0 Then
                                ' Rows matched by LIKE come back in no fixed order, so with
                                ' several matches the first one returned is not predictable.
                                _drResult = DirectCast(_dstResult.Rows(0), clsDrpPlayerPositions)
                            End If

                        End Using
                    End Using
                End Using

                _scConnection.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)
        End Try

        ' Nothing when no row satisfies the LIKE and equality conditions together.
        Return _drResult
    End Function

#End Region

#End Region

End Class
