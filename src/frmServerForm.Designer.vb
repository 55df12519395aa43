<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServerForm))
        Me.gbTimeclock = New System.Windows.Forms.GroupBox()
        Me.lblTimeclockCurrentSource = New System.Windows.Forms.Label()
        Me.rbTimeclockEmulator = New System.Windows.Forms.RadioButton()
        Me.rbTimeclockStadium = New System.Windows.Forms.RadioButton()
        Me.tlpTimeclock = New System.Windows.Forms.TableLayoutPanel()
        Me.lvlTimeclockTotalLabel = New System.Windows.Forms.Label()
        Me.butTimeclockMinus120 = New System.Windows.Forms.Button()
        Me.butTimeclockPlus120 = New System.Windows.Forms.Button()
        Me.lvlTimeclockTimeoutLabel = New System.Windows.Forms.Label()
        Me.butTimeclockPlus30 = New System.Windows.Forms.Button()
        Me.butTimeclockPlus5 = New System.Windows.Forms.Button()
        Me.butTimeclockMinus5 = New System.Windows.Forms.Button()
        Me.lvlTimeclockTimeLevtLabel = New System.Windows.Forms.Label()
        Me.butTimeclockMinus30 = New System.Windows.Forms.Button()
        Me.butTimeclockRun = New System.Windows.Forms.Button()
        Me.butTimeclockReset = New System.Windows.Forms.Button()
        Me.butTimeclockTimeout = New System.Windows.Forms.Button()
        Me.lblTimeclockTotal = New System.Windows.Forms.Label()
        Me.lblTimeclockTimeout = New System.Windows.Forms.Label()
        Me.lblTimeclockTimeLeft = New System.Windows.Forms.Label()
        Me.gbMatchups = New System.Windows.Forms.GroupBox()
        Me.msMatchupStatus = New GameDay.ucMatchupStatus()
        Me.lblMatchupsLastEventLabel = New System.Windows.Forms.Label()
        Me.lblMatchupsLastEvent = New System.Windows.Forms.Label()
        Me.gbGameDay = New System.Windows.Forms.GroupBox()
        Me.butGameDayEndQuarter = New System.Windows.Forms.Button()
        Me.butGameDayRefresh = New System.Windows.Forms.Button()
        Me.cmbGameDaySelect = New System.Windows.Forms.ComboBox()
        Me.lblGameDaySelectLabel = New System.Windows.Forms.Label()
        Me.lblGameDayQuarterLabel = New System.Windows.Forms.Label()
        Me.lblGameDayQuarter = New System.Windows.Forms.Label()
        Me.butGameDayReset = New System.Windows.Forms.Button()
        Me.lblGameDayPlayersLabel = New System.Windows.Forms.Label()
        Me.lblGameDayPlayers = New System.Windows.Forms.Label()
        Me.msMenu = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsImportPlayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsBreak1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSettingsShowClient = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsShowRotationsBench = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingsShowToGBench = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportStatistics = New System.Windows.Forms.ToolStripMenuItem()
        Me.timFlash = New System.Windows.Forms.Timer(Me.components)
        Me.gbHide = New System.Windows.Forms.GroupBox()
        Me.tlpShowHideHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butAllHide = New System.Windows.Forms.Button()
        Me.butAllShow = New System.Windows.Forms.Button()
        Me.tlpHideShow = New System.Windows.Forms.TableLayoutPanel()
        Me.gbScreenStatus = New System.Windows.Forms.GroupBox()
        Me.clbScreenStatus = New GameDay.ColoredListBox()
        Me.timScreenState = New System.Windows.Forms.Timer(Me.components)
        Me.mnuSettingsWebUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbTimeclock.SuspendLayout()
        Me.tlpTimeclock.SuspendLayout()
        Me.gbMatchups.SuspendLayout()
        Me.gbGameDay.SuspendLayout()
        Me.msMenu.SuspendLayout()
        Me.gbHide.SuspendLayout()
        Me.tlpShowHideHeader.SuspendLayout()
        Me.gbScreenStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbTimeclock
        '
        Me.gbTimeclock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTimeclock.Controls.Add(Me.lblTimeclockCurrentSource)
        Me.gbTimeclock.Controls.Add(Me.rbTimeclockEmulator)
        Me.gbTimeclock.Controls.Add(Me.rbTimeclockStadium)
        Me.gbTimeclock.Controls.Add(Me.tlpTimeclock)
        Me.gbTimeclock.Location = New System.Drawing.Point(12, 27)
        Me.gbTimeclock.Name = "gbTimeclock"
        Me.gbTimeclock.Size = New System.Drawing.Size(355, 153)
        Me.gbTimeclock.TabIndex = 1
        Me.gbTimeclock.TabStop = False
        Me.gbTimeclock.Text = "Timeclock Source"
        '
        'lblTimeclockCurrentSource
        '
        Me.lblTimeclockCurrentSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimeclockCurrentSource.Location = New System.Drawing.Point(237, 16)
        Me.lblTimeclockCurrentSource.Name = "lblTimeclockCurrentSource"
        Me.lblTimeclockCurrentSource.Size = New System.Drawing.Size(112, 23)
        Me.lblTimeclockCurrentSource.TabIndex = 2
        Me.lblTimeclockCurrentSource.Text = "Current Source: Unknown"
        Me.lblTimeclockCurrentSource.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbTimeclockEmulator
        '
        Me.rbTimeclockEmulator.AutoSize = True
        Me.rbTimeclockEmulator.Location = New System.Drawing.Point(6, 19)
        Me.rbTimeclockEmulator.Name = "rbTimeclockEmulator"
        Me.rbTimeclockEmulator.Size = New System.Drawing.Size(103, 17)
        Me.rbTimeclockEmulator.TabIndex = 0
        Me.rbTimeclockEmulator.Text = "Local Timeclock"
        Me.rbTimeclockEmulator.UseVisualStyleBackColor = True
        '
        'rbTimeclockStadium
        '
        Me.rbTimeclockStadium.AutoSize = True
        Me.rbTimeclockStadium.Location = New System.Drawing.Point(116, 19)
        Me.rbTimeclockStadium.Name = "rbTimeclockStadium"
        Me.rbTimeclockStadium.Size = New System.Drawing.Size(115, 17)
        Me.rbTimeclockStadium.TabIndex = 1
        Me.rbTimeclockStadium.Text = "Stadium Timeclock"
        Me.rbTimeclockStadium.UseVisualStyleBackColor = True
        '
        'tlpTimeclock
        '
        Me.tlpTimeclock.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpTimeclock.ColumnCount = 6
        Me.tlpTimeclock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTimeclock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTimeclock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTimeclock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTimeclock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTimeclock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTimeclock.Controls.Add(Me.lvlTimeclockTotalLabel, 0, 0)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockMinus120, 5, 3)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockPlus120, 0, 3)
        Me.tlpTimeclock.Controls.Add(Me.lvlTimeclockTimeoutLabel, 2, 0)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockPlus30, 1, 3)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockPlus5, 2, 3)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockMinus5, 3, 3)
        Me.tlpTimeclock.Controls.Add(Me.lvlTimeclockTimeLevtLabel, 4, 0)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockMinus30, 4, 3)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockRun, 0, 2)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockReset, 4, 2)
        Me.tlpTimeclock.Controls.Add(Me.butTimeclockTimeout, 2, 2)
        Me.tlpTimeclock.Controls.Add(Me.lblTimeclockTotal, 0, 1)
        Me.tlpTimeclock.Controls.Add(Me.lblTimeclockTimeout, 2, 1)
        Me.tlpTimeclock.Controls.Add(Me.lblTimeclockTimeLeft, 4, 1)
        Me.tlpTimeclock.Location = New System.Drawing.Point(6, 42)
        Me.tlpTimeclock.Name = "tlpTimeclock"
        Me.tlpTimeclock.RowCount = 4
        Me.tlpTimeclock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.tlpTimeclock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.tlpTimeclock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTimeclock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTimeclock.Size = New System.Drawing.Size(343, 105)
        Me.tlpTimeclock.TabIndex = 3
        '
        'lvlTimeclockTotalLabel
        '
        Me.lvlTimeclockTotalLabel.AutoSize = True
        Me.tlpTimeclock.SetColumnSpan(Me.lvlTimeclockTotalLabel, 2)
        Me.lvlTimeclockTotalLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvlTimeclockTotalLabel.Location = New System.Drawing.Point(3, 0)
        Me.lvlTimeclockTotalLabel.Name = "lvlTimeclockTotalLabel"
        Me.lvlTimeclockTotalLabel.Size = New System.Drawing.Size(108, 17)
        Me.lvlTimeclockTotalLabel.TabIndex = 0
        Me.lvlTimeclockTotalLabel.Text = "Total Time:"
        '
        'butTimeclockMinus120
        '
        Me.butTimeclockMinus120.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockMinus120.Location = New System.Drawing.Point(288, 72)
        Me.butTimeclockMinus120.Name = "butTimeclockMinus120"
        Me.butTimeclockMinus120.Size = New System.Drawing.Size(52, 30)
        Me.butTimeclockMinus120.TabIndex = 14
        Me.butTimeclockMinus120.Text = "-2m"
        Me.butTimeclockMinus120.UseVisualStyleBackColor = True
        '
        'butTimeclockPlus120
        '
        Me.butTimeclockPlus120.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockPlus120.Location = New System.Drawing.Point(3, 72)
        Me.butTimeclockPlus120.Name = "butTimeclockPlus120"
        Me.butTimeclockPlus120.Size = New System.Drawing.Size(51, 30)
        Me.butTimeclockPlus120.TabIndex = 9
        Me.butTimeclockPlus120.Text = "+2m"
        Me.butTimeclockPlus120.UseVisualStyleBackColor = True
        '
        'lvlTimeclockTimeoutLabel
        '
        Me.lvlTimeclockTimeoutLabel.AutoSize = True
        Me.tlpTimeclock.SetColumnSpan(Me.lvlTimeclockTimeoutLabel, 2)
        Me.lvlTimeclockTimeoutLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvlTimeclockTimeoutLabel.Location = New System.Drawing.Point(117, 0)
        Me.lvlTimeclockTimeoutLabel.Name = "lvlTimeclockTimeoutLabel"
        Me.lvlTimeclockTimeoutLabel.Size = New System.Drawing.Size(108, 17)
        Me.lvlTimeclockTimeoutLabel.TabIndex = 1
        Me.lvlTimeclockTimeoutLabel.Text = "Timeout:"
        '
        'butTimeclockPlus30
        '
        Me.butTimeclockPlus30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockPlus30.Location = New System.Drawing.Point(60, 72)
        Me.butTimeclockPlus30.Name = "butTimeclockPlus30"
        Me.butTimeclockPlus30.Size = New System.Drawing.Size(51, 30)
        Me.butTimeclockPlus30.TabIndex = 10
        Me.butTimeclockPlus30.Text = "+30s"
        Me.butTimeclockPlus30.UseVisualStyleBackColor = True
        '
        'butTimeclockPlus5
        '
        Me.butTimeclockPlus5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockPlus5.Location = New System.Drawing.Point(117, 72)
        Me.butTimeclockPlus5.Name = "butTimeclockPlus5"
        Me.butTimeclockPlus5.Size = New System.Drawing.Size(51, 30)
        Me.butTimeclockPlus5.TabIndex = 11
        Me.butTimeclockPlus5.Text = "+5s"
        Me.butTimeclockPlus5.UseVisualStyleBackColor = True
        '
        'butTimeclockMinus5
        '
        Me.butTimeclockMinus5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockMinus5.Location = New System.Drawing.Point(174, 72)
        Me.butTimeclockMinus5.Name = "butTimeclockMinus5"
        Me.butTimeclockMinus5.Size = New System.Drawing.Size(51, 30)
        Me.butTimeclockMinus5.TabIndex = 12
        Me.butTimeclockMinus5.Text = "-5s"
        Me.butTimeclockMinus5.UseVisualStyleBackColor = True
        '
        'lvlTimeclockTimeLevtLabel
        '
        Me.lvlTimeclockTimeLevtLabel.AutoSize = True
        Me.tlpTimeclock.SetColumnSpan(Me.lvlTimeclockTimeLevtLabel, 2)
        Me.lvlTimeclockTimeLevtLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvlTimeclockTimeLevtLabel.Location = New System.Drawing.Point(231, 0)
        Me.lvlTimeclockTimeLevtLabel.Name = "lvlTimeclockTimeLevtLabel"
        Me.lvlTimeclockTimeLevtLabel.Size = New System.Drawing.Size(109, 17)
        Me.lvlTimeclockTimeLevtLabel.TabIndex = 2
        Me.lvlTimeclockTimeLevtLabel.Text = "Time Left:"
        '
        'butTimeclockMinus30
        '
        Me.butTimeclockMinus30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockMinus30.Location = New System.Drawing.Point(231, 72)
        Me.butTimeclockMinus30.Name = "butTimeclockMinus30"
        Me.butTimeclockMinus30.Size = New System.Drawing.Size(51, 30)
        Me.butTimeclockMinus30.TabIndex = 13
        Me.butTimeclockMinus30.Text = "-30s"
        Me.butTimeclockMinus30.UseVisualStyleBackColor = True
        '
        'butTimeclockRun
        '
        Me.tlpTimeclock.SetColumnSpan(Me.butTimeclockRun, 2)
        Me.butTimeclockRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockRun.Location = New System.Drawing.Point(3, 37)
        Me.butTimeclockRun.Name = "butTimeclockRun"
        Me.butTimeclockRun.Size = New System.Drawing.Size(108, 29)
        Me.butTimeclockRun.TabIndex = 6
        Me.butTimeclockRun.Text = "Run"
        Me.butTimeclockRun.UseVisualStyleBackColor = True
        '
        'butTimeclockReset
        '
        Me.tlpTimeclock.SetColumnSpan(Me.butTimeclockReset, 2)
        Me.butTimeclockReset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockReset.Location = New System.Drawing.Point(231, 37)
        Me.butTimeclockReset.Name = "butTimeclockReset"
        Me.butTimeclockReset.Size = New System.Drawing.Size(109, 29)
        Me.butTimeclockReset.TabIndex = 8
        Me.butTimeclockReset.Text = "Reset"
        Me.butTimeclockReset.UseVisualStyleBackColor = True
        '
        'butTimeclockTimeout
        '
        Me.tlpTimeclock.SetColumnSpan(Me.butTimeclockTimeout, 2)
        Me.butTimeclockTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butTimeclockTimeout.Location = New System.Drawing.Point(117, 37)
        Me.butTimeclockTimeout.Name = "butTimeclockTimeout"
        Me.butTimeclockTimeout.Size = New System.Drawing.Size(108, 29)
        Me.butTimeclockTimeout.TabIndex = 7
        Me.butTimeclockTimeout.Text = "Timeout"
        Me.butTimeclockTimeout.UseVisualStyleBackColor = True
        '
        'lblTimeclockTotal
        '
        Me.tlpTimeclock.SetColumnSpan(Me.lblTimeclockTotal, 2)
        Me.lblTimeclockTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTimeclockTotal.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeclockTotal.Location = New System.Drawing.Point(3, 17)
        Me.lblTimeclockTotal.Name = "lblTimeclockTotal"
        Me.lblTimeclockTotal.Size = New System.Drawing.Size(108, 17)
        Me.lblTimeclockTotal.TabIndex = 3
        Me.lblTimeclockTotal.Text = "--:--.-"
        Me.lblTimeclockTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTimeclockTimeout
        '
        Me.tlpTimeclock.SetColumnSpan(Me.lblTimeclockTimeout, 2)
        Me.lblTimeclockTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTimeclockTimeout.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTimeclockTimeout.Location = New System.Drawing.Point(117, 17)
        Me.lblTimeclockTimeout.Name = "lblTimeclockTimeout"
        Me.lblTimeclockTimeout.Size = New System.Drawing.Size(108, 17)
        Me.lblTimeclockTimeout.TabIndex = 4
        Me.lblTimeclockTimeout.Text = "--:--.-"
        Me.lblTimeclockTimeout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTimeclockTimeLeft
        '
        Me.tlpTimeclock.SetColumnSpan(Me.lblTimeclockTimeLeft, 2)
        Me.lblTimeclockTimeLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTimeclockTimeLeft.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTimeclockTimeLeft.Location = New System.Drawing.Point(231, 17)
        Me.lblTimeclockTimeLeft.Name = "lblTimeclockTimeLeft"
        Me.lblTimeclockTimeLeft.Size = New System.Drawing.Size(109, 17)
        Me.lblTimeclockTimeLeft.TabIndex = 5
        Me.lblTimeclockTimeLeft.Text = "--:--.-"
        Me.lblTimeclockTimeLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbMatchups
        '
        Me.gbMatchups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbMatchups.Controls.Add(Me.msMatchupStatus)
        Me.gbMatchups.Controls.Add(Me.lblMatchupsLastEventLabel)
        Me.gbMatchups.Controls.Add(Me.lblMatchupsLastEvent)
        Me.gbMatchups.Location = New System.Drawing.Point(12, 186)
        Me.gbMatchups.Name = "gbMatchups"
        Me.gbMatchups.Size = New System.Drawing.Size(355, 336)
        Me.gbMatchups.TabIndex = 2
        Me.gbMatchups.TabStop = False
        Me.gbMatchups.Text = "Matchups Source"
        '
        'msMatchupStatus
        '
        Me.msMatchupStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.msMatchupStatus.Location = New System.Drawing.Point(7, 33)
        Me.msMatchupStatus.MatchupBoard = Nothing
        Me.msMatchupStatus.Name = "msMatchupStatus"
        Me.msMatchupStatus.Size = New System.Drawing.Size(342, 297)
        Me.msMatchupStatus.TabIndex = 2
        '
        'lblMatchupsLastEventLabel
        '
        Me.lblMatchupsLastEventLabel.AutoSize = True
        Me.lblMatchupsLastEventLabel.Location = New System.Drawing.Point(6, 16)
        Me.lblMatchupsLastEventLabel.Name = "lblMatchupsLastEventLabel"
        Me.lblMatchupsLastEventLabel.Size = New System.Drawing.Size(61, 13)
        Me.lblMatchupsLastEventLabel.TabIndex = 0
        Me.lblMatchupsLastEventLabel.Text = "Last Event:"
        '
        'lblMatchupsLastEvent
        '
        Me.lblMatchupsLastEvent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMatchupsLastEvent.Location = New System.Drawing.Point(70, 16)
        Me.lblMatchupsLastEvent.Name = "lblMatchupsLastEvent"
        Me.lblMatchupsLastEvent.Size = New System.Drawing.Size(279, 13)
        Me.lblMatchupsLastEvent.TabIndex = 1
        '
        'gbGameDay
        '
        Me.gbGameDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbGameDay.Controls.Add(Me.butGameDayEndQuarter)
        Me.gbGameDay.Controls.Add(Me.butGameDayRefresh)
        Me.gbGameDay.Controls.Add(Me.cmbGameDaySelect)
        Me.gbGameDay.Controls.Add(Me.lblGameDaySelectLabel)
        Me.gbGameDay.Controls.Add(Me.lblGameDayQuarterLabel)
        Me.gbGameDay.Controls.Add(Me.lblGameDayQuarter)
        Me.gbGameDay.Controls.Add(Me.butGameDayReset)
        Me.gbGameDay.Controls.Add(Me.lblGameDayPlayersLabel)
        Me.gbGameDay.Controls.Add(Me.lblGameDayPlayers)
        Me.gbGameDay.Location = New System.Drawing.Point(12, 528)
        Me.gbGameDay.Name = "gbGameDay"
        Me.gbGameDay.Size = New System.Drawing.Size(355, 106)
        Me.gbGameDay.TabIndex = 3
        Me.gbGameDay.TabStop = False
        Me.gbGameDay.Text = "Game Day"
        '
        'butGameDayEndQuarter
        '
        Me.butGameDayEndQuarter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGameDayEndQuarter.Location = New System.Drawing.Point(259, 77)
        Me.butGameDayEndQuarter.Name = "butGameDayEndQuarter"
        Me.butGameDayEndQuarter.Size = New System.Drawing.Size(90, 23)
        Me.butGameDayEndQuarter.TabIndex = 8
        Me.butGameDayEndQuarter.Text = "End Quarter"
        Me.butGameDayEndQuarter.UseVisualStyleBackColor = True
        '
        'butGameDayRefresh
        '
        Me.butGameDayRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGameDayRefresh.Location = New System.Drawing.Point(259, 19)
        Me.butGameDayRefresh.Name = "butGameDayRefresh"
        Me.butGameDayRefresh.Size = New System.Drawing.Size(90, 23)
        Me.butGameDayRefresh.TabIndex = 6
        Me.butGameDayRefresh.Text = "Refresh"
        Me.butGameDayRefresh.UseVisualStyleBackColor = True
        '
        'cmbGameDaySelect
        '
        Me.cmbGameDaySelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGameDaySelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGameDaySelect.FormattingEnabled = True
        Me.cmbGameDaySelect.Location = New System.Drawing.Point(64, 19)
        Me.cmbGameDaySelect.Name = "cmbGameDaySelect"
        Me.cmbGameDaySelect.Size = New System.Drawing.Size(189, 21)
        Me.cmbGameDaySelect.TabIndex = 1
        '
        'lblGameDaySelectLabel
        '
        Me.lblGameDaySelectLabel.AutoSize = True
        Me.lblGameDaySelectLabel.Location = New System.Drawing.Point(6, 24)
        Me.lblGameDaySelectLabel.Name = "lblGameDaySelectLabel"
        Me.lblGameDaySelectLabel.Size = New System.Drawing.Size(40, 13)
        Me.lblGameDaySelectLabel.TabIndex = 0
        Me.lblGameDaySelectLabel.Text = "Active:"
        '
        'lblGameDayQuarterLabel
        '
        Me.lblGameDayQuarterLabel.AutoSize = True
        Me.lblGameDayQuarterLabel.Location = New System.Drawing.Point(6, 82)
        Me.lblGameDayQuarterLabel.Name = "lblGameDayQuarterLabel"
        Me.lblGameDayQuarterLabel.Size = New System.Drawing.Size(45, 13)
        Me.lblGameDayQuarterLabel.TabIndex = 4
        Me.lblGameDayQuarterLabel.Text = "Quarter:"
        '
        'lblGameDayQuarter
        '
        Me.lblGameDayQuarter.AutoSize = True
        Me.lblGameDayQuarter.Location = New System.Drawing.Point(61, 82)
        Me.lblGameDayQuarter.Name = "lblGameDayQuarter"
        Me.lblGameDayQuarter.Size = New System.Drawing.Size(13, 13)
        Me.lblGameDayQuarter.TabIndex = 5
        Me.lblGameDayQuarter.Text = "0"
        '
        'butGameDayReset
        '
        Me.butGameDayReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGameDayReset.Enabled = False
        Me.butGameDayReset.Location = New System.Drawing.Point(259, 48)
        Me.butGameDayReset.Name = "butGameDayReset"
        Me.butGameDayReset.Size = New System.Drawing.Size(90, 23)
        Me.butGameDayReset.TabIndex = 7
        Me.butGameDayReset.Text = "Reset Game"
        Me.butGameDayReset.UseVisualStyleBackColor = True
        '
        'lblGameDayPlayersLabel
        '
        Me.lblGameDayPlayersLabel.AutoSize = True
        Me.lblGameDayPlayersLabel.Location = New System.Drawing.Point(6, 53)
        Me.lblGameDayPlayersLabel.Name = "lblGameDayPlayersLabel"
        Me.lblGameDayPlayersLabel.Size = New System.Drawing.Size(44, 13)
        Me.lblGameDayPlayersLabel.TabIndex = 2
        Me.lblGameDayPlayersLabel.Text = "Players:"
        '
        'lblGameDayPlayers
        '
        Me.lblGameDayPlayers.AutoSize = True
        Me.lblGameDayPlayers.Location = New System.Drawing.Point(61, 53)
        Me.lblGameDayPlayers.Name = "lblGameDayPlayers"
        Me.lblGameDayPlayers.Size = New System.Drawing.Size(13, 13)
        Me.lblGameDayPlayers.TabIndex = 3
        Me.lblGameDayPlayers.Text = "0"
        '
        'msMenu
        '
        Me.msMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuSettings, Me.mnuReports})
        Me.msMenu.Location = New System.Drawing.Point(0, 0)
        Me.msMenu.Name = "msMenu"
        Me.msMenu.Size = New System.Drawing.Size(698, 24)
        Me.msMenu.TabIndex = 0
        Me.msMenu.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(92, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsConfiguration, Me.mnuSettingsImportPlayers, Me.mnuSettingsWebUsers, Me.mnuSettingsBreak1, Me.mnuSettingsShowClient, Me.mnuSettingsShowRotationsBench, Me.mnuSettingsShowToGBench})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(61, 20)
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuSettingsConfiguration
        '
        Me.mnuSettingsConfiguration.Name = "mnuSettingsConfiguration"
        Me.mnuSettingsConfiguration.Size = New System.Drawing.Size(225, 22)
        Me.mnuSettingsConfiguration.Text = "&Configuration"
        '
        'mnuSettingsImportPlayers
        '
        Me.mnuSettingsImportPlayers.Name = "mnuSettingsImportPlayers"
        Me.mnuSettingsImportPlayers.Size = New System.Drawing.Size(225, 22)
        Me.mnuSettingsImportPlayers.Text = "&Import Players..."
        '
        'mnuSettingsBreak1
        '
        Me.mnuSettingsBreak1.Name = "mnuSettingsBreak1"
        Me.mnuSettingsBreak1.Size = New System.Drawing.Size(222, 6)
        '
        'mnuSettingsShowClient
        '
        Me.mnuSettingsShowClient.Name = "mnuSettingsShowClient"
        Me.mnuSettingsShowClient.Size = New System.Drawing.Size(225, 22)
        Me.mnuSettingsShowClient.Text = "&Show Client"
        '
        'mnuSettingsShowRotationsBench
        '
        Me.mnuSettingsShowRotationsBench.Name = "mnuSettingsShowRotationsBench"
        Me.mnuSettingsShowRotationsBench.Size = New System.Drawing.Size(225, 22)
        Me.mnuSettingsShowRotationsBench.Text = "Show &Rotations Bench"
        '
        'mnuSettingsShowToGBench
        '
        Me.mnuSettingsShowToGBench.Name = "mnuSettingsShowToGBench"
        Me.mnuSettingsShowToGBench.Size = New System.Drawing.Size(225, 22)
        Me.mnuSettingsShowToGBench.Text = "Show &TimeOnGround Bench"
        '
        'mnuReports
        '
        Me.mnuReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportStatistics})
        Me.mnuReports.Name = "mnuReports"
        Me.mnuReports.Size = New System.Drawing.Size(59, 20)
        Me.mnuReports.Text = "&Reports"
        '
        'mnuReportStatistics
        '
        Me.mnuReportStatistics.Name = "mnuReportStatistics"
        Me.mnuReportStatistics.Size = New System.Drawing.Size(120, 22)
        Me.mnuReportStatistics.Text = "Statistics"
        '
        'timFlash
        '
        Me.timFlash.Enabled = True
        Me.timFlash.Interval = 200
        '
        'gbHide
        '
        Me.gbHide.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbHide.Controls.Add(Me.tlpShowHideHeader)
        Me.gbHide.Controls.Add(Me.tlpHideShow)
        Me.gbHide.Location = New System.Drawing.Point(373, 27)
        Me.gbHide.Name = "gbHide"
        Me.gbHide.Size = New System.Drawing.Size(313, 455)
        Me.gbHide.TabIndex = 4
        Me.gbHide.TabStop = False
        Me.gbHide.Text = "Security"
        '
        'tlpShowHideHeader
        '
        Me.tlpShowHideHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpShowHideHeader.ColumnCount = 2
        Me.tlpShowHideHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpShowHideHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpShowHideHeader.Controls.Add(Me.Label1, 0, 0)
        Me.tlpShowHideHeader.Controls.Add(Me.Label2, 1, 0)
        Me.tlpShowHideHeader.Controls.Add(Me.butAllHide, 0, 1)
        Me.tlpShowHideHeader.Controls.Add(Me.butAllShow, 1, 1)
        Me.tlpShowHideHeader.Location = New System.Drawing.Point(6, 19)
        Me.tlpShowHideHeader.Name = "tlpShowHideHeader"
        Me.tlpShowHideHeader.RowCount = 2
        Me.tlpShowHideHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.tlpShowHideHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.tlpShowHideHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpShowHideHeader.Size = New System.Drawing.Size(301, 89)
        Me.tlpShowHideHeader.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 29)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Hide"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(153, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 29)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Show"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butAllHide
        '
        Me.butAllHide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butAllHide.Location = New System.Drawing.Point(3, 32)
        Me.butAllHide.Name = "butAllHide"
        Me.butAllHide.Size = New System.Drawing.Size(144, 54)
        Me.butAllHide.TabIndex = 2
        Me.butAllHide.Text = "All"
        Me.butAllHide.UseVisualStyleBackColor = True
        '
        'butAllShow
        '
        Me.butAllShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butAllShow.Location = New System.Drawing.Point(153, 32)
        Me.butAllShow.Name = "butAllShow"
        Me.butAllShow.Size = New System.Drawing.Size(145, 54)
        Me.butAllShow.TabIndex = 3
        Me.butAllShow.Text = "All"
        Me.butAllShow.UseVisualStyleBackColor = True
        '
        'tlpHideShow
        '
        Me.tlpHideShow.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpHideShow.ColumnCount = 2
        Me.tlpHideShow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpHideShow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpHideShow.Location = New System.Drawing.Point(6, 114)
        Me.tlpHideShow.Name = "tlpHideShow"
        Me.tlpHideShow.RowCount = 1
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 335.0!))
        Me.tlpHideShow.Size = New System.Drawing.Size(301, 335)
        Me.tlpHideShow.TabIndex = 1
        '
        'gbScreenStatus
        '
        Me.gbScreenStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbScreenStatus.Controls.Add(Me.clbScreenStatus)
        Me.gbScreenStatus.Location = New System.Drawing.Point(373, 488)
        Me.gbScreenStatus.Name = "gbScreenStatus"
        Me.gbScreenStatus.Size = New System.Drawing.Size(313, 146)
        Me.gbScreenStatus.TabIndex = 5
        Me.gbScreenStatus.TabStop = False
        Me.gbScreenStatus.Text = "Screen Status"
        '
        'clbScreenStatus
        '
        Me.clbScreenStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbScreenStatus.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.clbScreenStatus.FormattingEnabled = True
        Me.clbScreenStatus.IntegralHeight = False
        Me.clbScreenStatus.Location = New System.Drawing.Point(7, 20)
        Me.clbScreenStatus.Name = "clbScreenStatus"
        Me.clbScreenStatus.Size = New System.Drawing.Size(300, 120)
        Me.clbScreenStatus.TabIndex = 1
        '
        'timScreenState
        '
        Me.timScreenState.Enabled = True
        Me.timScreenState.Interval = 1000
        '
        'mnuSettingsWebUsers
        '
        Me.mnuSettingsWebUsers.Name = "mnuSettingsWebUsers"
        Me.mnuSettingsWebUsers.Size = New System.Drawing.Size(225, 22)
        Me.mnuSettingsWebUsers.Text = "&Web Users..."
        '
        'frmServerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 646)
        Me.Controls.Add(Me.gbScreenStatus)
        Me.Controls.Add(Me.gbHide)
        Me.Controls.Add(Me.gbGameDay)
        Me.Controls.Add(Me.gbMatchups)
        Me.Controls.Add(Me.gbTimeclock)
        Me.Controls.Add(Me.msMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.msMenu
        Me.Name = "frmServerForm"
        Me.Text = "Server Display"
        Me.gbTimeclock.ResumeLayout(False)
        Me.gbTimeclock.PerformLayout()
        Me.tlpTimeclock.ResumeLayout(False)
        Me.tlpTimeclock.PerformLayout()
        Me.gbMatchups.ResumeLayout(False)
        Me.gbMatchups.PerformLayout()
        Me.gbGameDay.ResumeLayout(False)
        Me.gbGameDay.PerformLayout()
        Me.msMenu.ResumeLayout(False)
        Me.msMenu.PerformLayout()
        Me.gbHide.ResumeLayout(False)
        Me.tlpShowHideHeader.ResumeLayout(False)
        Me.tlpShowHideHeader.PerformLayout()
        Me.gbScreenStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbTimeclock As System.Windows.Forms.GroupBox
    Private WithEvents butTimeclockMinus120 As System.Windows.Forms.Button
    Private WithEvents butTimeclockMinus30 As System.Windows.Forms.Button
    Private WithEvents butTimeclockMinus5 As System.Windows.Forms.Button
    Private WithEvents butTimeclockPlus5 As System.Windows.Forms.Button
    Private WithEvents butTimeclockPlus30 As System.Windows.Forms.Button
    Private WithEvents butTimeclockPlus120 As System.Windows.Forms.Button
    Private WithEvents butTimeclockReset As System.Windows.Forms.Button
    Private WithEvents butTimeclockTimeout As System.Windows.Forms.Button
    Private WithEvents butTimeclockRun As System.Windows.Forms.Button
    Friend WithEvents tlpTimeclock As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lvlTimeclockTotalLabel As System.Windows.Forms.Label
    Private WithEvents lvlTimeclockTimeoutLabel As System.Windows.Forms.Label
    Private WithEvents lvlTimeclockTimeLevtLabel As System.Windows.Forms.Label
    Friend WithEvents rbTimeclockEmulator As System.Windows.Forms.RadioButton
    Friend WithEvents rbTimeclockStadium As System.Windows.Forms.RadioButton
    Friend WithEvents gbMatchups As System.Windows.Forms.GroupBox
    Friend WithEvents lblMatchupsLastEventLabel As System.Windows.Forms.Label
    Friend WithEvents lblMatchupsLastEvent As System.Windows.Forms.Label
    Friend WithEvents msMatchupStatus As GameDay.ucMatchupStatus
    Friend WithEvents lblTimeclockTotal As System.Windows.Forms.Label
    Friend WithEvents lblTimeclockTimeout As System.Windows.Forms.Label
    Friend WithEvents lblTimeclockTimeLeft As System.Windows.Forms.Label
    Friend WithEvents gbGameDay As System.Windows.Forms.GroupBox
    Friend WithEvents lblGameDayPlayersLabel As System.Windows.Forms.Label
    Friend WithEvents lblGameDayPlayers As System.Windows.Forms.Label
    Friend WithEvents butGameDayReset As System.Windows.Forms.Button
    Friend WithEvents msMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettingsConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettingsBreak1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSettingsShowClient As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettingsShowRotationsBench As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettingsShowToGBench As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblGameDayQuarterLabel As System.Windows.Forms.Label
    Friend WithEvents lblGameDayQuarter As System.Windows.Forms.Label
    Friend WithEvents butGameDayRefresh As System.Windows.Forms.Button
    Friend WithEvents cmbGameDaySelect As System.Windows.Forms.ComboBox
    Friend WithEvents lblGameDaySelectLabel As System.Windows.Forms.Label
    Friend WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportStatistics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTimeclockCurrentSource As System.Windows.Forms.Label
    Friend WithEvents mnuSettingsImportPlayers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butGameDayEndQuarter As System.Windows.Forms.Button

    Private WithEvents timFlash As System.Windows.Forms.Timer
    Friend WithEvents gbHide As System.Windows.Forms.GroupBox
    Friend WithEvents tlpHideShow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butAllShow As System.Windows.Forms.Button
    Friend WithEvents butAllHide As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tlpShowHideHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbScreenStatus As System.Windows.Forms.GroupBox
    Friend WithEvents timScreenState As System.Windows.Forms.Timer
    Friend WithEvents clbScreenStatus As ColoredListBox
    Friend WithEvents mnuSettingsWebUsers As System.Windows.Forms.ToolStripMenuItem

End Class
