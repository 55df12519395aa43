' Reads rows from the pPlayers table through ADO.NET, always selecting the same seventeen columns
' and returning them as a DataSet, as a typed clsDtpPlayers table, or as the first row of such a
' table cast to clsDrpPlayers. The ParamArray overloads turn each SqlParameter's name into a
' column condition, join the conditions with AND, and then attach those same parameter objects to
' the command, so values travel as parameters and not as SQL text. Methods ending in Like switch
' string-valued conditions to LIKE, and the Sort methods append a caller-supplied ORDER BY clause.
' Every method sets a five-second command timeout, rethrows a thread abort unchanged and wraps any
' other failure in an ApplicationException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpPlayers

#Region "Get records and rows, and other retrieval methods: "
    ''' <summary>
    ''' Builds an equality query from the parameters and fills a new DataSet, whose table is named
    ''' pPlayers. It takes no SqlTransaction, so the command is created without one.
    ''' </summary>
    Friend Shared Function GetRecord( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As DataSet
        Try
            ' Conditions are collected first so that they can be joined with AND in a single step
            ' once every parameter has been checked.
            Dim slistConditions As New List(Of String)
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As SqlParameter In aspParams
                ' Each name must start with '@' because the same text serves both as the
                ' placeholder and, once trimmed, as the column name. A name without it stops the
                ' query before any SQL runs, and the error is then wrapped by the general catch
                ' below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: a parameter named @ClubID gives the condition [ClubID] = @ClubID. Trim
                ' removes '@' from both ends of the name, so the rest of the name must match a
                ' pPlayers column or the server rejects the query.
                slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters the list stays empty, no WHERE is added and every row is
            ' returned. Two parameters, @ClubID and @PlayerActive, give WHERE [ClubID] = @ClubID
            ' AND [PlayerActive] = @PlayerActive.
            If slistConditions.Count > 0 Then
                strSqlStatement &= " WHERE " & String.Join(" AND ", slistConditions.ToArray)
            End If
            Using scCommand As New SqlCommand(strSqlStatement, scConnection)
                ' Five seconds, not the ADO.NET default. A slower query fails with a timeout,
                ' which reaches the caller as an ApplicationException.
                scCommand.CommandTimeout = 5
                ' The caller's own parameter objects are added, so their names line up with the
                ' placeholders built above. ADO.NET lets a parameter belong to only one parameter
                ' collection at a time, so pass new parameter objects on each call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsReturnValue As New DataSet()
                    ' Fill opens the connection itself if it is closed and closes it again
                    ' afterwards. A connection that was already open is left open.
                    sdaDataAdapter.Fill(dsReturnValue, "pPlayers")
                    Return dsReturnValue
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, not wrapped like the exceptions in the next
            ' catch.
            Throw
        Catch exEx As Exception
            ' Any other failure, including a failed '@' check, is wrapped with the method and
            ' table name, and the original is kept as the inner exception.
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
    End Function
    Friend Shared Function GetRecordLike( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As DataSet
        Try
            Dim slistConditions As New List(Of String)
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The operator is chosen from the runtime type of Value, not from its SqlDbType. A
                ' Guid or Boolean value keeps =, and a Nothing or DBNull value is not a String, so
                ' it also falls to =.
                If TypeOf spParam.Value Is String Then
                    slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If slistConditions.Count > 0 Then
                strSqlStatement &= " WHERE " & String.Join(" AND ", slistConditions.ToArray)
            End If
            Using scCommand As New SqlCommand(strSqlStatement, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsReturnValue As New DataSet()
                    sdaDataAdapter.Fill(dsReturnValue, "pPlayers")
                    Return dsReturnValue
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
    End Function
    ''' <summary>
    ''' Runs the unfiltered query inside the given transaction and returns the first row, or Nothing
    ''' if the table is empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction _
            ) As clsDrpPlayers
        Dim drReturnValue As clsDrpPlayers = Nothing
        Try
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    ' The typed table is filled so that its rows can be cast to clsDrpPlayers.
                    ' Only the first row is kept and returned.
                    Using dtDatatable As New clsDtpPlayers
                        sdaDataAdapter.Fill(dtDatatable)
                        ' An empty result leaves drReturnValue as Nothing, so callers must test
                        ' for Nothing rather than expect an exception.
                        If (dtDatatable.Rows.Count > 0) Then
                            drReturnValue = CType(dtDatatable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
        Return drReturnValue
    End Function
    ''' <summary>
    ''' Filters by equality on each parameter, as GetRecord does, but runs inside the given
    ''' transaction and returns only the first matching row, or Nothing when none match. With no
    ''' parameters it behaves like the overload above.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDrpPlayers
        Dim drReturnValue As clsDrpPlayers = Nothing
        Try
            Dim slistConditions As New List(Of String)
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If slistConditions.Count > 0 Then
                strSqlStatement &= " WHERE " & String.Join(" AND ", slistConditions.ToArray)
            End If
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtDatatable As New clsDtpPlayers
                        sdaDataAdapter.Fill(dtDatatable)
                        ' If several rows match, only the first is returned, so pass enough
                        ' conditions, such as @PlayerID, to single out one row when that matters.
                        If (dtDatatable.Rows.Count > 0) Then
                            drReturnValue = CType(dtDatatable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
        Return drReturnValue
    End Function
    ''' <summary>
    ''' Combines the LIKE rule of GetRecordLike with the single-row, transactional result of
    ''' GetDataRow. A pattern such as "%son" that matches several players still yields only the
    ''' first row the server returns.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDrpPlayers
        Dim drReturnValue As clsDrpPlayers = Nothing
        Try
            Dim slistConditions As New List(Of String)
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only String values become patterns. Every other value type is compared with =,
                ' just as in GetDataRow.
                If TypeOf spParam.Value Is String Then
                    slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If slistConditions.Count > 0 Then
                strSqlStatement &= " WHERE " & String.Join(" AND ", slistConditions.ToArray)
            End If
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtDatatable As New clsDtpPlayers
                        sdaDataAdapter.Fill(dtDatatable)
                        If (dtDatatable.Rows.Count > 0) Then
                            drReturnValue = CType(dtDatatable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
        Return drReturnValue
    End Function
    ''' <summary>
    ''' Looks up one player by PlayerID inside the given transaction. The WHERE clause is fixed
    ''' text, so no parameter-name check is needed here.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidPlayerID As Guid _
            ) As clsDrpPlayers
        Dim drReturnValue As clsDrpPlayers = Nothing
        Try
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' AddWithValue infers the parameter type from the Guid, so the value is sent as a
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtDatatable As New clsDtpPlayers
                        sdaDataAdapter.Fill(dtDatatable)
                        ' A PlayerID that matches no row returns Nothing, not an exception.
                        If (dtDatatable.Rows.Count > 0) Then
                            drReturnValue = CType(dtDatatable.Rows(0), clsDrpPlayers)
                        End If
                    End Using
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
        Return drReturnValue
    End Function
    ''' <summary>
    ''' Returns every row of pPlayers in a new typed table, read inside the given transaction.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction _
            ) As clsDtpPlayers
        Try
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    ' Unlike in GetDataRow, the table is not in a Using block, because it is
                    ' handed to the caller, who then owns it and should dispose it.
                    Dim dtDatatable As New clsDtpPlayers
                    sdaDataAdapter.Fill(dtDatatable)
                    Return dtDatatable
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
    End Function
    ''' <summary>
    ''' Same as GetDataTable, but strOrderBy is appended as it stands after ORDER BY. For example,
    ''' "[PlayerFullName] ASC" gives ... FROM [pPlayers] ORDER BY [PlayerFullName] ASC. An empty
    ''' string leaves a bare ORDER BY, which the server rejects and which reaches the caller as an
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction _
            ) As clsDtpPlayers
        Try
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] ORDER BY " + strOrderBy
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDatatable As New clsDtpPlayers
                    sdaDataAdapter.Fill(dtDatatable)
                    Return dtDatatable
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
    End Function
    ''' <summary>
    ''' Returns all rows that meet every equality condition, in a new table the caller owns. With no
    ''' parameters it returns the whole table, like the overload above.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDtpPlayers
        Try
            Dim slistConditions As New List(Of String)
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If slistConditions.Count > 0 Then
                strSqlStatement &= " WHERE " & String.Join(" AND ", slistConditions.ToArray)
            End If
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDatatable As New clsDtpPlayers
                    sdaDataAdapter.Fill(dtDatatable)
                    Return dtDatatable
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
    End Function
    ''' <summary>
    ''' Filters like the parameterized GetDataTable and then sorts by strOrderBy. strOrderBy comes
    ''' before the connection here because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDtpPlayers
        Try
            Dim slistConditions As New List(Of String)
            Dim strSqlStatement As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                slistConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If slistConditions.Count > 0 Then
                strSqlStatement &= " WHERE " & String.Join(" AND ", slistConditions.ToArray)
            End If
            ' ORDER BY is added only after the optional WHERE, since SQL requires that order. For
            ' example, @ClubID with "[PlayerGuernseyNum]" gives ... WHERE [ClubID] = @ClubID ORDER
            ' BY [PlayerGuernseyNum].
            strSqlStatement += " ORDER BY " + strOrderBy
            Using scCommand As New SqlCommand(strSqlStatement, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDatatable As New clsDtpPlayers
                    sdaDataAdapter.Fill(dtDatatable)
                    Return dtDatatable
                End Using
            End Using
        Catch exSqlEx As System.Threading.ThreadAbortException
            Throw
        Catch exEx As Exception
            ' Failures from a bad sort expression and from a bad parameter name both end here,
            ' wrapped with the table name and the original as the inner exception.
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exEx.Message, exEx)
        End Try
    End Function
#End Region

End Class
