' Reads player records from the pPlayers SQL Server table and returns them as a typed row, a typed
' table or a plain DataSet. Every method runs the same 17-column SELECT. Some methods add a WHERE
' clause built from the names of the caller's SqlParameter objects, and the sort methods add an
' ORDER BY. The "Like" methods compare string values with LIKE and all other values with =, while
' the remaining filtered methods always use =. GetRecordLike opens its own connection from
' g_strConnectionString, and every other method uses the connection the caller passes in. Any
' failure other than a thread abort reaches the caller as an ApplicationException that names the
' table, with the original exception kept as the inner exception.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpPlayers

#Region "Class Procedures"

    ''' <summary>
    ''' Returns an untyped DataSet instead of a clsDtpPlayers, and needs no connection from the
    ''' caller. Each parameter becomes one filter, and the filters are ANDed together. With no
    ''' parameters the whole table is returned.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As DataSet
        Try
            Dim strQuery as new List(Of String)
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As System.Data.SqlClient.SqlParameter in aspParams
                ' A parameter's name, minus the '@', is used as the column name and goes into the
                ' SQL text as typed. "@ClubID" therefore filters [ClubID], and a name that is not
                ' a pPlayers column fails when the query runs.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' The caller supplies any wildcards. A value of "Smi%" in @PlayerFullName
                    ' becomes "[PlayerFullName] LIKE @PlayerFullName" and matches every name that
                    ' starts with Smi, while "Smith" with no wildcard matches only that text.
                    strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values such as a Guid, Boolean or number are compared exactly.
                    strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If 
            Next
            ' Two parameters, @ClubID and @PlayerActive, produce " WHERE [ClubID] = @ClubID AND
            ' [PlayerActive] = @PlayerActive". The values travel as parameters and are never
            ' joined into the text.
            If strQuery.Count > 0 Then strSelect &= " WHERE " & Join(strQuery.ToArray, " AND ")
            ' The Using block closes and disposes the connection when Return leaves it, so the
            ' connection is released on success and on error.
            Using scConnection as new SqlConnection(g_strConnectionString)
                scConnection.Open
                Using scCommand as New SqlCommand(strSelect, scConnection)
                    ' The timeout is five seconds, so a slow query raises a SqlException, which
                    ' the catch below rewraps.
                    scCommand.CommandTimeout = 5
                    ' AddRange attaches the caller's own parameter objects to this command.
                    ' SqlClient rejects a parameter that already belongs to another command's
                    ' collection, so each call needs fresh parameter objects.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New DataSet
                        ' The filled table is named "pPlayers" inside the DataSet, so callers can
                        ' read it as Tables("pPlayers") as well as Tables(0).
                        sdAdapter.Fill(dsDataSet, "pPlayers")
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close
            End Using
        Catch objException As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so it is not turned into an
            ' ApplicationException like the other errors.
            Throw
        Catch objException As Exception
            ' The message keeps the database error text, and the original exception stays
            ' available as InnerException.
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
    End Function

    ''' <summary>
    ''' Has no filter, so the row returned is simply whichever row the server sends first. Returns
    ''' Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection as SqlConnection) As clsDrpPlayers
        Try
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            ' The caller owns the connection and may pass it open or closed. The method does not
            ' close or dispose it.
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                Using sdAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtpPlayers
                        ' Fill opens a closed connection and closes it again afterwards, but it
                        ' leaves an already open connection open.
                        sdAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            ' DirectCast succeeds only if the rows of clsDtpPlayers are
                            ' clsDrpPlayers instances. Otherwise the InvalidCastException is
                            ' rewrapped below. No ORDER BY is used, so when several rows match,
                            ' SQL does not define which one comes first.
                            Return DirectCast(dtDataTable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        ' Reached only when no row matched, because every error leaves through a throw.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first row whose columns all equal the given parameter values. String values are
    ''' compared with =, not LIKE, here.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection as SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDrpPlayers
        Try
            Dim strQuery as new List(Of String)
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As System.Data.SqlClient.SqlParameter in aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' One "[Column] = @Column" term is built per parameter. Unlike the Like methods, a
                ' string value here is matched as exact text, so "Smi%" looks for that literal
                ' text.
                strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strQuery.Count > 0 Then strSelect &= " WHERE " & Join(strQuery.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtpPlayers
                        sdAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            Return DirectCast(dtDataTable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first row that matches, using LIKE for string parameters and = for all others.
    ''' Returns Nothing when nothing matches.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDrpPlayers
        Try
            Dim strQuery as new List(Of String)
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As System.Data.SqlClient.SqlParameter in aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strQuery.Count > 0 Then strSelect &= " WHERE " & Join(strQuery.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtpPlayers
                        sdAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            Return DirectCast(dtDataTable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks up one player by key. Returns Nothing when no row has that PlayerID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection as SqlConnection, ByVal guidPlayerID As System.Guid) As clsDrpPlayers
        Try
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                ' AddWithValue infers the uniqueidentifier type from the Guid value, so no
                ' explicit SqlDbType is needed.
                scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                Using sdAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtpPlayers
                        sdAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            Return DirectCast(dtDataTable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns every row of the table. An empty table gives an empty clsDtpPlayers, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection as SqlConnection) As clsDtpPlayers
        Try
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                Using sdAdapter As New SqlDataAdapter(scCommand)
                    ' The table is not in a Using block because it is returned. The caller owns it
                    ' from here on.
                    Dim dtDataTable As New clsDtpPlayers
                    sdAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns all rows sorted by strOrderBy. Passing Nothing, an empty string or only spaces
    ''' returns the rows in whatever order the server sends them.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection as SqlConnection) As clsDtpPlayers
        Try
            ' The sort text is joined straight into the SQL, so it may hold only column names,
            ' each with an optional ASC or DESC. "[PlayerFullName] DESC, PlayerGuernseyNum"
            ' passes. Quotes, semicolons, dashes, parentheses and other words raise ArgumentException.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            ' VB's Trim turns Nothing into "", so a Nothing sort skips the ORDER BY. The pattern
            ' above also accepts an empty string, which is skipped here in the same way.
            If Trim(strOrderBy) <> "" Then strSelect &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                Using sdAdapter As New SqlDataAdapter(scCommand)
                    ' Sorting is done by the server, so the rows arrive in the table already in
                    ' order.
                    Dim dtDataTable As New clsDtpPlayers
                    sdAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            ' An ArgumentException from the sort check is raised inside the Try, so the caller
            ' receives it wrapped in this ApplicationException rather than as an
            ' ArgumentException.
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns every row whose columns equal all the given parameter values, using = even for
    ''' strings. With no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection as SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtpPlayers
        Try
            Dim strQuery as new List(Of String)
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As System.Data.SqlClient.SqlParameter in aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strQuery.Count > 0 Then strSelect &= " WHERE " & Join(strQuery.ToArray, " AND ")
            Using scCommand as New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdAdapter as SqlDataAdapter = new SqlDataAdapter(scCommand)
                    Dim dtDataTable as New clsDtpPlayers
                    sdAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Combines the exact-match filter with a sort. The WHERE clause is built first and the ORDER
    ''' BY is added after it, which is the order SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection as SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtpPlayers
        Try
            Dim strQuery as new List(Of String)
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As System.Data.SqlClient.SqlParameter in aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strQuery.Count > 0 Then strSelect &= " WHERE " & Join(strQuery.ToArray, " AND ")
            ' The same sort-text check as the single-filter sort method applies here. It runs
            ' after the parameter names have been checked, so a parameter missing its '@' is
            ' reported first.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            ' Given @ClubID and "PlayerFullName DESC", the SQL ends with " WHERE [ClubID] =
            ' @ClubID ORDER BY PlayerFullName DESC".
            If Trim(strOrderBy) <> "" Then strSelect &= " ORDER BY " & strOrderBy
            Using scCommand as New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdAdapter as SqlDataAdapter = new SqlDataAdapter(scCommand)
                    Dim dtDataTable as New clsDtpPlayers
                    sdAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns all matching rows, using LIKE for string parameters and = for all others. No sort is
    ''' applied, and an empty result gives an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtpPlayers
        Try
            Dim strQuery as new List(Of String)
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As System.Data.SqlClient.SqlParameter in aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strQuery.Add("["  & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strQuery.Count > 0 Then strSelect &= " WHERE " & Join(strQuery.ToArray, " AND ")
            Using scCommand as New SqlCommand(strSelect, scConnection)
                scCommand.CommandTimeout = 5
                ' As in the other filtered methods, the parameter objects join this command's
                ' collection, so they cannot be passed to another call without fresh copies.
                scCommand.Parameters.AddRange(aspParams)
                Using sdAdapter as SqlDataAdapter = new SqlDataAdapter(scCommand)
                    Dim dtDataTable as New clsDtpPlayers
                    sdAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & objException.Message, objException)
        End Try
        Return Nothing
    End Function

#End Region

End Class
