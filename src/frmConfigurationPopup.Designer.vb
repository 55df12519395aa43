<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigurationPopup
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
        Me.lblApplicationRoleLabel = New System.Windows.Forms.Label()
        Me.cmbApplicationRole = New System.Windows.Forms.ComboBox()
        Me.cmbMatchUpPort = New System.Windows.Forms.ComboBox()
        Me.cmbTimeClockPort = New System.Windows.Forms.ComboBox()
        Me.lblMatchUpPortLabel = New System.Windows.Forms.Label()
        Me.lblTimeClockPortLabel = New System.Windows.Forms.Label()
        Me.lblRfidReaderPortLAbel = New System.Windows.Forms.Label()
        Me.cmbRfidReaderPort = New System.Windows.Forms.ComboBox()
        Me.gbApplicationSettings = New System.Windows.Forms.GroupBox()
        Me.cmbWindowMode = New System.Windows.Forms.ComboBox()
        Me.lblWindowModeLabel = New System.Windows.Forms.Label()
        Me.gbComSettings = New System.Windows.Forms.GroupBox()
        Me.gbDatabaseSettings = New System.Windows.Forms.GroupBox()
        Me.cmbDatabaseServer = New System.Windows.Forms.ComboBox()
        Me.lblDatabaseServerLabel = New System.Windows.Forms.Label()
        Me.lblDatabasePasswordLabel = New System.Windows.Forms.Label()
        Me.lblDatabaseUsernameLabel = New System.Windows.Forms.Label()
        Me.cmbDatabaseDatastore = New System.Windows.Forms.ComboBox()
        Me.butDatabaseTest = New System.Windows.Forms.Button()
        Me.lblDatabaseDatastoreLabel = New System.Windows.Forms.Label()
        Me.txtDatabaseUsername = New System.Windows.Forms.TextBox()
        Me.txtDatabasePassword = New System.Windows.Forms.TextBox()
        Me.butOk = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.tcSettings = New System.Windows.Forms.TabControl()
        Me.tpAppSettings = New System.Windows.Forms.TabPage()
        Me.tpDatabase = New System.Windows.Forms.TabPage()
        Me.tpMatchupColors = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.butMatchupFontEdit = New System.Windows.Forms.Button()
        Me.lblMatchupFont = New System.Windows.Forms.Label()
        Me.lblMatchupFontLabel = New System.Windows.Forms.Label()
        Me.nudMatchupBorderWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cpOppoBenchOutline = New GameDay.ucColorPicker()
        Me.cpOppoBenchBorder = New GameDay.ucColorPicker()
        Me.cpOppoBenchText = New GameDay.ucColorPicker()
        Me.cpOppoBenchBack = New GameDay.ucColorPicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cpOppoFieldOutline = New GameDay.ucColorPicker()
        Me.cpOppoFieldBorder = New GameDay.ucColorPicker()
        Me.cpOppoFieldText = New GameDay.ucColorPicker()
        Me.cpOppoFieldBack = New GameDay.ucColorPicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cpOppoSubsOutline = New GameDay.ucColorPicker()
        Me.cpOppoSubsBorder = New GameDay.ucColorPicker()
        Me.cpOppoSubsText = New GameDay.ucColorPicker()
        Me.cpOppoSubsBack = New GameDay.ucColorPicker()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cpHomeBenchOutline = New GameDay.ucColorPicker()
        Me.cpHomeBenchBorder = New GameDay.ucColorPicker()
        Me.cpHomeBenchText = New GameDay.ucColorPicker()
        Me.cpHomeBenchBack = New GameDay.ucColorPicker()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cpHomeSubsOutline = New GameDay.ucColorPicker()
        Me.cpHomeSubsBorder = New GameDay.ucColorPicker()
        Me.cpHomeSubsText = New GameDay.ucColorPicker()
        Me.cpHomeSubsBack = New GameDay.ucColorPicker()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cpHomeFieldOutline = New GameDay.ucColorPicker()
        Me.cpHomeFieldBorder = New GameDay.ucColorPicker()
        Me.cpHomeFieldText = New GameDay.ucColorPicker()
        Me.cpHomeFieldBack = New GameDay.ucColorPicker()
        Me.tpRotations = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.butRotationsNoteFontEdit = New System.Windows.Forms.Button()
        Me.lblRotationsNoteFont = New System.Windows.Forms.Label()
        Me.lblRotationsNoteFontLabel = New System.Windows.Forms.Label()
        Me.chkBenchColorEnable = New System.Windows.Forms.CheckBox()
        Me.fdFont = New System.Windows.Forms.FontDialog()
        Me.gbGameSettings = New System.Windows.Forms.GroupBox()
        Me.lblQuaterTimeLabel = New System.Windows.Forms.Label()
        Me.tseQuarterTime = New GameDay.ucTimeSpanEditor()
        Me.gbApplicationSettings.SuspendLayout()
        Me.gbComSettings.SuspendLayout()
        Me.gbDatabaseSettings.SuspendLayout()
        Me.tcSettings.SuspendLayout()
        Me.tpAppSettings.SuspendLayout()
        Me.tpDatabase.SuspendLayout()
        Me.tpMatchupColors.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.nudMatchupBorderWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tpRotations.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.gbGameSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblApplicationRoleLabel
        '
        Me.lblApplicationRoleLabel.AutoSize = True
        Me.lblApplicationRoleLabel.Location = New System.Drawing.Point(6, 22)
        Me.lblApplicationRoleLabel.Name = "lblApplicationRoleLabel"
        Me.lblApplicationRoleLabel.Size = New System.Drawing.Size(87, 13)
        Me.lblApplicationRoleLabel.TabIndex = 0
        Me.lblApplicationRoleLabel.Text = "Application Role:"
        '
        'cmbApplicationRole
        '
        Me.cmbApplicationRole.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbApplicationRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApplicationRole.FormattingEnabled = True
        Me.cmbApplicationRole.Items.AddRange(New Object() {"Client", "Server", "TimeOnGround Bench", "Rotations Bench", "Match Ups Bench"})
        Me.cmbApplicationRole.Location = New System.Drawing.Point(111, 19)
        Me.cmbApplicationRole.Name = "cmbApplicationRole"
        Me.cmbApplicationRole.Size = New System.Drawing.Size(394, 21)
        Me.cmbApplicationRole.TabIndex = 1
        '
        'cmbMatchUpPort
        '
        Me.cmbMatchUpPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMatchUpPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMatchUpPort.FormattingEnabled = True
        Me.cmbMatchUpPort.Location = New System.Drawing.Point(111, 19)
        Me.cmbMatchUpPort.Name = "cmbMatchUpPort"
        Me.cmbMatchUpPort.Size = New System.Drawing.Size(394, 21)
        Me.cmbMatchUpPort.TabIndex = 1
        '
        'cmbTimeClockPort
        '
        Me.cmbTimeClockPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTimeClockPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTimeClockPort.FormattingEnabled = True
        Me.cmbTimeClockPort.Location = New System.Drawing.Point(111, 46)
        Me.cmbTimeClockPort.Name = "cmbTimeClockPort"
        Me.cmbTimeClockPort.Size = New System.Drawing.Size(394, 21)
        Me.cmbTimeClockPort.TabIndex = 3
        '
        'lblMatchUpPortLabel
        '
        Me.lblMatchUpPortLabel.AutoSize = True
        Me.lblMatchUpPortLabel.Location = New System.Drawing.Point(6, 22)
        Me.lblMatchUpPortLabel.Name = "lblMatchUpPortLabel"
        Me.lblMatchUpPortLabel.Size = New System.Drawing.Size(76, 13)
        Me.lblMatchUpPortLabel.TabIndex = 0
        Me.lblMatchUpPortLabel.Text = "MatchUp Port:"
        '
        'lblTimeClockPortLabel
        '
        Me.lblTimeClockPortLabel.AutoSize = True
        Me.lblTimeClockPortLabel.Location = New System.Drawing.Point(6, 49)
        Me.lblTimeClockPortLabel.Name = "lblTimeClockPortLabel"
        Me.lblTimeClockPortLabel.Size = New System.Drawing.Size(85, 13)
        Me.lblTimeClockPortLabel.TabIndex = 2
        Me.lblTimeClockPortLabel.Text = "Time Clock Port:"
        '
        'lblRfidReaderPortLAbel
        '
        Me.lblRfidReaderPortLAbel.AutoSize = True
        Me.lblRfidReaderPortLAbel.Location = New System.Drawing.Point(6, 76)
        Me.lblRfidReaderPortLAbel.Name = "lblRfidReaderPortLAbel"
        Me.lblRfidReaderPortLAbel.Size = New System.Drawing.Size(95, 13)
        Me.lblRfidReaderPortLAbel.TabIndex = 4
        Me.lblRfidReaderPortLAbel.Text = "RFID Reader Port:"
        '
        'cmbRfidReaderPort
        '
        Me.cmbRfidReaderPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRfidReaderPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRfidReaderPort.FormattingEnabled = True
        Me.cmbRfidReaderPort.Location = New System.Drawing.Point(111, 73)
        Me.cmbRfidReaderPort.Name = "cmbRfidReaderPort"
        Me.cmbRfidReaderPort.Size = New System.Drawing.Size(394, 21)
        Me.cmbRfidReaderPort.TabIndex = 5
        '
        'gbApplicationSettings
        '
        Me.gbApplicationSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbApplicationSettings.Controls.Add(Me.cmbWindowMode)
        Me.gbApplicationSettings.Controls.Add(Me.lblWindowModeLabel)
        Me.gbApplicationSettings.Controls.Add(Me.cmbApplicationRole)
        Me.gbApplicationSettings.Controls.Add(Me.lblApplicationRoleLabel)
        Me.gbApplicationSettings.Location = New System.Drawing.Point(6, 6)
        Me.gbApplicationSettings.Name = "gbApplicationSettings"
        Me.gbApplicationSettings.Size = New System.Drawing.Size(511, 74)
        Me.gbApplicationSettings.TabIndex = 0
        Me.gbApplicationSettings.TabStop = False
        Me.gbApplicationSettings.Text = "Application Settings"
        '
        'cmbWindowMode
        '
        Me.cmbWindowMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbWindowMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWindowMode.FormattingEnabled = True
        Me.cmbWindowMode.Items.AddRange(New Object() {"Windowed", "Full Screen"})
        Me.cmbWindowMode.Location = New System.Drawing.Point(111, 46)
        Me.cmbWindowMode.Name = "cmbWindowMode"
        Me.cmbWindowMode.Size = New System.Drawing.Size(394, 21)
        Me.cmbWindowMode.TabIndex = 3
        '
        'lblWindowModeLabel
        '
        Me.lblWindowModeLabel.AutoSize = True
        Me.lblWindowModeLabel.Location = New System.Drawing.Point(6, 49)
        Me.lblWindowModeLabel.Name = "lblWindowModeLabel"
        Me.lblWindowModeLabel.Size = New System.Drawing.Size(79, 13)
        Me.lblWindowModeLabel.TabIndex = 2
        Me.lblWindowModeLabel.Text = "Window Mode:"
        '
        'gbComSettings
        '
        Me.gbComSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbComSettings.Controls.Add(Me.cmbMatchUpPort)
        Me.gbComSettings.Controls.Add(Me.cmbTimeClockPort)
        Me.gbComSettings.Controls.Add(Me.lblMatchUpPortLabel)
        Me.gbComSettings.Controls.Add(Me.lblTimeClockPortLabel)
        Me.gbComSettings.Controls.Add(Me.lblRfidReaderPortLAbel)
        Me.gbComSettings.Controls.Add(Me.cmbRfidReaderPort)
        Me.gbComSettings.Location = New System.Drawing.Point(6, 86)
        Me.gbComSettings.Name = "gbComSettings"
        Me.gbComSettings.Size = New System.Drawing.Size(511, 100)
        Me.gbComSettings.TabIndex = 1
        Me.gbComSettings.TabStop = False
        Me.gbComSettings.Text = "Serial Settings"
        '
        'gbDatabaseSettings
        '
        Me.gbDatabaseSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDatabaseSettings.Controls.Add(Me.cmbDatabaseServer)
        Me.gbDatabaseSettings.Controls.Add(Me.lblDatabaseServerLabel)
        Me.gbDatabaseSettings.Controls.Add(Me.lblDatabasePasswordLabel)
        Me.gbDatabaseSettings.Controls.Add(Me.lblDatabaseUsernameLabel)
        Me.gbDatabaseSettings.Controls.Add(Me.cmbDatabaseDatastore)
        Me.gbDatabaseSettings.Controls.Add(Me.butDatabaseTest)
        Me.gbDatabaseSettings.Controls.Add(Me.lblDatabaseDatastoreLabel)
        Me.gbDatabaseSettings.Controls.Add(Me.txtDatabaseUsername)
        Me.gbDatabaseSettings.Controls.Add(Me.txtDatabasePassword)
        Me.gbDatabaseSettings.Location = New System.Drawing.Point(6, 6)
        Me.gbDatabaseSettings.Name = "gbDatabaseSettings"
        Me.gbDatabaseSettings.Size = New System.Drawing.Size(511, 154)
        Me.gbDatabaseSettings.TabIndex = 0
        Me.gbDatabaseSettings.TabStop = False
        Me.gbDatabaseSettings.Text = "Database Settings"
        '
        'cmbDatabaseServer
        '
        Me.cmbDatabaseServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDatabaseServer.FormattingEnabled = True
        Me.cmbDatabaseServer.Location = New System.Drawing.Point(111, 19)
        Me.cmbDatabaseServer.Name = "cmbDatabaseServer"
        Me.cmbDatabaseServer.Size = New System.Drawing.Size(394, 21)
        Me.cmbDatabaseServer.TabIndex = 1
        '
        'lblDatabaseServerLabel
        '
        Me.lblDatabaseServerLabel.AutoSize = True
        Me.lblDatabaseServerLabel.Location = New System.Drawing.Point(6, 22)
        Me.lblDatabaseServerLabel.Name = "lblDatabaseServerLabel"
        Me.lblDatabaseServerLabel.Size = New System.Drawing.Size(41, 13)
        Me.lblDatabaseServerLabel.TabIndex = 0
        Me.lblDatabaseServerLabel.Text = "Server:"
        '
        'lblDatabasePasswordLabel
        '
        Me.lblDatabasePasswordLabel.AutoSize = True
        Me.lblDatabasePasswordLabel.Location = New System.Drawing.Point(6, 75)
        Me.lblDatabasePasswordLabel.Name = "lblDatabasePasswordLabel"
        Me.lblDatabasePasswordLabel.Size = New System.Drawing.Size(56, 13)
        Me.lblDatabasePasswordLabel.TabIndex = 4
        Me.lblDatabasePasswordLabel.Text = "Password:"
        '
        'lblDatabaseUsernameLabel
        '
        Me.lblDatabaseUsernameLabel.AutoSize = True
        Me.lblDatabaseUsernameLabel.Location = New System.Drawing.Point(6, 49)
        Me.lblDatabaseUsernameLabel.Name = "lblDatabaseUsernameLabel"
        Me.lblDatabaseUsernameLabel.Size = New System.Drawing.Size(58, 13)
        Me.lblDatabaseUsernameLabel.TabIndex = 2
        Me.lblDatabaseUsernameLabel.Text = "Username:"
        '
        'cmbDatabaseDatastore
        '
        Me.cmbDatabaseDatastore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDatabaseDatastore.FormattingEnabled = True
        Me.cmbDatabaseDatastore.Location = New System.Drawing.Point(111, 98)
        Me.cmbDatabaseDatastore.Name = "cmbDatabaseDatastore"
        Me.cmbDatabaseDatastore.Size = New System.Drawing.Size(394, 21)
        Me.cmbDatabaseDatastore.TabIndex = 7
        '
        'butDatabaseTest
        '
        Me.butDatabaseTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDatabaseTest.Location = New System.Drawing.Point(392, 125)
        Me.butDatabaseTest.Name = "butDatabaseTest"
        Me.butDatabaseTest.Size = New System.Drawing.Size(113, 23)
        Me.butDatabaseTest.TabIndex = 8
        Me.butDatabaseTest.Text = "&Test Connection"
        Me.butDatabaseTest.UseVisualStyleBackColor = True
        '
        'lblDatabaseDatastoreLabel
        '
        Me.lblDatabaseDatastoreLabel.AutoSize = True
        Me.lblDatabaseDatastoreLabel.Location = New System.Drawing.Point(6, 101)
        Me.lblDatabaseDatastoreLabel.Name = "lblDatabaseDatastoreLabel"
        Me.lblDatabaseDatastoreLabel.Size = New System.Drawing.Size(56, 13)
        Me.lblDatabaseDatastoreLabel.TabIndex = 6
        Me.lblDatabaseDatastoreLabel.Text = "Datastore:"
        '
        'txtDatabaseUsername
        '
        Me.txtDatabaseUsername.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatabaseUsername.Location = New System.Drawing.Point(111, 46)
        Me.txtDatabaseUsername.Name = "txtDatabaseUsername"
        Me.txtDatabaseUsername.Size = New System.Drawing.Size(394, 20)
        Me.txtDatabaseUsername.TabIndex = 3
        '
        'txtDatabasePassword
        '
        Me.txtDatabasePassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatabasePassword.Location = New System.Drawing.Point(111, 72)
        Me.txtDatabasePassword.Name = "txtDatabasePassword"
        Me.txtDatabasePassword.Size = New System.Drawing.Size(394, 20)
        Me.txtDatabasePassword.TabIndex = 5
        Me.txtDatabasePassword.UseSystemPasswordChar = True
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOk.Location = New System.Drawing.Point(387, 585)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(75, 23)
        Me.butOk.TabIndex = 1
        Me.butOk.Text = "&OK"
        Me.butOk.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(468, 585)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 23)
        Me.butCancel.TabIndex = 2
        Me.butCancel.Text = "&Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'tcSettings
        '
        Me.tcSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcSettings.Controls.Add(Me.tpAppSettings)
        Me.tcSettings.Controls.Add(Me.tpDatabase)
        Me.tcSettings.Controls.Add(Me.tpMatchupColors)
        Me.tcSettings.Controls.Add(Me.tpRotations)
        Me.tcSettings.Location = New System.Drawing.Point(12, 12)
        Me.tcSettings.Name = "tcSettings"
        Me.tcSettings.SelectedIndex = 0
        Me.tcSettings.Size = New System.Drawing.Size(531, 567)
        Me.tcSettings.TabIndex = 0
        '
        'tpAppSettings
        '
        Me.tpAppSettings.Controls.Add(Me.gbGameSettings)
        Me.tpAppSettings.Controls.Add(Me.gbComSettings)
        Me.tpAppSettings.Controls.Add(Me.gbApplicationSettings)
        Me.tpAppSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpAppSettings.Name = "tpAppSettings"
        Me.tpAppSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAppSettings.Size = New System.Drawing.Size(523, 541)
        Me.tpAppSettings.TabIndex = 0
        Me.tpAppSettings.Text = "App Settings"
        Me.tpAppSettings.UseVisualStyleBackColor = True
        '
        'tpDatabase
        '
        Me.tpDatabase.Controls.Add(Me.gbDatabaseSettings)
        Me.tpDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tpDatabase.Name = "tpDatabase"
        Me.tpDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDatabase.Size = New System.Drawing.Size(523, 541)
        Me.tpDatabase.TabIndex = 2
        Me.tpDatabase.Text = "Database"
        Me.tpDatabase.UseVisualStyleBackColor = True
        '
        'tpMatchupColors
        '
        Me.tpMatchupColors.Controls.Add(Me.TableLayoutPanel1)
        Me.tpMatchupColors.Location = New System.Drawing.Point(4, 22)
        Me.tpMatchupColors.Name = "tpMatchupColors"
        Me.tpMatchupColors.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMatchupColors.Size = New System.Drawing.Size(523, 541)
        Me.tpMatchupColors.TabIndex = 1
        Me.tpMatchupColors.Text = "Matchup Display"
        Me.tpMatchupColors.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox9, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox8, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(517, 535)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GroupBox9
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBox9, 2)
        Me.GroupBox9.Controls.Add(Me.butMatchupFontEdit)
        Me.GroupBox9.Controls.Add(Me.lblMatchupFont)
        Me.GroupBox9.Controls.Add(Me.lblMatchupFontLabel)
        Me.GroupBox9.Controls.Add(Me.nudMatchupBorderWidth)
        Me.GroupBox9.Controls.Add(Me.Label25)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox9.Location = New System.Drawing.Point(3, 427)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(511, 105)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Both"
        '
        'butMatchupFontEdit
        '
        Me.butMatchupFontEdit.Location = New System.Drawing.Point(86, 19)
        Me.butMatchupFontEdit.Name = "butMatchupFontEdit"
        Me.butMatchupFontEdit.Size = New System.Drawing.Size(51, 23)
        Me.butMatchupFontEdit.TabIndex = 1
        Me.butMatchupFontEdit.Text = "Edit..."
        Me.butMatchupFontEdit.UseVisualStyleBackColor = True
        '
        'lblMatchupFont
        '
        Me.lblMatchupFont.AutoSize = True
        Me.lblMatchupFont.Location = New System.Drawing.Point(143, 24)
        Me.lblMatchupFont.Name = "lblMatchupFont"
        Me.lblMatchupFont.Size = New System.Drawing.Size(37, 13)
        Me.lblMatchupFont.TabIndex = 2
        Me.lblMatchupFont.Text = "Font..."
        '
        'lblMatchupFontLabel
        '
        Me.lblMatchupFontLabel.AutoSize = True
        Me.lblMatchupFontLabel.Location = New System.Drawing.Point(6, 24)
        Me.lblMatchupFontLabel.Name = "lblMatchupFontLabel"
        Me.lblMatchupFontLabel.Size = New System.Drawing.Size(31, 13)
        Me.lblMatchupFontLabel.TabIndex = 0
        Me.lblMatchupFontLabel.Text = "Font:"
        '
        'nudMatchupBorderWidth
        '
        Me.nudMatchupBorderWidth.Location = New System.Drawing.Point(86, 48)
        Me.nudMatchupBorderWidth.Name = "nudMatchupBorderWidth"
        Me.nudMatchupBorderWidth.Size = New System.Drawing.Size(120, 20)
        Me.nudMatchupBorderWidth.TabIndex = 4
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 50)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Border Width:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.GroupBox1)
        Me.GroupBox7.Controls.Add(Me.GroupBox2)
        Me.GroupBox7.Controls.Add(Me.GroupBox3)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(252, 418)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Opposition"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cpOppoBenchOutline)
        Me.GroupBox1.Controls.Add(Me.cpOppoBenchBorder)
        Me.GroupBox1.Controls.Add(Me.cpOppoBenchText)
        Me.GroupBox1.Controls.Add(Me.cpOppoBenchBack)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 127)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bench"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Background:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Text:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Border:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Text Outline:"
        '
        'cpOppoBenchOutline
        '
        Me.cpOppoBenchOutline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoBenchOutline.Location = New System.Drawing.Point(80, 100)
        Me.cpOppoBenchOutline.Name = "cpOppoBenchOutline"
        Me.cpOppoBenchOutline.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoBenchOutline.TabIndex = 7
        Me.cpOppoBenchOutline.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoBenchOutline.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'cpOppoBenchBorder
        '
        Me.cpOppoBenchBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoBenchBorder.Location = New System.Drawing.Point(80, 73)
        Me.cpOppoBenchBorder.Name = "cpOppoBenchBorder"
        Me.cpOppoBenchBorder.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoBenchBorder.TabIndex = 5
        Me.cpOppoBenchBorder.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoBenchBorder.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpOppoBenchText
        '
        Me.cpOppoBenchText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoBenchText.Location = New System.Drawing.Point(80, 46)
        Me.cpOppoBenchText.Name = "cpOppoBenchText"
        Me.cpOppoBenchText.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoBenchText.TabIndex = 3
        Me.cpOppoBenchText.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoBenchText.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpOppoBenchBack
        '
        Me.cpOppoBenchBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoBenchBack.Location = New System.Drawing.Point(80, 19)
        Me.cpOppoBenchBack.Name = "cpOppoBenchBack"
        Me.cpOppoBenchBack.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoBenchBack.TabIndex = 1
        Me.cpOppoBenchBack.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoBenchBack.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cpOppoFieldOutline)
        Me.GroupBox2.Controls.Add(Me.cpOppoFieldBorder)
        Me.GroupBox2.Controls.Add(Me.cpOppoFieldText)
        Me.GroupBox2.Controls.Add(Me.cpOppoFieldBack)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 127)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Field"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Background:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Text:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Border:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Text Outline:"
        '
        'cpOppoFieldOutline
        '
        Me.cpOppoFieldOutline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoFieldOutline.Location = New System.Drawing.Point(80, 100)
        Me.cpOppoFieldOutline.Name = "cpOppoFieldOutline"
        Me.cpOppoFieldOutline.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoFieldOutline.TabIndex = 7
        Me.cpOppoFieldOutline.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoFieldOutline.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'cpOppoFieldBorder
        '
        Me.cpOppoFieldBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoFieldBorder.Location = New System.Drawing.Point(80, 73)
        Me.cpOppoFieldBorder.Name = "cpOppoFieldBorder"
        Me.cpOppoFieldBorder.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoFieldBorder.TabIndex = 5
        Me.cpOppoFieldBorder.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoFieldBorder.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpOppoFieldText
        '
        Me.cpOppoFieldText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoFieldText.Location = New System.Drawing.Point(80, 46)
        Me.cpOppoFieldText.Name = "cpOppoFieldText"
        Me.cpOppoFieldText.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoFieldText.TabIndex = 3
        Me.cpOppoFieldText.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoFieldText.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpOppoFieldBack
        '
        Me.cpOppoFieldBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoFieldBack.Location = New System.Drawing.Point(80, 19)
        Me.cpOppoFieldBack.Name = "cpOppoFieldBack"
        Me.cpOppoFieldBack.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoFieldBack.TabIndex = 1
        Me.cpOppoFieldBack.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoFieldBack.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cpOppoSubsOutline)
        Me.GroupBox3.Controls.Add(Me.cpOppoSubsBorder)
        Me.GroupBox3.Controls.Add(Me.cpOppoSubsText)
        Me.GroupBox3.Controls.Add(Me.cpOppoSubsBack)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 285)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 127)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Subs"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Background:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Text:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 77)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Border:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Text Outline:"
        '
        'cpOppoSubsOutline
        '
        Me.cpOppoSubsOutline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoSubsOutline.Location = New System.Drawing.Point(80, 100)
        Me.cpOppoSubsOutline.Name = "cpOppoSubsOutline"
        Me.cpOppoSubsOutline.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoSubsOutline.TabIndex = 7
        Me.cpOppoSubsOutline.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoSubsOutline.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'cpOppoSubsBorder
        '
        Me.cpOppoSubsBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoSubsBorder.Location = New System.Drawing.Point(80, 73)
        Me.cpOppoSubsBorder.Name = "cpOppoSubsBorder"
        Me.cpOppoSubsBorder.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoSubsBorder.TabIndex = 5
        Me.cpOppoSubsBorder.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoSubsBorder.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'cpOppoSubsText
        '
        Me.cpOppoSubsText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoSubsText.Location = New System.Drawing.Point(80, 46)
        Me.cpOppoSubsText.Name = "cpOppoSubsText"
        Me.cpOppoSubsText.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoSubsText.TabIndex = 3
        Me.cpOppoSubsText.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoSubsText.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpOppoSubsBack
        '
        Me.cpOppoSubsBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpOppoSubsBack.Location = New System.Drawing.Point(80, 19)
        Me.cpOppoSubsBack.Name = "cpOppoSubsBack"
        Me.cpOppoSubsBack.Size = New System.Drawing.Size(154, 21)
        Me.cpOppoSubsBack.TabIndex = 1
        Me.cpOppoSubsBack.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpOppoSubsBack.ValueARGB = CType(-65536, System.Nullable(Of Integer))
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.GroupBox4)
        Me.GroupBox8.Controls.Add(Me.GroupBox6)
        Me.GroupBox8.Controls.Add(Me.GroupBox5)
        Me.GroupBox8.Location = New System.Drawing.Point(261, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(253, 418)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Home"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.cpHomeBenchOutline)
        Me.GroupBox4.Controls.Add(Me.cpHomeBenchBorder)
        Me.GroupBox4.Controls.Add(Me.cpHomeBenchText)
        Me.GroupBox4.Controls.Add(Me.cpHomeBenchBack)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(241, 127)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Bench"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Background:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Text:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 77)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Border:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Text Outline:"
        '
        'cpHomeBenchOutline
        '
        Me.cpHomeBenchOutline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeBenchOutline.Location = New System.Drawing.Point(80, 100)
        Me.cpHomeBenchOutline.Name = "cpHomeBenchOutline"
        Me.cpHomeBenchOutline.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeBenchOutline.TabIndex = 7
        Me.cpHomeBenchOutline.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeBenchOutline.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'cpHomeBenchBorder
        '
        Me.cpHomeBenchBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeBenchBorder.Location = New System.Drawing.Point(80, 73)
        Me.cpHomeBenchBorder.Name = "cpHomeBenchBorder"
        Me.cpHomeBenchBorder.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeBenchBorder.TabIndex = 5
        Me.cpHomeBenchBorder.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeBenchBorder.ValueARGB = CType(-16777077, System.Nullable(Of Integer))
        '
        'cpHomeBenchText
        '
        Me.cpHomeBenchText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeBenchText.Location = New System.Drawing.Point(80, 46)
        Me.cpHomeBenchText.Name = "cpHomeBenchText"
        Me.cpHomeBenchText.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeBenchText.TabIndex = 3
        Me.cpHomeBenchText.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeBenchText.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpHomeBenchBack
        '
        Me.cpHomeBenchBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeBenchBack.Location = New System.Drawing.Point(80, 19)
        Me.cpHomeBenchBack.Name = "cpHomeBenchBack"
        Me.cpHomeBenchBack.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeBenchBack.TabIndex = 1
        Me.cpHomeBenchBack.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeBenchBack.ValueARGB = CType(-16777077, System.Nullable(Of Integer))
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.cpHomeSubsOutline)
        Me.GroupBox6.Controls.Add(Me.cpHomeSubsBorder)
        Me.GroupBox6.Controls.Add(Me.cpHomeSubsText)
        Me.GroupBox6.Controls.Add(Me.cpHomeSubsBack)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 285)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(241, 127)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Subs"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(68, 13)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Background:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(31, 13)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Text:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 77)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 13)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "Border:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 104)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 13)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "Text Outline:"
        '
        'cpHomeSubsOutline
        '
        Me.cpHomeSubsOutline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeSubsOutline.Location = New System.Drawing.Point(80, 100)
        Me.cpHomeSubsOutline.Name = "cpHomeSubsOutline"
        Me.cpHomeSubsOutline.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeSubsOutline.TabIndex = 7
        Me.cpHomeSubsOutline.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeSubsOutline.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'cpHomeSubsBorder
        '
        Me.cpHomeSubsBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeSubsBorder.Location = New System.Drawing.Point(80, 73)
        Me.cpHomeSubsBorder.Name = "cpHomeSubsBorder"
        Me.cpHomeSubsBorder.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeSubsBorder.TabIndex = 5
        Me.cpHomeSubsBorder.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeSubsBorder.ValueARGB = CType(-65536, System.Nullable(Of Integer))
        '
        'cpHomeSubsText
        '
        Me.cpHomeSubsText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeSubsText.Location = New System.Drawing.Point(80, 46)
        Me.cpHomeSubsText.Name = "cpHomeSubsText"
        Me.cpHomeSubsText.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeSubsText.TabIndex = 3
        Me.cpHomeSubsText.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeSubsText.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpHomeSubsBack
        '
        Me.cpHomeSubsBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeSubsBack.Location = New System.Drawing.Point(80, 19)
        Me.cpHomeSubsBack.Name = "cpHomeSubsBack"
        Me.cpHomeSubsBack.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeSubsBack.TabIndex = 1
        Me.cpHomeSubsBack.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeSubsBack.ValueARGB = CType(-65536, System.Nullable(Of Integer))
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.cpHomeFieldOutline)
        Me.GroupBox5.Controls.Add(Me.cpHomeFieldBorder)
        Me.GroupBox5.Controls.Add(Me.cpHomeFieldText)
        Me.GroupBox5.Controls.Add(Me.cpHomeFieldBack)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 152)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(241, 127)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Field"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Background:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Text:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 77)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Border:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 104)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Text Outline:"
        '
        'cpHomeFieldOutline
        '
        Me.cpHomeFieldOutline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeFieldOutline.Location = New System.Drawing.Point(80, 100)
        Me.cpHomeFieldOutline.Name = "cpHomeFieldOutline"
        Me.cpHomeFieldOutline.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeFieldOutline.TabIndex = 7
        Me.cpHomeFieldOutline.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeFieldOutline.ValueARGB = CType(-16777216, System.Nullable(Of Integer))
        '
        'cpHomeFieldBorder
        '
        Me.cpHomeFieldBorder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeFieldBorder.Location = New System.Drawing.Point(80, 73)
        Me.cpHomeFieldBorder.Name = "cpHomeFieldBorder"
        Me.cpHomeFieldBorder.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeFieldBorder.TabIndex = 5
        Me.cpHomeFieldBorder.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeFieldBorder.ValueARGB = CType(-16777077, System.Nullable(Of Integer))
        '
        'cpHomeFieldText
        '
        Me.cpHomeFieldText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeFieldText.Location = New System.Drawing.Point(80, 46)
        Me.cpHomeFieldText.Name = "cpHomeFieldText"
        Me.cpHomeFieldText.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeFieldText.TabIndex = 3
        Me.cpHomeFieldText.Value = CType(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeFieldText.ValueARGB = CType(-1, System.Nullable(Of Integer))
        '
        'cpHomeFieldBack
        '
        Me.cpHomeFieldBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpHomeFieldBack.Location = New System.Drawing.Point(80, 19)
        Me.cpHomeFieldBack.Name = "cpHomeFieldBack"
        Me.cpHomeFieldBack.Size = New System.Drawing.Size(155, 21)
        Me.cpHomeFieldBack.TabIndex = 1
        Me.cpHomeFieldBack.Value = CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer)), System.Nullable(Of System.Drawing.Color))
        Me.cpHomeFieldBack.ValueARGB = CType(-16777077, System.Nullable(Of Integer))
        '
        'tpRotations
        '
        Me.tpRotations.Controls.Add(Me.GroupBox10)
        Me.tpRotations.Location = New System.Drawing.Point(4, 22)
        Me.tpRotations.Name = "tpRotations"
        Me.tpRotations.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRotations.Size = New System.Drawing.Size(523, 541)
        Me.tpRotations.TabIndex = 3
        Me.tpRotations.Text = "Rotation Display"
        Me.tpRotations.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox10.Controls.Add(Me.butRotationsNoteFontEdit)
        Me.GroupBox10.Controls.Add(Me.lblRotationsNoteFont)
        Me.GroupBox10.Controls.Add(Me.lblRotationsNoteFontLabel)
        Me.GroupBox10.Controls.Add(Me.chkBenchColorEnable)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(511, 81)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Display"
        '
        'butRotationsNoteFontEdit
        '
        Me.butRotationsNoteFontEdit.Location = New System.Drawing.Point(86, 43)
        Me.butRotationsNoteFontEdit.Name = "butRotationsNoteFontEdit"
        Me.butRotationsNoteFontEdit.Size = New System.Drawing.Size(51, 23)
        Me.butRotationsNoteFontEdit.TabIndex = 2
        Me.butRotationsNoteFontEdit.Text = "Edit..."
        Me.butRotationsNoteFontEdit.UseVisualStyleBackColor = True
        '
        'lblRotationsNoteFont
        '
        Me.lblRotationsNoteFont.AutoSize = True
        Me.lblRotationsNoteFont.Location = New System.Drawing.Point(143, 48)
        Me.lblRotationsNoteFont.Name = "lblRotationsNoteFont"
        Me.lblRotationsNoteFont.Size = New System.Drawing.Size(37, 13)
        Me.lblRotationsNoteFont.TabIndex = 3
        Me.lblRotationsNoteFont.Text = "Font..."
        '
        'lblRotationsNoteFontLabel
        '
        Me.lblRotationsNoteFontLabel.AutoSize = True
        Me.lblRotationsNoteFontLabel.Location = New System.Drawing.Point(6, 48)
        Me.lblRotationsNoteFontLabel.Name = "lblRotationsNoteFontLabel"
        Me.lblRotationsNoteFontLabel.Size = New System.Drawing.Size(31, 13)
        Me.lblRotationsNoteFontLabel.TabIndex = 1
        Me.lblRotationsNoteFontLabel.Text = "Font:"
        '
        'chkBenchColorEnable
        '
        Me.chkBenchColorEnable.AutoSize = True
        Me.chkBenchColorEnable.Location = New System.Drawing.Point(6, 19)
        Me.chkBenchColorEnable.Name = "chkBenchColorEnable"
        Me.chkBenchColorEnable.Size = New System.Drawing.Size(125, 17)
        Me.chkBenchColorEnable.TabIndex = 0
        Me.chkBenchColorEnable.Text = "Enable Bench Colors"
        Me.chkBenchColorEnable.UseVisualStyleBackColor = True
        '
        'fdFont
        '
        Me.fdFont.Color = System.Drawing.SystemColors.ControlText
        '
        'gbGameSettings
        '
        Me.gbGameSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbGameSettings.Controls.Add(Me.tseQuarterTime)
        Me.gbGameSettings.Controls.Add(Me.lblQuaterTimeLabel)
        Me.gbGameSettings.Location = New System.Drawing.Point(6, 193)
        Me.gbGameSettings.Name = "gbGameSettings"
        Me.gbGameSettings.Size = New System.Drawing.Size(511, 45)
        Me.gbGameSettings.TabIndex = 2
        Me.gbGameSettings.TabStop = False
        Me.gbGameSettings.Text = "Game Config"
        '
        'lblQuaterTimeLabel
        '
        Me.lblQuaterTimeLabel.AutoSize = True
        Me.lblQuaterTimeLabel.Location = New System.Drawing.Point(6, 22)
        Me.lblQuaterTimeLabel.Name = "lblQuaterTimeLabel"
        Me.lblQuaterTimeLabel.Size = New System.Drawing.Size(71, 13)
        Me.lblQuaterTimeLabel.TabIndex = 0
        Me.lblQuaterTimeLabel.Text = "Quarter Time:"
        '
        'tseQuarterTime
        '
        Me.tseQuarterTime.BackColor = System.Drawing.SystemColors.Window
        Me.tseQuarterTime.Location = New System.Drawing.Point(111, 19)
        Me.tseQuarterTime.Name = "tseQuarterTime"
        Me.tseQuarterTime.Size = New System.Drawing.Size(68, 20)
        Me.tseQuarterTime.TabIndex = 1
        Me.tseQuarterTime.Value = System.TimeSpan.Parse("00:00:00")
        '
        'frmConfigurationPopup
        '
        Me.AcceptButton = Me.butOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(555, 620)
        Me.Controls.Add(Me.tcSettings)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.butCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigurationPopup"
        Me.Text = "Configuration"
        Me.gbApplicationSettings.ResumeLayout(False)
        Me.gbApplicationSettings.PerformLayout()
        Me.gbComSettings.ResumeLayout(False)
        Me.gbComSettings.PerformLayout()
        Me.gbDatabaseSettings.ResumeLayout(False)
        Me.gbDatabaseSettings.PerformLayout()
        Me.tcSettings.ResumeLayout(False)
        Me.tpAppSettings.ResumeLayout(False)
        Me.tpDatabase.ResumeLayout(False)
        Me.tpMatchupColors.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.nudMatchupBorderWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tpRotations.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.gbGameSettings.ResumeLayout(False)
        Me.gbGameSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblApplicationRoleLabel As System.Windows.Forms.Label
    Friend WithEvents cmbApplicationRole As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMatchUpPort As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTimeClockPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblMatchUpPortLabel As System.Windows.Forms.Label
    Friend WithEvents lblTimeClockPortLabel As System.Windows.Forms.Label
    Friend WithEvents lblRfidReaderPortLAbel As System.Windows.Forms.Label
    Friend WithEvents cmbRfidReaderPort As System.Windows.Forms.ComboBox
    Friend WithEvents gbApplicationSettings As System.Windows.Forms.GroupBox
    Friend WithEvents gbComSettings As System.Windows.Forms.GroupBox
    Friend WithEvents gbDatabaseSettings As System.Windows.Forms.GroupBox
    Friend WithEvents lblDatabaseServerLabel As System.Windows.Forms.Label
    Friend WithEvents lblDatabasePasswordLabel As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseUsernameLabel As System.Windows.Forms.Label
    Friend WithEvents cmbDatabaseDatastore As System.Windows.Forms.ComboBox
    Friend WithEvents butDatabaseTest As System.Windows.Forms.Button
    Friend WithEvents lblDatabaseDatastoreLabel As System.Windows.Forms.Label
    Friend WithEvents txtDatabaseUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabasePassword As System.Windows.Forms.TextBox
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents cmbWindowMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblWindowModeLabel As System.Windows.Forms.Label
    Friend WithEvents cmbDatabaseServer As System.Windows.Forms.ComboBox
    Friend WithEvents tcSettings As System.Windows.Forms.TabControl
    Friend WithEvents tpAppSettings As System.Windows.Forms.TabPage
    Friend WithEvents tpMatchupColors As System.Windows.Forms.TabPage
    Friend WithEvents tpDatabase As System.Windows.Forms.TabPage
    Friend WithEvents cpOppoBenchBack As GameDay.ucColorPicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cpOppoBenchOutline As GameDay.ucColorPicker
    Friend WithEvents cpOppoBenchBorder As GameDay.ucColorPicker
    Friend WithEvents cpOppoBenchText As GameDay.ucColorPicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cpOppoFieldOutline As GameDay.ucColorPicker
    Friend WithEvents cpOppoFieldBorder As GameDay.ucColorPicker
    Friend WithEvents cpOppoFieldText As GameDay.ucColorPicker
    Friend WithEvents cpOppoFieldBack As GameDay.ucColorPicker
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cpHomeBenchOutline As GameDay.ucColorPicker
    Friend WithEvents cpHomeBenchBorder As GameDay.ucColorPicker
    Friend WithEvents cpHomeBenchText As GameDay.ucColorPicker
    Friend WithEvents cpHomeBenchBack As GameDay.ucColorPicker
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cpHomeFieldOutline As GameDay.ucColorPicker
    Friend WithEvents cpHomeFieldBorder As GameDay.ucColorPicker
    Friend WithEvents cpHomeFieldText As GameDay.ucColorPicker
    Friend WithEvents cpHomeFieldBack As GameDay.ucColorPicker
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cpHomeSubsOutline As GameDay.ucColorPicker
    Friend WithEvents cpHomeSubsBorder As GameDay.ucColorPicker
    Friend WithEvents cpHomeSubsText As GameDay.ucColorPicker
    Friend WithEvents cpHomeSubsBack As GameDay.ucColorPicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cpOppoSubsOutline As GameDay.ucColorPicker
    Friend WithEvents cpOppoSubsBorder As GameDay.ucColorPicker
    Friend WithEvents cpOppoSubsText As GameDay.ucColorPicker
    Friend WithEvents cpOppoSubsBack As GameDay.ucColorPicker
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents nudMatchupBorderWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblMatchupFontLabel As System.Windows.Forms.Label
    Friend WithEvents butMatchupFontEdit As System.Windows.Forms.Button
    Friend WithEvents lblMatchupFont As System.Windows.Forms.Label
    Friend WithEvents fdFont As System.Windows.Forms.FontDialog
    Friend WithEvents tpRotations As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBenchColorEnable As System.Windows.Forms.CheckBox
    Friend WithEvents butRotationsNoteFontEdit As System.Windows.Forms.Button
    Friend WithEvents lblRotationsNoteFont As System.Windows.Forms.Label
    Friend WithEvents lblRotationsNoteFontLabel As System.Windows.Forms.Label
    Friend WithEvents gbGameSettings As System.Windows.Forms.GroupBox
    Friend WithEvents tseQuarterTime As GameDay.ucTimeSpanEditor
    Friend WithEvents lblQuaterTimeLabel As System.Windows.Forms.Label
End Class
