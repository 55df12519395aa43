' Runs the server console for a game: it opens the timeclock sources, an optional serial matchup
' board, the screen hide/show templates and the current game day, and keeps players'
' time-on-ground totals up to date in the database. A serial stadium clock and an emulated clock
' feed a switcher, and a clock server wraps that switcher; the clock server's Total, Quarter,
' Timeout and State are read by matchup logging, quarter logging and a periodic task that fires on
' its own thread. m_objSyncObject is shared by the UI thread and that task, and it guards the
' player list and each tTimeOnGround batch. The constructor sets up the timeclocks before the game
' day because the periodic handler reads m_tsClockServer, and the task stays disabled until
' InitializeGameDay finds a current game day. Closing the form tears these modules down in roughly
' the reverse order.
Imports System.IO.Ports
Imports System.Data.SqlClient
Public Class frmServerForm
    ''' <summary>
    ''' Lets UpdateTimeclockDisplay be queued onto the UI thread with BeginInvoke when a clock event
    ''' or radio change arrives from another thread.
    ''' </summary>
    Private Delegate Sub DelegateUpdateTimeclockDisplay()
    ''' <summary>
    ''' Locked by both the UI thread and the periodic task around rebuilding m_lstTimeOnGround and
    ''' around the tTimeOnGround update, copy and reset batches, so an end-of-quarter copy, a reset
    ''' or a game-day change cannot interleave with a tick's read-modify-write.
    ''' </summary>
    Private m_objSyncObject As New Object
    'Timeclock & Matchups
    Private m_stStadiumClock As clsSerialTimeclock
    ''' <summary>
    ''' The backup source, and the only clock that the run, timeout, reset and adjust buttons act
    ''' on.
    ''' </summary>
    Private m_etEmulatedClock As clsEmulatedTimeclock
    ''' <summary>
    ''' Chooses between the stadium and emulated clocks; its Connect, Disconnect, SourceChanged and
    ''' TimeUpdated events all lead to a display refresh.
    ''' </summary>
    Private WithEvents m_tsClockSwitch As clsTimeclockSwitcher
    ''' <summary>
    ''' Built on the switcher; its times and state are what matchup events, quarter logs and the
    ''' periodic task record.
    ''' </summary>
    Private m_tsClockServer As clsTimeclockServer
    ''' <summary>
    ''' Stays Nothing when the matchup port is "Disabled" or opening failed, in which case no tag
    ''' events arrive.
    ''' </summary>
    Private WithEvents m_smbMatchupBoard As clsSerialMatchupBoard
    Private m_mbsMatchupBoardServer As clsMatchupBoardServer
    'Secondary screen
    Private WithEvents m_frmClientScreen As Form
    'GameDay
    Private m_guidGameDayID As Guid
    ''' <summary>
    ''' Combined with the game day ID to pick which tTimeOnGround rows are loaded into
    ''' m_lstTimeOnGround.
    ''' </summary>
    Private m_guidHomeClubID As Guid
    Private m_blnGameDayValid As Boolean
    ''' <summary>
    ''' Holds one entry per tTimeOnGround row for the current game day and home club.
    ''' TimeOnGroundUpdateTimers matches rows to entries by TimeOnGroundID, so a row without an
    ''' entry is left unmodified and is not saved.
    ''' </summary>
    Private ReadOnly m_lstTimeOnGround As New List(Of clsPlayerTimeOnGroundServer)

    ''' <summary>
    ''' Holds the clock server's Total as seen on the previous tick, and each tick's delta is
    ''' measured from it. It starts at zero, so the first tick after the form opens carries the
    ''' whole Total as its delta.
    ''' </summary>
    Private m_tsToGLastTotalTime As TimeSpan

    Private m_blnDoEndOfQuarter As Boolean
    ''' <summary>
    ''' Holds a quarter number from 1 to 4, restored from the game day row. It chooses the QuarterN
    ''' columns used by the end-of-quarter logging.
    ''' </summary>
    Private m_intCurrentQuarter As Integer

    ''' <summary>
    ''' Maps a matchup board tag string to a PlayerID. Only active players with a non-empty tag are
    ''' added, and when two players share a tag the first one loaded is kept.
    ''' </summary>
    Private ReadOnly m_dicPlayerTagToID As New Dictionary(Of String, Guid)
    ''' <summary>
    ''' Set while code changes the game day combo, so SelectedIndexChanged does not write the
    ''' selection back as the current game day or re-enter InitializeGameDay.
    ''' </summary>
    Private m_blnUpdatingGameDay As Boolean

    Private m_dLastDateTime As Date

    ''' <summary>
    ''' Flipped on each timFlash tick; the timeclock source label and the End Quarter button both
    ''' read it, so they flash in step.
    ''' </summary>
    Private m_blnFlashState As Boolean

    ''' <summary>
    ''' Set by the periodic task once the quarter is over and not yet ended, and cleared by End
    ''' Quarter; while it is set, TimeOnGroundFlash makes the End Quarter button flash.
    ''' </summary>
    Private m_blnRequestEndOfQuarter As Boolean
    ''' <summary>
    ''' Once End Quarter is pressed this blocks a new request until the clock enters Running or
    ''' Timeout again, so a quarter left at 0:00 does not keep asking to be ended.
    ''' </summary>
    Private m_blnQuarterEnded As Boolean

    ''' <summary>
    ''' Created with a period argument of 1000, and its TimerExpire event runs the time-on-ground
    ''' accrual.
    ''' </summary>
    Private WithEvents m_pttDatabaseUpdate As clsPeriodicThreadTask

    'Form functions
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_pttDatabaseUpdate = New clsPeriodicThreadTask(1000)
        ' Kept off until InitializeGameDay finds a current game day, because the handler needs the
        ' clock server and a game day ID.
        m_pttDatabaseUpdate.Enabled = False
        'Start timeclock source
        InitializeTimeclocks()
        'Set up matchups
        InitializeMatchups()
        'Find valid gameday and init.
        PopulateGameDays()
        ' Runs after PopulateGameDays because it sets the combo's SelectedValue, which needs the
        ' bound table and its "Not Selected" row.
        InitializeGameDay()

        LoadMatchupPlayers()

        LoadHideShowTemplates()

        m_dLastDateTime = Now()

        Me.Text = Me.Text & " - Version " & Application.ProductVersion.ToString()

        ' TimerExpire is subscribed here with AddHandler rather than through a Handles clause.
        AddHandler m_pttDatabaseUpdate.TimerExpire, AddressOf m_pttDatabaseUpdate_TimerExpire
    End Sub
    Private Sub frmServerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The periodic task is disposed first so that no tick runs while the game day and clocks
        ' are being torn down; any exception from disposal is swallowed so the rest of the
        ' teardown still runs.
        Try
            If m_pttDatabaseUpdate IsNot Nothing Then
                m_pttDatabaseUpdate.Dispose()
                m_pttDatabaseUpdate = Nothing
            End If
        Catch ex As Exception

        End Try
        ' Modules are destroyed in roughly the reverse order of setup, with the clock sources
        ' last.
        DestroyClientScreen()
        DestroyGameDay()
        DestroyMatchups()
        DestroyTimeclocks()
    End Sub
    Private Sub frmServerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing runs before FormClosed, so cancelling here keeps every module and the
        ' periodic task running.
        If MsgBox("Are you sure you want to exit? All timing and updates will be stopped.", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Exit") <> MsgBoxResult.Yes Then
            e.Cancel = True
        End If
    End Sub

    'Hide/Show
    Private Sub LoadHideShowTemplates()
        'Clear the layout panel
        For Each butHide As Button In tlpHideShow.Controls
            ' Template buttons are wired with AddHandler, so each one is unhooked before the panel
            ' is cleared; column 0 holds the hide buttons and column 1 the show buttons.
            If tlpHideShow.GetColumn(butHide) = 0 Then
                RemoveHandler butHide.Click, AddressOf Me.HideButton_Click
            Else
                RemoveHandler butHide.Click, AddressOf Me.ShowButton_Click
            End If
        Next
        tlpHideShow.Controls.Clear()
        'Load templates
        Using dtTemplates As clsDbScreenHideTemplates.clsDtScreenHideTemplates = clsDbScreenHideTemplates.GetDataTableSort("TemplateSortOrder")
            'Add rows to layout panel
            tlpHideShow.RowCount = dtTemplates.Rows.Count + 1
            Dim intRowIndex As Integer
            For Each drTemplate As clsDbScreenHideTemplates.clsDrScreenHideTemplates In dtTemplates.Rows
                tlpHideShow.RowStyles(intRowIndex) = New RowStyle(SizeType.Absolute, 32.0F)

                Dim butHidetemplate As New Button
                butHidetemplate.Text = drTemplate.TemplateName
                ' The hide and show buttons for a template share its text, so the "butHide" and
                ' "butShow" prefixes keep their names distinct.
                butHidetemplate.Name = "butHide" & drTemplate.TemplateName
                ' The TemplateID is stored in the Tag and unboxed as a Guid by the click handlers,
                ' so the Tag must stay a Guid.
                butHidetemplate.Tag = drTemplate.TemplateID
                With butHidetemplate
                    AddHandler .Click, AddressOf Me.HideButton_Click
                    .Dock = DockStyle.Fill
                End With
                tlpHideShow.Controls.Add(butHidetemplate, 0, intRowIndex)

                Dim butShowtemplate As New Button
                butShowtemplate.Text = drTemplate.TemplateName
                butShowtemplate.Name = "butShow" & drTemplate.TemplateName
                butShowtemplate.Tag = drTemplate.TemplateID
                With butShowtemplate
                    AddHandler .Click, AddressOf Me.ShowButton_Click
                    .Dock = DockStyle.Fill
                End With
                tlpHideShow.Controls.Add(butShowtemplate, 1, intRowIndex)

                intRowIndex += 1
            Next
            tlpHideShow.RowStyles(intRowIndex) = New RowStyle(SizeType.Percent, 100.0F)
        End Using
        'Perform initial check
        UpdateScreenHideShowState()
    End Sub
    Private Sub HideButton_Click(sender As Object, e As EventArgs)
        'Hide data for template
        Dim butHide As Button = DirectCast(sender, Button)
        ' Loads the template's items selected with @Hidden = True and marks each item's endpoint
        ' hidden. ShowButton_Click runs the same query with @Hidden = False, so a template keeps
        ' separate item lists for hiding and for showing.
        Using dtHideItems As clsDbScreenHideItems.clsDtScreenHideItems = clsDbScreenHideItems.GetDataTable(New SqlParameter("@TemplateID", CType(butHide.Tag, Guid)), New SqlParameter("@Hidden", True))
            For Each drHideItem As clsDbScreenHideItems.clsDrScreenHideItems In dtHideItems.Rows
                clsDbScreenHide.Update(drHideItem.EndPoint, True)
            Next
        End Using
        'Perform update
        UpdateScreenHideShowState()
    End Sub
    Private Sub ShowButton_Click(sender As Object, e As EventArgs)
        'Show data for template
        Dim butShow As Button = DirectCast(sender, Button)
        ' Marks as shown every endpoint in the template's item rows queried with @Hidden = False.
        Using dtHideItems As clsDbScreenHideItems.clsDtScreenHideItems = clsDbScreenHideItems.GetDataTable(New SqlParameter("@TemplateID", CType(butShow.Tag, Guid)), New SqlParameter("@Hidden", False))
            For Each drHideItem As clsDbScreenHideItems.clsDrScreenHideItems In dtHideItems.Rows
                clsDbScreenHide.Update(drHideItem.EndPoint, False)
            Next
        End Using
        'Perform update
        UpdateScreenHideShowState()
    End Sub
    Private Sub butAllHide_Click(sender As Object, e As EventArgs) Handles butAllHide.Click
        'Hide all
        Using dtItems As clsDbScreenHide.clsDtScreenHide = clsDbScreenHide.GetDataTable
            ' Acts on every endpoint row in the screen-hide table, whatever template it belongs
            ' to.
            For Each drItem As clsDbScreenHide.clsDrScreenHide In dtItems.Rows
                clsDbScreenHide.Update(drItem.EndPoint, True)
            Next
        End Using
        'Perform update
        UpdateScreenHideShowState()
    End Sub
    Private Sub butAllShow_Click(sender As Object, e As EventArgs) Handles butAllShow.Click
        'Show all
        Using dtItems As clsDbScreenHide.clsDtScreenHide = clsDbScreenHide.GetDataTable
            For Each drItem As clsDbScreenHide.clsDrScreenHide In dtItems.Rows
                clsDbScreenHide.Update(drItem.EndPoint, False)
            Next
        End Using
        'Perform update
        UpdateScreenHideShowState()
    End Sub
    Private Sub timScreenState_Tick(sender As Object, e As EventArgs) Handles timScreenState.Tick
        ' Re-reads the table on each tick, so the status list also reflects changes that were not
        ' made through this form's buttons.
        UpdateScreenHideShowState()
    End Sub
    Private Sub UpdateScreenHideShowState()
        'Show loaded data
        Using dtItems As clsDbScreenHide.clsDtScreenHide = clsDbScreenHide.GetDataTable
            ' The list is cleared and rebuilt in full from the table, with hidden endpoints in red
            ' and shown ones in dark green.
            clbScreenStatus.Items.Clear()
            For Each drItem As clsDbScreenHide.clsDrScreenHide In dtItems.Rows
                If drItem.Hidden Then
                    clbScreenStatus.Items.Add(New ColoredListBox.ColoredListBoxItem(IIf(drItem.Hidden, "HIDDEN", "SHOWN") & " - " & drItem.EndPoint, Color.Red))
                Else
                    clbScreenStatus.Items.Add(New ColoredListBox.ColoredListBoxItem(IIf(drItem.Hidden, "HIDDEN", "SHOWN") & " - " & drItem.EndPoint, Color.DarkGreen))
                End If
            Next
        End Using
    End Sub

    'Configuration
    Private Sub mnuSettingsConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsConfiguration.Click
        'Open configuration dialog, if OK clicked, sync settings
        Using frmTemp As New frmConfigurationPopup
            ' When the dialog returns OK, the game day is always torn down, the matchup board is
            ' rebuilt only if serial settings changed, and the timeclocks are rebuilt only if game
            ' settings changed. InitializeGameDay runs last so that the periodic task restarts
            ' against the new clock server.
            If frmTemp.ShowDialog = Windows.Forms.DialogResult.OK Then
                'Destroy all modules which rely on the serial port or game settings
                DestroyGameDay()
                If frmTemp.SerialSettingsChanged Then DestroyMatchups()
                If frmTemp.GameSettingsChanged Then
                    DestroyTimeclocks()
                    InitializeTimeclocks()
                End If
                'Initialize modules
                If frmTemp.SerialSettingsChanged Then InitializeMatchups()
                InitializeGameDay()
            End If
        End Using
    End Sub
    Private Sub mnuFileExit_Click(sender As Object, e As EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub


    Private Sub mnuSettingsImportPlayers_Click(sender As Object, e As EventArgs) Handles mnuSettingsImportPlayers.Click
        Using frmTemp As New frmPlayersImport
            frmTemp.ShowDialog()
        End Using
    End Sub

    Private Sub timTimeClockFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timFlash.Tick
        ' Both flash routines read the same toggled phase, so they alternate colours together on
        ' every tick.
        m_blnFlashState = Not m_blnFlashState
        TimeClockFlash()
        TimeOnGroundFlash()
    End Sub

    '=====================
    ' Matchups
    '=====================

    Private Sub InitializeMatchups()
        ' "Disabled" is the setting that turns the board off. If the board opens but the server
        ' fails, the board is kept without a server; if the board itself fails, the field stays
        ' Nothing.
        If Settings.MatchupPort <> "Disabled" Then
            Try
                m_smbMatchupBoard = New clsSerialMatchupBoard(Settings.MatchupPort)
                m_mbsMatchupBoardServer = New clsMatchupBoardServer(m_smbMatchupBoard)
            Catch ex As Exception
                MsgBox("Failed to open matchup board: " & ex.Message, MsgBoxStyle.Critical, "Timeclock")
            End Try
        End If
        ' Assigned even when the board is Nothing, so the status control never holds a reference
        ' to a board that was not opened.
        msMatchupStatus.MatchupBoard = m_smbMatchupBoard
    End Sub
    Private Sub DestroyMatchups()
        ' The status control is detached first, then the server is disposed before the board it
        ' was built on.
        msMatchupStatus.MatchupBoard = Nothing
        If m_mbsMatchupBoardServer IsNot Nothing Then
            m_mbsMatchupBoardServer.Dispose()
            m_mbsMatchupBoardServer = Nothing
        End If
        If m_smbMatchupBoard IsNot Nothing Then
            m_smbMatchupBoard.Dispose()
            m_smbMatchupBoard = Nothing
        End If
    End Sub
    Private Sub LoadMatchupPlayers()
        'Reset dictionary
        m_dicPlayerTagToID.Clear()
        'Load player details into dictionary
        Dim dtPlayers As DataTable = clsDbpPlayers.GetActivePlayers
        For Each drPlayer As DataRow In dtPlayers.Rows
            ' Rows with a null or empty tag are skipped, and a repeated tag keeps the first
            ' PlayerID. Keys use the default case-sensitive string comparison, so the board's tag
            ' text must match exactly.
            If Not drPlayer.IsNull("PlayerTag") AndAlso Not String.IsNullOrEmpty(drPlayer("PlayerTag")) AndAlso Not m_dicPlayerTagToID.ContainsKey(drPlayer("PlayerTag")) Then
                m_dicPlayerTagToID.Add(drPlayer("PlayerTag"), drPlayer("PlayerID"))
            End If
        Next
    End Sub
    Private Sub m_smbMatchupBoard_TagPlaced(uintPosition As UInt32, strTagID As String) Handles m_smbMatchupBoard.TagPlaced
        ' The event may be raised off the UI thread, so only the label update is marshalled; the
        ' lookup and the database insert run on the thread that raised the event.
        If InvokeRequired Then
            BeginInvoke(Sub() lblMatchupsLastEvent.Text = "Tag placed: (" & uintPosition & ") = """ & strTagID & """")
        Else
            lblMatchupsLastEvent.Text = "Tag placed: (" & uintPosition & ") = """ & strTagID & """"
        End If
        'Lookup tag
        If m_dicPlayerTagToID.ContainsKey(strTagID) Then
            ' Logs the clock server's Total, Quarter and Timeout in whole milliseconds rounded by
            ' CInt, the quarter number, the player, and the X/Y location of the board position.
            ' For example, a Total of 12:34.5 is stored as 754500. Tags that are not in the
            ' dictionary only update the label.
            clsDblLogMatchUps.Insert(m_guidGameDayID, CInt(m_tsClockServer.Total.TotalMilliseconds), CInt(m_tsClockServer.Quarter.TotalMilliseconds), CInt(m_tsClockServer.Timeout.TotalMilliseconds), m_intCurrentQuarter, m_dicPlayerTagToID(strTagID), m_smbMatchupBoard.PositionLocation(uintPosition).LocationX, m_smbMatchupBoard.PositionLocation(uintPosition).LocationY, "PLACE")
        End If
    End Sub
    Private Sub m_smbMatchupBoard_TagRemoved(uintPosition As UInt32, strTagID As String) Handles m_smbMatchupBoard.TagRemoved
        If InvokeRequired Then
            BeginInvoke(Sub() lblMatchupsLastEvent.Text = "Tag removed: (" & uintPosition & ") = """ & strTagID & """")
        Else
            lblMatchupsLastEvent.Text = "Tag removed: (" & uintPosition & ") = """ & strTagID & """"
        End If
        If m_dicPlayerTagToID.ContainsKey(strTagID) Then
            ' Writes the same fields as a placement, tagged "REMOVE".
            clsDblLogMatchUps.Insert(m_guidGameDayID, CInt(m_tsClockServer.Total.TotalMilliseconds), CInt(m_tsClockServer.Quarter.TotalMilliseconds), CInt(m_tsClockServer.Timeout.TotalMilliseconds), m_intCurrentQuarter, m_dicPlayerTagToID(strTagID), m_smbMatchupBoard.PositionLocation(uintPosition).LocationX, m_smbMatchupBoard.PositionLocation(uintPosition).LocationY, "REMOVE")
        End If
    End Sub

    '=====================
    ' Timeclock
    '=====================

    Private Sub InitializeTimeclocks()
        'Open stadium clock if a port is configured
        If Settings.TimeclockPort <> "Disabled" Then
            Try
                ' Opens the stadium clock at 9600 baud, no parity, 8 data bits and 1 stop bit. If
                ' opening fails, the field stays Nothing and the emulated clock becomes the only
                ' source.
                m_stStadiumClock = New clsSerialTimeclock(Settings.TimeclockPort, 9600, Parity.None, 8, StopBits.One)
            Catch ex As Exception
                MsgBox("Failed to open stadium clock: " & ex.Message, MsgBoxStyle.Critical, "Timeclock")
            End Try
        End If
        Try
            m_etEmulatedClock = New clsEmulatedTimeclock
        Catch ex As Exception
            MsgBox("Failed to open local clock: " & ex.Message, MsgBoxStyle.Critical, "Timeclock")
        End Try
        'Create timeclock source
        m_tsClockSwitch = New clsTimeclockSwitcher(m_stStadiumClock, m_etEmulatedClock)
        m_tsClockServer = New clsTimeclockServer(m_tsClockSwitch)
        'Update display
        UpdateTimeclockDisplay()
        'Set the server clock as the default
        If m_stStadiumClock IsNot Nothing Then
            rbTimeclockEmulator.Checked = False
            rbTimeclockStadium.Checked = True
            rbTimeclockStadium.Enabled = True
        Else
            rbTimeclockEmulator.Checked = True
            rbTimeclockStadium.Checked = False
            rbTimeclockStadium.Enabled = False
        End If
    End Sub
    Private Sub DestroyTimeclocks()
        'Destroy timeclock source
        If m_tsClockServer IsNot Nothing Then
            m_tsClockServer.Dispose()
            m_tsClockServer = Nothing
        End If
        If m_tsClockSwitch IsNot Nothing Then
            m_tsClockSwitch.Dispose()
            m_tsClockSwitch = Nothing
        End If
        If m_etEmulatedClock IsNot Nothing Then
            m_etEmulatedClock.Dispose()
            m_etEmulatedClock = Nothing
        End If
        If m_stStadiumClock IsNot Nothing Then
            m_stStadiumClock.Dispose()
            m_stStadiumClock = Nothing
        End If
    End Sub

    'Handle timeclock source selection
    Private Sub rbTimeclockEmulator_CheckedChanged(sender As Object, e As EventArgs) Handles rbTimeclockStadium.CheckedChanged, rbTimeclockEmulator.CheckedChanged
        ' Both radio buttons share this handler, so a single switch fires it twice (once for the
        ' button being unchecked and once for the one being checked). Each call reads the emulator
        ' radio's state, so the final value is correct either way.
        m_tsClockSwitch.ForceUseBackup = rbTimeclockEmulator.Checked
        m_tsClockServer.ForceUpdate()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New DelegateUpdateTimeclockDisplay(AddressOf UpdateTimeclockDisplay))
        Else
            UpdateTimeclockDisplay()
        End If
    End Sub

    'Handle timeclock display updates
    Private Sub m_tsClockSwitch_Connect() Handles m_tsClockSwitch.Connect, m_tsClockSwitch.SourceChanged
        ' Connect and SourceChanged both come here, and the display is refreshed on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New DelegateUpdateTimeclockDisplay(AddressOf UpdateTimeclockDisplay))
        Else
            UpdateTimeclockDisplay()
        End If
    End Sub
    Private Sub m_tsClockSwitch_Disconnect() Handles m_tsClockSwitch.Disconnect
        If Me.InvokeRequired Then
            Me.BeginInvoke(New DelegateUpdateTimeclockDisplay(AddressOf UpdateTimeclockDisplay))
        Else
            UpdateTimeclockDisplay()
        End If
    End Sub
    Private Sub m_tsClockSwitch_TimeUpdated(tsTotalTime As TimeSpan, tsTimeoutTime As TimeSpan, tsQuarterTime As TimeSpan, gsGameState As GameState) Handles m_tsClockSwitch.TimeUpdated
        ' The event's time and state arguments are ignored, and UpdateTimeclockDisplay reads the
        ' switcher's current values instead.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New DelegateUpdateTimeclockDisplay(AddressOf UpdateTimeclockDisplay))
        Else
            UpdateTimeclockDisplay()
        End If
    End Sub

    Private Sub TimeClockFlash()
        ' Flashes only when the switcher has fallen back to the backup on its own, without the
        ' user forcing it, which signals that the stadium source is not in use; otherwise it
        ' restores the normal colours.
        If m_tsClockSwitch.UsingBackupSource And Not m_tsClockSwitch.ForceUseBackup Then
            If m_blnFlashState Then
                lblTimeclockCurrentSource.ForeColor = Color.White
                lblTimeclockCurrentSource.BackColor = Color.Red
            Else
                lblTimeclockCurrentSource.ForeColor = Color.Red
                lblTimeclockCurrentSource.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
        Else
            lblTimeclockCurrentSource.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            lblTimeclockCurrentSource.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    'Handle buttons
    Private Sub butTimeclockRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockRun.Click
        ' These buttons are enabled only while the switcher uses the backup, so they never adjust
        ' the emulator while the stadium clock is shown.
        m_etEmulatedClock.CommandRun()
    End Sub
    Private Sub butTimeclockTimeout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockTimeout.Click
        m_etEmulatedClock.CommandTimeout()
    End Sub
    Private Sub butTimeclockReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockReset.Click
        m_etEmulatedClock.CommandReset()
    End Sub
    Private Sub butTimeclockPlus120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockPlus120.Click
        ' The TimeSpan arguments here are days, hours, minutes and seconds, so 120 seconds is a
        ' 2-minute adjustment and negative values subtract.
        m_etEmulatedClock.CommandAdjust(New TimeSpan(0, 0, 0, 120))
    End Sub
    Private Sub butTimeclockPlus30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockPlus30.Click
        m_etEmulatedClock.CommandAdjust(New TimeSpan(0, 0, 0, 30))
    End Sub
    Private Sub butTimeclockPlus5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockPlus5.Click
        m_etEmulatedClock.CommandAdjust(New TimeSpan(0, 0, 0, 5))
    End Sub
    Private Sub butTimeclockMinus5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockMinus5.Click
        m_etEmulatedClock.CommandAdjust(New TimeSpan(0, 0, 0, -5))
    End Sub
    Private Sub butTimeclockMinus30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockMinus30.Click
        m_etEmulatedClock.CommandAdjust(New TimeSpan(0, 0, 0, -30))
    End Sub
    Private Sub butTimeclockMinus120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTimeclockMinus120.Click
        m_etEmulatedClock.CommandAdjust(New TimeSpan(0, 0, 0, -120))
    End Sub

    'Update time
    Private Sub UpdateTimeclockDisplay()
        'Update clock display
        lblTimeclockTotal.Text = clsTimeclockInterface.EncodeTime(m_tsClockSwitch.Total)
        ' All three labels are filled from the switcher, so they show whichever source is
        ' currently active.
        lblTimeclockTimeout.Text = clsTimeclockInterface.EncodeTime(m_tsClockSwitch.Timeout)
        lblTimeclockTimeLeft.Text = clsTimeclockInterface.EncodeTime(m_tsClockSwitch.Quarter)
        'Disable buttons if stadium source
        If m_tsClockSwitch.UsingBackupSource Then
            'Enable buttons based on state
            Select Case m_tsClockSwitch.State
                ' With the backup source in use, Idle allows Run and Timeout, Running disables
                ' Run, Timeout disables Timeout, and EndQuarter leaves only Reset. The adjust
                ' buttons stay enabled in every state.
                Case GameState.Idle
                    butTimeclockRun.Enabled = True
                    butTimeclockTimeout.Enabled = True
                    butTimeclockReset.Enabled = False
                Case GameState.Running
                    butTimeclockRun.Enabled = False
                    butTimeclockTimeout.Enabled = True
                    butTimeclockReset.Enabled = True
                Case GameState.Timeout
                    butTimeclockRun.Enabled = True
                    butTimeclockTimeout.Enabled = False
                    butTimeclockReset.Enabled = True
                Case GameState.EndQuarter
                    butTimeclockRun.Enabled = False
                    butTimeclockTimeout.Enabled = False
                    butTimeclockReset.Enabled = True
            End Select
            butTimeclockPlus120.Enabled = True
            butTimeclockPlus30.Enabled = True
            butTimeclockPlus5.Enabled = True
            butTimeclockMinus5.Enabled = True
            butTimeclockMinus30.Enabled = True
            butTimeclockMinus120.Enabled = True
            lblTimeclockCurrentSource.Text = "Current Source: Internal"
        Else
            'Disable buttons
            butTimeclockRun.Enabled = False
            ' With the stadium source in use, every clock button is disabled because the buttons
            ' control only the emulator.
            butTimeclockTimeout.Enabled = False
            butTimeclockReset.Enabled = False
            butTimeclockPlus120.Enabled = False
            butTimeclockPlus30.Enabled = False
            butTimeclockPlus5.Enabled = False
            butTimeclockMinus5.Enabled = False
            butTimeclockMinus30.Enabled = False
            butTimeclockMinus120.Enabled = False
            lblTimeclockCurrentSource.Text = "Current Source: Stadium"
        End If
    End Sub

    'Destroy client screen
    Private Sub DestroyClientScreen()
        If m_frmClientScreen IsNot Nothing Then
            ' Closing raises m_frmClientScreen_FormClosed, which disposes the screen and clears
            ' the field.
            m_frmClientScreen.Close()
        End If
    End Sub

    'Show game screens
    Private Sub mnuSettingsShowClient_Click(sender As Object, e As EventArgs) Handles mnuSettingsShowClient.Click
        'Show screen
        If m_frmClientScreen IsNot Nothing Then m_frmClientScreen.Close()
        m_frmClientScreen = New frmParent
        m_frmClientScreen.Show()
        'Update menu item checked state
        mnuSettingsShowClient.Checked = True
        mnuSettingsShowRotationsBench.Checked = False
        mnuSettingsShowToGBench.Checked = False
    End Sub
    Private Sub mnuSettingsShowRotationsBench_Click(sender As Object, e As EventArgs) Handles mnuSettingsShowRotationsBench.Click
        'Show screen
        If m_frmClientScreen IsNot Nothing Then m_frmClientScreen.Close()
        ' The bench screen is given the game day ID as it stands when opened; the ID is a Guid
        ' value, so a later change of game day is not passed to a screen that is already open.
        m_frmClientScreen = New frmFullscreenParent(New frmRotationsBench(m_guidGameDayID), "BenchRotations")
        m_frmClientScreen.Show()
        'Update menu item checked state
        mnuSettingsShowClient.Checked = False
        mnuSettingsShowRotationsBench.Checked = True
        mnuSettingsShowToGBench.Checked = False
    End Sub
    Private Sub mnuSettingsShowToGBench_Click(sender As Object, e As EventArgs) Handles mnuSettingsShowToGBench.Click
        'Show screen
        If m_frmClientScreen IsNot Nothing Then m_frmClientScreen.Close()
        m_frmClientScreen = New frmFullscreenParent(New frmTimeOnGround(m_guidGameDayID), "BenchTimeOnGround")
        m_frmClientScreen.Show()
        'Update menu item checked state
        mnuSettingsShowClient.Checked = False
        mnuSettingsShowRotationsBench.Checked = False
        mnuSettingsShowToGBench.Checked = True
    End Sub

    'Handle client screen closed
    Private Sub m_frmClientScreen_FormClosed(sender As Object, e As FormClosedEventArgs) Handles m_frmClientScreen.FormClosed
        ' Runs whenever a secondary screen closes, whether it was closed from a menu or by the
        ' user, and resets the menu checks.
        m_frmClientScreen.Dispose()
        m_frmClientScreen = Nothing
        mnuSettingsShowClient.Checked = False
        mnuSettingsShowRotationsBench.Checked = False
        mnuSettingsShowToGBench.Checked = False
    End Sub

    Private Sub PopulateGameDays()
        'Get dictionary of club IDs & Names
        Dim dicClubNames As New Dictionary(Of Guid, String)
        ' Builds a ClubID-to-name lookup so that each game day row can be given a readable title.
        Using dtClubs As clsDbpClubs.clsDtpClubs = clsDbpClubs.GetDataTable
            For Each drClub As DataRow In dtClubs.Rows
                dicClubNames.Add(drClub("ClubID"), drClub("ClubName"))
            Next
        End Using
        'Get games and build modified datatable with team names
        Dim dtGameDays As DataTable = clsDbpGameDay.GetGameDays(Now.Date - New TimeSpan(90, 0, 0, 0))
        Dim strHomeClub As String
        Dim strOppositionClub As String
        dtGameDays.Columns.Add("GameDayTitle", GetType(String))
        For Each drGameDay As DataRow In dtGameDays.Rows
            If dicClubNames.ContainsKey(drGameDay("GameDayHomeClub")) Then
                strHomeClub = dicClubNames(drGameDay("GameDayHomeClub"))
            Else
                strHomeClub = "Unknown"
            End If
            If dicClubNames.ContainsKey(drGameDay("GameDayOppositionClub")) Then
                strOppositionClub = dicClubNames(drGameDay("GameDayOppositionClub"))
            Else
                strOppositionClub = "Unknown"
            End If
            ' Builds a title of the form "dd/MM/yyyy - Home vs. Opposition", and a club missing
            ' from the lookup shows as "Unknown".
            drGameDay("GameDayTitle") = CDate(drGameDay("GameDayDate")).ToString("dd/MM/yyyy") & " - " & strHomeClub & " vs. " & strOppositionClub
        Next
        ' The "Not Selected" placeholder row goes in at index 0 and gets fresh random Guids, so it
        ' matches no real game day; InitializeGameDay selects index 0 when no game day is current.
        Dim drTemp As DataRow = dtGameDays.NewRow
        drTemp("GameDayID") = Guid.NewGuid
        drTemp("GameDayHomeClub") = Guid.NewGuid
        drTemp("GameDayOppositionClub") = Guid.NewGuid
        drTemp("GameDayDate") = Now.Date
        drTemp("GameDayCurrentQuarter") = 0
        drTemp("GameDayActive") = False
        drTemp("GameDayTitle") = "Not Selected"
        dtGameDays.Rows.InsertAt(drTemp, 0)
        'Bind datasource to combo box
        m_blnUpdatingGameDay = True
        cmbGameDaySelect.DisplayMember = "GameDayTitle"
        cmbGameDaySelect.ValueMember = "GameDayID"
        cmbGameDaySelect.DataSource = dtGameDays
        'Set valid game
        drTemp = clsDbpGameDay.GetCurrentGameDay
        If Not drTemp Is Nothing Then
            Dim guidCurrent As Guid = drTemp("GameDayID")
            Dim blnSuccess As Boolean = True
            cmbGameDaySelect.SelectedValue = guidCurrent
        End If
        m_blnUpdatingGameDay = False
    End Sub
    Private Sub InitializeGameDay()
        m_blnUpdatingGameDay = True
        SyncLock m_objSyncObject
            ' The game day, its home club and its stored quarter are read from the database, so a
            ' restart resumes at the recorded quarter.
            Dim drGameDay As DataRow = clsDbpGameDay.GetCurrentGameDay
            If drGameDay IsNot Nothing Then
                m_guidGameDayID = drGameDay("GameDayID")
                m_guidHomeClubID = drGameDay("GameDayHomeClub")
                m_blnGameDayValid = CDate(drGameDay("GameDayDate")).Date = Now.Date
                m_intCurrentQuarter = drGameDay("GameDayCurrentQuarter")
                lblGameDayQuarter.Text = m_intCurrentQuarter
                m_blnGameDayValid = True
            Else
                m_blnGameDayValid = False
            End If
            ' The list is rebuilt under the lock, so a tick running at the same time sees either
            ' the old entries or the new ones, never a partial list.
            m_lstTimeOnGround.Clear()
            If m_blnGameDayValid Then
                Dim parGameDayID As New SqlParameter("@GameDayID", m_guidGameDayID)
                Dim parHomeClubID As New SqlParameter("@ClubID", m_guidHomeClubID)
                ' Loads the rows for this game day and home club; the player count and the list
                ' entries both come from these rows.
                Dim dtTimeOnGround As DataTable = clsDbtTimeOnGround.GetDataTable(parGameDayID, parHomeClubID)
                cmbGameDaySelect.SelectedValue = m_guidGameDayID
                lblGameDayPlayers.Text = dtTimeOnGround.Rows.Count
                butGameDayReset.Enabled = True
                For Each drTimeOnGround As DataRow In dtTimeOnGround.Rows
                    m_lstTimeOnGround.Add(New clsPlayerTimeOnGroundServer(drTimeOnGround("TimeOnGroundID"), drTimeOnGround("PlayerID")))
                Next
                'Start time on ground update thread
                m_pttDatabaseUpdate.Enabled = True
                m_pttDatabaseUpdate.Trigger()
            Else
                ' With no current game day, the combo shows the placeholder, the reset button is
                ' disabled, and the task stops accruing time.
                cmbGameDaySelect.SelectedIndex = 0
                lblGameDayPlayers.Text = 0
                butGameDayReset.Enabled = False
                m_lstTimeOnGround.Clear()
                m_pttDatabaseUpdate.Enabled = False
            End If
        End SyncLock
        m_blnUpdatingGameDay = False
    End Sub
    Private Sub DestroyGameDay()
        SyncLock m_objSyncObject
            ' Only the list is emptied. A tick that runs before InitializeGameDay still loads
            ' rows, but none of them match an entry, so nothing is modified or saved.
            m_lstTimeOnGround.Clear()
        End SyncLock
    End Sub
    'Buttons
    Private Sub butGameDayRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGameDayRefresh.Click
        PopulateGameDays()
    End Sub
    Private Sub cmbGameDaySelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGameDaySelect.SelectedIndexChanged
        ' Only a selection made by the user reaches here with the guard clear; the choice is saved
        ' as the current game day and then everything is reloaded from it.
        If Not m_blnUpdatingGameDay Then
            clsDbpGameDay.SetCurrentGameDay(cmbGameDaySelect.SelectedValue)
            InitializeGameDay()
        End If
    End Sub
    Private Sub butGameDayReload_Click(sender As Object, e As EventArgs) Handles butGameDayRefresh.Click
        ' Besides reloading the game day, this handler also rebuilds the tag-to-player map, so
        ' newly tagged players are recognised by the matchup board.
        DestroyGameDay()
        InitializeGameDay()
        LoadMatchupPlayers()
    End Sub
    Private Sub butGameDayReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGameDayReset.Click
        'Reset time on ground state
        If MsgBox("Are you sure you want to reset game state and player timers? This operation cannot be undone.", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Reset Player Timers") = MsgBoxResult.Yes Then
            ' Clears every player's game and quarter tallies, returns to quarter 1 (a database
            ' write happens only if the quarter differs), and clears m_blnQuarterEnded so that a
            ' later expiry can request End Quarter again.
            TimeOnGroundResetPlayerGameState()
            TimeOnGroundSetQuarter(1)
            m_blnQuarterEnded = False
        End If
    End Sub
    Private Sub butGameDayEndQuarter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGameDayEndQuarter.Click
        'End current timeclock quarter
        TimeOnGroundLogEndOfQuarter()
        ' The emulator is reset only while its Reset button is enabled, that is, while the backup
        ' source is in use and in a state that allows a reset.
        If butTimeclockReset.Enabled AndAlso Not m_etEmulatedClock Is Nothing Then
            m_etEmulatedClock.CommandReset()
        End If
        ' At quarter 4 neither the quarter number nor the per-quarter counters change, so pressing
        ' the button again writes the quarter 4 columns again.
        If m_intCurrentQuarter < 4 Then
            TimeOnGroundSetQuarter(m_intCurrentQuarter + 1)
            TimeOnGroundResetPlayerQuarterState()
        End If
        m_blnRequestEndOfQuarter = False
        m_blnQuarterEnded = True
    End Sub

    'Time on ground flash
    Private Sub TimeOnGroundFlash()
        'Determine flash state
        If m_blnFlashState And m_blnRequestEndOfQuarter And (m_tsClockServer.State = GameState.Idle Or m_tsClockServer.State = GameState.EndQuarter Or m_tsClockServer.Quarter = New TimeSpan(0, 0, 0)) Then
            butGameDayEndQuarter.BackColor = Color.Red
            butGameDayEndQuarter.ForeColor = Color.White
        Else
            butGameDayEndQuarter.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            ' Mono draws BackColor even with UseVisualStyleBackColor, so the red is cleared first.
            butGameDayEndQuarter.BackColor = Color.FromKnownColor(KnownColor.Control)
            butGameDayEndQuarter.UseVisualStyleBackColor = True
        End If
    End Sub

    Private Sub TimeOnGroundLogEndOfQuarter()
        'Get/create gameday log entry
        Dim parGameDayID As New SqlParameter("@GameDayID", m_guidGameDayID)
        Dim drGameDayLog As DataRow = clsDblTimeClockLog.GetDataRow(parGameDayID)
        Dim guidGameDayLogID As Guid
        ' Each game day has one clock log row, created on first use; later quarters update that
        ' same row.
        If drGameDayLog Is Nothing Then
            'Insert record
            guidGameDayLogID = clsDblTimeClockLog.Insert(m_guidGameDayID)
        Else
            guidGameDayLogID = drGameDayLog("GameDayClockID")
        End If
        'Update record
        Select Case m_intCurrentQuarter
            Case 1
                ' Stores the clock server's Total and Timeout in milliseconds, truncated by Int,
                ' in the current quarter's column pair. A quarter number outside 1–4 writes no
                ' clock columns.
                clsDblTimeClockLog.Update(guidGameDayLogID, New SqlParameter("@Quarter1Total", Int(m_tsClockServer.Total.TotalMilliseconds)), New SqlParameter("@Quarter1Timeout", Int(m_tsClockServer.Timeout.TotalMilliseconds)))
            Case 2
                clsDblTimeClockLog.Update(guidGameDayLogID, New SqlParameter("@Quarter2Total", Int(m_tsClockServer.Total.TotalMilliseconds)), New SqlParameter("@Quarter2Timeout", Int(m_tsClockServer.Timeout.TotalMilliseconds)))
            Case 3
                clsDblTimeClockLog.Update(guidGameDayLogID, New SqlParameter("@Quarter3Total", Int(m_tsClockServer.Total.TotalMilliseconds)), New SqlParameter("@Quarter3Timeout", Int(m_tsClockServer.Timeout.TotalMilliseconds)))
            Case 4
                clsDblTimeClockLog.Update(guidGameDayLogID, New SqlParameter("@Quarter4Total", Int(m_tsClockServer.Total.TotalMilliseconds)), New SqlParameter("@Quarter4Timeout", Int(m_tsClockServer.Timeout.TotalMilliseconds)))
        End Select

        SyncLock m_objSyncObject
            Using dtTimeOnGround As New DataTable("tTimeOnGround")
                Using cnExecution As New SqlClient.SqlConnection(g_strConnectionString)
                    cnExecution.Open()
                    ' In one statement, copies each player's running quarter counters into the
                    ' QuarterN columns for every row of this game day. m_intCurrentQuarter is an
                    ' Integer, so only its digits are placed into the column names.
                    Using cmdUpdate As New SqlClient.SqlCommand("UPDATE [tTimeOnGround] SET [TimeOnGroundQuarter" & m_intCurrentQuarter & "TimeOnBench] = [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter" & m_intCurrentQuarter & "TimeOnField] = [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarter" & m_intCurrentQuarter & "BenchCount] = [TimeOnGroundBenchCount], [TimeOnGroundQuarter" & m_intCurrentQuarter & "Interchange] = [TimeOnGroundInterchange] WHERE [GameDayID] = @GameDayID", cnExecution)
                        ' Each command here gets a 1-second timeout, so a blocked database makes
                        ' this batch fail quickly rather than stall the UI.
                        cmdUpdate.CommandTimeout = 1
                        cmdUpdate.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)
                        cmdUpdate.ExecuteNonQuery()
                    End Using
                    cnExecution.Close()
                End Using
            End Using
        End SyncLock
    End Sub
    ''' <summary>
    ''' Runs each second on the update task's thread: accrues the change of the server clock's total
    ''' since the last tick, and requests End Quarter once the quarter is over.
    ''' </summary>
    Private Sub m_pttDatabaseUpdate_TimerExpire(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsTotal As TimeSpan = m_tsClockServer.Total
        Dim gsState As GameState = m_tsClockServer.State
        ' Timeout counts as running, so the quarter-ended flag is also cleared when a timeout
        ' starts.
        Dim blnRunning As Boolean = (gsState = GameState.Running Or gsState = GameState.Timeout)
        ' A quarter that was ended stays ended until the clock runs again.
        If blnRunning Then m_blnQuarterEnded = False
        ' For example, when Quarter reaches 0:00 and End Quarter has not been pressed since the
        ' clock last ran, a request is raised; once the button is pressed, the request is not
        ' raised again until the clock runs.
        If Not m_blnQuarterEnded And (gsState = GameState.EndQuarter Or m_tsClockServer.Quarter = TimeSpan.Zero) Then m_blnRequestEndOfQuarter = True
        ' After a failed update the next tick carries this second's change with its own.
        TimeOnGroundUpdateTimers(tsTotal - m_tsToGLastTotalTime, blnRunning)
        ' The delta is not clamped: if Total moves backwards between ticks, say from 10:00 to
        ' 9:55, the delta passed on is −5 s.
        m_tsToGLastTotalTime = tsTotal
        m_dLastDateTime = Now()
    End Sub
    Private Sub TimeOnGroundUpdateTimers(ByVal tsTimeDelta As TimeSpan, ByVal blnTimeClockRunning As Boolean)
        SyncLock m_objSyncObject
            ' Adds the rest of a per-player tick to the accrual: load, change each matched row in
            ' memory, save, all inside one transaction.
            Using dtTimeOnGround As New DataTable("tTimeOnGround")
                Using cnExecution As New SqlClient.SqlConnection(g_strConnectionString)
                    cnExecution.Open()
                    Using trTransaction As SqlClient.SqlTransaction = cnExecution.BeginTransaction
                        ' UPDLOCK and HOLDLOCK keep the game day's rows locked from this read
                        ' until the commit, so another writer cannot change them between the load
                        ' and the save. The database's current timestamp is added to each row as
                        ' TimeOnGroundCurrentTimestamp.
                        Using cmdLoad As New SqlClient.SqlCommand("SELECT *, CURRENT_TIMESTAMP AS TimeOnGroundCurrentTimestamp FROM [tTimeOnGround] WITH (UPDLOCK, HOLDLOCK) WHERE GameDayID = @GameDayID", cnExecution, trTransaction)
                            cmdLoad.CommandTimeout = 1
                            cmdLoad.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)
                            Using cmdSave As New SqlClient.SqlCommand("UPDATE [tTimeOnGround] SET [TimeOnGroundQuarterTimeOnBench] = @TimeOnGroundQuarterTimeOnBench, [TimeOnGroundGameTimeOnBench] = @TimeOnGroundGameTimeOnBench, [TimeOnGroundQuarterTimeOnField] = @TimeOnGroundQuarterTimeOnField, [TimeOnGroundGameTimeOnField] = @TimeOnGroundGameTimeOnField, [TimeOnGroundCurrentTime] = @TimeOnGroundCurrentTime, [TimeOnGroundCurrentlyOnBenchLast] = @TimeOnGroundCurrentlyOnBenchLast, [TimeOnGroundHealthState] = @TimeOnGroundHealthState, [TimeOnGroundClockUpdateTimestamp] = CURRENT_TIMESTAMP WHERE [TimeOnGroundID] = @TimeOnGroundID", cnExecution, trTransaction)
                                cmdSave.CommandTimeout = 1
                                ' Parameters are bound by SourceColumn, so for each modified row
                                ' the adapter takes these seven columns plus the ID from the row's
                                ' current values. Any other column the entry changes on the row is
                                ' not saved.
                                cmdSave.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt, 15, "TimeOnGroundQuarterTimeOnBench")
                                cmdSave.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt, 15, "TimeOnGroundGameTimeOnBench")
                                cmdSave.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt, 15, "TimeOnGroundQuarterTimeOnField")
                                cmdSave.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt, 15, "TimeOnGroundGameTimeOnField")
                                cmdSave.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt, 15, "TimeOnGroundCurrentTime")
                                cmdSave.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit, 1, "TimeOnGroundCurrentlyOnBenchLast")
                                cmdSave.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int, 10, "TimeOnGroundHealthState")
                                cmdSave.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier, 16, "TimeOnGroundID")
                                Using daUpdateAdapter As New SqlClient.SqlDataAdapter(cmdLoad)
                                    daUpdateAdapter.UpdateCommand = cmdSave
                                    'Fill time on ground table
                                    daUpdateAdapter.Fill(dtTimeOnGround)
                                    'Update each entry in timeclock
                                    For Each drTimeOnGround As DataRow In dtTimeOnGround.Rows
                                        ' Every loaded row is compared with every list entry; for
                                        ' example, 22 rows and 22 entries make 484 comparisons per
                                        ' tick.
                                        For Each diTimeOnGround As clsPlayerTimeOnGroundServer In m_lstTimeOnGround
                                            If diTimeOnGround.TimeOnGroundID = drTimeOnGround("TimeOnGroundID") Then
                                                ' The entry mutates the DataRow in place; that
                                                ' change marks the row modified, which is what makes
                                                ' the adapter's Update write it.
                                                diTimeOnGround.UpdateTimeOnGroundPlayer(drTimeOnGround, tsTimeDelta, blnTimeClockRunning)
                                            End If
                                        Next
                                    Next
                                    'Save table
                                    daUpdateAdapter.Update(dtTimeOnGround)
                                End Using
                            End Using
                        End Using
                        ' If any step throws before this line, disposing the uncommitted
                        ' transaction rolls it back, so a tick is saved as a whole or not at all.
                        trTransaction.Commit()
                    End Using
                    cnExecution.Close()
                End Using
            End Using
        End SyncLock
    End Sub

    ''' <summary>
    ''' Zeroes only the per-quarter tallies, the bench count, interchange, health and flashing
    ''' state, and stamps both update timestamps; game totals are kept. The adapter is used only for
    ''' Fill, and each row is then updated by a direct command outside any transaction.
    ''' </summary>
    Private Sub TimeOnGroundResetPlayerQuarterState()
        SyncLock m_objSyncObject
            Using dtTimeOnGround As New DataTable("tTimeOnGround")
                Using cnExecution As New SqlClient.SqlConnection(g_strConnectionString)
                    cnExecution.Open()
                    Using cmdLoad As New SqlClient.SqlCommand("SELECT [TimeOnGroundID] FROM [tTimeOnGround] WHERE GameDayID = @GameDayID", cnExecution)
                        cmdLoad.CommandTimeout = 1
                        cmdLoad.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)
                        Using cmdSave As New SqlClient.SqlCommand("UPDATE [tTimeOnGround] SET [TimeOnGroundQuarterTimeOnBench] = 0, [TimeOnGroundQuarterTimeOnField] = 0, [TimeOnGroundCurrentTime] = 0, [TimeOnGroundLastTimeOnBench] = 0, [TimeOnGroundBenchCount] = 0, [TimeOnGroundInterchange] = 0, [TimeOnGroundHealthState] = 0, [TimeOnGroundFlashingState] = 0, [TimeOnGroundClockUpdateTimestamp] = CURRENT_TIMESTAMP, [TimeOnGroundBenchUpdateTimestamp] = CURRENT_TIMESTAMP WHERE [TimeOnGroundID] = @TimeOnGroundID", cnExecution)
                            cmdSave.CommandTimeout = 1
                            cmdSave.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier)
                            Using daUpdateAdapter As New SqlClient.SqlDataAdapter(cmdLoad)
                                daUpdateAdapter.UpdateCommand = cmdSave
                                'Fill time on ground table
                                daUpdateAdapter.Fill(dtTimeOnGround)
                                'Reset each entry in timeclock
                                For Each drTimeOnGround As DataRow In dtTimeOnGround.Rows
                                    ' The ID parameter is reused and reassigned for each loaded
                                    ' row before every execution.
                                    cmdSave.Parameters("@TimeOnGroundID").Value = drTimeOnGround("TimeOnGroundID")
                                    cmdSave.ExecuteNonQuery()
                                Next
                            End Using
                        End Using
                    End Using
                    cnExecution.Close()
                End Using
            End Using
        End SyncLock
    End Sub
    ''' <summary>
    ''' Zeroes game and quarter tallies, clears each quarter's field, bench and bench-count
    ''' snapshots to NULL with interchange set to 0, and stamps both update timestamps. Each row is
    ''' updated one at a time with no transaction.
    ''' </summary>
    Private Sub TimeOnGroundResetPlayerGameState()
        SyncLock m_objSyncObject
            Using dtTimeOnGround As New DataTable("tTimeOnGround")
                Using cnExecution As New SqlClient.SqlConnection(g_strConnectionString)
                    cnExecution.Open()
                    Using cmdLoad As New SqlClient.SqlCommand("SELECT [TimeOnGroundID] FROM [tTimeOnGround] WHERE GameDayID = @GameDayID", cnExecution)
                        cmdLoad.CommandTimeout = 1
                        cmdLoad.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)
                        Using cmdSave As New SqlClient.SqlCommand("UPDATE [tTimeOnGround] SET [TimeOnGroundGameTimeOnField] = 0, [TimeOnGroundGameTimeOnBench] = 0, [TimeOnGroundQuarterTimeOnField] = 0, [TimeOnGroundQuarterTimeOnBench] = 0, [TimeOnGroundLastTimeOnBench] = 0, [TimeOnGroundCurrentTime] = 0, [TimeOnGroundCurrentlyOnBench] = 0, [TimeOnGroundBenchCount] = 0, [TimeOnGroundInterchange] = 0, [TimeOnGroundHealthState] = 0, [TimeOnGroundFlashingState] = 0, [TimeOnGroundCurrentlyOnBenchLast] = 0, [TimeOnGroundQuarter1TimeOnField] = NULL, [TimeOnGroundQuarter1TimeOnBench] = NULL, [TimeOnGroundQuarter1BenchCount] = NULL, [TimeOnGroundQuarter1Interchange] = 0, [TimeOnGroundQuarter2TimeOnField] = NULL, [TimeOnGroundQuarter2TimeOnBench] = NULL, [TimeOnGroundQuarter2BenchCount] = NULL, [TimeOnGroundQuarter2Interchange] = 0, [TimeOnGroundQuarter3TimeOnField] = NULL, [TimeOnGroundQuarter3TimeOnBench] = NULL, [TimeOnGroundQuarter3BenchCount] = NULL, [TimeOnGroundQuarter3Interchange] = 0, [TimeOnGroundQuarter4TimeOnField] = NULL, [TimeOnGroundQuarter4TimeOnBench] = NULL, [TimeOnGroundQuarter4BenchCount] = 0, [TimeOnGroundQuarter4Interchange] = 0, [TimeOnGroundClockUpdateTimestamp] = CURRENT_TIMESTAMP, [TimeOnGroundBenchUpdateTimestamp] = CURRENT_TIMESTAMP WHERE [TimeOnGroundID] = @TimeOnGroundID", cnExecution)
                            cmdSave.CommandTimeout = 1
                            cmdSave.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier)
                            Using daUpdateAdapter As New SqlClient.SqlDataAdapter(cmdLoad)
                                daUpdateAdapter.UpdateCommand = cmdSave
                                'Fill time on ground table
                                daUpdateAdapter.Fill(dtTimeOnGround)
                                'Reset each entry in timeclock
                                For Each drTimeOnGround As DataRow In dtTimeOnGround.Rows
                                    cmdSave.Parameters("@TimeOnGroundID").Value = drTimeOnGround("TimeOnGroundID")
                                    cmdSave.ExecuteNonQuery()
                                Next
                            End Using
                        End Using
                    End Using
                    cnExecution.Close()
                End Using
            End Using
        End SyncLock
    End Sub
    Private Sub TimeOnGroundSetQuarter(ByVal intQuarter As Integer)
        ' Writing the same quarter is a no-op in both the label and the database; for example,
        ' resetting while already at quarter 1 writes nothing.
        If m_intCurrentQuarter <> intQuarter Then
            m_intCurrentQuarter = intQuarter
            lblGameDayQuarter.Text = intQuarter
            clsDbpGameDay.Update(m_guidGameDayID, New SqlClient.SqlParameter("@GameDayCurrentQuarter", intQuarter))
        End If
    End Sub

    Private Sub mnuReportStatistics_Click(sender As Object, e As EventArgs) Handles mnuReportStatistics.Click
        ' Hands this form to DoTimeReport as its owner.
        DoTimeReport(Me)
    End Sub

    Private Sub mnuSettingsWebUsers_Click(sender As Object, e As EventArgs) Handles mnuSettingsWebUsers.Click
        Using frmTemp As New frmWebUserManager
            frmTemp.ShowDialog(Me)
        End Using
    End Sub
End Class
