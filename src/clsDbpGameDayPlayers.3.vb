' Reads rows of the pGameDayPlayers table from SQL Server into DataSets, or into a single typed
' row, through ADO.NET. All methods but GetDataRow open their own connection from
' g_strConnectionString, give the command a 5-second timeout and fill a table named
' "pGameDayPlayers". They rethrow ThreadAbortException unchanged and wrap any other failure in an
' ApplicationException that keeps the original as InnerException. The SqlParameter overloads turn
' each parameter name into a WHERE condition on the column of the same name, joined with AND. The
' Sort overloads pass the caller's order text through BuildSortClause, which rebuilds it from a
' fixed column list before it reaches the SQL.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpGameDayPlayers

#Region "GetDataSet"
    ''' <summary>
    ''' Returns every row of the table, unfiltered and in whatever order the server returns them; an
    ''' empty table gives a DataSet holding an empty "pGameDayPlayers" table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet() As DataSet

        ' Assigned only inside the Using blocks; any failure before Fill leaves the method through
        ' the Catch, so Return is reached only with a filled DataSet.
        Dim dstData As DataSet

        Try

            ' Build SQL Statement
            Const strSQL As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)

                ' Opened before Fill, so the adapter uses it as found and leaves it open; closing
                ' is left to the explicit Close and the End Using disposal.
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        ' The table name given here is the one callers index by, for example
                        ' dstData.Tables("pGameDayPlayers").
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using

                End Using

                ' Disposal at End Using also closes the connection, so it is released even when
                ' Fill throws and this line is skipped.
                sqlConn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is so that a thread abort keeps its own type instead of being wrapped by
            ' the general Catch below.
            Throw

        Catch ex As Exception
            ' The server's or driver's message is appended after the prefix and the original
            ' exception is kept as InnerException for diagnosis.
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)

        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns all rows ordered by strOrderBy. For example "playerfullname desc, [ClubID]" becomes
    ''' "ORDER BY [PlayerFullName] DESC, [ClubID]" after BuildSortClause validates it.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

        Dim dstData As DataSet

        ' BuildSortClause is called inside this Try when the command is created, and that happens
        ' after the connection has been opened. An invalid or Nothing sort expression therefore
        ' reaches the caller as an ApplicationException that wraps the ArgumentException.
        Try

            ' Build SQL Statement
            Const strSQL As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers] ORDER BY "

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL & BuildSortClause(strOrderBy), sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using

                End Using

                sqlConn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)

        End Try

        Return dstData

    End Function

    Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

        Dim dstData As DataSet

        Try

            ' Create the SQL string
            Dim lstParamFields As New List(Of String)
            ' Only the column names in the WHERE text come from the caller; the values travel as
            ' SQL parameters and are never concatenated into the statement.
            Const strSQLBase As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

            Dim strSQL As String = strSQLBase

            'Check the weather to find if the Param are passsing with "@" If not exception will be thrown successfully
            For Each spParam As SqlParameter In aspParams
                ' This check runs inside the Try, so a missing '@' reaches the caller as an
                ' ApplicationException whose InnerException is this ApplicationException.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@PlayerID" yields "[PlayerID] =
                ' @PlayerID". A name that is not a column of the table fails at the server and is
                ' wrapped like any other error.
                lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamFields.Count > 0 Then
                ' Join puts " AND " between the conditions; one parameter gives a single condition
                ' with no AND.
                strSQL &= " WHERE " & Join(lstParamFields.ToArray, " AND ")
            End If

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                ' The WHERE text is complete before the connection opens, so a bad parameter name
                ' throws without touching the database.
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    'Add params in the Command object
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        ' The same parameters named in the WHERE text are supplied to the command,
                        ' so every placeholder has a value.
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Server errors, for example an unknown column taken from a parameter name, arrive
            ' here and are wrapped with the GetDataSet prefix.
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)
        End Try

        Return dstData
    End Function

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

        Dim dstData As DataSet

        Try

            ' Create the SQL string
            Dim lstParamFields As New List(Of String)
            Const strSQLBase As String = _
                "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"
            ' The WHERE part is built first because ORDER BY must follow it in the statement.
            Dim strSQL As String = strSQLBase

            'Check the weather to find if the Param are passsing with "@" If not exception will be thrown successfully
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamFields.ToArray, " AND ")
            End If

            ' ORDER BY is always appended, so strOrderBy is required. Both Nothing and "" make
            ' BuildSortClause throw, because "" splits into one term with no parts.
            strSQL = strSQL & " ORDER BY " & BuildSortClause(strOrderBy)

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    'Add params in the Command object
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)
        End Try

        Return dstData
    End Function

#End Region

#Region "GetDataSetLike"
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

        Dim dstData As DataSet

        Try

            ' Create the SQL string
            Dim lstParamFields As New List(Of String)
            Const strSQLBase As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

            Dim strSQL As String = strSQLBase

            'Check the weather to find if the Param are passsing with "@" If not exception will be thrown successfully
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The choice depends on the value's runtime type at call time. A Guid or number
                ' gets "=", and so does a Nothing or DBNull value, since neither is a String.
                If TypeOf spParam.Value Is String Then
                    ' A string without % or _ still matches like equality, so callers can use this
                    ' overload for exact text as well.
                    lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParamFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamFields.ToArray, " AND ")
            End If

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                ' As in the other overloads, the whole WHERE text has been built and checked
                ' before the connection opens.
                sqlConn.Open()
                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)
                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5
                    'Add params in the Command object
                    sqlCmd.Parameters.AddRange(aspParams)
                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)
                        ' Create and fill the DataSet
                        dstData = New DataSet
                        ' Each parameter keeps its own value; only the operator in the SQL text
                        ' differs between string and non-string values.
                        sqlDad.Fill(dstData, "pGameDayPlayers")
                    End Using
                End Using
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)
        End Try

        Return dstData
    End Function

    ''' <summary>
    ''' LIKE filtering as in GetDataSetLike, followed by the validated ORDER BY; the parameters are
    ''' still checked before the sort text is parsed.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

        Dim dstData As DataSet

        Try

            ' Create the SQL string
            Dim lstParamFields As New List(Of String)
            Const strSQLBase As String = _
                "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"
            Dim strSQL As String = strSQLBase

            'Check the weather to find if the Param are passsing with "@" If not exception will be thrown successfully
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' As in GetDataSetLike, only String values switch the condition to LIKE.
                If TypeOf spParam.Value Is String Then
                    lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParamFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamFields.ToArray, " AND ")
            End If

            ' Appended after the optional WHERE, so with no parameters the statement is just the
            ' base SELECT plus ORDER BY.
            strSQL = strSQL & " ORDER BY " & BuildSortClause(strOrderBy)

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    'Add params in the Command object
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)
        End Try

        Return dstData
    End Function

#End Region

#Region "GetDataSet params"

    ''' <summary>
    ''' Looks up one row by GameDayPlayerID with a fixed parameter name. No match returns a DataSet
    ''' with an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal guidGameDayPlayerID As Guid) As DataSet

        Dim dstData As DataSet

        Try

            ' Build SQL Statement
            Const strSQL As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]" & _
            " WHERE [GameDayPlayerID] = @GameDayPlayerID"

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    ' AddWithValue infers the SQL type from the Guid, so the parameter is sent as
                    ' a uniqueidentifier.
                    sqlCmd.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using

                End Using

                sqlConn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)

        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Same key lookup as GetDataSet(Guid) with a validated ORDER BY; the constant already ends in
    ''' "ORDER BY " and the validated clause is appended when the command is created.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidGameDayPlayerID As Guid) As DataSet

        Dim dstData As DataSet

        Try

            ' Build SQL Statement
            Const strSQL As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]" & _
            " WHERE [GameDayPlayerID] = @GameDayPlayerID ORDER BY "

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                ' The sort text is validated only when the command is created, after this Open, so
                ' an invalid sort expression still costs a connection open.
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL & BuildSortClause(strOrderBy), sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    sqlCmd.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using

                End Using

                sqlConn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)

        End Try

        Return dstData

    End Function

#End Region

#Region "GetRecord"
    ''' <summary>
    ''' Runs the same keyed query as GetDataSet(Guid); only the method name in the error message
    ''' differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidGameDayPlayerID As Guid) As DataSet

        Dim dstData As DataSet

        Try

            ' Build SQL Statement
            Const strSQL As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers] WHERE [GameDayPlayerID] = @GameDayPlayerID"

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()
                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)
                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5
                    ' The placeholder name must match "@GameDayPlayerID" in the constant exactly,
                    ' or the server reports a missing parameter.
                    sqlCmd.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)
                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)
                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetRecord: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)

        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Same equality filter and rules as GetDataSet(ParamArray), reported under the GetRecord name;
    ''' an empty array returns every row.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

        Dim dstData As DataSet

        Try

            ' Create the SQL string
            Dim lstParamFields As New List(Of String)
            Const strSQLBase As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

            Dim strSQL As String = strSQLBase

            'Check the weather to find if the Param are passsing with "@" If not exception will be thrown successfully
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Builds "[Column] = @Column" from each name, exactly as in the GetDataSet
                ' overload.
                lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamFields.ToArray, " AND ")
            End If

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()

                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)

                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5

                    'Add params in the Command object
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)

                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")

                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetRecord: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)
        End Try

        Return dstData
    End Function

    ''' <summary>
    ''' Same LIKE-for-strings filter as GetDataSetLike, reported under the GetRecord name.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

        Dim dstData As DataSet

        Try

            ' Create the SQL string
            Dim lstParamFields As New List(Of String)
            Const strSQLBase As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

            Dim strSQL As String = strSQLBase

            'Check the weather to find if the Param are passsing with "@" If not exception will be thrown successfully
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' A String value gets LIKE and any other value gets "=", decided per parameter.
                If TypeOf spParam.Value Is String Then
                    lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParamFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParamFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamFields.ToArray, " AND ")
            End If

            ' Create and open connection to database
            Using sqlConn As New SqlConnection(g_strConnectionString)
                sqlConn.Open()
                ' Create Select Command
                Using sqlCmd As New SqlCommand(strSQL, sqlConn)
                    ' Set timeout to 5 seconds
                    sqlCmd.CommandTimeout = 5
                    'Add params in the Command object
                    sqlCmd.Parameters.AddRange(aspParams)
                    ' Create the Data Adapter
                    Using sqlDad As New SqlDataAdapter(sqlCmd)
                        ' Create and fill the DataSet
                        dstData = New DataSet
                        sqlDad.Fill(dstData, "pGameDayPlayers")
                    End Using
                End Using
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetRecord: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)
        End Try

        Return dstData
    End Function

#End Region

#Region "GetDataRow"
    ''' <summary>
    ''' Uses the caller's connection and neither opens nor closes it; Fill opens and closes it only
    ''' if it was closed. The query has no filter, so the result is the first row the server returns
    ''' for the whole table, or Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrpGameDayPlayers

        ' Stays Nothing when the table has no rows, which is how callers detect an empty result.
        Dim drpResult As clsDrpGameDayPlayers = Nothing

        Try

            ' Build SQL Statement
            Const strSQL As String = _
            "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

            ' Create the Select Command
            Using sqlCmd As New SqlCommand(strSQL, scConnection)

                ' Set timeout to 5 seconds
                sqlCmd.CommandTimeout = 5

                ' Create the Data Adapter
                Using sqlDad As New SqlDataAdapter(sqlCmd)

                    ' A typed DataTable is filled instead of a DataSet so that the rows can be
                    ' returned as the typed row class.
                    Using dtpData As New clsDbpGameDayPlayers.clsDtpGameDayPlayers

                        ' Create and fill the DataTable
                        sqlDad.Fill(dtpData)

                        If dtpData.Rows.Count > 0 Then
                            ' DirectCast requires that the table's rows are clsDrpGameDayPlayers;
                            ' any other row type throws InvalidCastException, which the Catch
                            ' below wraps.
                            drpResult = DirectCast(dtpData.Rows(0), GameDay.clsDbpGameDayPlayers.clsDrpGameDayPlayers)
                        End If

                    End Using

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data " & _
                "from table ""pGameDayPlayers"": " & ex.Message, ex)

        End Try

        ' Only the first row is returned; any further rows are discarded with the table's Using
        ' block.
        Return drpResult

    End Function

#End Region

    ''' <summary>
    ''' The only column names BuildSortClause accepts. Each match is written with the casing used
    ''' here, whatever casing the caller used.
    ''' </summary>
    Private Shared ReadOnly s_astrSortColumns As String() = _
        {"GameDayPlayerID", "GameDayID", "ClubID", "PlayerID", "PlayerFullName", "PlayerGuernseyNum"}

    ''' <summary>
    ''' Turns a comma-separated list of "column [ASC|DESC]" terms into a bracketed ORDER BY list,
    ''' rejecting anything else with ArgumentException.
    ''' </summary>
    Private Shared Function BuildSortClause(ByVal strOrderBy As String) As String
        ' Checked first because Split on Nothing would raise a NullReferenceException instead of a
        ' clear message.
        If strOrderBy Is Nothing Then
            Throw New ArgumentException("Sort expression is missing.")
        End If
        Dim lstTerms As New List(Of String)
        ' Every comma starts a new term, so a trailing or doubled comma, as in "ClubID,", produces
        ' an empty term and throws below.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate the column from the direction, and empty
            ' entries are dropped, so "ClubID   DESC" gives two parts. "Player ID DESC" gives
            ' three and is rejected.
            Dim astrParts As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' Brackets are removed only when both are present around at least one character;
            ' "[ClubID" or "[]" is kept as written and then fails the lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strMatch As String = Nothing
            For Each strKnown As String In s_astrSortColumns
                ' The comparison is ordinal and ignores case, so "clubid" matches "ClubID".
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strKnown
                    Exit For
                End If
            Next
            If strMatch Is Nothing Then
                ' The message quotes the term as the caller wrote it, brackets included.
                Throw New ArgumentException("Invalid sort column: " & astrParts(0))
            End If
            ' The SQL gets the known name from the list, never the caller's text, so only listed
            ' columns can appear in ORDER BY.
            Dim strResult As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' Upper-cased so that "desc" or "Desc" is accepted and emitted as "DESC"; a term
                ' with no direction is left without one and uses the server's default ascending
                ' order.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
                    Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
                End If
                strResult &= " " & strDirection
            End If
            lstTerms.Add(strResult)
        Next
        ' Terms are rejoined with ", " in the caller's order, for example "[GameDayID] DESC,
        ' [PlayerFullName]".
        Return String.Join(", ", lstTerms)
    End Function

End Class
