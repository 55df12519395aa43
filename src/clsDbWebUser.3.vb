' Reads rows of the WebUser table. Every method builds the same six-column SELECT and differs only
' in how it filters, how it sorts and what it returns. The filter methods turn each SqlParameter's
' name into a column test joined with AND, and the Like variants use LIKE when the parameter value
' is a string. The DataSet methods open their own connection from g_strConnectionString and fill a
' table named "WebUser". The GetDataRow methods run on the caller's connection and return the
' first row, or Nothing. Every failure except a thread abort is rethrown as an
' ApplicationException that keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbWebUser

#Region "Select Methods"

    ''' <summary>
    ''' Returns every WebUser row sorted by strOrderBy. The sort text is appended to the SQL as
    ''' written, not passed as a parameter, so it must be a complete ORDER BY list over these
    ''' columns, for example "[WebUserName] DESC, [WebUserID]". An empty string leaves a bare ORDER
    ''' BY that the server rejects, and that error reaches the caller wrapped in
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String _
            ) As DataSet

        Try

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser] " & _
                "ORDER BY " & strOrderBy

            ' Using releases the connection even when Open or Fill throws. The explicit Close
            ' further down runs only on success, so the Using block is what guarantees the
            ' connection is released.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand( _
                        strSelectCmd, scConnection)
                    ' CommandTimeout is in seconds. A query running past 5 seconds raises a
                    ' SqlException, which the catch below wraps like any other failure.
                    scCommand.CommandTimeout = 5

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Fill names its table "WebUser", so callers read the rows through
                        ' Tables("WebUser"). When nothing matches, the table is still created,
                        ' only with no rows.
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetDataSetSort = dsDataSet
                    End Using : End Using
                ' Dispose at End Using would also close the connection; closing an already closed
                ' SqlConnection is allowed, so the two steps do not conflict.
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    ''' <summary>
    ''' Returns the WebUser rows whose columns equal every parameter's value. Each parameter name,
    ''' without its '@', must be a column of WebUser. Called with no arguments, aspParams is an
    ''' empty array, so no WHERE clause is added and the whole table comes back.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As DataSet

        ' The '@' check below throws inside this Try, so its ApplicationException is caught again
        ' and wrapped. The caller sees the "Error retrieving data" message with the parameter
        ' message appended, and the inner exception holds the original.
        Try

            ' make parameters list
            Dim lstWhereClause As New List(Of String)

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' add where clause
            For Each spParam As SqlParameter In aspParams
                ' The text to the right of '=' is the raw parameter name. Without a leading '@',
                ' SQL Server would read it as a column name rather than as a variable bound to
                ' this parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@"c) strips '@' from both ends of the name, so "@WebUserActive" becomes
                ' "[WebUserActive] = @WebUserActive". The name goes into the brackets unescaped,
                ' so it must match a column exactly.
                lstWhereClause.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next

            ' A WHERE clause is added only when there is at least one condition; with zero
            ' conditions the plain SELECT is sent.
            If lstWhereClause.Count() > 0 Then
                ' Conditions are joined only with AND. Parameters @WebUserName and @WebUserActive
                ' give " WHERE [WebUserName] = @WebUserName AND [WebUserActive] = @WebUserActive",
                ' and no OR can be expressed this way.
                strSelectCmd &= " WHERE " & Join(lstWhereClause.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                ' The caller's SqlParameter objects are attached to this command's collection. A
                ' SqlParameter can belong to only one collection at a time, so build fresh
                ' parameters for each call instead of reusing ones already given to another
                ' command.
                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    ' Same 5-second limit as every other query in this class.
                    scCommand.CommandTimeout = 5

                    ' add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetDataSet = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    ''' <summary>
    ''' Combines the equality filter of GetDataSet(ParamArray) with a caller-supplied sort.
    ''' strOrderBy comes first because a ParamArray must be the last parameter of a method.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As DataSet

        Try

            ' make parameters list
            Dim lstWhereClause As New List(Of String)

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' add where clause
            For Each spParam As SqlParameter In aspParams
                ' Same '@' rule as in GetDataSet. Its exception is caught by this method's own
                ' handler and wrapped again.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                lstWhereClause.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next

            ' With no parameters the WHERE clause is skipped, and the ORDER BY still follows
            ' directly after FROM [WebUser].
            If lstWhereClause.Count() > 0 Then
                strSelectCmd &= " WHERE " & Join(lstWhereClause.ToArray(), " AND ")
            End If
            ' ORDER BY is appended after the optional WHERE clause, the order T-SQL requires. With
            ' one parameter @WebUserName and strOrderBy "[WebUserName]", the result is "... WHERE
            ' [WebUserName] = @WebUserName ORDER BY [WebUserName]".
            strSelectCmd &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetDataSetSort = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    Friend Shared Function GetDataSetLike( _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As DataSet

        Try

            ' make parameters list
            Dim lstWhereClause As New List(Of String)

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' add where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' The branch depends on the runtime type of Value, not on SqlDbType. A parameter
                ' whose Value is Nothing or DBNull.Value is not a String, so it takes the '='
                ' branch.
                If TypeOf spParam.Value Is String Then
                    lstWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next

            ' As in the equality methods, an empty parameter list means no filter and the whole
            ' table is returned.
            If lstWhereClause.Count() > 0 Then
                strSelectCmd &= " WHERE " & Join(lstWhereClause.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetDataSetLike = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    Friend Shared Function GetDataSetLikeSort( _
            ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As DataSet

        Try

            ' make parameters list
            Dim lstWhereClause As New List(Of String)

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' add where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' The string is passed to LIKE unchanged, so a '%' or '_' that should match
                ' literally must be escaped by the caller, for example "[_]" inside the pattern.
                If TypeOf spParam.Value Is String Then
                    lstWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next

            ' Conditions are joined with AND here too, so a LIKE test and an equality test must
            ' both hold for a row to be returned.
            If lstWhereClause.Count() > 0 Then
                strSelectCmd &= " WHERE " & Join(lstWhereClause.ToArray(), " AND ")
            End If
            ' The sort text is appended as written, after any WHERE clause.
            strSelectCmd &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetDataSetLikeSort = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    Friend Shared Function GetDataSet( _
            ByVal guidWebUserID As Guid _
            ) As DataSet

        ' Errors from this lookup are wrapped with the same GetDataSet prefix as the filter
        ' overloads.
        Try

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser] " & _
                "WHERE [WebUserID] = @WebUserID"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' AddWithValue infers the SQL type from the Guid argument, so the id is sent
                    ' as uniqueidentifier.
                    scCommand.Parameters.AddWithValue( _
                        "@WebUserID", guidWebUserID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetDataSet = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    ''' <summary>
    ''' Same id lookup as GetDataSet(Guid), with strOrderBy appended after the WHERE clause.
    ''' Overload resolution picks this form over the ParamArray one whenever the second argument is
    ''' a Guid, because a Guid is not a SqlParameter.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal guidWebUserID As Guid _
            ) As DataSet

        Try

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser] " & _
                "WHERE [WebUserID] = @WebUserID" & _
                " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' The placeholder name must match "@WebUserID" in the SQL text above exactly.
                    scCommand.Parameters.AddWithValue( _
                        "@WebUserID", guidWebUserID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetDataSetSort = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    ''' <summary>
    ''' Runs the same query and returns the same DataSet shape as GetDataSet(Guid). Only the prefix
    ''' of its error message differs, which shows which entry point failed.
    ''' </summary>
    Friend Shared Function GetRecord( _
            ByVal guidWebUserID As Guid _
            ) As DataSet

        Try

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser] " & _
                "WHERE [WebUserID] = @WebUserID"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' The id is bound as a parameter, never concatenated into the SQL text.
                    scCommand.Parameters.AddWithValue( _
                        "@WebUserID", guidWebUserID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetRecord = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetRecord: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    ''' <summary>
    ''' Same equality filter and result as GetDataSet(ParamArray). A filter that matches several
    ''' users returns all of them, not just one.
    ''' </summary>
    Friend Shared Function GetRecord( _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As DataSet

        Try

            ' make parameters list
            Dim lstWhereClause As New List(Of String)

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' add where clause
            For Each spParam As SqlParameter In aspParams
                ' The '@' rule is checked before any SQL is sent. Its exception is wrapped with
                ' the GetRecord prefix by the catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                lstWhereClause.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next

            ' No parameters means no WHERE clause, so this returns the whole table.
            If lstWhereClause.Count() > 0 Then
                strSelectCmd &= " WHERE " & Join(lstWhereClause.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetRecord = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetRecord: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    ''' <summary>
    ''' Same LIKE-for-strings filter as GetDataSetLike. It returns a DataSet holding every match,
    ''' and its errors carry the GetRecord prefix.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As DataSet

        Try

            ' make parameters list
            Dim lstWhereClause As New List(Of String)

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' add where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' As in GetDataSetLike, only a String Value switches the test to LIKE; every other
                ' type, including Nothing, uses '='.
                If TypeOf spParam.Value Is String Then
                    lstWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next

            ' All conditions are joined with AND; an empty list leaves the query unfiltered.
            If lstWhereClause.Count() > 0 Then
                strSelectCmd &= " WHERE " & Join(lstWhereClause.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                    scCommand.CommandTimeout = 5

                    ' add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' fill table
                        sdaAdapter.Fill(dsDataSet, "WebUser")

                        ' return dataset
                        GetRecordLike = dsDataSet
                    End Using : End Using
                scConnection.Close()
            End Using

            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetRecord: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try
        ' end function
    End Function

    ''' <summary>
    ''' Returns the first row of the unfiltered WebUser query, or Nothing when the table is empty.
    ''' No ORDER BY is sent, so which row comes first depends on the order in which SQL Server
    ''' returns them. The caller owns scConnection: Fill opens it if it is closed and closes it
    ''' again afterwards, and leaves an already open connection open.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection _
            ) As clsDbWebUser.clsDrWebUser

        ' Starts as Nothing so that an empty result reaches the Return below unchanged.
        Dim drWebUser As clsDbWebUser.clsDrWebUser = Nothing

        Try

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' The command is bound to the caller's connection. Only the command, the adapter and
            ' the table are disposed in this method, never the connection.
            Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                scCommand.CommandTimeout = 5

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill adds each returned row to dtWebUser, and Rows(0) below is the first of
                    ' them.
                    Using dtWebUser As New clsDbWebUser.clsDtWebUser
                        ' fill table
                        sdaAdapter.Fill(dtWebUser)

                        ' This guard keeps an empty result from indexing Rows(0), which would
                        ' throw. In that case drWebUser stays Nothing.
                        If dtWebUser.Rows.Count() > 0 Then
                            drWebUser = dtWebUser.Rows(0)
                        End If
                    End Using
                End Using : End Using


            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataRow: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try

        ' Return sits after the Try block, so the Nothing default reaches the caller when no row
        ' was found. On failure the rethrow skips it.
        Return drWebUser
        ' end function
    End Function

    ''' <summary>
    ''' Filters with the same equality rules as GetDataSet(ParamArray), but runs on the caller's
    ''' connection and returns only the first matching row, or Nothing. When the filter matches
    ''' several rows, all of them are read and only the first is kept.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDbWebUser.clsDrWebUser

        Dim drWebUser As clsDbWebUser.clsDrWebUser = Nothing

        Try

            ' make parameters list
            Dim lstWhereClause As New List(Of String)

            ' build select command, stored procedures are prefered
            Dim strSelectCmd As String = "SELECT " & _
                "[WebUserID], " & _
                "[WebUserName], " & _
                "[WebUserPasswordHash], " & _
                "[WebUserHome], " & _
                "[WebUserActive], " & _
                "[WebUserDescription] " & _
                "FROM [WebUser]"

            ' add where clause
            For Each spParam As SqlParameter In aspParams
                ' Its exception is wrapped with the GetDataRow prefix by the catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                lstWhereClause.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next

            ' With no parameters, this overload sends the same unfiltered query as
            ' GetDataRow(SqlConnection).
            If lstWhereClause.Count() > 0 Then
                strSelectCmd &= " WHERE " & Join(lstWhereClause.ToArray(), " AND ")
            End If

            ' The parameters are attached to this command, as in the other filter methods, so pass
            ' SqlParameter objects that no other command already holds.
            Using scCommand As New SqlCommand(strSelectCmd, scConnection)
                scCommand.CommandTimeout = 5

                ' add parameters
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtWebUser As New clsDbWebUser.clsDtWebUser
                        ' fill table
                        sdaAdapter.Fill(dtWebUser)

                        ' Only Rows(0) is kept. No ordering is applied, so among several matches
                        ' the first is the one the server returned first.
                        If dtWebUser.Rows.Count() > 0 Then
                            drWebUser = dtWebUser.Rows(0)
                        End If
                    End Using
                End Using : End Using


            ' trap threadabort exception
        Catch exThreadAbort As Threading.ThreadAbortException : Throw

            ' trap error
        Catch ex As Exception
            ' throw new exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataRow: Error retrieving data from " & _
                "table ""WebUser"": " & _
                ex.Message, ex)

            ' end try
        End Try

        ' On success this is either the first matching row or Nothing; failures never reach this
        ' line because the catch always throws.
        Return drWebUser
        ' end function
    End Function

#End Region

End Class
