<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigClubPlayer
    Inherits GameDay.clsScreenSuperClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.timUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.gbClubInfo = New GameDay.ucGroupBox()
        Me.cbClubActive = New System.Windows.Forms.CheckBox()
        Me.txtClubLocation = New System.Windows.Forms.TextBox()
        Me.txtClubNickname = New System.Windows.Forms.TextBox()
        Me.lblClubLocationLabel = New System.Windows.Forms.Label()
        Me.lblClubNicknameLabel = New System.Windows.Forms.Label()
        Me.txtClubName = New System.Windows.Forms.TextBox()
        Me.lblClubNameLabel = New System.Windows.Forms.Label()
        Me.gbClubLogo = New GameDay.ucGroupBox()
        Me.pbClubLogo = New System.Windows.Forms.PictureBox()
        Me.butClubClearLogo = New GameDay.ucButton()
        Me.butClubBrowseLogo = New GameDay.ucButton()
        Me.gbClubColours = New GameDay.ucGroupBox()
        Me.cpClubColor5 = New GameDay.ucColorPicker()
        Me.cpClubColor4 = New GameDay.ucColorPicker()
        Me.cpClubColor3 = New GameDay.ucColorPicker()
        Me.cpClubColor2 = New GameDay.ucColorPicker()
        Me.cpClubColor1 = New GameDay.ucColorPicker()
        Me.gbClubGuernsey = New GameDay.ucGroupBox()
        Me.pbClubGuernsey = New System.Windows.Forms.PictureBox()
        Me.butClubClearGuernsey = New GameDay.ucButton()
        Me.butClubBrowseGuernsey = New GameDay.ucButton()
        Me.tsMenu = New System.Windows.Forms.ToolStrip()
        Me.tsddbSave = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiSaveClub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSavePlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.scEditorSplit = New System.Windows.Forms.SplitContainer()
        Me.tlpClub = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpPlayer = New System.Windows.Forms.TableLayoutPanel()
        Me.gbPlayerOnGroundThresholds = New GameDay.ucGroupBox()
        Me.butPlayerOnGroundCopy = New GameDay.ucButton()
        Me.tsePlayerOnGroundRed = New GameDay.ucTimeSpanEditor()
        Me.tsePlayerOnGroundYellow = New GameDay.ucTimeSpanEditor()
        Me.lblPlayerOnGroundRedLabel = New System.Windows.Forms.Label()
        Me.lblPlayerOnGroundYellowLabel = New System.Windows.Forms.Label()
        Me.gbPlayerInfo = New GameDay.ucGroupBox()
        Me.butPlayerTagSet = New GameDay.ucButton()
        Me.lblPlayerTagLabel = New System.Windows.Forms.Label()
        Me.txtPlayerTag = New System.Windows.Forms.TextBox()
        Me.cpPlayerColour = New GameDay.ucColorPicker()
        Me.lblPlayerColourLabel = New System.Windows.Forms.Label()
        Me.btnInjuryHistory = New GameDay.ucButton()
        Me.cbPlayerInjured = New System.Windows.Forms.CheckBox()
        Me.txtPlayerPosition = New System.Windows.Forms.TextBox()
        Me.lblPlayerPositionLabel = New System.Windows.Forms.Label()
        Me.cbPlayerActive = New System.Windows.Forms.CheckBox()
        Me.lblPlayerNameLabel = New System.Windows.Forms.Label()
        Me.txtPlayerName = New System.Windows.Forms.TextBox()
        Me.lblPlayerAbbrLabel = New System.Windows.Forms.Label()
        Me.txtPlayerNumber = New System.Windows.Forms.TextBox()
        Me.txtPlayerAbbr = New System.Windows.Forms.TextBox()
        Me.lblPlayerNumLabel = New System.Windows.Forms.Label()
        Me.gbPlayerInjuries = New GameDay.ucGroupBox()
        Me.dtpPlayerInjuryActual = New System.Windows.Forms.DateTimePicker()
        Me.dtpPlayerInjuryStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpPlayerInjuryExpected = New System.Windows.Forms.DateTimePicker()
        Me.txtPlayerInjuryNote = New System.Windows.Forms.TextBox()
        Me.cbPlayerInjuryRecovered = New System.Windows.Forms.CheckBox()
        Me.lblPlayerInjuryNoteLabel = New System.Windows.Forms.Label()
        Me.lblPlayerInjuryActualLabel = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblPlayerInjuryExpectedLabel = New System.Windows.Forms.Label()
        Me.lblPlayerInjuryStartLabel = New System.Windows.Forms.Label()
        Me.gbPlayerProfile = New GameDay.ucGroupBox()
        Me.pbPlayerProfile = New System.Windows.Forms.PictureBox()
        Me.butPlayerProfileClear = New GameDay.ucButton()
        Me.butPlayerProfileBrowse = New GameDay.ucButton()
        Me.gbPlayerNote = New GameDay.ucGroupBox()
        Me.txtPlayerNote = New System.Windows.Forms.TextBox()
        Me.gbPlayerOnBenchThresholds = New GameDay.ucGroupBox()
        Me.butPlayerOnBenchCopy = New GameDay.ucButton()
        Me.tsePlayerOnBenchGreen = New GameDay.ucTimeSpanEditor()
        Me.tsePlayerOnBenchYellow = New GameDay.ucTimeSpanEditor()
        Me.lblPlayerOnBenchGreenLabel = New System.Windows.Forms.Label()
        Me.lblPlayerOnBenchYellowLabel = New System.Windows.Forms.Label()
        Me.scFormSplit = New System.Windows.Forms.SplitContainer()
        Me.ebPlayerMenu = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.tsmiNewClub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNewPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsddbNew = New System.Windows.Forms.ToolStripDropDownButton()
        Me.gbClubInfo.SuspendLayout()
        Me.gbClubLogo.SuspendLayout()
        CType(Me.pbClubLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbClubColours.SuspendLayout()
        Me.gbClubGuernsey.SuspendLayout()
        CType(Me.pbClubGuernsey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMenu.SuspendLayout()
        CType(Me.scEditorSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scEditorSplit.Panel1.SuspendLayout()
        Me.scEditorSplit.Panel2.SuspendLayout()
        Me.scEditorSplit.SuspendLayout()
        Me.tlpClub.SuspendLayout()
        Me.tlpPlayer.SuspendLayout()
        Me.gbPlayerOnGroundThresholds.SuspendLayout()
        Me.gbPlayerInfo.SuspendLayout()
        Me.gbPlayerInjuries.SuspendLayout()
        Me.gbPlayerProfile.SuspendLayout()
        CType(Me.pbPlayerProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPlayerNote.SuspendLayout()
        Me.gbPlayerOnBenchThresholds.SuspendLayout()
        CType(Me.scFormSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scFormSplit.Panel1.SuspendLayout()
        Me.scFormSplit.Panel2.SuspendLayout()
        Me.scFormSplit.SuspendLayout()
        CType(Me.ebPlayerMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'timUpdate
        '
        Me.timUpdate.Enabled = True
        Me.timUpdate.Interval = 25
        '
        'gbClubInfo
        '
        Me.gbClubInfo.Controls.Add(Me.cbClubActive)
        Me.gbClubInfo.Controls.Add(Me.txtClubLocation)
        Me.gbClubInfo.Controls.Add(Me.txtClubNickname)
        Me.gbClubInfo.Controls.Add(Me.lblClubLocationLabel)
        Me.gbClubInfo.Controls.Add(Me.lblClubNicknameLabel)
        Me.gbClubInfo.Controls.Add(Me.txtClubName)
        Me.gbClubInfo.Controls.Add(Me.lblClubNameLabel)
        Me.gbClubInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbClubInfo.ForeColor = System.Drawing.Color.White
        Me.gbClubInfo.Location = New System.Drawing.Point(3, 3)
        Me.gbClubInfo.Name = "gbClubInfo"
        Me.gbClubInfo.Size = New System.Drawing.Size(294, 224)
        Me.gbClubInfo.TabIndex = 0
        Me.gbClubInfo.TabStop = False
        Me.gbClubInfo.Text = "Club Info"
        '
        'cbClubActive
        '
        Me.cbClubActive.AutoSize = True
        Me.cbClubActive.Checked = True
        Me.cbClubActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbClubActive.Location = New System.Drawing.Point(95, 97)
        Me.cbClubActive.Name = "cbClubActive"
        Me.cbClubActive.Size = New System.Drawing.Size(67, 17)
        Me.cbClubActive.TabIndex = 6
        Me.cbClubActive.Text = "Is Active"
        Me.cbClubActive.UseVisualStyleBackColor = True
        '
        'txtClubLocation
        '
        Me.txtClubLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClubLocation.Location = New System.Drawing.Point(95, 71)
        Me.txtClubLocation.Name = "txtClubLocation"
        Me.txtClubLocation.Size = New System.Drawing.Size(193, 20)
        Me.txtClubLocation.TabIndex = 5
        '
        'txtClubNickname
        '
        Me.txtClubNickname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClubNickname.Location = New System.Drawing.Point(95, 45)
        Me.txtClubNickname.Name = "txtClubNickname"
        Me.txtClubNickname.Size = New System.Drawing.Size(193, 20)
        Me.txtClubNickname.TabIndex = 3
        '
        'lblClubLocationLabel
        '
        Me.lblClubLocationLabel.AutoSize = True
        Me.lblClubLocationLabel.Location = New System.Drawing.Point(6, 74)
        Me.lblClubLocationLabel.Name = "lblClubLocationLabel"
        Me.lblClubLocationLabel.Size = New System.Drawing.Size(75, 13)
        Me.lblClubLocationLabel.TabIndex = 4
        Me.lblClubLocationLabel.Text = "Club Location:"
        '
        'lblClubNicknameLabel
        '
        Me.lblClubNicknameLabel.AutoSize = True
        Me.lblClubNicknameLabel.Location = New System.Drawing.Point(6, 48)
        Me.lblClubNicknameLabel.Name = "lblClubNicknameLabel"
        Me.lblClubNicknameLabel.Size = New System.Drawing.Size(82, 13)
        Me.lblClubNicknameLabel.TabIndex = 2
        Me.lblClubNicknameLabel.Text = "Club Nickname:"
        '
        'txtClubName
        '
        Me.txtClubName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClubName.Location = New System.Drawing.Point(95, 19)
        Me.txtClubName.Name = "txtClubName"
        Me.txtClubName.Size = New System.Drawing.Size(193, 20)
        Me.txtClubName.TabIndex = 1
        '
        'lblClubNameLabel
        '
        Me.lblClubNameLabel.AutoSize = True
        Me.lblClubNameLabel.Location = New System.Drawing.Point(6, 23)
        Me.lblClubNameLabel.Name = "lblClubNameLabel"
        Me.lblClubNameLabel.Size = New System.Drawing.Size(62, 13)
        Me.lblClubNameLabel.TabIndex = 0
        Me.lblClubNameLabel.Text = "Club Name:"
        '
        'gbClubLogo
        '
        Me.gbClubLogo.Controls.Add(Me.pbClubLogo)
        Me.gbClubLogo.Controls.Add(Me.butClubClearLogo)
        Me.gbClubLogo.Controls.Add(Me.butClubBrowseLogo)
        Me.gbClubLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbClubLogo.ForeColor = System.Drawing.Color.White
        Me.gbClubLogo.Location = New System.Drawing.Point(303, 3)
        Me.gbClubLogo.Name = "gbClubLogo"
        Me.gbClubLogo.Size = New System.Drawing.Size(330, 224)
        Me.gbClubLogo.TabIndex = 1
        Me.gbClubLogo.TabStop = False
        Me.gbClubLogo.Text = "Club Logo"
        '
        'pbClubLogo
        '
        Me.pbClubLogo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbClubLogo.Location = New System.Drawing.Point(3, 16)
        Me.pbClubLogo.Name = "pbClubLogo"
        Me.pbClubLogo.Size = New System.Drawing.Size(324, 165)
        Me.pbClubLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClubLogo.TabIndex = 0
        Me.pbClubLogo.TabStop = False
        '
        'butClubClearLogo
        '
        Me.butClubClearLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClubClearLogo.ForeColor = System.Drawing.Color.Black
        Me.butClubClearLogo.Location = New System.Drawing.Point(168, 187)
        Me.butClubClearLogo.Name = "butClubClearLogo"
        Me.butClubClearLogo.Size = New System.Drawing.Size(75, 31)
        Me.butClubClearLogo.TabIndex = 0
        Me.butClubClearLogo.Text = "Clear"
        Me.butClubClearLogo.UseVisualStyleBackColor = True
        '
        'butClubBrowseLogo
        '
        Me.butClubBrowseLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClubBrowseLogo.ForeColor = System.Drawing.Color.Black
        Me.butClubBrowseLogo.Location = New System.Drawing.Point(249, 187)
        Me.butClubBrowseLogo.Name = "butClubBrowseLogo"
        Me.butClubBrowseLogo.Size = New System.Drawing.Size(75, 31)
        Me.butClubBrowseLogo.TabIndex = 1
        Me.butClubBrowseLogo.Text = "Browse..."
        Me.butClubBrowseLogo.UseVisualStyleBackColor = True
        '
        'gbClubColours
        '
        Me.gbClubColours.Controls.Add(Me.cpClubColor5)
        Me.gbClubColours.Controls.Add(Me.cpClubColor4)
        Me.gbClubColours.Controls.Add(Me.cpClubColor3)
        Me.gbClubColours.Controls.Add(Me.cpClubColor2)
        Me.gbClubColours.Controls.Add(Me.cpClubColor1)
        Me.gbClubColours.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbClubColours.ForeColor = System.Drawing.Color.White
        Me.gbClubColours.Location = New System.Drawing.Point(639, 3)
        Me.gbClubColours.Name = "gbClubColours"
        Me.gbClubColours.Size = New System.Drawing.Size(134, 224)
        Me.gbClubColours.TabIndex = 2
        Me.gbClubColours.TabStop = False
        Me.gbClubColours.Text = "Club Colours"
        '
        'cpClubColor5
        '
        Me.cpClubColor5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpClubColor5.Location = New System.Drawing.Point(6, 127)
        Me.cpClubColor5.Name = "cpClubColor5"
        Me.cpClubColor5.Size = New System.Drawing.Size(122, 21)
        Me.cpClubColor5.TabIndex = 4
        '
        'cpClubColor4
        '
        Me.cpClubColor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpClubColor4.Location = New System.Drawing.Point(6, 100)
        Me.cpClubColor4.Name = "cpClubColor4"
        Me.cpClubColor4.Size = New System.Drawing.Size(122, 21)
        Me.cpClubColor4.TabIndex = 3
        '
        'cpClubColor3
        '
        Me.cpClubColor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpClubColor3.Location = New System.Drawing.Point(6, 73)
        Me.cpClubColor3.Name = "cpClubColor3"
        Me.cpClubColor3.Size = New System.Drawing.Size(122, 21)
        Me.cpClubColor3.TabIndex = 2
        '
        'cpClubColor2
        '
        Me.cpClubColor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpClubColor2.Location = New System.Drawing.Point(6, 46)
        Me.cpClubColor2.Name = "cpClubColor2"
        Me.cpClubColor2.Size = New System.Drawing.Size(122, 21)
        Me.cpClubColor2.TabIndex = 1
        '
        'cpClubColor1
        '
        Me.cpClubColor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpClubColor1.Location = New System.Drawing.Point(6, 19)
        Me.cpClubColor1.Name = "cpClubColor1"
        Me.cpClubColor1.Size = New System.Drawing.Size(122, 21)
        Me.cpClubColor1.TabIndex = 0
        '
        'gbClubGuernsey
        '
        Me.gbClubGuernsey.Controls.Add(Me.pbClubGuernsey)
        Me.gbClubGuernsey.Controls.Add(Me.butClubClearGuernsey)
        Me.gbClubGuernsey.Controls.Add(Me.butClubBrowseGuernsey)
        Me.gbClubGuernsey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbClubGuernsey.ForeColor = System.Drawing.Color.White
        Me.gbClubGuernsey.Location = New System.Drawing.Point(779, 3)
        Me.gbClubGuernsey.Name = "gbClubGuernsey"
        Me.gbClubGuernsey.Size = New System.Drawing.Size(330, 224)
        Me.gbClubGuernsey.TabIndex = 3
        Me.gbClubGuernsey.TabStop = False
        Me.gbClubGuernsey.Text = "Club Guernsey"
        '
        'pbClubGuernsey
        '
        Me.pbClubGuernsey.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbClubGuernsey.Location = New System.Drawing.Point(3, 16)
        Me.pbClubGuernsey.Name = "pbClubGuernsey"
        Me.pbClubGuernsey.Size = New System.Drawing.Size(324, 165)
        Me.pbClubGuernsey.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClubGuernsey.TabIndex = 0
        Me.pbClubGuernsey.TabStop = False
        '
        'butClubClearGuernsey
        '
        Me.butClubClearGuernsey.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClubClearGuernsey.ForeColor = System.Drawing.Color.Black
        Me.butClubClearGuernsey.Location = New System.Drawing.Point(168, 187)
        Me.butClubClearGuernsey.Name = "butClubClearGuernsey"
        Me.butClubClearGuernsey.Size = New System.Drawing.Size(75, 31)
        Me.butClubClearGuernsey.TabIndex = 0
        Me.butClubClearGuernsey.Text = "Clear"
        Me.butClubClearGuernsey.UseVisualStyleBackColor = True
        '
        'butClubBrowseGuernsey
        '
        Me.butClubBrowseGuernsey.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClubBrowseGuernsey.ForeColor = System.Drawing.Color.Black
        Me.butClubBrowseGuernsey.Location = New System.Drawing.Point(249, 187)
        Me.butClubBrowseGuernsey.Name = "butClubBrowseGuernsey"
        Me.butClubBrowseGuernsey.Size = New System.Drawing.Size(75, 31)
        Me.butClubBrowseGuernsey.TabIndex = 1
        Me.butClubBrowseGuernsey.Text = "Browse..."
        Me.butClubBrowseGuernsey.UseVisualStyleBackColor = True
        '
        'tsMenu
        '
        Me.tsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsddbSave, Me.tsddbNew})
        Me.tsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tsMenu.Name = "tsMenu"
        Me.tsMenu.Size = New System.Drawing.Size(1346, 25)
        Me.tsMenu.TabIndex = 0
        Me.tsMenu.Text = "ToolStrip1"
        '
        'tsddbSave
        '
        Me.tsddbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddbSave.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaveClub, Me.tsmiSavePlayer})
        Me.tsddbSave.Image = My.Resources.Resources.Save
        Me.tsddbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbSave.Name = "tsddbSave"
        Me.tsddbSave.Size = New System.Drawing.Size(32, 22)
        Me.tsddbSave.Text = "Save"
        '
        'tsmiSaveClub
        '
        Me.tsmiSaveClub.Name = "tsmiSaveClub"
        Me.tsmiSaveClub.Size = New System.Drawing.Size(152, 22)
        Me.tsmiSaveClub.Text = "Save &Club"
        '
        'tsmiSavePlayer
        '
        Me.tsmiSavePlayer.Name = "tsmiSavePlayer"
        Me.tsmiSavePlayer.Size = New System.Drawing.Size(152, 22)
        Me.tsmiSavePlayer.Text = "Save &Player"
        '
        'scEditorSplit
        '
        Me.scEditorSplit.BackColor = System.Drawing.Color.White
        Me.scEditorSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scEditorSplit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scEditorSplit.Location = New System.Drawing.Point(0, 0)
        Me.scEditorSplit.Name = "scEditorSplit"
        Me.scEditorSplit.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scEditorSplit.Panel1
        '
        Me.scEditorSplit.Panel1.BackColor = System.Drawing.Color.Black
        Me.scEditorSplit.Panel1.Controls.Add(Me.tlpClub)
        '
        'scEditorSplit.Panel2
        '
        Me.scEditorSplit.Panel2.BackColor = System.Drawing.Color.Black
        Me.scEditorSplit.Panel2.Controls.Add(Me.tlpPlayer)
        Me.scEditorSplit.Size = New System.Drawing.Size(1112, 746)
        Me.scEditorSplit.SplitterDistance = 230
        Me.scEditorSplit.TabIndex = 19
        '
        'tlpClub
        '
        Me.tlpClub.ColumnCount = 4
        Me.tlpClub.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.tlpClub.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpClub.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.tlpClub.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpClub.Controls.Add(Me.gbClubGuernsey, 3, 0)
        Me.tlpClub.Controls.Add(Me.gbClubColours, 2, 0)
        Me.tlpClub.Controls.Add(Me.gbClubLogo, 1, 0)
        Me.tlpClub.Controls.Add(Me.gbClubInfo, 0, 0)
        Me.tlpClub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpClub.Location = New System.Drawing.Point(0, 0)
        Me.tlpClub.Name = "tlpClub"
        Me.tlpClub.RowCount = 1
        Me.tlpClub.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpClub.Size = New System.Drawing.Size(1112, 230)
        Me.tlpClub.TabIndex = 0
        '
        'tlpPlayer
        '
        Me.tlpPlayer.ColumnCount = 4
        Me.tlpPlayer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.tlpPlayer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPlayer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.tlpPlayer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPlayer.Controls.Add(Me.gbPlayerOnGroundThresholds, 2, 0)
        Me.tlpPlayer.Controls.Add(Me.gbPlayerInfo, 0, 0)
        Me.tlpPlayer.Controls.Add(Me.gbPlayerInjuries, 0, 2)
        Me.tlpPlayer.Controls.Add(Me.gbPlayerProfile, 1, 0)
        Me.tlpPlayer.Controls.Add(Me.gbPlayerNote, 3, 0)
        Me.tlpPlayer.Controls.Add(Me.gbPlayerOnBenchThresholds, 2, 1)
        Me.tlpPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPlayer.Location = New System.Drawing.Point(0, 0)
        Me.tlpPlayer.Name = "tlpPlayer"
        Me.tlpPlayer.RowCount = 3
        Me.tlpPlayer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.tlpPlayer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.tlpPlayer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPlayer.Size = New System.Drawing.Size(1112, 512)
        Me.tlpPlayer.TabIndex = 0
        '
        'gbPlayerOnGroundThresholds
        '
        Me.gbPlayerOnGroundThresholds.Controls.Add(Me.butPlayerOnGroundCopy)
        Me.gbPlayerOnGroundThresholds.Controls.Add(Me.tsePlayerOnGroundRed)
        Me.gbPlayerOnGroundThresholds.Controls.Add(Me.tsePlayerOnGroundYellow)
        Me.gbPlayerOnGroundThresholds.Controls.Add(Me.lblPlayerOnGroundRedLabel)
        Me.gbPlayerOnGroundThresholds.Controls.Add(Me.lblPlayerOnGroundYellowLabel)
        Me.gbPlayerOnGroundThresholds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbPlayerOnGroundThresholds.Enabled = False
        Me.gbPlayerOnGroundThresholds.ForeColor = System.Drawing.Color.White
        Me.gbPlayerOnGroundThresholds.Location = New System.Drawing.Point(639, 3)
        Me.gbPlayerOnGroundThresholds.Name = "gbPlayerOnGroundThresholds"
        Me.gbPlayerOnGroundThresholds.Size = New System.Drawing.Size(134, 109)
        Me.gbPlayerOnGroundThresholds.TabIndex = 2
        Me.gbPlayerOnGroundThresholds.TabStop = False
        Me.gbPlayerOnGroundThresholds.Text = "On-Ground Thresholds"
        '
        'butPlayerOnGroundCopy
        '
        Me.butPlayerOnGroundCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPlayerOnGroundCopy.ForeColor = System.Drawing.Color.Black
        Me.butPlayerOnGroundCopy.Location = New System.Drawing.Point(6, 72)
        Me.butPlayerOnGroundCopy.Name = "butPlayerOnGroundCopy"
        Me.butPlayerOnGroundCopy.Size = New System.Drawing.Size(122, 31)
        Me.butPlayerOnGroundCopy.TabIndex = 5
        Me.butPlayerOnGroundCopy.Text = "Copy to All Players"
        Me.butPlayerOnGroundCopy.UseVisualStyleBackColor = True
        '
        'tsePlayerOnGroundRed
        '
        Me.tsePlayerOnGroundRed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsePlayerOnGroundRed.BackColor = System.Drawing.SystemColors.Window
        Me.tsePlayerOnGroundRed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsePlayerOnGroundRed.Location = New System.Drawing.Point(67, 45)
        Me.tsePlayerOnGroundRed.Name = "tsePlayerOnGroundRed"
        Me.tsePlayerOnGroundRed.Size = New System.Drawing.Size(61, 20)
        Me.tsePlayerOnGroundRed.TabIndex = 3
        Me.tsePlayerOnGroundRed.Value = System.TimeSpan.Parse("00:00:00")
        '
        'tsePlayerOnGroundYellow
        '
        Me.tsePlayerOnGroundYellow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsePlayerOnGroundYellow.BackColor = System.Drawing.SystemColors.Window
        Me.tsePlayerOnGroundYellow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsePlayerOnGroundYellow.Location = New System.Drawing.Point(67, 19)
        Me.tsePlayerOnGroundYellow.Name = "tsePlayerOnGroundYellow"
        Me.tsePlayerOnGroundYellow.Size = New System.Drawing.Size(61, 20)
        Me.tsePlayerOnGroundYellow.TabIndex = 1
        Me.tsePlayerOnGroundYellow.Value = System.TimeSpan.Parse("00:00:00")
        '
        'lblPlayerOnGroundRedLabel
        '
        Me.lblPlayerOnGroundRedLabel.AutoSize = True
        Me.lblPlayerOnGroundRedLabel.Location = New System.Drawing.Point(7, 48)
        Me.lblPlayerOnGroundRedLabel.Name = "lblPlayerOnGroundRedLabel"
        Me.lblPlayerOnGroundRedLabel.Size = New System.Drawing.Size(30, 13)
        Me.lblPlayerOnGroundRedLabel.TabIndex = 2
        Me.lblPlayerOnGroundRedLabel.Text = "Red:"
        '
        'lblPlayerOnGroundYellowLabel
        '
        Me.lblPlayerOnGroundYellowLabel.AutoSize = True
        Me.lblPlayerOnGroundYellowLabel.Location = New System.Drawing.Point(7, 22)
        Me.lblPlayerOnGroundYellowLabel.Name = "lblPlayerOnGroundYellowLabel"
        Me.lblPlayerOnGroundYellowLabel.Size = New System.Drawing.Size(41, 13)
        Me.lblPlayerOnGroundYellowLabel.TabIndex = 0
        Me.lblPlayerOnGroundYellowLabel.Text = "Yellow:"
        '
        'gbPlayerInfo
        '
        Me.gbPlayerInfo.Controls.Add(Me.butPlayerTagSet)
        Me.gbPlayerInfo.Controls.Add(Me.lblPlayerTagLabel)
        Me.gbPlayerInfo.Controls.Add(Me.txtPlayerTag)
        Me.gbPlayerInfo.Controls.Add(Me.cpPlayerColour)
        Me.gbPlayerInfo.Controls.Add(Me.lblPlayerColourLabel)
        Me.gbPlayerInfo.Controls.Add(Me.btnInjuryHistory)
        Me.gbPlayerInfo.Controls.Add(Me.cbPlayerInjured)
        Me.gbPlayerInfo.Controls.Add(Me.txtPlayerPosition)
        Me.gbPlayerInfo.Controls.Add(Me.lblPlayerPositionLabel)
        Me.gbPlayerInfo.Controls.Add(Me.cbPlayerActive)
        Me.gbPlayerInfo.Controls.Add(Me.lblPlayerNameLabel)
        Me.gbPlayerInfo.Controls.Add(Me.txtPlayerName)
        Me.gbPlayerInfo.Controls.Add(Me.lblPlayerAbbrLabel)
        Me.gbPlayerInfo.Controls.Add(Me.txtPlayerNumber)
        Me.gbPlayerInfo.Controls.Add(Me.txtPlayerAbbr)
        Me.gbPlayerInfo.Controls.Add(Me.lblPlayerNumLabel)
        Me.gbPlayerInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbPlayerInfo.Enabled = False
        Me.gbPlayerInfo.ForeColor = System.Drawing.Color.AliceBlue
        Me.gbPlayerInfo.Location = New System.Drawing.Point(3, 3)
        Me.gbPlayerInfo.Name = "gbPlayerInfo"
        Me.tlpPlayer.SetRowSpan(Me.gbPlayerInfo, 2)
        Me.gbPlayerInfo.Size = New System.Drawing.Size(294, 224)
        Me.gbPlayerInfo.TabIndex = 0
        Me.gbPlayerInfo.TabStop = False
        Me.gbPlayerInfo.Text = "Player Info"
        '
        'butPlayerTagSet
        '
        Me.butPlayerTagSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPlayerTagSet.ForeColor = System.Drawing.Color.Black
        Me.butPlayerTagSet.Location = New System.Drawing.Point(268, 150)
        Me.butPlayerTagSet.Name = "butPlayerTagSet"
        Me.butPlayerTagSet.Size = New System.Drawing.Size(20, 20)
        Me.butPlayerTagSet.TabIndex = 12
        Me.butPlayerTagSet.Text = "  "
        Me.butPlayerTagSet.UseVisualStyleBackColor = True
        '
        'lblPlayerTagLabel
        '
        Me.lblPlayerTagLabel.AutoSize = True
        Me.lblPlayerTagLabel.Location = New System.Drawing.Point(6, 153)
        Me.lblPlayerTagLabel.Name = "lblPlayerTagLabel"
        Me.lblPlayerTagLabel.Size = New System.Drawing.Size(64, 13)
        Me.lblPlayerTagLabel.TabIndex = 10
        Me.lblPlayerTagLabel.Text = "Player Tag :"
        '
        'txtPlayerTag
        '
        Me.txtPlayerTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerTag.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPlayerTag.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPlayerTag.Location = New System.Drawing.Point(95, 150)
        Me.txtPlayerTag.Name = "txtPlayerTag"
        Me.txtPlayerTag.Size = New System.Drawing.Size(167, 20)
        Me.txtPlayerTag.TabIndex = 11
        '
        'cpPlayerColour
        '
        Me.cpPlayerColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpPlayerColour.Location = New System.Drawing.Point(95, 123)
        Me.cpPlayerColour.Name = "cpPlayerColour"
        Me.cpPlayerColour.Size = New System.Drawing.Size(193, 21)
        Me.cpPlayerColour.TabIndex = 9
        '
        'lblPlayerColourLabel
        '
        Me.lblPlayerColourLabel.AutoSize = True
        Me.lblPlayerColourLabel.Location = New System.Drawing.Point(7, 127)
        Me.lblPlayerColourLabel.Name = "lblPlayerColourLabel"
        Me.lblPlayerColourLabel.Size = New System.Drawing.Size(75, 13)
        Me.lblPlayerColourLabel.TabIndex = 8
        Me.lblPlayerColourLabel.Text = "Player Colour :"
        '
        'btnInjuryHistory
        '
        Me.btnInjuryHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInjuryHistory.ForeColor = System.Drawing.Color.Black
        Me.btnInjuryHistory.Location = New System.Drawing.Point(171, 187)
        Me.btnInjuryHistory.Name = "btnInjuryHistory"
        Me.btnInjuryHistory.Size = New System.Drawing.Size(117, 31)
        Me.btnInjuryHistory.TabIndex = 15
        Me.btnInjuryHistory.Text = "View Injury History"
        Me.btnInjuryHistory.UseVisualStyleBackColor = True
        '
        'cbPlayerInjured
        '
        Me.cbPlayerInjured.AutoSize = True
        Me.cbPlayerInjured.Location = New System.Drawing.Point(95, 201)
        Me.cbPlayerInjured.Name = "cbPlayerInjured"
        Me.cbPlayerInjured.Size = New System.Drawing.Size(69, 17)
        Me.cbPlayerInjured.TabIndex = 14
        Me.cbPlayerInjured.Text = "Is Injured"
        Me.cbPlayerInjured.UseVisualStyleBackColor = True
        '
        'txtPlayerPosition
        '
        Me.txtPlayerPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerPosition.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPlayerPosition.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPlayerPosition.Location = New System.Drawing.Point(95, 97)
        Me.txtPlayerPosition.Name = "txtPlayerPosition"
        Me.txtPlayerPosition.Size = New System.Drawing.Size(193, 20)
        Me.txtPlayerPosition.TabIndex = 7
        '
        'lblPlayerPositionLabel
        '
        Me.lblPlayerPositionLabel.AutoSize = True
        Me.lblPlayerPositionLabel.Location = New System.Drawing.Point(7, 101)
        Me.lblPlayerPositionLabel.Name = "lblPlayerPositionLabel"
        Me.lblPlayerPositionLabel.Size = New System.Drawing.Size(82, 13)
        Me.lblPlayerPositionLabel.TabIndex = 6
        Me.lblPlayerPositionLabel.Text = "Player Position :"
        '
        'cbPlayerActive
        '
        Me.cbPlayerActive.AutoSize = True
        Me.cbPlayerActive.Checked = True
        Me.cbPlayerActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbPlayerActive.Location = New System.Drawing.Point(95, 178)
        Me.cbPlayerActive.Name = "cbPlayerActive"
        Me.cbPlayerActive.Size = New System.Drawing.Size(67, 17)
        Me.cbPlayerActive.TabIndex = 13
        Me.cbPlayerActive.Text = "Is Active"
        Me.cbPlayerActive.UseVisualStyleBackColor = True
        '
        'lblPlayerNameLabel
        '
        Me.lblPlayerNameLabel.AutoSize = True
        Me.lblPlayerNameLabel.Location = New System.Drawing.Point(7, 22)
        Me.lblPlayerNameLabel.Name = "lblPlayerNameLabel"
        Me.lblPlayerNameLabel.Size = New System.Drawing.Size(70, 13)
        Me.lblPlayerNameLabel.TabIndex = 0
        Me.lblPlayerNameLabel.Text = "Player Name:"
        '
        'txtPlayerName
        '
        Me.txtPlayerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerName.Location = New System.Drawing.Point(95, 19)
        Me.txtPlayerName.Name = "txtPlayerName"
        Me.txtPlayerName.Size = New System.Drawing.Size(193, 20)
        Me.txtPlayerName.TabIndex = 1
        '
        'lblPlayerAbbrLabel
        '
        Me.lblPlayerAbbrLabel.AutoSize = True
        Me.lblPlayerAbbrLabel.Location = New System.Drawing.Point(7, 49)
        Me.lblPlayerAbbrLabel.Name = "lblPlayerAbbrLabel"
        Me.lblPlayerAbbrLabel.Size = New System.Drawing.Size(64, 13)
        Me.lblPlayerAbbrLabel.TabIndex = 2
        Me.lblPlayerAbbrLabel.Text = "Player Abbr:"
        '
        'txtPlayerNumber
        '
        Me.txtPlayerNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerNumber.Location = New System.Drawing.Point(95, 71)
        Me.txtPlayerNumber.Name = "txtPlayerNumber"
        Me.txtPlayerNumber.Size = New System.Drawing.Size(193, 20)
        Me.txtPlayerNumber.TabIndex = 5
        '
        'txtPlayerAbbr
        '
        Me.txtPlayerAbbr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerAbbr.Location = New System.Drawing.Point(95, 45)
        Me.txtPlayerAbbr.Name = "txtPlayerAbbr"
        Me.txtPlayerAbbr.Size = New System.Drawing.Size(193, 20)
        Me.txtPlayerAbbr.TabIndex = 3
        '
        'lblPlayerNumLabel
        '
        Me.lblPlayerNumLabel.AutoSize = True
        Me.lblPlayerNumLabel.Location = New System.Drawing.Point(7, 75)
        Me.lblPlayerNumLabel.Name = "lblPlayerNumLabel"
        Me.lblPlayerNumLabel.Size = New System.Drawing.Size(82, 13)
        Me.lblPlayerNumLabel.TabIndex = 4
        Me.lblPlayerNumLabel.Text = "Player Number :"
        '
        'gbPlayerInjuries
        '
        Me.tlpPlayer.SetColumnSpan(Me.gbPlayerInjuries, 4)
        Me.gbPlayerInjuries.Controls.Add(Me.dtpPlayerInjuryActual)
        Me.gbPlayerInjuries.Controls.Add(Me.dtpPlayerInjuryStart)
        Me.gbPlayerInjuries.Controls.Add(Me.dtpPlayerInjuryExpected)
        Me.gbPlayerInjuries.Controls.Add(Me.txtPlayerInjuryNote)
        Me.gbPlayerInjuries.Controls.Add(Me.cbPlayerInjuryRecovered)
        Me.gbPlayerInjuries.Controls.Add(Me.lblPlayerInjuryNoteLabel)
        Me.gbPlayerInjuries.Controls.Add(Me.lblPlayerInjuryActualLabel)
        Me.gbPlayerInjuries.Controls.Add(Me.lblStatus)
        Me.gbPlayerInjuries.Controls.Add(Me.lblPlayerInjuryExpectedLabel)
        Me.gbPlayerInjuries.Controls.Add(Me.lblPlayerInjuryStartLabel)
        Me.gbPlayerInjuries.Enabled = False
        Me.gbPlayerInjuries.ForeColor = System.Drawing.Color.White
        Me.gbPlayerInjuries.Location = New System.Drawing.Point(3, 233)
        Me.gbPlayerInjuries.Name = "gbPlayerInjuries"
        Me.gbPlayerInjuries.Size = New System.Drawing.Size(1100, 267)
        Me.gbPlayerInjuries.TabIndex = 5
        Me.gbPlayerInjuries.TabStop = False
        Me.gbPlayerInjuries.Text = "Injuries"
        Me.gbPlayerInjuries.Visible = False
        '
        'dtpPlayerInjuryActual
        '
        Me.dtpPlayerInjuryActual.Enabled = False
        Me.dtpPlayerInjuryActual.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPlayerInjuryActual.Location = New System.Drawing.Point(122, 81)
        Me.dtpPlayerInjuryActual.Name = "dtpPlayerInjuryActual"
        Me.dtpPlayerInjuryActual.Size = New System.Drawing.Size(172, 20)
        Me.dtpPlayerInjuryActual.TabIndex = 5
        '
        'dtpPlayerInjuryStart
        '
        Me.dtpPlayerInjuryStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPlayerInjuryStart.Location = New System.Drawing.Point(122, 29)
        Me.dtpPlayerInjuryStart.Name = "dtpPlayerInjuryStart"
        Me.dtpPlayerInjuryStart.Size = New System.Drawing.Size(172, 20)
        Me.dtpPlayerInjuryStart.TabIndex = 1
        '
        'dtpPlayerInjuryExpected
        '
        Me.dtpPlayerInjuryExpected.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPlayerInjuryExpected.Location = New System.Drawing.Point(122, 55)
        Me.dtpPlayerInjuryExpected.Name = "dtpPlayerInjuryExpected"
        Me.dtpPlayerInjuryExpected.Size = New System.Drawing.Size(172, 20)
        Me.dtpPlayerInjuryExpected.TabIndex = 3
        '
        'txtPlayerInjuryNote
        '
        Me.txtPlayerInjuryNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerInjuryNote.Location = New System.Drawing.Point(300, 29)
        Me.txtPlayerInjuryNote.Multiline = True
        Me.txtPlayerInjuryNote.Name = "txtPlayerInjuryNote"
        Me.txtPlayerInjuryNote.Size = New System.Drawing.Size(794, 232)
        Me.txtPlayerInjuryNote.TabIndex = 8
        '
        'cbPlayerInjuryRecovered
        '
        Me.cbPlayerInjuryRecovered.AutoSize = True
        Me.cbPlayerInjuryRecovered.Location = New System.Drawing.Point(122, 107)
        Me.cbPlayerInjuryRecovered.Name = "cbPlayerInjuryRecovered"
        Me.cbPlayerInjuryRecovered.Size = New System.Drawing.Size(90, 17)
        Me.cbPlayerInjuryRecovered.TabIndex = 6
        Me.cbPlayerInjuryRecovered.Text = "Is Recovered"
        Me.cbPlayerInjuryRecovered.UseVisualStyleBackColor = True
        '
        'lblPlayerInjuryNoteLabel
        '
        Me.lblPlayerInjuryNoteLabel.AutoSize = True
        Me.lblPlayerInjuryNoteLabel.Location = New System.Drawing.Point(297, 13)
        Me.lblPlayerInjuryNoteLabel.Name = "lblPlayerInjuryNoteLabel"
        Me.lblPlayerInjuryNoteLabel.Size = New System.Drawing.Size(64, 13)
        Me.lblPlayerInjuryNoteLabel.TabIndex = 7
        Me.lblPlayerInjuryNoteLabel.Text = "Injury Note :"
        '
        'lblPlayerInjuryActualLabel
        '
        Me.lblPlayerInjuryActualLabel.AutoSize = True
        Me.lblPlayerInjuryActualLabel.Location = New System.Drawing.Point(6, 87)
        Me.lblPlayerInjuryActualLabel.Name = "lblPlayerInjuryActualLabel"
        Me.lblPlayerInjuryActualLabel.Size = New System.Drawing.Size(92, 13)
        Me.lblPlayerInjuryActualLabel.TabIndex = 4
        Me.lblPlayerInjuryActualLabel.Text = "Actual Recovery :"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(582, 131)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 25)
        Me.lblStatus.TabIndex = 9
        '
        'lblPlayerInjuryExpectedLabel
        '
        Me.lblPlayerInjuryExpectedLabel.AutoSize = True
        Me.lblPlayerInjuryExpectedLabel.Location = New System.Drawing.Point(6, 61)
        Me.lblPlayerInjuryExpectedLabel.Name = "lblPlayerInjuryExpectedLabel"
        Me.lblPlayerInjuryExpectedLabel.Size = New System.Drawing.Size(107, 13)
        Me.lblPlayerInjuryExpectedLabel.TabIndex = 2
        Me.lblPlayerInjuryExpectedLabel.Text = "Expected Recovery :"
        '
        'lblPlayerInjuryStartLabel
        '
        Me.lblPlayerInjuryStartLabel.AutoSize = True
        Me.lblPlayerInjuryStartLabel.Location = New System.Drawing.Point(6, 35)
        Me.lblPlayerInjuryStartLabel.Name = "lblPlayerInjuryStartLabel"
        Me.lblPlayerInjuryStartLabel.Size = New System.Drawing.Size(63, 13)
        Me.lblPlayerInjuryStartLabel.TabIndex = 0
        Me.lblPlayerInjuryStartLabel.Text = "Injury Start :"
        '
        'gbPlayerProfile
        '
        Me.gbPlayerProfile.Controls.Add(Me.pbPlayerProfile)
        Me.gbPlayerProfile.Controls.Add(Me.butPlayerProfileClear)
        Me.gbPlayerProfile.Controls.Add(Me.butPlayerProfileBrowse)
        Me.gbPlayerProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbPlayerProfile.Enabled = False
        Me.gbPlayerProfile.ForeColor = System.Drawing.Color.White
        Me.gbPlayerProfile.Location = New System.Drawing.Point(303, 3)
        Me.gbPlayerProfile.Name = "gbPlayerProfile"
        Me.tlpPlayer.SetRowSpan(Me.gbPlayerProfile, 2)
        Me.gbPlayerProfile.Size = New System.Drawing.Size(330, 224)
        Me.gbPlayerProfile.TabIndex = 1
        Me.gbPlayerProfile.TabStop = False
        Me.gbPlayerProfile.Text = "Player Profile"
        '
        'pbPlayerProfile
        '
        Me.pbPlayerProfile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPlayerProfile.Location = New System.Drawing.Point(3, 16)
        Me.pbPlayerProfile.Name = "pbPlayerProfile"
        Me.pbPlayerProfile.Size = New System.Drawing.Size(324, 165)
        Me.pbPlayerProfile.TabIndex = 0
        Me.pbPlayerProfile.TabStop = False
        '
        'butPlayerProfileClear
        '
        Me.butPlayerProfileClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPlayerProfileClear.ForeColor = System.Drawing.Color.Black
        Me.butPlayerProfileClear.Location = New System.Drawing.Point(168, 187)
        Me.butPlayerProfileClear.Name = "butPlayerProfileClear"
        Me.butPlayerProfileClear.Size = New System.Drawing.Size(75, 31)
        Me.butPlayerProfileClear.TabIndex = 0
        Me.butPlayerProfileClear.Text = "Clear"
        Me.butPlayerProfileClear.UseVisualStyleBackColor = True
        '
        'butPlayerProfileBrowse
        '
        Me.butPlayerProfileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPlayerProfileBrowse.ForeColor = System.Drawing.Color.Black
        Me.butPlayerProfileBrowse.Location = New System.Drawing.Point(249, 187)
        Me.butPlayerProfileBrowse.Name = "butPlayerProfileBrowse"
        Me.butPlayerProfileBrowse.Size = New System.Drawing.Size(75, 31)
        Me.butPlayerProfileBrowse.TabIndex = 1
        Me.butPlayerProfileBrowse.Text = "Browse..."
        Me.butPlayerProfileBrowse.UseVisualStyleBackColor = True
        '
        'gbPlayerNote
        '
        Me.gbPlayerNote.Controls.Add(Me.txtPlayerNote)
        Me.gbPlayerNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbPlayerNote.Enabled = False
        Me.gbPlayerNote.ForeColor = System.Drawing.Color.White
        Me.gbPlayerNote.Location = New System.Drawing.Point(779, 3)
        Me.gbPlayerNote.Name = "gbPlayerNote"
        Me.tlpPlayer.SetRowSpan(Me.gbPlayerNote, 2)
        Me.gbPlayerNote.Size = New System.Drawing.Size(330, 224)
        Me.gbPlayerNote.TabIndex = 4
        Me.gbPlayerNote.TabStop = False
        Me.gbPlayerNote.Text = "Player Note"
        '
        'txtPlayerNote
        '
        Me.txtPlayerNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerNote.Location = New System.Drawing.Point(6, 19)
        Me.txtPlayerNote.Multiline = True
        Me.txtPlayerNote.Name = "txtPlayerNote"
        Me.txtPlayerNote.Size = New System.Drawing.Size(318, 199)
        Me.txtPlayerNote.TabIndex = 0
        '
        'gbPlayerOnBenchThresholds
        '
        Me.gbPlayerOnBenchThresholds.Controls.Add(Me.butPlayerOnBenchCopy)
        Me.gbPlayerOnBenchThresholds.Controls.Add(Me.tsePlayerOnBenchGreen)
        Me.gbPlayerOnBenchThresholds.Controls.Add(Me.tsePlayerOnBenchYellow)
        Me.gbPlayerOnBenchThresholds.Controls.Add(Me.lblPlayerOnBenchGreenLabel)
        Me.gbPlayerOnBenchThresholds.Controls.Add(Me.lblPlayerOnBenchYellowLabel)
        Me.gbPlayerOnBenchThresholds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbPlayerOnBenchThresholds.Enabled = False
        Me.gbPlayerOnBenchThresholds.ForeColor = System.Drawing.Color.White
        Me.gbPlayerOnBenchThresholds.Location = New System.Drawing.Point(639, 118)
        Me.gbPlayerOnBenchThresholds.Name = "gbPlayerOnBenchThresholds"
        Me.gbPlayerOnBenchThresholds.Size = New System.Drawing.Size(134, 109)
        Me.gbPlayerOnBenchThresholds.TabIndex = 3
        Me.gbPlayerOnBenchThresholds.TabStop = False
        Me.gbPlayerOnBenchThresholds.Text = "On-Bench Thresholds"
        '
        'butPlayerOnBenchCopy
        '
        Me.butPlayerOnBenchCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPlayerOnBenchCopy.ForeColor = System.Drawing.Color.Black
        Me.butPlayerOnBenchCopy.Location = New System.Drawing.Point(6, 72)
        Me.butPlayerOnBenchCopy.Name = "butPlayerOnBenchCopy"
        Me.butPlayerOnBenchCopy.Size = New System.Drawing.Size(122, 31)
        Me.butPlayerOnBenchCopy.TabIndex = 4
        Me.butPlayerOnBenchCopy.Text = "Copy to All Players"
        Me.butPlayerOnBenchCopy.UseVisualStyleBackColor = True
        '
        'tsePlayerOnBenchGreen
        '
        Me.tsePlayerOnBenchGreen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsePlayerOnBenchGreen.BackColor = System.Drawing.SystemColors.Window
        Me.tsePlayerOnBenchGreen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsePlayerOnBenchGreen.Location = New System.Drawing.Point(67, 45)
        Me.tsePlayerOnBenchGreen.Name = "tsePlayerOnBenchGreen"
        Me.tsePlayerOnBenchGreen.Size = New System.Drawing.Size(61, 20)
        Me.tsePlayerOnBenchGreen.TabIndex = 3
        Me.tsePlayerOnBenchGreen.Value = System.TimeSpan.Parse("00:00:00")
        '
        'tsePlayerOnBenchYellow
        '
        Me.tsePlayerOnBenchYellow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsePlayerOnBenchYellow.BackColor = System.Drawing.SystemColors.Window
        Me.tsePlayerOnBenchYellow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsePlayerOnBenchYellow.Location = New System.Drawing.Point(67, 19)
        Me.tsePlayerOnBenchYellow.Name = "tsePlayerOnBenchYellow"
        Me.tsePlayerOnBenchYellow.Size = New System.Drawing.Size(61, 20)
        Me.tsePlayerOnBenchYellow.TabIndex = 1
        Me.tsePlayerOnBenchYellow.Value = System.TimeSpan.Parse("00:00:00")
        '
        'lblPlayerOnBenchGreenLabel
        '
        Me.lblPlayerOnBenchGreenLabel.AutoSize = True
        Me.lblPlayerOnBenchGreenLabel.Location = New System.Drawing.Point(7, 48)
        Me.lblPlayerOnBenchGreenLabel.Name = "lblPlayerOnBenchGreenLabel"
        Me.lblPlayerOnBenchGreenLabel.Size = New System.Drawing.Size(39, 13)
        Me.lblPlayerOnBenchGreenLabel.TabIndex = 2
        Me.lblPlayerOnBenchGreenLabel.Text = "Green:"
        '
        'lblPlayerOnBenchYellowLabel
        '
        Me.lblPlayerOnBenchYellowLabel.AutoSize = True
        Me.lblPlayerOnBenchYellowLabel.Location = New System.Drawing.Point(7, 22)
        Me.lblPlayerOnBenchYellowLabel.Name = "lblPlayerOnBenchYellowLabel"
        Me.lblPlayerOnBenchYellowLabel.Size = New System.Drawing.Size(41, 13)
        Me.lblPlayerOnBenchYellowLabel.TabIndex = 0
        Me.lblPlayerOnBenchYellowLabel.Text = "Yellow:"
        '
        'scFormSplit
        '
        Me.scFormSplit.BackColor = System.Drawing.Color.White
        Me.scFormSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scFormSplit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scFormSplit.Location = New System.Drawing.Point(0, 25)
        Me.scFormSplit.Name = "scFormSplit"
        '
        'scFormSplit.Panel1
        '
        Me.scFormSplit.Panel1.BackColor = System.Drawing.Color.Black
        Me.scFormSplit.Panel1.Controls.Add(Me.ebPlayerMenu)
        '
        'scFormSplit.Panel2
        '
        Me.scFormSplit.Panel2.BackColor = System.Drawing.Color.Black
        Me.scFormSplit.Panel2.Controls.Add(Me.scEditorSplit)
        Me.scFormSplit.Size = New System.Drawing.Size(1346, 746)
        Me.scFormSplit.SplitterDistance = 230
        Me.scFormSplit.TabIndex = 1
        '
        'ebPlayerMenu
        '
        Appearance1.BackColor = System.Drawing.Color.Gray
        Appearance1.BackColor2 = System.Drawing.Color.Gray
        Appearance1.ForeColor = System.Drawing.Color.White
        Appearance1.ForeColorDisabled = System.Drawing.Color.Silver
        Me.ebPlayerMenu.Appearance = Appearance1
        Me.ebPlayerMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ExplorerBarGroup1.Key = "Players"
        Appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ExplorerBarGroup1.Settings.AppearancesLarge.Appearance = Appearance2
        ExplorerBarGroup1.Text = "Players"
        Me.ebPlayerMenu.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {ExplorerBarGroup1})
        Me.ebPlayerMenu.GroupSettings.HeaderButtonStyle = CType(13, Infragistics.Win.UIElementButtonStyle)
        Me.ebPlayerMenu.GroupSettings.Style = CType(4, Infragistics.Win.UltraWinExplorerBar.GroupStyle)
        Appearance4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance4.BackColor2 = System.Drawing.Color.Gray
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.ebPlayerMenu.ItemSettings.AppearancesLarge.ActiveAppearance = Appearance4
        Appearance3.Image = My.Resources.Resources.DORSAZA_Icon_32
        Me.ebPlayerMenu.ItemSettings.AppearancesLarge.Appearance = Appearance3
        Me.ebPlayerMenu.Location = New System.Drawing.Point(0, 0)
        Me.ebPlayerMenu.Name = "ebPlayerMenu"
        Me.ebPlayerMenu.Size = New System.Drawing.Size(230, 746)
        Me.ebPlayerMenu.Style = CType(1, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle)
        Me.ebPlayerMenu.TabIndex = 0
        '
        'tsmiNewClub
        '
        Me.tsmiNewClub.Name = "tsmiNewClub"
        Me.tsmiNewClub.Size = New System.Drawing.Size(152, 22)
        Me.tsmiNewClub.Text = "New &Club"
        '
        'tsmiNewPlayer
        '
        Me.tsmiNewPlayer.Name = "tsmiNewPlayer"
        Me.tsmiNewPlayer.Size = New System.Drawing.Size(152, 22)
        Me.tsmiNewPlayer.Text = "New &Player"
        '
        'tsddbNew
        '
        Me.tsddbNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddbNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNewClub, Me.tsmiNewPlayer})
        Me.tsddbNew.Image = My.Resources.Resources.Insert
        Me.tsddbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbNew.Name = "tsddbNew"
        Me.tsddbNew.Size = New System.Drawing.Size(29, 22)
        Me.tsddbNew.Text = "Add"
        '
        'frmConfigClubPlayer
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1346, 771)
        Me.ControlBox = False
        Me.Controls.Add(Me.scFormSplit)
        Me.Controls.Add(Me.tsMenu)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigClubPlayer"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Club/Player Setup"
        Me.gbClubInfo.ResumeLayout(False)
        Me.gbClubInfo.PerformLayout()
        Me.gbClubLogo.ResumeLayout(False)
        CType(Me.pbClubLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbClubColours.ResumeLayout(False)
        Me.gbClubGuernsey.ResumeLayout(False)
        CType(Me.pbClubGuernsey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMenu.ResumeLayout(False)
        Me.tsMenu.PerformLayout()
        Me.scEditorSplit.Panel1.ResumeLayout(False)
        Me.scEditorSplit.Panel2.ResumeLayout(False)
        CType(Me.scEditorSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scEditorSplit.ResumeLayout(False)
        Me.tlpClub.ResumeLayout(False)
        Me.tlpPlayer.ResumeLayout(False)
        Me.gbPlayerOnGroundThresholds.ResumeLayout(False)
        Me.gbPlayerOnGroundThresholds.PerformLayout()
        Me.gbPlayerInfo.ResumeLayout(False)
        Me.gbPlayerInfo.PerformLayout()
        Me.gbPlayerInjuries.ResumeLayout(False)
        Me.gbPlayerInjuries.PerformLayout()
        Me.gbPlayerProfile.ResumeLayout(False)
        CType(Me.pbPlayerProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPlayerNote.ResumeLayout(False)
        Me.gbPlayerNote.PerformLayout()
        Me.gbPlayerOnBenchThresholds.ResumeLayout(False)
        Me.gbPlayerOnBenchThresholds.PerformLayout()
        Me.scFormSplit.Panel1.ResumeLayout(False)
        Me.scFormSplit.Panel2.ResumeLayout(False)
        CType(Me.scFormSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scFormSplit.ResumeLayout(False)
        CType(Me.ebPlayerMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents timUpdate As System.Windows.Forms.Timer
    Friend WithEvents gbClubInfo As GameDay.ucGroupBox
    Friend WithEvents gbClubLogo As GameDay.ucGroupBox
    Friend WithEvents pbClubLogo As System.Windows.Forms.PictureBox
    Friend WithEvents butClubClearLogo As GameDay.ucButton
    Friend WithEvents butClubBrowseLogo As GameDay.ucButton
    Friend WithEvents gbClubColours As GameDay.ucGroupBox
    Friend WithEvents gbClubGuernsey As GameDay.ucGroupBox
    Friend WithEvents pbClubGuernsey As System.Windows.Forms.PictureBox
    Friend WithEvents butClubClearGuernsey As GameDay.ucButton
    Friend WithEvents butClubBrowseGuernsey As GameDay.ucButton
    Friend WithEvents cpClubColor1 As GameDay.ucColorPicker
    Friend WithEvents cpClubColor5 As GameDay.ucColorPicker
    Friend WithEvents cpClubColor4 As GameDay.ucColorPicker
    Friend WithEvents cpClubColor3 As GameDay.ucColorPicker
    Friend WithEvents cpClubColor2 As GameDay.ucColorPicker
    Friend WithEvents txtClubLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtClubNickname As System.Windows.Forms.TextBox
    Friend WithEvents lblClubLocationLabel As System.Windows.Forms.Label
    Friend WithEvents lblClubNicknameLabel As System.Windows.Forms.Label
    Friend WithEvents txtClubName As System.Windows.Forms.TextBox
    Friend WithEvents lblClubNameLabel As System.Windows.Forms.Label
    Friend WithEvents tsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents scEditorSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents gbPlayerInjuries As GameDay.ucGroupBox
    Friend WithEvents cbPlayerInjuryRecovered As System.Windows.Forms.CheckBox
    Private WithEvents lblPlayerInjuryNoteLabel As System.Windows.Forms.Label
    Private WithEvents txtPlayerInjuryNote As System.Windows.Forms.TextBox
    Private WithEvents lblPlayerInjuryActualLabel As System.Windows.Forms.Label
    Private WithEvents lblStatus As System.Windows.Forms.Label
    Private WithEvents lblPlayerInjuryExpectedLabel As System.Windows.Forms.Label
    Private WithEvents lblPlayerInjuryStartLabel As System.Windows.Forms.Label
    Friend WithEvents gbPlayerNote As GameDay.ucGroupBox
    Private WithEvents txtPlayerNote As System.Windows.Forms.TextBox
    Friend WithEvents gbPlayerInfo As GameDay.ucGroupBox
    Private WithEvents lblPlayerColourLabel As System.Windows.Forms.Label
    Friend WithEvents btnInjuryHistory As GameDay.ucButton
    Friend WithEvents cbPlayerInjured As System.Windows.Forms.CheckBox
    Private WithEvents txtPlayerPosition As System.Windows.Forms.TextBox
    Private WithEvents lblPlayerPositionLabel As System.Windows.Forms.Label
    Friend WithEvents cbPlayerActive As System.Windows.Forms.CheckBox
    Private WithEvents lblPlayerNameLabel As System.Windows.Forms.Label
    Private WithEvents txtPlayerName As System.Windows.Forms.TextBox
    Private WithEvents lblPlayerAbbrLabel As System.Windows.Forms.Label
    Private WithEvents txtPlayerNumber As System.Windows.Forms.TextBox
    Private WithEvents txtPlayerAbbr As System.Windows.Forms.TextBox
    Private WithEvents lblPlayerNumLabel As System.Windows.Forms.Label
    Friend WithEvents gbPlayerProfile As GameDay.ucGroupBox
    Friend WithEvents pbPlayerProfile As System.Windows.Forms.PictureBox
    Friend WithEvents butPlayerProfileClear As GameDay.ucButton
    Friend WithEvents butPlayerProfileBrowse As GameDay.ucButton
    Friend WithEvents tlpClub As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpPlayer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cpPlayerColour As GameDay.ucColorPicker
    Friend WithEvents scFormSplit As SplitContainer
    Friend WithEvents gbPlayerOnGroundThresholds As ucGroupBox
    Friend WithEvents lblPlayerOnGroundRedLabel As Label
    Friend WithEvents lblPlayerOnGroundYellowLabel As Label
    Friend WithEvents tsePlayerOnGroundYellow As ucTimeSpanEditor
    Friend WithEvents gbPlayerOnBenchThresholds As ucGroupBox
    Friend WithEvents tsePlayerOnBenchYellow As ucTimeSpanEditor
    Friend WithEvents lblPlayerOnBenchGreenLabel As Label
    Friend WithEvents lblPlayerOnBenchYellowLabel As Label
    Friend WithEvents tsePlayerOnGroundRed As ucTimeSpanEditor
    Friend WithEvents tsePlayerOnBenchGreen As ucTimeSpanEditor
    Friend WithEvents butPlayerOnBenchCopy As ucButton
    Friend WithEvents ebPlayerMenu As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Private WithEvents lblPlayerTagLabel As Label
    Private WithEvents txtPlayerTag As TextBox
    Friend WithEvents butPlayerTagSet As ucButton
    Friend WithEvents tsddbSave As ToolStripSplitButton
    Friend WithEvents tsmiSaveClub As ToolStripMenuItem
    Friend WithEvents tsmiSavePlayer As ToolStripMenuItem
    Friend WithEvents cbClubActive As CheckBox
    Friend WithEvents dtpPlayerInjuryStart As DateTimePicker
    Friend WithEvents dtpPlayerInjuryExpected As DateTimePicker
    Friend WithEvents dtpPlayerInjuryActual As DateTimePicker
    Friend WithEvents butPlayerOnGroundCopy As ucButton
    Friend WithEvents tsddbNew As ToolStripDropDownButton
    Friend WithEvents tsmiNewClub As ToolStripMenuItem
    Friend WithEvents tsmiNewPlayer As ToolStripMenuItem
End Class
