Imports System.IO
Imports System.Threading

''' <summary>
''' Server mode without a database: the emulated clock, the clock switcher, the time-on-ground split
''' and the first start's configuration popup. The switcher and dialog tests need DISPLAY.
''' </summary>
Public Class ServerClockTests

    <Fact>
    Public Sub EmulatedClock_RunTimeoutAdjustAndResetMoveTheTimes()
        modGlobals.Settings = New clsSettings With {.QuarterTime = TimeSpan.FromMinutes(20)}
        Dim etClock As New clsEmulatedTimeclock
        Try
            etClock.CommandRun()
            Thread.Sleep(300)
            etClock.CommandTimeout()
            Thread.Sleep(300)
            etClock.CommandRun()
            ' Running out the quarter ends it; EndQuarter then holds and Run does not restart it.
            etClock.CommandAdjust(TimeSpan.FromMinutes(20))
            etClock.CommandRun()
            Thread.Sleep(250)
            Assert.Equal(GameState.EndQuarter, etClock.State)
            Assert.Equal(TimeSpan.Zero, etClock.Quarter)
            Assert.True(etClock.Timeout > TimeSpan.Zero)
            Assert.True(etClock.Total - etClock.Timeout > TimeSpan.FromMinutes(20))

            etClock.CommandReset()
            WaitFor(Function() etClock.State = GameState.Idle, 1000)
            Assert.Equal(TimeSpan.Zero, etClock.Total)
            Assert.Equal(TimeSpan.Zero, etClock.Timeout)
            Assert.Equal(TimeSpan.FromMinutes(20), etClock.Quarter)
        Finally
            etClock.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Switcher_UsesEmulatedClockWhenStadiumMissingForcedOrLost()
        modGlobals.Settings = New clsSettings With {.QuarterTime = TimeSpan.FromMinutes(15)}
        Dim etClock As New clsEmulatedTimeclock
        ' No such port: the stadium clock starts connected and receives nothing.
        Dim stClock As New clsSerialTimeclock("/dev/gameday-no-such-port", 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
        Dim tsMissing As New clsTimeclockSwitcher(Nothing, etClock)
        Dim tsSwitch As New clsTimeclockSwitcher(stClock, etClock)
        Try
            Assert.True(tsMissing.UsingBackupSource)
            Assert.Equal("Internal", tsMissing.Source)
            Assert.Equal("Stadium", tsSwitch.Source)

            tsSwitch.ForceUseBackup = True
            Assert.Equal("Internal", tsSwitch.Source)
            Assert.Equal(TimeSpan.FromMinutes(15), tsSwitch.Quarter)
            tsSwitch.ForceUseBackup = False
            Assert.Equal("Stadium", tsSwitch.Source)

            ' After 500 ms without a packet the stadium clock disconnects and the switcher falls
            ' back on its own; the local clock carries on from the stadium's 20:00.
            WaitFor(Function() tsSwitch.UsingBackupSource, 3000)
            Assert.False(tsSwitch.ForceUseBackup)
            Assert.Equal("Internal", tsSwitch.Source)
            Assert.True(tsSwitch.Connected)
            WaitFor(Function() tsSwitch.Quarter = TimeSpan.FromMinutes(20), 1000)
            Assert.Equal(TimeSpan.FromMinutes(20), tsSwitch.Quarter)
        Finally
            tsSwitch.Dispose()
            tsMissing.Dispose()
            etClock.Dispose()
            stClock.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TimeOnGroundServer_BenchToGroundStartsStintAtTheSwitch()
        ' The constructor only reads the player's thresholds from the database; zero thresholds
        ' leave the health state alone.
        Dim tgsPlayer As clsPlayerTimeOnGroundServer = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(clsPlayerTimeOnGroundServer)), clsPlayerTimeOnGroundServer)
        Dim dtRows As New DataTable
        dtRows.Columns.Add("TimeOnGroundCurrentTimestamp", GetType(Date))
        dtRows.Columns.Add("TimeOnGroundBenchUpdateTimestamp", GetType(Date))
        dtRows.Columns.Add("TimeOnGroundCurrentlyOnBench", GetType(Boolean))
        dtRows.Columns.Add("TimeOnGroundCurrentlyOnBenchLast", GetType(Boolean))
        For Each strColumn As String In {"CurrentTime", "QuarterTimeOnBench", "GameTimeOnBench", "QuarterTimeOnField", "GameTimeOnField", "HealthState"}
            dtRows.Columns.Add("TimeOnGround" & strColumn, GetType(Long))
        Next
        Dim dtNow As Date = Now
        ' Left the bench 4 s ago, within a 10 s update, after a 30 s bench stint.
        Dim drRow As DataRow = dtRows.Rows.Add(dtNow, dtNow.AddSeconds(-4), False, True, 30000, 0, 0, 0, 0, 0)

        tgsPlayer.UpdateTimeOnGroundPlayer(drRow, TimeSpan.FromSeconds(10), True)

        Assert.Equal(6000L, CLng(drRow("TimeOnGroundQuarterTimeOnBench")))
        Assert.Equal(4000L, CLng(drRow("TimeOnGroundQuarterTimeOnField")))
        Assert.Equal(4000L, CLng(drRow("TimeOnGroundCurrentTime")))
        Assert.False(CBool(drRow("TimeOnGroundCurrentlyOnBenchLast")))
    End Sub

    <Fact>
    Public Sub ConfigurationPopup_OpensAndSavesFreshSettings()
        ' The settings folder lives under the local application data folder, which Mono takes
        ' from XDG_DATA_HOME.
        Dim strOldDataHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Dim strDataHome As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", strDataHome)
        Try
            modGlobals.Settings = New clsSettings
            Using frmTemp As New frmConfigurationPopup
                frmTemp.Show()
                frmTemp.butOk.PerformClick()
            End Using
            Assert.True(File.Exists(clsSettings.SettingsFile))
            Assert.True(clsSettings.LoadSettings().ApplicationConfigured)
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", strOldDataHome)
            If Directory.Exists(strDataHome) Then Directory.Delete(strDataHome, True)
        End Try
    End Sub
End Class

''' <summary>
''' Server mode on the SQL Server stand-in: the clock written to gTimeClock and read back by a
''' client, a player's time on ground across a bench switch, and frmServerForm's per-second time
''' on ground, game day select, Refresh, Reset Game and End Quarter, and its statistics report.
''' </summary>
Public Class ServerClockDatabaseTests
    Implements IClassFixture(Of SqlServerFixture)

    Private Shared Function Execute(ByVal strSql As String, ByVal ParamArray aobjValues() As Object) As Object
        Using cnDb As New SqlConnection(g_strConnectionString)
            cnDb.Open()
            Using cmdSql As New SqlCommand(strSql, cnDb)
                For intIndex As Integer = 0 To aobjValues.Length - 1
                    cmdSql.Parameters.AddWithValue("@p" & intIndex, aobjValues(intIndex))
                Next
                Return cmdSql.ExecuteScalar()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub ServerClock_WritesGTimeClockThatAClientReadsBack()
        modGlobals.Settings = New clsSettings With {.QuarterTime = TimeSpan.FromMinutes(20)}
        Dim etClock As New clsEmulatedTimeclock
        Dim tsSwitch As New clsTimeclockSwitcher(Nothing, etClock)
        Dim tsServer As New clsTimeclockServer(tsSwitch)
        Dim tcClient As clsTimeclockClient = Nothing
        Try
            etClock.CommandRun()
            Thread.Sleep(300)
            etClock.CommandAdjust(TimeSpan.FromMinutes(20))
            Thread.Sleep(300)
            tcClient = New clsTimeclockClient
            WaitFor(Function() tcClient.State = GameState.EndQuarter, 5000)
            Assert.Equal(GameState.EndQuarter, tcClient.State)
            Assert.Equal(tsServer.Total, tcClient.Total)
            Assert.Equal(TimeSpan.Zero, tcClient.Quarter)
            Assert.Equal("Internal", tcClient.Source)
        Finally
            If tcClient IsNot Nothing Then tcClient.Dispose()
            tsServer.Dispose()
            tsSwitch.Dispose()
            etClock.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A player sent to the bench while the clock runs stops his field time, starts his bench
    ''' time and keeps his stored interchange count.
    ''' </summary>
    <Fact>
    Public Sub TimeOnGround_BenchStopsTheFieldTimeAndKeepsTheInterchangeCount()
        modGlobals.Settings = New clsSettings With {.QuarterTime = TimeSpan.FromMinutes(20)}
        Dim guidClub As Guid
        Dim guidGameDay As Guid = AddGameDay(1, guidClub)
        Dim guidEntry As Guid = CType(clsDbtTimeOnGround.GetEntryByPlayer(guidGameDay, AddPlayer(guidGameDay, guidClub, 8, ""))("TimeOnGroundID"), Guid)
        clsDbtTimeOnGround.Update(guidEntry, New SqlParameter("@TimeOnGroundInterchange", 3))
        Dim etClock As New clsEmulatedTimeclock
        g_tiTimeclock = etClock
        Try
            etClock.CommandRun()
            Assert.True(WaitFor(Function() etClock.State = GameState.Running))
            Dim ptgPlayer As New clsPlayerTimeOnGround(guidEntry)
            Thread.Sleep(300)
            ptgPlayer.OnBench = True
            Dim tsOnField As TimeSpan = ptgPlayer.GameTimeOnField
            Thread.Sleep(500)
            Assert.Equal(tsOnField, ptgPlayer.GameTimeOnField)
            Assert.True(ptgPlayer.GameTimeOnBench > TimeSpan.FromMilliseconds(300))
            Assert.Equal(3, CInt(clsDbtTimeOnGround.GetEntry(guidEntry)("TimeOnGroundInterchange")))
        Finally
            g_tiTimeclock = Nothing
            etClock.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Disposing raises FormClosed, which stops the form's threads, without the exit prompt of
    ''' Close. Start shows one with a 20 minute quarter and no serial devices.
    ''' </summary>
    Private Class TestServerForm
        Inherits frmServerForm
        Public Shared Function Start() As TestServerForm
            modGlobals.Settings = New clsSettings With {.QuarterTime = TimeSpan.FromMinutes(20), .TimeclockPort = "Disabled", .MatchupPort = "Disabled", .RfidReaderPort = "Disabled"}
            Start = New TestServerForm
            Start.Show()
        End Function
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then OnFormClosed(New FormClosedEventArgs(CloseReason.None))
            MyBase.Dispose(disposing)
            ' A thread aborted mid-request can leave a half-sent request on a pooled connection.
            SqlConnection.ClearAllPools()
        End Sub
    End Class

    <Fact>
    Public Sub ServerForm_AccruesTimeOnGroundEachSecondAndEndsTheQuarter()
        Dim guidClub As Guid
        Dim guidGameDay As Guid = AddGameDay(1, guidClub)
        Dim guidPlayer As Guid = AddPlayer(guidGameDay, guidClub, 7, "")
        clsDbpGameDay.SetCurrentGameDay(guidGameDay)
        Using frmServer As TestServerForm = TestServerForm.Start()
            DirectCast(frmServer.Controls.Find("butTimeclockRun", True)(0), Button).PerformClick()
            WaitFor(Function() CLng(clsDbtTimeOnGround.GetEntryByPlayer(guidGameDay, guidPlayer)("TimeOnGroundGameTimeOnField")) >= 242000, 6000)
            Assert.True(CLng(clsDbtTimeOnGround.GetEntryByPlayer(guidGameDay, guidPlayer)("TimeOnGroundQuarterTimeOnField")) >= 182000)

            frmServer.butGameDayEndQuarter.PerformClick()
            Assert.True(CInt(Execute("SELECT [Quarter1Total] FROM [lTimeClockLog] WHERE [GameDayID] = @p0", guidGameDay)) >= 2000)
            Assert.Equal(2, CInt(Execute("SELECT [GameDayCurrentQuarter] FROM [pGameDay] WHERE [GameDayID] = @p0", guidGameDay)))
            Assert.True(CLng(clsDbtTimeOnGround.GetEntryByPlayer(guidGameDay, guidPlayer)("TimeOnGroundQuarter1TimeOnField")) >= 182000)
        End Using
    End Sub

    <Fact>
    Public Sub ServerForm_TemplateHideAndShowAllWriteScreenHide()
        Dim guidTemplate As Guid = clsDbScreenHideTemplates.Insert("Gate", 1)
        ' Hide sets only the template's hide items: not its show item, nor another template's.
        clsDbScreenHideItems.Insert(guidTemplate, "GateScreen", True)
        clsDbScreenHideItems.Insert(guidTemplate, "GateShow", False)
        clsDbScreenHideItems.Insert(Guid.NewGuid, "GateOther", True)
        For Each strEndPoint As String In {"GateScreen", "GateShow", "GateOther"}
            clsDbScreenHide.Insert(strEndPoint, False)
        Next

        Using frmServer As TestServerForm = TestServerForm.Start()
            DirectCast(frmServer.Controls.Find("butHideGate", True)(0), Button).PerformClick()
            Assert.Equal(1, CInt(Execute("SELECT COUNT(*) FROM [ScreenHide] WHERE [EndPoint] LIKE 'Gate%' AND [Hidden] = 1")))
            Assert.True(CBool(Execute("SELECT [Hidden] FROM [ScreenHide] WHERE [EndPoint] = 'GateScreen'")))
            frmServer.butAllShow.PerformClick()
            Assert.False(CBool(Execute("SELECT [Hidden] FROM [ScreenHide] WHERE [EndPoint] = 'GateScreen'")))
        End Using
    End Sub

    ''' <summary>
    ''' A game day a client makes current while the Server runs is loaded by Refresh: its players
    ''' counted, Reset Game enabled, and the tags of players added since read again.
    ''' </summary>
    <Fact>
    Public Sub ServerForm_RefreshLoadsAGameDayMadeCurrentAfterItStarted()
        Execute("UPDATE [pGameDay] SET [GameDayActive] = 0")

        Using frmServer As TestServerForm = TestServerForm.Start()
            Dim guidHomeClubID As Guid
            Dim guidGameDayID As Guid = AddGameDay(1, guidHomeClubID)
            AddPlayer(guidGameDayID, guidHomeClubID, 4, "ruck", strTag:="TAG4")
            clsDbpGameDay.SetCurrentGameDay(guidGameDayID)
            frmServer.butGameDayRefresh.PerformClick()
            Assert.Equal(guidGameDayID, frmServer.cmbGameDaySelect.SelectedValue)
            Assert.Equal("1", frmServer.lblGameDayPlayers.Text)
            Assert.True(frmServer.butGameDayReset.Enabled)
            Assert.True(DirectCast(GetType(frmServerForm).GetField("m_dicPlayerTagToID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmServer), Dictionary(Of String, Guid)).ContainsKey("TAG4"))
        End Using
    End Sub

    ''' <summary>
    ''' A game day chosen in the Server's list becomes current and is loaded; Reset Game, answered
    ''' Yes, clears its players' times and takes it back to quarter 1.
    ''' </summary>
    <Fact>
    Public Sub ServerForm_GameDaySelectLoadsItAndResetGameClearsIt()
        Execute("UPDATE [pGameDay] SET [GameDayActive] = 0")
        Dim guidHomeClubID As Guid
        Dim guidGameDayID As Guid = AddGameDay(3, guidHomeClubID)
        AddPlayer(guidGameDayID, guidHomeClubID, 5, "ruck")

        Using frmServer As TestServerForm = TestServerForm.Start()
            frmServer.cmbGameDaySelect.SelectedValue = guidGameDayID
            Assert.Equal(guidGameDayID, clsDbpGameDay.GetCurrentGameDay()("GameDayID"))
            Assert.Equal({"1", "3", "True"}, {frmServer.lblGameDayPlayers.Text, frmServer.lblGameDayQuarter.Text, CStr(frmServer.butGameDayReset.Enabled)})

            Using tmrAnswer As Windows.Forms.Timer = AnswerDialogs(New List(Of String), drAnswer:=DialogResult.Yes)
                frmServer.butGameDayReset.PerformClick()
            End Using
            Assert.Equal("1", frmServer.lblGameDayQuarter.Text)
            Assert.Equal(1, CInt(Execute("SELECT [GameDayCurrentQuarter] FROM [pGameDay] WHERE [GameDayID] = @p0", guidGameDayID)))
            Assert.Equal(0L, CLng(Execute("SELECT [TimeOnGroundGameTimeOnField] FROM [tTimeOnGround] WHERE [GameDayID] = @p0", guidGameDayID)))
            Assert.IsType(Of DBNull)(Execute("SELECT [TimeOnGroundQuarter1TimeOnField] FROM [tTimeOnGround] WHERE [GameDayID] = @p0", guidGameDayID))
        End Using
    End Sub

    ''' <summary>
    ''' Reports > Statistics while quarter 2 runs: the viewer lists the players by position, then
    ''' number, each with quarter 2 as stored plus the running quarter shown beside it (the running
    ''' figures alone where nothing is stored yet).
    ''' </summary>
    <Fact>
    Public Sub ServerForm_StatisticsAddsTheRunningQuarterAndOrdersPositions()
        Dim guidHomeClubID As Guid
        Dim guidGameDayID As Guid = AddGameDay(2, guidHomeClubID)
        clsDbpGameDay.SetCurrentGameDay(guidGameDayID)
        clsDblTimeClockLog.Insert(guidGameDayID, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        AddPlayer(guidGameDayID, guidHomeClubID, 3, "utility", 600000)
        AddPlayer(guidGameDayID, guidHomeClubID, 7, "Forward")
        AddPlayer(guidGameDayID, guidHomeClubID, 12, "defender", 300000)
        Dim aobjShown As Object()() = Nothing

        Using frmServer As TestServerForm = TestServerForm.Start()
            DirectCast(frmServer.Controls.Find("butTimeclockRun", True)(0), Button).PerformClick()
            WaitFor(Function() CStr(Execute("SELECT [TimeClockState] FROM [gTimeClock]")) = clsTimeclockInterface.EncodeState(GameState.Running), 3000)
            Using tmrRead As Windows.Forms.Timer = AnswerDialogs(New List(Of String), Sub(frmReport) aobjShown = DirectCast(frmReport, frmReportViewer).crvReport.Controls.OfType(Of DataGridView)().Single().Rows.Cast(Of DataGridViewRow)().Select(Function(dgvr) New Object() {dgvr.Cells("PlayerGuernseyNum").Value, dgvr.Cells("TimeOnGroundQuarter2TimeOnField").Value, dgvr.Cells("TimeOnGroundQuarterTimeOnField").Value}).ToArray())
                frmServer.mnuReportStatistics.PerformClick()
            End Using
        End Using
        ' Quarter 2 less the running quarter: what was stored before.
        Assert.Equal({"12:300000", "7:0", "3:600000"}, aobjShown.Select(Function(aobjRow) aobjRow(0) & ":" & (aobjRow(1) - aobjRow(2))).ToArray())
    End Sub
End Class
