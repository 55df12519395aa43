' Reads rows of the pGameDayPlayers table through shared functions. Each one builds a SELECT of
' the same six columns, may add a WHERE clause and an ORDER BY clause, and runs the query with a
' five-second timeout. The DataSet functions fill a table named "pGameDayPlayers" inside a new
' DataSet, while GetDataRow fills a typed table on the caller's transaction and returns its first
' row as a typed row. Filters come either from one GameDayPlayerID Guid or from SqlParameters
' whose names, minus the "@", serve as column names; the Like variants compare string values with
' LIKE instead of =. Every sort string passes through GetOrderByClause, which accepts only the six
' known column names with an optional direction, and all failures except thread aborts reach the
' caller as an ApplicationException wrapping the original.
Partial Friend NotInheritable Class clsDbpGameDayPlayers

#Region " GetDataSet "

    ''' <summary>
    ''' Returns every row of the table, sorted. strOrderBy is checked and rebuilt by
    ''' GetOrderByClause before it is put into the SQL, so an unknown column or direction raises an
    ''' ArgumentException that the Catch below wraps in an ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection) As DataSet
        Try
            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers] " & _
            "ORDER BY " & GetOrderByClause(strOrderBy)

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The timeout is in seconds, so a query running longer than five seconds fails and
                ' surfaces as the wrapped ApplicationException.
                cmdData.CommandTimeout = 5

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetDataSetSort = New DataSet
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. The rows land in a table named
                    ' "pGameDayPlayers" inside the new DataSet.
                    sdaData.Fill(GetDataSetSort, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is rather than wrapped, so it does not look like a
            ' data error to the caller.
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows that match every supplied parameter by equality. With no parameters the
    ''' WHERE clause is left out and the whole table is returned.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim strSearchCriteria As New List(Of String)

            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            'If parameters supplied, add search criteria to SQL string
            'The SQL string is modified accordingly
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Each parameter name also serves as the column name, so it must carry the '@'
                ' prefix. The exception raised here is caught by the Catch below and reaches the
                ' caller wrapped in an ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends to get the column name. Example: parameters
                    ' @ClubID and @PlayerID produce " WHERE [ClubID] = @ClubID AND [PlayerID] =
                    ' @PlayerID". A name that is not a column of the table is reported by the
                    ' server only when the query runs.
                    strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' The WHERE keyword is added only when there is at least one condition, because a bare
            ' " WHERE " would make the statement invalid.
            If strSearchCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strSearchCriteria.ToArray, " AND ")
            End If

            ' The same parameter objects that named the placeholders are attached to this command,
            ' so each placeholder in the WHERE text has a matching value.
            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddRange(aspParams)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetDataSet = New DataSet
                    sdaData.Fill(GetDataSet, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter of the ParamArray GetDataSet with the sort handling of
    ''' GetDataSetSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim strSearchCriteria As New List(Of String)

            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            'If parameters supplied, add search criteria to SQL string
            'The SQL string is modified accordingly
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strSearchCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strSearchCriteria.ToArray, " AND ")
            End If

            ' The ORDER BY goes after any WHERE clause, as SQL requires. Example: strOrderBy
            ' "PlayerGuernseyNum desc" with parameter @GameDayID gives "... WHERE [GameDayID] =
            ' @GameDayID ORDER BY [PlayerGuernseyNum] DESC".
            strSQL &= _
            " ORDER BY " & GetOrderByClause(strOrderBy)

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddRange(aspParams)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetDataSetSort = New DataSet
                    sdaData.Fill(GetDataSetSort, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function


    ''' <summary>
    ''' Works like the ParamArray GetDataSet, but string-valued parameters are matched with LIKE.
    ''' Wildcards such as % or _ must therefore be inside the value itself, because the SQL adds
    ''' none.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim strSearchCriteria As New List(Of String)

            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            'If parameters supplied, add search criteria to SQL string
            'The SQL string is modified accordingly
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The choice depends on the runtime type of Value: a String gives LIKE, and
                    ' anything else, including a Guid, a number, DBNull or Nothing, gives =.
                    ' Example: @PlayerFullName = "Sm%" and @ClubID holding a Guid give
                    ' "[PlayerFullName] LIKE @PlayerFullName AND [ClubID] = @ClubID".
                    If TypeOf spParam.Value Is String Then
                        strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If strSearchCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strSearchCriteria.ToArray, " AND ")
            End If

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddRange(aspParams)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetDataSetLike = New DataSet
                    sdaData.Fill(GetDataSetLike, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Sorting counterpart of GetDataSetLike: it applies the same LIKE-or-equals filter and then
    ''' the checked ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim strSearchCriteria As New List(Of String)

            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            'If parameters supplied, add search criteria to SQL string
            'The SQL string is modified accordingly
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' A parameter whose Value is still unset when this runs is not a String, so it
                    ' gets =, not LIKE.
                    If TypeOf spParam.Value Is String Then
                        strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If strSearchCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strSearchCriteria.ToArray, " AND ")
            End If

            ' The sort string is checked only after the parameter loop, so a bad parameter name is
            ' reported before a bad sort expression.
            strSQL &= _
            " ORDER BY " & GetOrderByClause(strOrderBy)

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddRange(aspParams)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetDataSetLikeSort = New DataSet
                    sdaData.Fill(GetDataSetLikeSort, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Filters on a single GameDayPlayerID. AddWithValue infers the parameter's SQL type from the
    ''' Guid. The returned DataSet holds an empty table when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal guidGameDayPlayerID As Guid) As DataSet
        Try
            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers] " & _
            "WHERE [GameDayPlayerID] = @GameDayPlayerID"

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetDataSet = New DataSet
                    sdaData.Fill(GetDataSet, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' The filter is fixed here, so the WHERE and ORDER BY are written as one literal, with only
    ''' the sort part passing through GetOrderByClause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal guidGameDayPlayerID As Guid) As DataSet
        Try
            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers] " & _
            "WHERE [GameDayPlayerID] = @GameDayPlayerID " & _
            "ORDER BY " & GetOrderByClause(strOrderBy)

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetDataSetSort = New DataSet
                    sdaData.Fill(GetDataSetSort, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

#End Region

#Region " GetRecord "

    ''' <summary>
    ''' Builds the same query as the Guid overload of GetDataSet; only the method name in the
    ''' failure message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal guidGameDayPlayerID As Guid) As DataSet
        Try
            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers] " & _
            "WHERE [GameDayPlayerID] = @GameDayPlayerID"

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetRecord = New DataSet
                    sdaData.Fill(GetRecord, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetRecord: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter over any columns, built the same way as in the ParamArray GetDataSet, with
    ''' GetRecord named in the failure message.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim strSearchCriteria As New List(Of String)

            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            'If parameters supplied, add search criteria to SQL string
            'The SQL string is modified accordingly
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strSearchCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strSearchCriteria.ToArray, " AND ")
            End If

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddRange(aspParams)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetRecord = New DataSet
                    sdaData.Fill(GetRecord, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetRecord: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' LIKE-or-equals filter as in GetDataSetLike, with GetRecord named in the failure message.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                         ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Try
            Dim strSearchCriteria As New List(Of String)

            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            'If parameters supplied, add search criteria to SQL string
            'The SQL string is modified accordingly
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' A String value selects LIKE; every other value, including Nothing, selects
                    ' =.
                    If TypeOf spParam.Value Is String Then
                        strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If strSearchCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strSearchCriteria.ToArray, " AND ")
            End If

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddRange(aspParams)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table.
                    GetRecordLike = New DataSet
                    sdaData.Fill(GetRecordLike, "pGameDayPlayers")

                End Using   'sdaData
            End Using       'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetRecord: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

#End Region

#Region " GetDataRow "

    ''' <summary>
    ''' Runs on the caller's connection and transaction, which SqlCommand requires when that
    ''' connection has a pending local transaction. With no filter and no ORDER BY, the server
    ''' decides which row comes first and so which row is returned.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction) _
                                      As clsDrpGameDayPlayers
        Try
            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.CommandTimeout = 5

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)
                    'Load the data row into the data table
                    Using dtData As New clsDtpGameDayPlayers
                        ' The row is taken from the typed table clsDtpGameDayPlayers, so the cast
                        ' to clsDrpGameDayPlayers below can apply to it.
                        sdaData.Fill(dtData)

                        'If data row found, return first row
                        If dtData.Rows.Count > 0 Then
                            ' Only the first row is returned, even when more rows match. When no
                            ' row is found the return variable is never assigned, so the caller
                            ' receives Nothing.
                            GetDataRow = CType(dtData.Rows(0), clsDrpGameDayPlayers)
                        End If
                    End Using   'dtData
                End Using       'sdaData
            End Using           'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Same as the overload above, but filtered by equality on each parameter. Any matches after
    ''' the first row are dropped.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                      As clsDrpGameDayPlayers
        Try
            Dim strSearchCriteria As New List(Of String)

            Dim strSQL As String = _
            "SELECT " & _
                "[GameDayPlayerID], " & _
                "[GameDayID], " & _
                "[ClubID], " & _
                "[PlayerID], " & _
                "[PlayerFullName], " & _
                "[PlayerGuernseyNum] " & _
            "FROM [pGameDayPlayers]"

            'If parameters supplied, add search criteria to SQL string
            'The SQL string is modified accordingly
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    strSearchCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strSearchCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strSearchCriteria.ToArray, " AND ")
            End If

            Using cmdData As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.CommandTimeout = 5

                'Add parameters to command object
                cmdData.Parameters.AddRange(aspParams)

                Using sdaData As New SqlClient.SqlDataAdapter(cmdData)

                    'Load the data row into the data table
                    Using dtData As New clsDtpGameDayPlayers
                        ' Fill runs inside the caller's transaction, so it sees rows that
                        ' transaction has written but not yet committed.
                        sdaData.Fill(dtData)

                        'If data row found, return first row
                        If dtData.Rows.Count > 0 Then
                            GetDataRow = CType(dtData.Rows(0), clsDrpGameDayPlayers)
                        End If
                    End Using   'dtData
                End Using       'sdaData
            End Using           'cmdData

        Catch exp As Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            'Failure
            Throw New ApplicationException( _
                "clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " _
                & exp.Message, exp)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Turns a caller-supplied sort string into a clause built only from the listed column names
    ''' and the literal ASC or DESC, so no caller text is put into the SQL as given.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' These are the columns a caller may sort by. A matched name is written out in the
        ' spelling stored here, not in the caller's spelling.
        Dim astrColumns() As String = {"GameDayPlayerID", "GameDayID", "ClubID", "PlayerID", "PlayerFullName", "PlayerGuernseyNum"}
        Dim lstTerms As New List(Of String)

        ' Terms are separated by commas. An empty or trailing term, such as the second one in
        ' "ClubID,", has no parts and is rejected below, and an empty strOrderBy is rejected the
        ' same way. A Nothing strOrderBy fails at this Split.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with RemoveEmptyEntries lets a term carry
            ' extra whitespace, as in "  ClubID   DESC ".
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                      StringSplitOptions.RemoveEmptyEntries)
            Dim strColumn As String = Nothing
            Dim strDirection As String = ""

            ' A term is a column name, optionally followed by a direction. Three or more words
            ' leave strColumn as Nothing, so the term fails.
            If astrParts.Length = 1 OrElse astrParts.Length = 2 Then
                Dim strName As String = astrParts(0)
                ' Square brackets around the name are accepted and removed; "[]" becomes an empty
                ' name, which matches no column.
                If strName.Length > 1 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
                    strName = strName.Substring(1, strName.Length - 2)
                End If
                ' The lookup ignores case. Array.Find returns Nothing when no listed column
                ' matches.
                strColumn = Array.Find(astrColumns, Function(s) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))

                If astrParts.Length = 2 Then
                    If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                        strDirection = " ASC"
                    ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                        strDirection = " DESC"
                    Else
                        ' An unrecognised direction word rejects the whole term, even when the
                        ' column name was valid.
                        strColumn = Nothing
                    End If
                End If
            End If

            ' Example: "PlayerFullName desc, [clubid]" gives "[PlayerFullName] DESC, [ClubID]",
            ' while "PlayerFullName down" throws. Every caller makes this call inside its Try, so
            ' the ArgumentException reaches the caller wrapped in an ApplicationException.
            If strColumn Is Nothing Then
                Throw New ArgumentException("Invalid sort expression: " & strTerm.Trim)
            End If

            ' A term written without a direction gets none here, so the server sorts that column
            ' in its default ascending order.
            lstTerms.Add("[" & strColumn & "]" & strDirection)
        Next

        ' Terms keep the caller's order, so the first term is the main sort key and later terms
        ' only break ties.
        Return Join(lstTerms.ToArray, ", ")
    End Function


End Class
