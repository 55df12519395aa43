''' <summary>
''' Builds a DataSet of per-player time-on-ground statistics for the current game day and shows it
''' in a report viewer. BuildDataSet finds the current game day and reads the time clock state. It
''' runs one parameterised query into a table named vwStats, adds a position-based sort column and,
''' while a quarter is running, folds the live quarter counters into that quarter's numbered
''' columns. DoTimeReport hands the result to frmReportViewer with the Statistics.rpt layout and
''' shows it modally.
''' </summary>
Module modReports
    ''' <summary>
    ''' Returns Nothing when there is no current game day; otherwise returns a DataSet holding a
    ''' single table, which the code below always addresses as Tables(0).
    ''' </summary>
    Private Function BuildDataSet() As DataSet
        Dim _GameDay As DataRow, _DT As DataSet, _GDID As Guid, _Quarter As Integer, _PlayerPositions As New List(Of String)
        Dim _Connected As Boolean, _UpdateTimestamp As DateTime, _CurrentTimestamp As DateTime, _TotalTime As TimeSpan, _TimeoutTime As TimeSpan, _QuarterTime As TimeSpan
        Dim _State As GameState, _TimeClockState As Boolean, _Source As String
        Dim _SQL As String
        _DT = New DataSet
        'Get all game day player time on ground stats
        _GameDay = clsDbpGameDay.GetCurrentGameDay
        If _GameDay IsNot Nothing Then
            ' The game day's ID becomes the @GameDayID query parameter, so only this game day's
            ' rows are read.
            _GDID = _GameDay("GameDayID")
            _Quarter = _GameDay("GameDayCurrentQuarter")
            ' Of everything passed to this call, only _State is read again in this method; it
            ' decides below whether live quarter figures are merged in.
            clsDbgTimeClock.GetTimeclockData(_UpdateTimestamp, _CurrentTimestamp, _TotalTime, _TimeoutTime, _QuarterTime, _State, _Connected, _Source)
            'if the game's NOT active, reports will look at the cumulative field, if it IS active, reports will update the current quarters fields also
            _TimeClockState = _State = GameState.EndQuarter Or _State = GameState.Idle
            ' pClubs is joined on both the player's club and GameDayHomeClub, so rows come only
            ' for home club players. The opposition club (pClubs_1) only supplies its club
            ' columns. Rows are sorted by guernsey number.
            _SQL = "SELECT dbo.pGameDay.GameDayID, dbo.pGameDay.GameDayDate, dbo.lTimeClockLog.Quarter1Total, dbo.lTimeClockLog.Quarter1Timeout, dbo.lTimeClockLog.Quarter2Total, dbo.lTimeClockLog.Quarter2Timeout, dbo.lTimeClockLog.Quarter3Total, dbo.lTimeClockLog.Quarter3Timeout, dbo.lTimeClockLog.Quarter4Total, dbo.lTimeClockLog.Quarter4Timeout, dbo.pClubs.ClubID AS HomeClubID, dbo.pClubs.ClubName AS HomeClubName, dbo.pClubs.ClubNickName AS HomeClubNickNAme, dbo.pClubs.ClubLocation AS HomeClubLocation, dbo.pClubs.ClubLogo AS HomeClubLogo, dbo.pClubs.ClubGuernsey AS HomeClubGuernsey, pClubs_1.ClubID AS OppoClubID, pClubs_1.ClubName AS OppoClubName, pClubs_1.ClubNickName AS OppoClubNickName, pClubs_1.ClubLocation AS OppoClubLocation, pClubs_1.ClubLogo AS OppoClubLogo, pClubs_1.ClubGuernsey AS OppoClubGuernsey, dbo.tTimeOnGround.TimeOnGroundQuarter1TimeOnField, dbo.tTimeOnGround.TimeOnGroundQuarter1TimeOnBench, dbo.tTimeOnGround.TimeOnGroundQuarter1BenchCount, dbo.tTimeOnGround.TimeOnGroundQuarter1Interchange, dbo.tTimeOnGround.TimeOnGroundQuarter2TimeOnBench, dbo.tTimeOnGround.TimeOnGroundQuarter2TimeOnField, dbo.tTimeOnGround.TimeOnGroundQuarter2BenchCount, dbo.tTimeOnGround.TimeOnGroundQuarter2Interchange, dbo.tTimeOnGround.TimeOnGroundQuarter3TimeOnField, dbo.tTimeOnGround.TimeOnGroundQuarter3TimeOnBench, dbo.tTimeOnGround.TimeOnGroundQuarter3BenchCount, dbo.tTimeOnGround.TimeOnGroundQuarter3Interchange, dbo.tTimeOnGround.TimeOnGroundQuarter4TimeOnField, dbo.tTimeOnGround.TimeOnGroundQuarter4TimeOnBench, dbo.tTimeOnGround.TimeOnGroundQuarter4BenchCount, dbo.tTimeOnGround.TimeOnGroundQuarter4Interchange, dbo.tTimeOnGround.TimeOnGroundQuarterTimeOnField, dbo.tTimeOnGround.TimeOnGroundQuarterTimeOnBench, dbo.tTimeOnGround.TimeOnGroundBenchCount, dbo.tTimeOnGround.TimeOnGroundInterchange, dbo.tTimeOnGround.TimeOnGroundCurrentlyOnBench, dbo.tTimeOnGround.TimeOnGroundBenchCount, dbo.pPlayers.PlayerFullName, dbo.pPlayers.PlayerAbbrName, dbo.pPlayers.PlayerGuernseyNum, dbo.pPlayers.PlayerPosition, dbo.pPlayers.PlayerTag, dbo.pPlayers.PlayerNote FROM dbo.pGameDay INNER JOIN dbo.pGameDayPlayers ON dbo.pGameDay.GameDayID = dbo.pGameDayPlayers.GameDayID INNER JOIN dbo.pClubs ON dbo.pGameDayPlayers.ClubID = dbo.pClubs.ClubID AND dbo.pGameDay.GameDayHomeClub = dbo.pClubs.ClubID INNER JOIN dbo.tTimeOnGround ON dbo.pGameDay.GameDayID = dbo.tTimeOnGround.GameDayID AND dbo.pClubs.ClubID = dbo.tTimeOnGround.ClubID AND dbo.pGameDayPlayers.PlayerID = dbo.tTimeOnGround.PlayerID INNER JOIN dbo.lTimeClockLog ON dbo.pGameDay.GameDayID = dbo.lTimeClockLog.GameDayID INNER JOIN dbo.pClubs AS pClubs_1 ON dbo.pGameDay.GameDayOppositionClub = pClubs_1.ClubID INNER JOIN dbo.pPlayers ON dbo.pGameDayPlayers.PlayerID = dbo.pPlayers.PlayerID WHERE dbo.pGameDay.GameDayID = @GameDayID ORDER BY dbo.pGameDayPlayers.PlayerGuernseyNum ASC"
            Using _Conn As New SqlClient.SqlConnection(g_strConnectionString)
                _Conn.Open()
                Using _Cmd As New SqlClient.SqlCommand(_SQL, _Conn)
                    ' The query uses the standard command timeout of thirty seconds.
                    _Cmd.CommandTimeout = 30
                    _Cmd.Parameters.AddWithValue("@GameDayID", _GDID)
                    ' The table is named vwStats before loading, and the report works from that
                    ' name.
                    _DT.Tables.Add("vwStats")
                    ' Load builds the table's columns from the reader's schema, so every SELECT
                    ' alias becomes a column name used later in this method.
                    _DT.Tables(0).Load(_Cmd.ExecuteReader)
                End Using
            End Using
            ' The seeded list fixes the sort rank of known positions: defender 0, midfield 1, ruck
            ' 2, forward 3.
            _PlayerPositions.Add("defender")
            _PlayerPositions.Add("midfield")
            _PlayerPositions.Add("ruck")
            _PlayerPositions.Add("forward")
            'now add the player order to the dataset
            _DT.Tables(0).Columns.Add("PlayerSortOrder", GetType(Integer))
            For Each _PlayerRow As DataRow In _DT.Tables(0).Rows
                ' Positions are compared in lower case. An unlisted one is appended and takes the
                ' next rank in the order first met. For example, "Utility" would become "utility"
                ' with rank 4.
                If Not _PlayerPositions.Contains(CStr(_PlayerRow("PlayerPosition")).ToLower) Then
                    _PlayerPositions.Add(CStr(_PlayerRow("PlayerPosition")).ToLower)
                End If
                ' For example, a PlayerPosition of "Ruck" looks up "ruck" and stores 2.
                _PlayerRow("PlayerSortOrder") = _PlayerPositions.IndexOf(CStr(_PlayerRow("PlayerPosition")).ToLower)
                '//////////////////////////////////////////////////////////////////////////////////////
                'Add Current Quarter Time on Ground to Reports
                'dataset needs more fields for current quarter on bench/on field
                If _Quarter >= 1 And _Quarter <= 4 And Not _TimeClockState Then
                    ' This merge runs only while quarter 1 to 4 is in progress, meaning the clock
                    ' is neither EndQuarter nor Idle. The column name is built from the quarter
                    ' number, so quarter 2 targets TimeOnGroundQuarter2TimeOnField and so on. Only
                    ' the TimeOnField column is tested for null, and that result decides for all
                    ' four fields.
                    If _PlayerRow.IsNull("TimeOnGroundQuarter" & _Quarter & "TimeOnField") Then
                        'fill the current quarter fields
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "TimeOnField") = _PlayerRow("TimeOnGroundQuarterTimeOnField")
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "TimeOnBench") = _PlayerRow("TimeOnGroundQuarterTimeOnBench")
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "BenchCount") = _PlayerRow("TimeOnGroundBenchCount")
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "Interchange") = _PlayerRow("TimeOnGroundInterchange")
                    Else
                        ' When earlier figures exist, the live values are added. For example, a
                        ' stored 300 plus a live 120 gives 420 in the quarter's TimeOnField.
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "TimeOnField") += _PlayerRow("TimeOnGroundQuarterTimeOnField")
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "TimeOnBench") += _PlayerRow("TimeOnGroundQuarterTimeOnBench")
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "BenchCount") += _PlayerRow("TimeOnGroundBenchCount")
                        _PlayerRow("TimeOnGroundQuarter" & _Quarter & "Interchange") += _PlayerRow("TimeOnGroundInterchange")
                    End If
                End If
                '//////////////////////////////////////////////////////////////////////////////////////
            Next
            ' The added column and merged values exist only in this DataSet; nothing is written
            ' back to the database.
            Return _DT
        Else
            ' With no current game day the caller receives Nothing instead of an empty DataSet.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' BuildDataSet runs before the viewer is constructed, so the viewer may receive Nothing. The
    ''' Using block disposes the viewer once the modal dialog owned by frmOwner closes.
    ''' </summary>
    Public Sub DoTimeReport(ByVal frmOwner As Form)
        Using _Report As New frmReportViewer("Statistics.rpt", BuildDataSet)
            _Report.ShowDialog(frmOwner)
        End Using
    End Sub

End Module
