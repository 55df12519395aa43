' Reads rows of the WebUser table through SqlClient and returns them either as a clsDtWebUser or
' as a DataSet whose single table is named "WebUser". Every reader selects the same six columns.
' The variants differ in how they filter: not at all, by WebUserID, or by a caller-supplied
' parameter list whose names double as column names. They also differ in whether string parameters
' match with LIKE and whether an ORDER BY text is appended after it passes CheckOrderBy. All of
' them run on the caller's connection and transaction with a five-second timeout, and wrap
' failures other than thread aborts in an ApplicationException that keeps the original as its
' inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbWebUser
#Region " Provider "
    ''' <summary>
    ''' Nothing skips the check, and an empty or blank string passes the pattern. In both cases the
    ''' callers leave the ORDER BY out. Quotes, parentheses, semicolons, dashes and words other than
    ''' ASC and DESC are rejected, so sorting cannot use expressions or function calls.
    ''' </summary>
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' Each item is a possibly dotted column name, optionally followed by a single ASC or DESC
        Dim strItem As String = "(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?"
        ' The whole string must match, so one bad item fails the check. For example,
        ' "[WebUserName] DESC, WebUserID" passes as a bracketed name with DESC, then a comma, then
        ' a bare name. "WebUserName DESC; DROP" fails on the semicolon, and "LEN(WebUserName)"
        ' fails on the parentheses. Bracketed names may hold spaces, so "[Web User].[Name] asc"
        ' also passes, because IgnoreCase accepts lowercase keywords.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, _
            "^\s*(?:" & strItem & "(?:\s*,\s*" & strItem & ")*)?\s*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException( _
            "Invalid ORDER BY clause.")
    End Sub
    ''' <summary>
    ''' Unfiltered, unsorted read of the whole WebUser table, so the row order is whatever the
    ''' server returns.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
        ) As clsDtWebUser
        Try
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            ' The command carries the caller's transaction, so the read runs inside it and sees
            ' its uncommitted changes. SqlClient refuses to run a command on a connection that has
            ' a pending local transaction unless the command carries that transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' CommandTimeout is in seconds. A query that runs longer raises a SqlException,
                ' which the Catch below wraps like any other failure.
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    ' Fill opens the connection itself if it is closed and leaves it in the state
                    ' it found it. The table is new on each call, so it holds only this query's
                    ' rows, or none if the table is empty.
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so callers see the abort itself rather than an
            ' ApplicationException wrapper.
            Throw
        Catch ex As Exception
            ' The original exception becomes the inner exception, so the SqlException details stay
            ' reachable through InnerException.
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same read as the unfiltered GetDataTable, with an optional ORDER BY text appended after the
    ''' FROM clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
        ) As clsDtWebUser
        Try
            ' The check runs inside the Try, so a rejected ORDER BY text reaches the caller as an
            ' ApplicationException wrapped in the generic retrieval error below.
            CheckOrderBy(strOrderBy)
            ' VB's Trim returns "" for Nothing, so both Nothing and a blank string leave the
            ' clause out. "WebUserName DESC" yields "... FROM [WebUser] ORDER BY WebUserName
            ' DESC".
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser] " _
                & If(Trim(strOrderBy) = "", "", "ORDER BY " & strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Builds the WHERE clause from the parameters themselves: each parameter's name without the
    ''' "@" must be a WebUser column, and the conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtWebUser
        Try
            Dim alst As New List(Of String)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Dim spWhere As SqlClient.SqlParameter
            ' For example, @WebUserActive = True and @WebUserHome = "x" give " WHERE
            ' [WebUserActive] = @WebUserActive AND [WebUserHome] = @WebUserHome".
            For Each spWhere In aspParams
                ' Check leading "@"
                If Not spWhere.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " _
                    & spWhere.ParameterName)
                ' Trim("@"c) strips "@" from both ends of the name. The column is wrapped in
                ' brackets while the placeholder keeps the full name that the SqlParameter is
                ' bound by.
                alst.Add("" _
                    & "[" & spWhere.ParameterName.Trim("@"c) & "] = " _
                    & spWhere.ParameterName)
            Next
            ' WHERE
            If alst.Count > 0 Then strSQL += " WHERE " & Join(alst.ToArray, " AND ")
            ' With an empty parameter array, no WHERE is added and every row is returned, as in
            ' the parameterless overload.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' The parameters are attached only after the SQL text is built, so each
                ' placeholder written above finds its value by the same name.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Parameter filter plus sort: the SQL is built as SELECT, then WHERE, then ORDER BY, and
    ''' CheckOrderBy rejects a bad sort text before any of it is built.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtWebUser
        Try
            CheckOrderBy(strOrderBy)
            Dim alst As New List(Of String)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Dim spWhere As SqlClient.SqlParameter
            For Each spWhere In aspParams
                ' Check leading "@"
                If Not spWhere.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " _
                    & spWhere.ParameterName)
                alst.Add("" _
                    & "[" & spWhere.ParameterName.Trim("@"c) & "] = " _
                    & spWhere.ParameterName)
            Next
            ' WHERE
            If alst.Count > 0 Then strSQL += " WHERE " & Join(alst.ToArray, " AND ")
            ' ORDER BY
            If Trim(strOrderBy) <> "" Then strSQL += " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Like GetDataTable with parameters, except that string values are matched with LIKE, so
    ''' callers put the wildcards into the value itself.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtWebUser
        Try
            Dim alst As New List(Of String)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Dim spWhere As SqlClient.SqlParameter
            For Each spWhere In aspParams
                ' Check leading "@"
                If Not spWhere.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " _
                    & spWhere.ParameterName)
                ' For example, @WebUserName = "adm%" gives "[WebUserName] LIKE @WebUserName" and
                ' matches names that start with "adm". A string with no % or _ behaves like
                ' equality, apart from LIKE's own rules for trailing spaces.
                If TypeOf spWhere.Value Is String Then
                    alst.Add("" _
                        & "[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " _
                        & spWhere.ParameterName)
                Else
                    ' Non-string values such as a Guid or a Boolean use plain equality. A DBNull
                    ' or Nothing value is not a String either, so it also takes this branch.
                    alst.Add("" _
                        & "[" & spWhere.ParameterName.Trim("@"c) & "] = " _
                        & spWhere.ParameterName)
                End If
            Next
            ' WHERE
            If alst.Count > 0 Then strSQL += " WHERE " & Join(alst.ToArray, " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Combines the LIKE filter of GetDataTableLike with the ORDER BY handling of GetDataTableSort,
    ''' with the WHERE clause placed before the sort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtWebUser
        Try
            CheckOrderBy(strOrderBy)
            Dim alst As New List(Of String)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Dim spWhere As SqlClient.SqlParameter
            For Each spWhere In aspParams
                ' Check leading "@"
                If Not spWhere.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " _
                    & spWhere.ParameterName)
                ' The choice between LIKE and = depends on the runtime type of Value, not on the
                ' parameter's SqlDbType.
                If TypeOf spWhere.Value Is String Then
                    alst.Add("" _
                        & "[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " _
                        & spWhere.ParameterName)
                Else
                    alst.Add("" _
                        & "[" & spWhere.ParameterName.Trim("@"c) & "] = " _
                        & spWhere.ParameterName)
                End If
            Next
            ' WHERE
            If alst.Count > 0 Then strSQL += " WHERE " & Join(alst.ToArray, " AND ")
            ' ORDER BY
            If Trim(strOrderBy) <> "" Then strSQL += " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Key lookup: returns the rows whose WebUserID equals the given Guid, and an empty table when
    ''' none match.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidWebUserID As Guid _
        ) As clsDtWebUser
        Try
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser] " _
                & "WHERE " _
                & "[WebUserID] = @WebUserID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the Guid, so the value is sent as a
                ' uniqueidentifier rather than as text.
                scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Key lookup with an optional sort. The ORDER BY text goes after the WHERE clause and orders
    ''' only the rows that match the ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidWebUserID As Guid _
        ) As clsDtWebUser
        Try
            ' A bad sort text is rejected here, before the lookup is ever sent to the server.
            CheckOrderBy(strOrderBy)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser] " _
                & "WHERE " _
                & "[WebUserID] = @WebUserID " _
                & If(Trim(strOrderBy) = "", "", "ORDER BY " & strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtWebUser
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataTable: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same unfiltered read as GetDataTable, but the result is a plain DataSet whose untyped table
    ''' is built from the query's columns.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
        ) As DataSet
        Try
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New DataSet
                    ' The table is named "WebUser" rather than the default "Table", so callers can
                    ' read it as ds.Tables("WebUser").
                    sdaAdapter.Fill(ds, "WebUser")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' DataSet form of GetDataTableSort. Nothing or a blank sort text leaves out the ORDER BY,
    ''' exactly as it does there.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
        ) As DataSet
        Try
            CheckOrderBy(strOrderBy)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser] " _
                & If(Trim(strOrderBy) = "", "", "ORDER BY " & strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "WebUser")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' DataSet form of the parameter-filtered GetDataTable. The names must start with "@", and each
    ''' one becomes an equality condition on the column of the same name.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As DataSet
        Try
            Dim alst As New List(Of String)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Dim spWhere As SqlClient.SqlParameter
            ' Any name without a leading "@" stops the call before the command is created, and the
            ' exception raised here is wrapped by the Catch below.
            For Each spWhere In aspParams
                ' Check leading "@"
                If Not spWhere.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " _
                    & spWhere.ParameterName)
                alst.Add("" _
                    & "[" & spWhere.ParameterName.Trim("@"c) & "] = " _
                    & spWhere.ParameterName)
            Next
            ' WHERE
            If alst.Count > 0 Then strSQL += " WHERE " & Join(alst.ToArray, " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "WebUser")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' DataSet form of the filtered and sorted read. The WHERE clause is built from the parameter
    ''' names first, and the validated ORDER BY text follows it.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As DataSet
        Try
            CheckOrderBy(strOrderBy)
            Dim alst As New List(Of String)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Dim spWhere As SqlClient.SqlParameter
            For Each spWhere In aspParams
                ' Check leading "@"
                If Not spWhere.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " _
                    & spWhere.ParameterName)
                alst.Add("" _
                    & "[" & spWhere.ParameterName.Trim("@"c) & "] = " _
                    & spWhere.ParameterName)
            Next
            ' WHERE
            If alst.Count > 0 Then strSQL += " WHERE " & Join(alst.ToArray, " AND ")
            ' ORDER BY
            If Trim(strOrderBy) <> "" Then strSQL += " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "WebUser")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' DataSet form of GetDataTableLike: string values match with LIKE, and all other values match
    ''' with equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As DataSet
        Try
            Dim alst As New List(Of String)
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[WebUserID], " _
                & "[WebUserName], " _
                & "[WebUserPasswordHash], " _
                & "[WebUserHome], " _
                & "[WebUserActive], " _
                & "[WebUserDescription] " _
                & "FROM [WebUser]"
            Dim spWhere As SqlClient.SqlParameter
            For Each spWhere In aspParams
                ' Check leading "@"
                If Not spWhere.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " _
                    & spWhere.ParameterName)
                ' Because the test is on the value, a column compared with LIKE under one call can
                ' be compared with = under another, depending on what the caller passes.
                If TypeOf spWhere.Value Is String Then
                    alst.Add("" _
                        & "[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " _
                        & spWhere.ParameterName)
                Else
                    alst.Add("" _
                        & "[" & spWhere.ParameterName.Trim("@"c) & "] = " _
                        & spWhere.ParameterName)
                End If
            Next
            ' WHERE
            If alst.Count > 0 Then strSQL += " WHERE " & Join(alst.ToArray, " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New DataSet
                    sdaAdapter.Fill(ds, "WebUser")
                    Return ds
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The DataSet readers prefix their error with "GetDataSet", so the message tells the
            ' DataSet family apart from the table readers.
            Throw New ApplicationException( _
                "clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " _
                & ex.Message, ex)
        End Try
    End Function
#End Region
End Class
