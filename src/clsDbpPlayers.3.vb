' Reads rows of the pPlayers table through ADO.NET and hands them back as a typed clsDtpPlayers
' table or as its first clsDrpPlayers row. Each query method builds a SELECT over the same fixed
' column list, optionally adds a WHERE clause (a fixed PlayerID filter, or one built from the
' names of the caller's SqlParameters) and an ORDER BY checked by CheckedOrderBy. It then opens a
' new connection from g_strConnectionString, fills a fresh table with a SqlDataAdapter and closes
' the connection. The only shared state is that connection string. Failures other than a thread
' abort come back as an ApplicationException that keeps the original as its inner exception.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpPlayers

    Friend Shared Function GetDataRow(ParamArray aspParams As SqlParameter()) As clsDrpPlayers
        Dim drpData As clsDrpPlayers = Nothing

        Try
            ' Build WHERE clause.
            Dim astrWhere As New List(Of String)
            For Each sp As SqlParameter In aspParams
                ' Check for missing leading @ in parameter name.
                If Not sp.ParameterName.StartsWith("@") Then
                    ' This throw happens inside the Try, so the general handler below catches it
                    ' and wraps it again in the retrieval ApplicationException; callers see this
                    ' text only in the inner exception's message.
                    Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName))
                End If
                ' Trim strips '@' from both ends of the name, so "@PlayerActive" yields the
                ' condition "[PlayerActive] = @PlayerActive" and the column name goes straight
                ' into the SQL text.
                astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            ' For two parameters the clause reads " WHERE [ClubID] = @ClubID AND [PlayerActive] =
            ' @PlayerActive"; an empty list leaves the SELECT unfiltered.
            If (astrWhere.Count > 0) Then strSelect &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    ' Five seconds; a slower query raises a SqlException, which the handler below
                    ' wraps like any other data error.
                    cmSQL.CommandTimeout = 5
                    ' Attaches the caller's own SqlParameter instances rather than copies, and
                    ' ADO.NET refuses to add an instance that already belongs to another command's
                    ' parameter collection.
                    cmSQL.Parameters.AddRange(aspParams)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        Using dtLocal As New clsDtpPlayers
                            daSQL.Fill(dtLocal)
                            ' Only the first row is kept, and further matches are dropped; without
                            ' ORDER BY, which row counts as first is up to the server.
                            If (dtLocal.Rows.Count > 0) Then drpData = dtLocal.Rows(0)
                        End Using
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort is not disguised as a data error by the general
            ' handler below.
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            ' The original exception becomes the inner exception, so its SQL error number and
            ' stack stay available to callers.
            Throw (New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return drpData
    End Function

    Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlParameter) As clsDrpPlayers
        Dim drpData As clsDrpPlayers = Nothing

        Try
            ' Build WHERE clause.
            Dim astrWhere As New List(Of String)
            For Each sp As SqlParameter In aspParams
                ' Check for missing leading @ in parameter name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName))
                End If
                ' The choice depends on the runtime type of Value, not on SqlDbType, so a
                ' parameter whose Value is Nothing or DBNull takes the "=" branch even when it is
                ' declared as a text type.
                If TypeOf sp.Value Is String Then
                    astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            If (astrWhere.Count > 0) Then strSelect &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    cmSQL.Parameters.AddRange(aspParams)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        Using dtLocal As New clsDtpPlayers
                            daSQL.Fill(dtLocal)
                            If (dtLocal.Rows.Count > 0) Then drpData = dtLocal.Rows(0)
                        End Using
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return drpData
    End Function

    ''' <summary>
    ''' Looks up a single player by PlayerID and returns Nothing when no row has that identifier; no
    ''' caller parameters are involved, so the SQL text is fixed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidPlayerID As System.Guid) As clsDrpPlayers
        Dim drpData As clsDrpPlayers = Nothing

        Try
            ' Set up command.
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    ' AddWithValue infers the SQL type from the Guid, giving a uniqueidentifier
                    ' parameter that matches the @PlayerID placeholder in the fixed SELECT.
                    cmSQL.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        Using dtLocal As New clsDtpPlayers
                            daSQL.Fill(dtLocal)
                            If (dtLocal.Rows.Count > 0) Then drpData = dtLocal.Rows(0)
                        End Using
                    End Using
                End Using
                ' Close cnSQL.
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return drpData
    End Function

    ''' <summary>
    ''' Returns every row of pPlayers with no filter and no ordering, so row order is whatever the
    ''' server produces. An empty table returns an empty clsDtpPlayers rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtpPlayers
        Dim dtLocal As clsDtpPlayers
        Try
            ' Set up command.
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    ' Fill data table.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        ' The table is created inside the adapter's Using but not disposed,
                        ' because it is the return value and ownership passes to the caller.
                        dtLocal = New clsDtpPlayers
                        daSQL.Fill(dtLocal)
                    End Using
                End Using
                ' Close cnSQL.
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        ' Reached only after a successful Fill, because every failure path above ends in a throw.
        Return dtLocal
    End Function

    ''' <summary>
    ''' Returns the whole table sorted by strOrderBy, which is spliced into the SQL text after
    ''' CheckedOrderBy has vetted it, for example "PlayerFullName ASC, PlayerGuernseyNum DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtpPlayers
        Dim dtLocal As clsDtpPlayers
        ' The sort string is checked while this Try is active, so a rejected value reaches the
        ' caller wrapped in the same retrieval ApplicationException as a database failure.
        Try
            ' Set up command.
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] ORDER BY " & CheckedOrderBy(strOrderBy)
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    ' Fill data table.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        dtLocal = New clsDtpPlayers
                        daSQL.Fill(dtLocal)
                    End Using
                End Using
                ' Close cnSQL.
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return dtLocal
    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter, with the conditions joined by AND, using the same
    ''' name-to-column rule as the parameter overload of GetDataRow. With no parameters it reads the
    ''' whole table, and an unmatched filter yields an empty table.
    ''' </summary>
    Friend Shared Function GetDataTable(ParamArray aspParams As SqlParameter()) As clsDtpPlayers
        Dim dtLocal As clsDtpPlayers

        Try
            ' Build WHERE clause.
            Dim astrWhere As New List(Of String)
            For Each sp As SqlParameter In aspParams
                ' Check for missing leading @ in parameter name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName))
                End If
                astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            If (astrWhere.Count > 0) Then strSelect &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    cmSQL.Parameters.AddRange(aspParams)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        dtLocal = New clsDtpPlayers
                        daSQL.Fill(dtLocal)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return dtLocal
    End Function

    ''' <summary>
    ''' Combines the equality filter of the parameter overload of GetDataTable with the checked sort
    ''' of GetDataTableSort; strOrderBy comes first because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ParamArray aspParams As SqlParameter()) As clsDtpPlayers
        Dim dtLocal As clsDtpPlayers

        Try
            ' Build WHERE clause.
            Dim astrWhere As New List(Of String)
            For Each sp As SqlParameter In aspParams
                ' Check for missing leading @ in parameter name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName))
                End If
                astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            If (astrWhere.Count > 0) Then strSelect &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            ' Appended after the WHERE clause because SQL requires ORDER BY to follow it. The sort
            ' is added even when no parameters were given.
            strSelect &= " ORDER BY " & CheckedOrderBy(strOrderBy)
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    cmSQL.Parameters.AddRange(aspParams)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        dtLocal = New clsDtpPlayers
                        daSQL.Fill(dtLocal)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return dtLocal
    End Function

    ''' <summary>
    ''' Table-returning counterpart of GetDataRowLike: string values are matched with LIKE and all
    ''' other values with "=", and every matching row is returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ParamArray aspParams As SqlParameter()) As clsDtpPlayers
        Dim dtLocal As clsDtpPlayers

        Try
            ' Build WHERE clause.
            Dim astrWhere As New List(Of String)
            For Each sp As SqlParameter In aspParams
                ' Check for missing leading @ in parameter name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName))
                End If
                ' As in GetDataRowLike, Value's runtime type decides the operator, so a string
                ' without wildcards behaves like an equality match, subject to the server's LIKE
                ' escaping of characters such as '[' and '_'.
                If TypeOf sp.Value Is String Then
                    astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            If (astrWhere.Count > 0) Then strSelect &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    cmSQL.Parameters.AddRange(aspParams)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        dtLocal = New clsDtpPlayers
                        daSQL.Fill(dtLocal)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return dtLocal
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams As SqlParameter()) As clsDtpPlayers
        Dim dtLocal As clsDtpPlayers

        Try
            ' Build WHERE clause.
            Dim astrWhere As New List(Of String)
            For Each sp As SqlParameter In aspParams
                ' Check for missing leading @ in parameter name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName))
                End If
                If TypeOf sp.Value Is String Then
                    astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    astrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            If (astrWhere.Count > 0) Then strSelect &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            strSelect &= " ORDER BY " & CheckedOrderBy(strOrderBy)
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    cmSQL.Parameters.AddRange(aspParams)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        dtLocal = New clsDtpPlayers
                        daSQL.Fill(dtLocal)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return dtLocal
    End Function

    ''' <summary>
    ''' Uses the same fixed PlayerID filter as the Guid overload of GetDataRow but returns the
    ''' table, which is empty rather than Nothing when the identifier is absent.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidPlayerID As System.Guid) As clsDtpPlayers
        Dim dtLocal As clsDtpPlayers

        Try
            ' Set up command.
            Dim strSelect As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            ' Connect to database.
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                ' Set up command object.
                Using cmSQL As New SqlCommand(strSelect, cnSQL)
                    cmSQL.CommandTimeout = 5
                    cmSQL.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                    ' Fill data set.
                    Using daSQL As New SqlDataAdapter(cmSQL)
                        dtLocal = New clsDtpPlayers
                        daSQL.Fill(dtLocal)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch tae As System.Threading.ThreadAbortException
            Throw
            ' Unexpected exception in data access code.
        Catch exSQL As Exception
            Throw (New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exSQL.Message, exSQL))
        End Try

        Return dtLocal
    End Function

    ' Accepts only a comma-separated list of column names, each optionally followed by ASC or DESC.
    Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
        ' One sort item: optional spaces, then one or more word characters, dots or square
        ' brackets, then optionally whitespace and ASC or DESC. "dbo.[PlayerTag] desc" fits, but
        ' "LEN(PlayerTag)" fails on the parentheses and "PlayerID DESC NULLS" fails on the extra
        ' word.
        Dim strItem As String = "\s*[\w\.\[\]]+(\s+(ASC|DESC))?\s*"
        ' The Nothing test comes first, and OrElse short-circuits, because Regex.IsMatch throws
        ' ArgumentNullException on a null input. The anchors force the whole string to be a list
        ' of items, so an empty string fails, and IgnoreCase accepts "asc" and "desc".
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^" & strItem & "(," & strItem & ")*$", RegexOptions.IgnoreCase) Then
            Throw (New ApplicationException("Invalid ORDER BY clause: " & strOrderBy))
        End If
        ' The input is returned unchanged, including its spacing and case, because validation only
        ' decides whether the text may be spliced into the query.
        Return strOrderBy
    End Function

End Class
