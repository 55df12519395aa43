<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParent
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
        Me.timUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.timGameModeFlash = New System.Windows.Forms.Timer(Me.components)
        Me.timSlowUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.timInitialize = New System.Windows.Forms.Timer(Me.components)
        Me.msMenu = New System.Windows.Forms.MenuStrip()
        Me.mnuScreens = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGameDaySetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotationsSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotationsSetupQ1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotationsSetupQ2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotationsSetupQ3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotationsSetupQ4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotationsInGame = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMatchUps = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssScreens1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlayCall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlayCallNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClubsPlayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClubsPlayersNoClub = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlayCalls = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotationLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssConfiguration1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlParent = New System.Windows.Forms.Panel()
        Me.pnlConnection = New System.Windows.Forms.Panel()
        Me.lblConnection = New System.Windows.Forms.Label()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.cdClockTotal = New GameDay.ucClockDisplay()
        Me.lblGameMode = New System.Windows.Forms.Label()
        Me.cdClockQuarter = New GameDay.ucClockDisplay()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.msMenu.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlParent.SuspendLayout()
        Me.pnlConnection.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.ssStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'timUpdate
        '
        Me.timUpdate.Enabled = True
        Me.timUpdate.Interval = 25
        '
        'timGameModeFlash
        '
        Me.timGameModeFlash.Enabled = True
        Me.timGameModeFlash.Interval = 250
        '
        'timSlowUpdate
        '
        Me.timSlowUpdate.Enabled = True
        Me.timSlowUpdate.Interval = 500
        '
        'timInitialize
        '
        Me.timInitialize.Interval = 500
        '
        'msMenu
        '
        Me.msMenu.BackColor = System.Drawing.SystemColors.Control
        Me.msMenu.ForeColor = System.Drawing.Color.Black
        Me.msMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuScreens, Me.mnuPlayCall, Me.mnuConfiguration})
        Me.msMenu.Location = New System.Drawing.Point(0, 0)
        Me.msMenu.Name = "msMenu"
        Me.msMenu.Size = New System.Drawing.Size(1040, 24)
        Me.msMenu.TabIndex = 20
        Me.msMenu.Text = "MenuStrip1"
        '
        'mnuScreens
        '
        Me.mnuScreens.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGameDaySetup, Me.mnuRotationsSetup, Me.mnuRotationsInGame, Me.mnuMatchUps, Me.tssScreens1, Me.mnuExit})
        Me.mnuScreens.Name = "mnuScreens"
        Me.mnuScreens.Size = New System.Drawing.Size(58, 20)
        Me.mnuScreens.Text = "&Screens"
        '
        'mnuGameDaySetup
        '
        Me.mnuGameDaySetup.Name = "mnuGameDaySetup"
        Me.mnuGameDaySetup.Size = New System.Drawing.Size(180, 22)
        Me.mnuGameDaySetup.Text = "&Game Day Setup"
        '
        'mnuRotationsSetup
        '
        Me.mnuRotationsSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRotationsSetupQ1, Me.mnuRotationsSetupQ2, Me.mnuRotationsSetupQ3, Me.mnuRotationsSetupQ4})
        Me.mnuRotationsSetup.Name = "mnuRotationsSetup"
        Me.mnuRotationsSetup.Size = New System.Drawing.Size(180, 22)
        Me.mnuRotationsSetup.Text = "&Rotations Setup"
        '
        'mnuRotationsSetupQ1
        '
        Me.mnuRotationsSetupQ1.Name = "mnuRotationsSetupQ1"
        Me.mnuRotationsSetupQ1.Size = New System.Drawing.Size(130, 22)
        Me.mnuRotationsSetupQ1.Tag = "1"
        Me.mnuRotationsSetupQ1.Text = "Quarter &1"
        '
        'mnuRotationsSetupQ2
        '
        Me.mnuRotationsSetupQ2.Name = "mnuRotationsSetupQ2"
        Me.mnuRotationsSetupQ2.Size = New System.Drawing.Size(130, 22)
        Me.mnuRotationsSetupQ2.Tag = "2"
        Me.mnuRotationsSetupQ2.Text = "Quarter &2"
        '
        'mnuRotationsSetupQ3
        '
        Me.mnuRotationsSetupQ3.Name = "mnuRotationsSetupQ3"
        Me.mnuRotationsSetupQ3.Size = New System.Drawing.Size(130, 22)
        Me.mnuRotationsSetupQ3.Tag = "3"
        Me.mnuRotationsSetupQ3.Text = "Quarter &3"
        '
        'mnuRotationsSetupQ4
        '
        Me.mnuRotationsSetupQ4.Name = "mnuRotationsSetupQ4"
        Me.mnuRotationsSetupQ4.Size = New System.Drawing.Size(130, 22)
        Me.mnuRotationsSetupQ4.Tag = "4"
        Me.mnuRotationsSetupQ4.Text = "Quarter &4"
        '
        'mnuRotationsInGame
        '
        Me.mnuRotationsInGame.Name = "mnuRotationsInGame"
        Me.mnuRotationsInGame.Size = New System.Drawing.Size(180, 22)
        Me.mnuRotationsInGame.Text = "Rotations &In Game"
        '
        'mnuMatchUps
        '
        Me.mnuMatchUps.Name = "mnuMatchUps"
        Me.mnuMatchUps.Size = New System.Drawing.Size(180, 22)
        Me.mnuMatchUps.Text = "&Match Ups"
        '
        'tssScreens1
        '
        Me.tssScreens1.Name = "tssScreens1"
        Me.tssScreens1.Size = New System.Drawing.Size(177, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(180, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuPlayCall
        '
        Me.mnuPlayCall.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPlayCallNone})
        Me.mnuPlayCall.Name = "mnuPlayCall"
        Me.mnuPlayCall.Size = New System.Drawing.Size(112, 20)
        Me.mnuPlayCall.Text = "Current &Play Call"
        '
        'mnuPlayCallNone
        '
        Me.mnuPlayCallNone.Name = "mnuPlayCallNone"
        Me.mnuPlayCallNone.Size = New System.Drawing.Size(180, 22)
        Me.mnuPlayCallNone.Text = "(None)"
        '
        'mnuConfiguration
        '
        Me.mnuConfiguration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClubsPlayers, Me.mnuPlayCalls, Me.mnuRotationLabels, Me.tssConfiguration1, Me.mnuSettings})
        Me.mnuConfiguration.Name = "mnuConfiguration"
        Me.mnuConfiguration.Size = New System.Drawing.Size(93, 20)
        Me.mnuConfiguration.Text = "&Configuration"
        '
        'mnuClubsPlayers
        '
        Me.mnuClubsPlayers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClubsPlayersNoClub})
        Me.mnuClubsPlayers.Name = "mnuClubsPlayers"
        Me.mnuClubsPlayers.Size = New System.Drawing.Size(180, 22)
        Me.mnuClubsPlayers.Text = "&Clubs and Players"
        '
        'mnuClubsPlayersNoClub
        '
        Me.mnuClubsPlayersNoClub.Name = "mnuClubsPlayersNoClub"
        Me.mnuClubsPlayersNoClub.Size = New System.Drawing.Size(180, 22)
        Me.mnuClubsPlayersNoClub.Text = "(No Club)"
        '
        'mnuPlayCalls
        '
        Me.mnuPlayCalls.Name = "mnuPlayCalls"
        Me.mnuPlayCalls.Size = New System.Drawing.Size(180, 22)
        Me.mnuPlayCalls.Text = "&Play Calls"
        '
        'mnuRotationLabels
        '
        Me.mnuRotationLabels.Name = "mnuRotationLabels"
        Me.mnuRotationLabels.Size = New System.Drawing.Size(180, 22)
        Me.mnuRotationLabels.Text = "Rotation &Labels"
        '
        'tssConfiguration1
        '
        Me.tssConfiguration1.Name = "tssConfiguration1"
        Me.tssConfiguration1.Size = New System.Drawing.Size(177, 6)
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(180, 22)
        Me.mnuSettings.Text = "&Settings..."
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlParent)
        Me.pnlMain.Controls.Add(Me.pnlHeader)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 24)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1040, 652)
        Me.pnlMain.TabIndex = 0
        '
        'pnlParent
        '
        Me.pnlParent.Controls.Add(Me.pnlConnection)
        Me.pnlParent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlParent.Location = New System.Drawing.Point(0, 85)
        Me.pnlParent.Name = "pnlParent"
        Me.pnlParent.Size = New System.Drawing.Size(1040, 567)
        Me.pnlParent.TabIndex = 1
        '
        'pnlConnection
        '
        Me.pnlConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlConnection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlConnection.Controls.Add(Me.lblConnection)
        Me.pnlConnection.Location = New System.Drawing.Point(803, 532)
        Me.pnlConnection.Name = "pnlConnection"
        Me.pnlConnection.Size = New System.Drawing.Size(234, 32)
        Me.pnlConnection.TabIndex = 18
        Me.pnlConnection.Visible = False
        '
        'lblConnection
        '
        Me.lblConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnection.Location = New System.Drawing.Point(0, 0)
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(232, 30)
        Me.lblConnection.TabIndex = 0
        Me.lblConnection.Text = "Waiting for Database..."
        Me.lblConnection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.cdClockTotal)
        Me.pnlHeader.Controls.Add(Me.lblGameMode)
        Me.pnlHeader.Controls.Add(Me.cdClockQuarter)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1040, 85)
        Me.pnlHeader.TabIndex = 16
        '
        'cdClockTotal
        '
        Me.cdClockTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cdClockTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cdClockTotal.DisplayMode = GameDay.ucClockDisplay.ClockDisplayMode.Time
        Me.cdClockTotal.ForeColor = System.Drawing.Color.White
        Me.cdClockTotal.Location = New System.Drawing.Point(851, 0)
        Me.cdClockTotal.Margin = New System.Windows.Forms.Padding(0)
        Me.cdClockTotal.Name = "cdClockTotal"
        Me.cdClockTotal.Size = New System.Drawing.Size(189, 85)
        Me.cdClockTotal.TabIndex = 0
        Me.cdClockTotal.Text = "Count-Up"
        '
        'lblGameMode
        '
        Me.lblGameMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGameMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblGameMode.ForeColor = System.Drawing.Color.Red
        Me.lblGameMode.Location = New System.Drawing.Point(189, 0)
        Me.lblGameMode.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGameMode.Name = "lblGameMode"
        Me.lblGameMode.Size = New System.Drawing.Size(662, 85)
        Me.lblGameMode.TabIndex = 17
        Me.lblGameMode.Text = "Game Mode"
        Me.lblGameMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cdClockQuarter
        '
        Me.cdClockQuarter.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cdClockQuarter.DisplayMode = GameDay.ucClockDisplay.ClockDisplayMode.Time
        Me.cdClockQuarter.ForeColor = System.Drawing.Color.White
        Me.cdClockQuarter.Location = New System.Drawing.Point(0, 0)
        Me.cdClockQuarter.Margin = New System.Windows.Forms.Padding(0)
        Me.cdClockQuarter.Name = "cdClockQuarter"
        Me.cdClockQuarter.Size = New System.Drawing.Size(189, 85)
        Me.cdClockQuarter.TabIndex = 3
        Me.cdClockQuarter.Text = "Count-Down"
        '
        'ssStatus
        '
        Me.ssStatus.BackColor = System.Drawing.SystemColors.Control
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.ssStatus.Location = New System.Drawing.Point(0, 676)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(1040, 30)
        Me.ssStatus.SizingGrip = False
        Me.ssStatus.TabIndex = 19
        Me.ssStatus.Text = "StatusStrip1"
        '
        'tsslStatus
        '
        Me.tsslStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslStatus.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslStatus.ForeColor = System.Drawing.Color.Black
        Me.tsslStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(1025, 25)
        Me.tsslStatus.Spring = True
        Me.tsslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmParent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1040, 706)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.ssStatus)
        Me.Controls.Add(Me.msMenu)
        Me.ForeColor = System.Drawing.Color.White
        Me.MainMenuStrip = Me.msMenu
        Me.Name = "frmParent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Game Day"
        Me.msMenu.ResumeLayout(False)
        Me.msMenu.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlParent.ResumeLayout(False)
        Me.pnlConnection.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents timUpdate As System.Windows.Forms.Timer
    Private WithEvents timGameModeFlash As System.Windows.Forms.Timer
    Private WithEvents timSlowUpdate As System.Windows.Forms.Timer
    Private WithEvents timInitialize As System.Windows.Forms.Timer
    Friend WithEvents msMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuScreens As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGameDaySetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotationsSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotationsSetupQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotationsSetupQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotationsSetupQ3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotationsSetupQ4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotationsInGame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMatchUps As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssScreens1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlayCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlayCallNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClubsPlayers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClubsPlayersNoClub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlayCalls As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotationLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssConfiguration1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlParent As System.Windows.Forms.Panel
    Friend WithEvents pnlConnection As System.Windows.Forms.Panel
    Friend WithEvents lblConnection As System.Windows.Forms.Label
    Protected WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents cdClockTotal As ucClockDisplay
    Friend WithEvents lblGameMode As System.Windows.Forms.Label
    Friend WithEvents cdClockQuarter As ucClockDisplay
    Friend WithEvents ssStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
End Class
