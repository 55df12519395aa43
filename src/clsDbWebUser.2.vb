' Reads rows from the WebUser table in SQL Server through a SqlDataAdapter and returns a single
' typed row, a typed table or an untyped DataSet. The filtered methods turn each caller-supplied
' SqlParameter name into a column condition and join the conditions with AND. The Like variants
' use LIKE for string values, and the Sort variants append an ORDER BY list checked by
' BuildOrderBy. Each call opens its own connection from g_strConnectionString, allows five seconds
' for the command, and wraps every failure except ThreadAbortException in an ApplicationException
' that keeps the original as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbWebUser

#Region "Declarations"


    ' Get one record from the database matching the Where clause.
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrWebUser

        ' Stays Nothing when the query returns no rows, so callers must test the result for
        ' Nothing before using it.
        Dim drWebUser As clsDrWebUser = Nothing
        Try


            ' Initialize the WHERE clause.
            Dim colWhere As New List(Of String)
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"

            ' Check for WHERE clause parameters.
            For Each spWhere As SqlParameter In aspParams
                ' The name must carry the '@' because it is used twice, once stripped as the
                ' column name and once as the placeholder. This ApplicationException is raised
                ' inside the Try, so the Catch below wraps it in a second ApplicationException.
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                Else
                    ' The column name comes straight from the parameter name, so a parameter named
                    ' "@WebUserName" yields "[WebUserName] = @WebUserName". Trim removes every '@'
                    ' from both ends of the name.
                    colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                End If
            Next

            ' Add the WHERE clause if required.
            If colWhere.Count > 0 Then
                ' With parameters "@WebUserName" and "@WebUserActive" the query ends in " WHERE
                ' [WebUserName] = @WebUserName AND [WebUserActive] = @WebUserActive". With no
                ' parameters the whole table is read.
                strSql &= " WHERE " & Join(colWhere.ToArray, " AND ")
            End If


            ' Get the data.
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                ' The caller's SqlParameter objects are added to this command as they are. ADO.NET
                ' allows a parameter to belong to only one parameter collection, so each call
                ' needs its own parameter objects.
                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    ' The timeout is in seconds; a slower query raises a SqlException, which the
                    ' Catch below wraps.
                    objSqlCommand.CommandTimeout = 5

                    ' Add parameters.
                    objSqlCommand.Parameters.AddRange(aspParams)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        ' Filling a clsDtWebUser gives typed rows, which makes the cast to
                        ' clsDrWebUser below valid.
                        Using dtWebUser As New clsDtWebUser

                            ' Fill the data table.
                            objSqlDataAdapter.Fill(dtWebUser)

                            ' Copy the data to the data row object.
                            If dtWebUser.Rows.Count > 0 Then
                                ' Only the first row is kept. The query has no ORDER BY, so when
                                ' several rows match, the row returned depends on the server's
                                ' order.
                                drWebUser = CType(dtWebUser.Rows(0), clsDrWebUser)
                            End If

                        End Using
                    End Using
                End Using
                ' The Using block closes the connection as well, including when an exception skips
                ' this line.
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown bare so a thread abort reaches the caller unchanged rather than being
            ' caught by the general handler below and wrapped.
            Throw
        Catch ex As Exception
            ' The message names the table and includes the original message, and the original
            ' exception is kept as the inner exception.
            Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return drWebUser
    End Function

    ' Get one record from the database matching the Where clause.
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrWebUser

        ' Works like the filtered GetDataRow, except that string values are compared with LIKE, so
        ' the caller supplies any wildcards inside the value.
        Dim drWebUser As clsDrWebUser = Nothing
        Try


            ' Initialize the WHERE clause.
            Dim colWhere As New List(Of String)
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"

            ' Check for WHERE clause parameters.
            For Each spWhere As SqlParameter In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                Else
                    ' The type of the value chooses the operator. "@WebUserName" with value "adm%"
                    ' becomes "[WebUserName] LIKE @WebUserName". A Boolean, a Guid, Nothing or
                    ' DBNull is not a String, so it falls back to "=".
                    If TypeOf spWhere.Value Is String Then
                        colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " & spWhere.ParameterName)
                    Else
                        colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                    End If
                End If
            Next

            ' Add the WHERE clause if required.
            If colWhere.Count > 0 Then
                strSql &= " WHERE " & Join(colWhere.ToArray, " AND ")
            End If


            ' Get the data.
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5

                    ' Add parameters.
                    objSqlCommand.Parameters.AddRange(aspParams)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        Using dtWebUser As New clsDtWebUser

                            ' Fill the data table.
                            objSqlDataAdapter.Fill(dtWebUser)

                            ' Copy the data to the data row object.
                            If dtWebUser.Rows.Count > 0 Then
                                ' As with GetDataRow, only the first matching row is returned, and
                                ' without an ORDER BY that row is not fixed.
                                drWebUser = CType(dtWebUser.Rows(0), clsDrWebUser)
                            End If

                        End Using
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return drWebUser
    End Function


    ' Get one record from the database by primary key.
    Friend Shared Function GetDataRow(ByVal guidWebUserID As Guid) As clsDrWebUser

        ' Nothing is returned when no row has this WebUserID.
        Dim drWebUser As clsDrWebUser = Nothing
        Try

            ' Get the data.
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5
                    ' AddWithValue takes the SQL type from the value, so a Guid is sent as a
                    ' uniqueidentifier.
                    objSqlCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        Using dtWebUser As New clsDtWebUser

                            objSqlDataAdapter.Fill(dtWebUser)

                            ' Copy the data to the data row object.
                            If dtWebUser.Rows.Count > 0 Then
                                ' The query filters on a single WebUserID value, and the first row
                                ' read is returned.
                                drWebUser = CType(dtWebUser.Rows(0), clsDrWebUser)
                            End If

                        End Using
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return drWebUser
    End Function

    ' Get all records from the database.
    Friend Shared Function GetDataTable() As clsDtWebUser

        ' Stays Nothing only if an exception occurs, and in that case the method throws, so a
        ' normal return always gives a table.
        Dim dtWebUser As clsDtWebUser = Nothing
        Try
            ' Get the data.
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        ' The table is created only after the connection and command exist; a
                        ' query with no rows leaves it empty rather than Nothing.
                        dtWebUser = New clsDtWebUser
                        ' Fill the data table.
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ''' <summary>
    ''' Returns the whole table sorted by the caller's list, such as "WebUserName DESC, WebUserID".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtWebUser

        Dim dtWebUser As clsDtWebUser = Nothing
        ' BuildOrderBy runs inside this Try, so an invalid sort string is rethrown as an
        ' ApplicationException whose inner exception carries the specific message.
        Try
            ' Get the data.
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser] ORDER BY " & BuildOrderBy(strOrderBy)
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        dtWebUser = New clsDtWebUser
                        ' Fill the data table.
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ' Get all records from the database matching the Where clause.
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

        ' Builds the same AND-joined equality filter as the filtered GetDataRow but returns every
        ' matching row.
        Dim dtWebUser As clsDtWebUser = Nothing
        Try
            ' Initialize the WHERE clause.
            Dim colWhere As New List(Of String)
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"

            ' Check for WHERE clause parameters.
            For Each spWhere As SqlParameter In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                Else
                    ' Each parameter becomes "[Column] = @Column" after the '@' check; a missing
                    ' '@' stops the call before any connection is opened.
                    colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                End If
            Next

            ' Add the WHERE clause if required.
            If colWhere.Count > 0 Then
                strSql &= " WHERE " & Join(colWhere.ToArray, " AND ")
            End If

            ' Get the data.
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5

                    ' Add parameters.
                    objSqlCommand.Parameters.AddRange(aspParams)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        ' No matches leaves an empty typed table rather than Nothing.
                        dtWebUser = New clsDtWebUser
                        ' Fill the data table.
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ' Get all records from the database matching the Where clause.
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

        ' Combines the equality filter with a checked ORDER BY list.
        Dim dtWebUser As clsDtWebUser = Nothing
        Try
            ' Initialize the WHERE clause.
            Dim colWhere As New List(Of String)
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"

            ' Check for WHERE clause parameters.
            For Each spWhere As SqlParameter In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                Else
                    colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                End If
            Next

            ' Add the WHERE clause if required.
            If colWhere.Count > 0 Then
                strSql &= " WHERE " & Join(colWhere.ToArray, " AND ")
            End If

            ' ORDER BY must come after WHERE in SQL, so it is appended only once the conditions
            ' are in place. An empty or Nothing sort string makes BuildOrderBy throw, so this
            ' overload always requires a valid sort.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Get the data.
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    ' Five seconds covers both the filter and the sort on the server.
                    objSqlCommand.CommandTimeout = 5

                    ' Add parameters.
                    objSqlCommand.Parameters.AddRange(aspParams)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        dtWebUser = New clsDtWebUser
                        ' Fill the data table.
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ' Get all records from the database matching the Where clause.
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

        ' Returns every row that matches, using LIKE for string values and "=" for all other
        ' values.
        Dim dtWebUser As clsDtWebUser = Nothing
        Try
            ' Initialize the WHERE clause.
            Dim colWhere As New List(Of String)
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"

            ' Check for WHERE clause parameters.
            For Each spWhere As SqlParameter In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                Else
                    ' "@WebUserDescription" with value "%admin%" matches any description
                    ' containing that text; the wildcards come only from the value.
                    If TypeOf spWhere.Value Is String Then
                        colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " & spWhere.ParameterName)
                    Else
                        colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                    End If
                End If
            Next

            ' Add the WHERE clause if required.
            If colWhere.Count > 0 Then
                strSql &= " WHERE " & Join(colWhere.ToArray, " AND ")
            End If

            ' Get the data.
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5

                    ' Add parameters.
                    objSqlCommand.Parameters.AddRange(aspParams)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        ' An empty typed table is returned when no row matches.
                        dtWebUser = New clsDtWebUser
                        ' Fill the data table.
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ' Get all records from the database matching the Where clause.
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtWebUser

        ' Combines the LIKE-or-equality filter of GetDataTableLike with the ORDER BY list from
        ' BuildOrderBy.
        Dim dtWebUser As clsDtWebUser = Nothing
        Try
            ' Initialize the WHERE clause.
            Dim colWhere As New List(Of String)
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"

            ' Check for WHERE clause parameters.
            For Each spWhere As SqlParameter In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                Else
                    If TypeOf spWhere.Value Is String Then
                        ' String values use LIKE and all other values use "=", exactly as in
                        ' GetDataTableLike.
                        colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " & spWhere.ParameterName)
                    Else
                        colWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                    End If
                End If
            Next

            ' Add the WHERE clause if required.
            If colWhere.Count > 0 Then
                strSql &= " WHERE " & Join(colWhere.ToArray, " AND ")
            End If

            ' The sort list is checked and appended after any WHERE clause; an invalid column or
            ' direction ends the call here, before a connection is opened.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)
            ' Get the data.
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5

                    ' Add parameters.
                    objSqlCommand.Parameters.AddRange(aspParams)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        dtWebUser = New clsDtWebUser
                        ' Fill the data table.
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ' Get the records from the database for the key
    Friend Shared Function GetDataTable(ByVal guidWebUserID As Guid) As clsDtWebUser

        ' Returns the rows for one WebUserID as a table rather than a single row, empty when none
        ' match.
        Dim dtWebUser As clsDtWebUser = Nothing
        Try

            ' Get the data.
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5
                    ' The Guid goes through a parameter, and the SQL text stays fixed.
                    objSqlCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        dtWebUser = New clsDtWebUser
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ' Get the records from the database for the key
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidWebUserID As Guid) As clsDtWebUser

        ' Filters on one WebUserID and orders the result with the checked list. Because
        ' BuildOrderBy is called while strSql is built inside the Try, an invalid sort string is
        ' wrapped like any other failure.
        Dim dtWebUser As clsDtWebUser = Nothing
        Try

            ' Get the data.
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID ORDER BY " & BuildOrderBy(strOrderBy)
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5
                    ' The single parameter is named to match the "@WebUserID" placeholder in the
                    ' fixed query text.
                    objSqlCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        dtWebUser = New clsDtWebUser
                        objSqlDataAdapter.Fill(dtWebUser)
                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dtWebUser
    End Function

    ''' <summary>
    ''' Returns the whole table in an untyped DataSet instead of the typed table.
    ''' </summary>
    Friend Shared Function GetDataSet() As DataSet

        Dim dsWebUser As DataSet = Nothing
        Try
            ' Get the data.
            Dim strSql As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], " & _
                "[WebUserActive], [WebUserDescription] FROM [WebUser]"
            Using objSqlConnection As New SqlConnection(g_strConnectionString)
                objSqlConnection.Open()

                Using objSqlCommand As New SqlCommand(strSql, objSqlConnection)
                    objSqlCommand.CommandTimeout = 5

                    Using objSqlDataAdapter As New SqlDataAdapter(objSqlCommand)
                        ' Fill adds a table named "WebUser" to this DataSet and takes its columns
                        ' from the query result.
                        dsWebUser = New DataSet

                        ' Fill the data table.
                        objSqlDataAdapter.Fill(dsWebUser, "WebUser")

                    End Using
                End Using
                objSqlConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
        End Try

        Return dsWebUser
    End Function

    ' Build an ORDER BY list from the table's column names with optional ASC or DESC.
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' The only column names allowed in a sort. Each request is matched against this list, and
        ' only the listed spelling reaches the SQL.
        Dim astrColumns() As String = {"WebUserID", "WebUserName", "WebUserPasswordHash", "WebUserHome", "WebUserActive", "WebUserDescription"}
        Dim colOrderBy As New List(Of String)
        ' A Nothing input is treated as an empty string. Splitting "" gives one empty item, which
        ' has no parts and throws below, so a sort list can never be empty.
        For Each strItem As String In If(strOrderBy, String.Empty).Split(","c)
            ' A Nothing separator array splits on whitespace, and RemoveEmptyEntries drops runs of
            ' spaces, so "  WebUserName   desc " gives two parts.
            Dim astrParts() As String = strItem.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
            ' Each comma item must be a column alone or a column and a direction. "WebUserName,"
            ' and "a b c" both fail here.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' Removes one pair of square brackets, so "[WebUserID]" is checked as "WebUserID".
            ' "[]" is too short to strip, finds no match below and throws.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The comparison ignores case, so "webusername" matches and strMatch gets the listed
            ' spelling "WebUserName".
            Dim strMatch As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            End If
            ' The entry is built from the listed name, not from the caller's text.
            Dim strEntry As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' The direction is uppercased, and anything other than ASC or DESC is rejected.
                ' Without a direction the item has no keyword, and the server's default order for
                ' that column applies.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
                strEntry &= " " & strDirection
            End If
            colOrderBy.Add(strEntry)
        Next
        ' For example, "webusername desc, [WebUserID]" returns "[WebUserName] DESC, [WebUserID]".
        Return Join(colOrderBy.ToArray, ", ")
    End Function

#End Region


End Class
