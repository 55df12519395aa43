Partial Friend NotInheritable Class clsDbpClubs

#Region " Database Population Classes for Table: pClubs "

#Region " Insert Method #1.1 - Insert overload with connection as string and inserted GUID as return value "
    ''' <summary>
    ''' This Insert Method uses connection strings for database access. The inserted GUID is returned.
    ''' </summary>
    ''' <param name="strClubName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubNickName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubLocation">Pass a value of type System.String for this parameter.</param>
    ''' <param name="intClubColor1">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor2">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor3">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor4">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor5">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="abytClubGuernsey">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="abytClubLogo">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="blnClubActive">Pass a value of type System.Boolean for this parameter.</param>
    ''' <returns>This member returns a value of type System.Guid</returns>
    Friend Shared Function Insert(ByVal strClubName As System.String, _
                                  ByVal strClubNickName As System.String, _
                                  ByVal strClubLocation As System.String, _
                                  ByVal intClubColor1 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor2 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor3 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor4 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor5 As System.Nullable(Of System.Int32), _
                                  ByVal abytClubGuernsey As Byte(), _
                                  ByVal abytClubLogo As Byte(), _
                                  ByVal blnClubActive As System.Boolean) As System.Guid

        ' This overload opens, uses and disposes its own connection built from
        ' g_strConnectionString, so the caller needs no open connection. The new ClubID is
        ' returned only when the row was written, since every failure leaves by an exception.
        Dim strSQLInsert As String
        Dim guidClubID As Guid

        Try

            ' The same statement text is repeated in all six overloads, so a column added or
            ' renamed here has to be changed in each one, together with its parameter. Parameters
            ' bind by name, so the order of the Add calls below need not follow the VALUES list,
            ' but every @name used here must be added exactly once.
            strSQLInsert = "INSERT INTO [pClubs] " & _
                           "([ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], " & _
                           "[ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], " & _
                           "[ClubLogo], [ClubActive]) " & _
                           "VALUES (@ClubID, @ClubName, @ClubNickName, @ClubLocation, @ClubColor1, " & _
                           "@ClubColor2, @ClubColor3, @ClubColor4, @ClubColor5, @ClubGuernsey, " & _
                           "@ClubLogo, @ClubActive)"

            ' The key is made on the client before the insert, so no identity or OUTPUT read-back
            ' is needed to learn it.
            guidClubID = System.Guid.NewGuid

            Using sqlConnection As New SqlClient.SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlClient.SqlCommand(strSQLInsert, sqlConnection)
                    ' The five seconds cover the whole statement, including sending both image
                    ' values. A large jersey or logo on a slow link can exceed it, and the timeout
                    ' surfaces as the wrapped ApplicationException below.
                    sqlCommand.CommandTimeout = 5 'in seconds

                    sqlCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                    ' A string of Nothing is not turned into DBNull, unlike the colours and
                    ' images. SqlClient treats a parameter whose Value is Nothing as not supplied,
                    ' so the insert fails. An empty string is stored as an empty string, not NULL.
                    ' No size is set, so SqlClient takes it from the length of the value and any
                    ' length limit is left to the column.
                    sqlCommand.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
                    sqlCommand.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
                    sqlCommand.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation

                    ' An empty Nullable boxes to Nothing, which SqlClient would treat as a missing
                    ' parameter, so DBNull.Value is needed to store NULL. The five colours are
                    ' handled separately, so any one of them can be NULL whatever the others hold.
                    If Not intClubColor1.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
                    End If

                    If Not intClubColor2.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
                    End If

                    If Not intClubColor3.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
                    End If

                    If Not intClubColor4.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
                    End If

                    If Not intClubColor5.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
                    End If

                    ' Only Nothing becomes NULL. A zero-length array is not Nothing, so it is
                    ' stored as an empty value rather than NULL.
                    If abytClubGuernsey Is Nothing Then
                        sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
                    End If

                    If abytClubLogo Is Nothing Then
                        sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
                    End If

                    ' True is stored as 1 and False as 0.
                    sqlCommand.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive

                    sqlCommand.ExecuteNonQuery()
                End Using
                ' Disposal at End Using closes the connection as well. It is therefore released
                ' even when ExecuteNonQuery throws and this line is never reached.
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is passed on unwrapped. This Catch has to stay above the
            ' general one: clauses are tried in order, and the System.Exception clause would
            ' otherwise catch it and wrap it.
            Throw
        Catch Ex As System.Exception
            ' Every other failure reaches the caller as ApplicationException, including a
            ' SqlException for a timeout, a constraint violation or an unsupplied parameter. The
            ' original is kept as InnerException, so callers that test SQL error numbers must look
            ' there.
            Throw New ApplicationException("clsDbpClubs.Insert: Error inserting record to table ""pClubs"": " & Ex.Message, Ex)
        End Try

        ' This is reached only after ExecuteNonQuery returns without error. On failure no key is
        ' returned at all.
        Return guidClubID

    End Function
#End Region

#Region " Insert Method #1.2 - Insert overload with connection as string and inserted GUID as input parameter "
    ''' <summary>
    ''' This Insert Method uses connection strings for database access. The inserted GUID is an input parameter.
    ''' </summary>
    ''' <param name="guidClubID">Pass a value of type System.Guid for this parameter.</param>
    ''' <param name="strClubName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubNickName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubLocation">Pass a value of type System.String for this parameter.</param>
    ''' <param name="intClubColor1">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor2">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor3">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor4">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor5">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="abytClubGuernsey">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="abytClubLogo">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="blnClubActive">Pass a value of type System.Boolean for this parameter.</param>
    Friend Shared Sub Insert(ByVal guidClubID As System.Guid, _
                             ByVal strClubName As System.String, _
                             ByVal strClubNickName As System.String, _
                             ByVal strClubLocation As System.String, _
                             ByVal intClubColor1 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor2 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor3 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor4 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor5 As System.Nullable(Of System.Int32), _
                             ByVal abytClubGuernsey As Byte(), _
                             ByVal abytClubLogo As Byte(), _
                             ByVal blnClubActive As System.Boolean)

        ' This works like the overload above, except that the caller chooses ClubID. The value is
        ' inserted as given, Guid.Empty included. No check is made for an existing row with that
        ' key, so a clash shows up only as whatever the table itself rejects.
        Dim strSQLInsert As String

        Try

            strSQLInsert = "INSERT INTO [pClubs] " & _
                          "([ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], " & _
                          "[ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], " & _
                          "[ClubLogo], [ClubActive]) " & _
                          "VALUES (@ClubID, @ClubName, @ClubNickName, @ClubLocation, @ClubColor1, " & _
                          "@ClubColor2, @ClubColor3, @ClubColor4, @ClubColor5, @ClubGuernsey, " & _
                          "@ClubLogo, @ClubActive)"

            Using sqlConnection As New SqlClient.SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlClient.SqlCommand(strSQLInsert, sqlConnection)
                    sqlCommand.CommandTimeout = 5 'in seconds

                    sqlCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                    sqlCommand.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
                    sqlCommand.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
                    sqlCommand.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation

                    If Not intClubColor1.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
                    End If

                    If Not intClubColor2.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
                    End If

                    If Not intClubColor3.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
                    End If

                    If Not intClubColor4.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
                    End If

                    If Not intClubColor5.HasValue Then
                        sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
                    End If

                    ' Nothing stores NULL here. A zero-length array stores an empty value instead.
                    If abytClubGuernsey Is Nothing Then
                        sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
                    End If

                    If abytClubLogo Is Nothing Then
                        sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = DBNull.Value
                    Else
                        sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
                    End If

                    sqlCommand.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive

                    sqlCommand.ExecuteNonQuery()
                End Using
                ' As in the overload above, End Using also closes the connection when an exception
                ' skips this line.
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            Throw New ApplicationException("clsDbpClubs.Insert: Error inserting record to table ""pClubs"": " & Ex.Message, Ex)
        End Try

    End Sub
#End Region

#Region " Insert Method #2.1 - Insert overload with connection object and inserted GUID as return value "
    ''' <summary>
    ''' This Insert Method uses SqlClient.SqlConnection objects for database access. The inserted GUID is returned.
    ''' </summary>
    ''' <param name="scConnection">Pass a value of type System.Data.SqlClient.SqlConnection for this parameter.</param>
    ''' <param name="strClubName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubNickName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubLocation">Pass a value of type System.String for this parameter.</param>
    ''' <param name="intClubColor1">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor2">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor3">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor4">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor5">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="abytClubGuernsey">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="abytClubLogo">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="blnClubActive">Pass a value of type System.Boolean for this parameter.</param>
    ''' <returns>This member returns a value of type System.Guid</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                  ByVal strClubName As System.String, _
                                  ByVal strClubNickName As System.String, _
                                  ByVal strClubLocation As System.String, _
                                  ByVal intClubColor1 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor2 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor3 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor4 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor5 As System.Nullable(Of System.Int32), _
                                  ByVal abytClubGuernsey As Byte(), _
                                  ByVal abytClubLogo As Byte(), _
                                  ByVal blnClubActive As System.Boolean) As System.Guid

        ' scConnection must already be open. This method neither opens, closes nor disposes it, so
        ' the caller keeps ownership and can run further commands on it. A closed connection makes
        ' ExecuteNonQuery throw InvalidOperationException, which is wrapped below.
        Dim strSQLInsert As String
        Dim guidClubID As Guid

        Try

            strSQLInsert = "INSERT INTO [pClubs] " & _
                           "([ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], " & _
                           "[ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], " & _
                           "[ClubLogo], [ClubActive]) " & _
                           "VALUES (@ClubID, @ClubName, @ClubNickName, @ClubLocation, @ClubColor1, " & _
                           "@ClubColor2, @ClubColor3, @ClubColor4, @ClubColor5, @ClubGuernsey, " & _
                           "@ClubLogo, @ClubActive)"

            ' The key is generated before the command is built, so it is fixed even if building or
            ' running the command fails. In that case it is simply discarded with the exception.
            guidClubID = System.Guid.NewGuid

            ' No transaction is given to this command. If scConnection has a pending local
            ' SqlTransaction, SqlClient refuses to run the command and throws, so use the
            ' transaction overloads in that case. Disposing the command leaves scConnection open.
            Using sqlCommand As New SqlClient.SqlCommand(strSQLInsert, scConnection)
                sqlCommand.CommandTimeout = 5 'in seconds

                sqlCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                sqlCommand.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
                sqlCommand.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
                sqlCommand.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation

                If Not intClubColor1.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
                End If

                If Not intClubColor2.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
                End If

                If Not intClubColor3.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
                End If

                If Not intClubColor4.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
                End If

                If Not intClubColor5.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
                End If

                If abytClubGuernsey Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
                End If

                If abytClubLogo Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
                End If

                sqlCommand.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive

                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            Throw New ApplicationException("clsDbpClubs.Insert: Error inserting record to table ""pClubs"": " & Ex.Message, Ex)
        End Try

        ' The key is returned only after the insert ran on the caller's connection. Whether the
        ' row is then committed depends on how that connection is being used, not on this method.
        Return guidClubID

    End Function
#End Region

#Region " Insert Method #2.2 - Insert overload with connection object and inserted GUID as input parameter "
    ''' <summary>
    ''' This Insert Method uses SqlClient.SqlConnection objects for database access. The inserted GUID is an input parameter.
    ''' </summary>
    ''' <param name="scConnection">Pass a value of type System.Data.SqlClient.SqlConnection for this parameter.</param>
    ''' <param name="guidClubID">Pass a value of type System.Guid for this parameter.</param>
    ''' <param name="strClubName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubNickName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubLocation">Pass a value of type System.String for this parameter.</param>
    ''' <param name="intClubColor1">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor2">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor3">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor4">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor5">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="abytClubGuernsey">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="abytClubLogo">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="blnClubActive">Pass a value of type System.Boolean for this parameter.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal guidClubID As System.Guid, _
                             ByVal strClubName As System.String, _
                             ByVal strClubNickName As System.String, _
                             ByVal strClubLocation As System.String, _
                             ByVal intClubColor1 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor2 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor3 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor4 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor5 As System.Nullable(Of System.Int32), _
                             ByVal abytClubGuernsey As Byte(), _
                             ByVal abytClubLogo As Byte(), _
                             ByVal blnClubActive As System.Boolean)

        ' The caller supplies the key and owns the open connection. The rules of the two overloads
        ' above both apply: no check for an existing row with guidClubID, and no transaction
        ' attached to the command.
        Dim strSQLInsert As String

        Try

            strSQLInsert = "INSERT INTO [pClubs] " & _
                          "([ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], " & _
                          "[ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], " & _
                          "[ClubLogo], [ClubActive]) " & _
                          "VALUES (@ClubID, @ClubName, @ClubNickName, @ClubLocation, @ClubColor1, " & _
                          "@ClubColor2, @ClubColor3, @ClubColor4, @ClubColor5, @ClubGuernsey, " & _
                          "@ClubLogo, @ClubActive)"

            Using sqlCommand As New SqlClient.SqlCommand(strSQLInsert, scConnection)
                sqlCommand.CommandTimeout = 5 'in seconds

                sqlCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                sqlCommand.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
                sqlCommand.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
                sqlCommand.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation

                If Not intClubColor1.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
                End If

                If Not intClubColor2.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
                End If

                If Not intClubColor3.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
                End If

                If Not intClubColor4.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
                End If

                If Not intClubColor5.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
                End If

                If abytClubGuernsey Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
                End If

                If abytClubLogo Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
                End If

                sqlCommand.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive

                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            Throw New ApplicationException("clsDbpClubs.Insert: Error inserting record to table ""pClubs"": " & Ex.Message, Ex)
        End Try

    End Sub
#End Region

#Region " Insert Method #3.1 - Insert overload with connection and transaction objects and inserted GUID as return value "
    ''' <summary>
    ''' This Insert Method uses SqlClient.SqlConnection objects for database access. The inserted GUID is returned.
    ''' </summary>
    ''' <param name="scConnection">Pass a value of type System.Data.SqlClient.SqlConnection for this parameter.</param>
    ''' <param name="stTransaction">Pass a value of type System.Data.SqlClient.SqlTransaction for this parameter.</param>
    ''' <param name="strClubName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubNickName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubLocation">Pass a value of type System.String for this parameter.</param>
    ''' <param name="intClubColor1">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor2">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor3">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor4">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor5">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="abytClubGuernsey">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="abytClubLogo">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="blnClubActive">Pass a value of type System.Boolean for this parameter.</param>
    ''' <returns>This member returns a value of type System.Guid</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                  ByVal stTransaction As SqlClient.SqlTransaction, _
                                  ByVal strClubName As System.String, _
                                  ByVal strClubNickName As System.String, _
                                  ByVal strClubLocation As System.String, _
                                  ByVal intClubColor1 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor2 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor3 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor4 As System.Nullable(Of System.Int32), _
                                  ByVal intClubColor5 As System.Nullable(Of System.Int32), _
                                  ByVal abytClubGuernsey As Byte(), _
                                  ByVal abytClubLogo As Byte(), _
                                  ByVal blnClubActive As System.Boolean) As System.Guid

        ' scConnection must be open, and stTransaction must have been begun on that same
        ' connection and still be active. SqlClient throws when they do not match, and that error
        ' is wrapped below. Commit and rollback stay with the caller.
        Dim strSQLInsert As String
        Dim guidClubID As Guid

        Try

            strSQLInsert = "INSERT INTO [pClubs] " & _
                           "([ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], " & _
                           "[ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], " & _
                           "[ClubLogo], [ClubActive]) " & _
                           "VALUES (@ClubID, @ClubName, @ClubNickName, @ClubLocation, @ClubColor1, " & _
                           "@ClubColor2, @ClubColor3, @ClubColor4, @ClubColor5, @ClubGuernsey, " & _
                           "@ClubLogo, @ClubActive)"

            guidClubID = System.Guid.NewGuid

            ' The row stays part of the caller's transaction. A later rollback removes it, even
            ' though this method has already returned successfully.
            Using sqlCommand As New SqlClient.SqlCommand(strSQLInsert, scConnection, stTransaction)
                sqlCommand.CommandTimeout = 5 'in seconds

                sqlCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                sqlCommand.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
                sqlCommand.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
                sqlCommand.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation

                If Not intClubColor1.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
                End If

                If Not intClubColor2.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
                End If

                If Not intClubColor3.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
                End If

                If Not intClubColor4.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
                End If

                If Not intClubColor5.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
                End If

                If abytClubGuernsey Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
                End If

                If abytClubLogo Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
                End If

                sqlCommand.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive

                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            ' Nothing here rolls stTransaction back. That decision stays with the caller after
            ' catching the ApplicationException.
            Throw New ApplicationException("clsDbpClubs.Insert: Error inserting record to table ""pClubs"": " & Ex.Message, Ex)
        End Try

        ' The returned key names a row that exists only if the caller later commits stTransaction.
        ' After a rollback it refers to nothing.
        Return guidClubID

    End Function
#End Region

#Region " Insert Method #3.2 - Insert overload with connection and transaction objects and inserted GUID as input parameter "
    ''' <summary>
    ''' This Insert Method uses SqlClient.SqlConnection objects for database access. The inserted GUID is an input parameter.
    ''' </summary>
    ''' <param name="scConnection">Pass a value of type System.Data.SqlClient.SqlConnection for this parameter.</param>
    ''' <param name="stTransaction">Pass a value of type System.Data.SqlClient.SqlTransaction for this parameter.</param>
    ''' <param name="guidClubID">Pass a value of type System.Guid for this parameter.</param>
    ''' <param name="strClubName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubNickName">Pass a value of type System.String for this parameter.</param>
    ''' <param name="strClubLocation">Pass a value of type System.String for this parameter.</param>
    ''' <param name="intClubColor1">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor2">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor3">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor4">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="intClubColor5">Pass a value of type System.Nullable(Of System.Int32) for this parameter.</param>
    ''' <param name="abytClubGuernsey">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="abytClubLogo">Pass a value of type System.Byte() for this parameter.</param>
    ''' <param name="blnClubActive">Pass a value of type System.Boolean for this parameter.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal guidClubID As System.Guid, _
                             ByVal strClubName As System.String, _
                             ByVal strClubNickName As System.String, _
                             ByVal strClubLocation As System.String, _
                             ByVal intClubColor1 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor2 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor3 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor4 As System.Nullable(Of System.Int32), _
                             ByVal intClubColor5 As System.Nullable(Of System.Int32), _
                             ByVal abytClubGuernsey As Byte(), _
                             ByVal abytClubLogo As Byte(), _
                             ByVal blnClubActive As System.Boolean)

        ' The caller supplies the key inside the caller's transaction. Here both the key and the
        ' commit are under the caller's control, so the key can be written to related rows in the
        ' same transaction before commit. No check is made for an existing row with that key.
        Dim strSQLInsert As String

        Try

            strSQLInsert = "INSERT INTO [pClubs] " & _
                          "([ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], " & _
                          "[ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], " & _
                          "[ClubLogo], [ClubActive]) " & _
                          "VALUES (@ClubID, @ClubName, @ClubNickName, @ClubLocation, @ClubColor1, " & _
                          "@ClubColor2, @ClubColor3, @ClubColor4, @ClubColor5, @ClubGuernsey, " & _
                          "@ClubLogo, @ClubActive)"

            ' stTransaction must belong to scConnection. Passing Nothing runs the command without
            ' a transaction, which fails if the connection has a pending one.
            Using sqlCommand As New SqlClient.SqlCommand(strSQLInsert, scConnection, stTransaction)
                sqlCommand.CommandTimeout = 5 'in seconds

                sqlCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                sqlCommand.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
                sqlCommand.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
                sqlCommand.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation

                If Not intClubColor1.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
                End If

                If Not intClubColor2.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
                End If

                If Not intClubColor3.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
                End If

                If Not intClubColor4.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
                End If

                If Not intClubColor5.HasValue Then
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
                End If

                If abytClubGuernsey Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
                End If

                If abytClubLogo Is Nothing Then
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
                End If

                sqlCommand.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive

                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As System.Exception
            Throw New ApplicationException("clsDbpClubs.Insert: Error inserting record to table ""pClubs"": " & Ex.Message, Ex)
        End Try

    End Sub
#End Region

#End Region

End Class
