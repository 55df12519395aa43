Partial Class frmRotations
    Inherits clsScreenSuperClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblNote4 = New System.Windows.Forms.Label()
        Me.lblNote3 = New System.Windows.Forms.Label()
        Me.lblNote2 = New System.Windows.Forms.Label()
        Me.lblNote1 = New System.Windows.Forms.Label()
        Me.lblRowLabel1 = New System.Windows.Forms.Label()
        Me.lblRowLabel2 = New System.Windows.Forms.Label()
        Me.lblRowLabel3 = New System.Windows.Forms.Label()
        Me.lblRowLabel4 = New System.Windows.Forms.Label()
        Me.lblRowLabel5 = New System.Windows.Forms.Label()
        Me.lblRowLabel6 = New System.Windows.Forms.Label()
        Me.lblRowLabel7 = New System.Windows.Forms.Label()
        Me.lblRowLabel8 = New System.Windows.Forms.Label()
        Me.lblRowLabel9 = New System.Windows.Forms.Label()
        Me.lblRowLabel10 = New System.Windows.Forms.Label()
        Me.lblRowLabel11 = New System.Windows.Forms.Label()
        Me.lblRowLabel12 = New System.Windows.Forms.Label()
        Me.pnlLabels = New System.Windows.Forms.Panel()
        Me.pnlCol4 = New System.Windows.Forms.Panel()
        Me.rpPos4_01 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_06 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_07 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_05 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_08 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_04 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_09 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_03 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_10 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_02 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_11 = New GameDay.ucRotationsPlayer()
        Me.rpPos4_12 = New GameDay.ucRotationsPlayer()
        Me.pnlCol2 = New System.Windows.Forms.Panel()
        Me.rpPos2_01 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_06 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_07 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_05 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_08 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_04 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_09 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_03 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_10 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_02 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_11 = New GameDay.ucRotationsPlayer()
        Me.rpPos2_12 = New GameDay.ucRotationsPlayer()
        Me.pnlCol3 = New System.Windows.Forms.Panel()
        Me.rpPos3_01 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_06 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_07 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_05 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_08 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_04 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_09 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_03 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_10 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_02 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_11 = New GameDay.ucRotationsPlayer()
        Me.rpPos3_12 = New GameDay.ucRotationsPlayer()
        Me.pnlCol1 = New System.Windows.Forms.Panel()
        Me.rpPos1_01 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_12 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_11 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_10 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_09 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_08 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_07 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_06 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_05 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_04 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_03 = New GameDay.ucRotationsPlayer()
        Me.rpPos1_02 = New GameDay.ucRotationsPlayer()
        Me.timUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.rpNext1 = New GameDay.ucRotationsPlayer()
        Me.rpNext2 = New GameDay.ucRotationsPlayer()
        Me.rpNext3 = New GameDay.ucRotationsPlayer()
        Me.rpNext4 = New GameDay.ucRotationsPlayer()
        Me.rpBench4 = New GameDay.ucRotationsPlayer()
        Me.rpBench1 = New GameDay.ucRotationsPlayer()
        Me.rpBench3 = New GameDay.ucRotationsPlayer()
        Me.rpBench2 = New GameDay.ucRotationsPlayer()
        Me.tlpLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlCol5 = New System.Windows.Forms.Panel()
        Me.rpPos5_01 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_06 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_07 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_05 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_08 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_04 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_09 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_03 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_10 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_02 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_11 = New GameDay.ucRotationsPlayer()
        Me.rpPos5_12 = New GameDay.ucRotationsPlayer()
        Me.pnlNext5 = New System.Windows.Forms.Panel()
        Me.rpNext5 = New GameDay.ucRotationsPlayer()
        Me.pnlNextFill = New System.Windows.Forms.Panel()
        Me.lblBenchLabel = New System.Windows.Forms.Label()
        Me.pnlBench1 = New System.Windows.Forms.Panel()
        Me.pnlBench2 = New System.Windows.Forms.Panel()
        Me.pnlBench3 = New System.Windows.Forms.Panel()
        Me.pnlBench4 = New System.Windows.Forms.Panel()
        Me.lblNextLabel = New System.Windows.Forms.Label()
        Me.pnlNext1 = New System.Windows.Forms.Panel()
        Me.pnlNext2 = New System.Windows.Forms.Panel()
        Me.pnlNext3 = New System.Windows.Forms.Panel()
        Me.pnlNext4 = New System.Windows.Forms.Panel()
        Me.pnlBench5 = New System.Windows.Forms.Panel()
        Me.rpBench5 = New GameDay.ucRotationsPlayer()
        Me.pnlBench6 = New System.Windows.Forms.Panel()
        Me.rpBench6 = New GameDay.ucRotationsPlayer()
        Me.lblNote5 = New System.Windows.Forms.Label()
        Me.lblNote6 = New System.Windows.Forms.Label()
        Me.pnlNext6 = New System.Windows.Forms.Panel()
        Me.rpNext6 = New GameDay.ucRotationsPlayer()
        Me.pnlCol6 = New System.Windows.Forms.Panel()
        Me.rpPos6_01 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_06 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_07 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_05 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_08 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_04 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_09 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_03 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_10 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_02 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_11 = New GameDay.ucRotationsPlayer()
        Me.rpPos6_12 = New GameDay.ucRotationsPlayer()
        Me.ebPlayers = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.cmbCopyTo = New System.Windows.Forms.ComboBox()
        Me.scContainer = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCurrQuarter = New System.Windows.Forms.Label()
        Me.pnlLabels.SuspendLayout()
        Me.pnlCol4.SuspendLayout()
        Me.pnlCol2.SuspendLayout()
        Me.pnlCol3.SuspendLayout()
        Me.pnlCol1.SuspendLayout()
        Me.tlpLayout.SuspendLayout()
        Me.pnlCol5.SuspendLayout()
        Me.pnlNext5.SuspendLayout()
        Me.pnlBench1.SuspendLayout()
        Me.pnlBench2.SuspendLayout()
        Me.pnlBench3.SuspendLayout()
        Me.pnlBench4.SuspendLayout()
        Me.pnlNext1.SuspendLayout()
        Me.pnlNext2.SuspendLayout()
        Me.pnlNext3.SuspendLayout()
        Me.pnlNext4.SuspendLayout()
        Me.pnlBench5.SuspendLayout()
        Me.pnlBench6.SuspendLayout()
        Me.pnlNext6.SuspendLayout()
        Me.pnlCol6.SuspendLayout()
        CType(Me.ebPlayers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scContainer.Panel1.SuspendLayout()
        Me.scContainer.Panel2.SuspendLayout()
        Me.scContainer.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNote4
        '
        Me.lblNote4.AllowDrop = True
        Me.lblNote4.BackColor = System.Drawing.Color.Yellow
        Me.lblNote4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote4.ForeColor = System.Drawing.Color.Black
        Me.lblNote4.Location = New System.Drawing.Point(641, 102)
        Me.lblNote4.Name = "lblNote4"
        Me.lblNote4.Size = New System.Drawing.Size(164, 52)
        Me.lblNote4.TabIndex = 15
        Me.lblNote4.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote3
        '
        Me.lblNote3.AllowDrop = True
        Me.lblNote3.BackColor = System.Drawing.Color.Yellow
        Me.lblNote3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote3.ForeColor = System.Drawing.Color.Black
        Me.lblNote3.Location = New System.Drawing.Point(471, 102)
        Me.lblNote3.Name = "lblNote3"
        Me.lblNote3.Size = New System.Drawing.Size(164, 52)
        Me.lblNote3.TabIndex = 14
        Me.lblNote3.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote2
        '
        Me.lblNote2.AllowDrop = True
        Me.lblNote2.BackColor = System.Drawing.Color.Yellow
        Me.lblNote2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote2.ForeColor = System.Drawing.Color.Black
        Me.lblNote2.Location = New System.Drawing.Point(301, 102)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.Size = New System.Drawing.Size(164, 52)
        Me.lblNote2.TabIndex = 13
        Me.lblNote2.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote1
        '
        Me.lblNote1.AllowDrop = True
        Me.lblNote1.BackColor = System.Drawing.Color.Yellow
        Me.lblNote1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote1.ForeColor = System.Drawing.Color.Black
        Me.lblNote1.Location = New System.Drawing.Point(131, 102)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.Size = New System.Drawing.Size(164, 52)
        Me.lblNote1.TabIndex = 12
        Me.lblNote1.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblRowLabel1
        '
        Me.lblRowLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel1.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel1.Location = New System.Drawing.Point(0, 0)
        Me.lblRowLabel1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel1.Name = "lblRowLabel1"
        Me.lblRowLabel1.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel1.TabIndex = 0
        Me.lblRowLabel1.Text = "2"
        Me.lblRowLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel2
        '
        Me.lblRowLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel2.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel2.Location = New System.Drawing.Point(0, 51)
        Me.lblRowLabel2.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel2.Name = "lblRowLabel2"
        Me.lblRowLabel2.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel2.TabIndex = 1
        Me.lblRowLabel2.Text = "4"
        Me.lblRowLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel3
        '
        Me.lblRowLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel3.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel3.Location = New System.Drawing.Point(0, 102)
        Me.lblRowLabel3.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel3.Name = "lblRowLabel3"
        Me.lblRowLabel3.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel3.TabIndex = 2
        Me.lblRowLabel3.Text = "6"
        Me.lblRowLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel4
        '
        Me.lblRowLabel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel4.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel4.Location = New System.Drawing.Point(0, 153)
        Me.lblRowLabel4.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel4.Name = "lblRowLabel4"
        Me.lblRowLabel4.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel4.TabIndex = 3
        Me.lblRowLabel4.Text = "8"
        Me.lblRowLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel5
        '
        Me.lblRowLabel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel5.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel5.Location = New System.Drawing.Point(0, 204)
        Me.lblRowLabel5.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel5.Name = "lblRowLabel5"
        Me.lblRowLabel5.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel5.TabIndex = 4
        Me.lblRowLabel5.Text = "10"
        Me.lblRowLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel6
        '
        Me.lblRowLabel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel6.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel6.Location = New System.Drawing.Point(0, 255)
        Me.lblRowLabel6.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel6.Name = "lblRowLabel6"
        Me.lblRowLabel6.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel6.TabIndex = 5
        Me.lblRowLabel6.Text = "12"
        Me.lblRowLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel7
        '
        Me.lblRowLabel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel7.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel7.Location = New System.Drawing.Point(0, 306)
        Me.lblRowLabel7.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel7.Name = "lblRowLabel7"
        Me.lblRowLabel7.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel7.TabIndex = 6
        Me.lblRowLabel7.Text = "14"
        Me.lblRowLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel8
        '
        Me.lblRowLabel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel8.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel8.Location = New System.Drawing.Point(0, 357)
        Me.lblRowLabel8.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel8.Name = "lblRowLabel8"
        Me.lblRowLabel8.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel8.TabIndex = 7
        Me.lblRowLabel8.Text = "16"
        Me.lblRowLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel9
        '
        Me.lblRowLabel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel9.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel9.Location = New System.Drawing.Point(0, 408)
        Me.lblRowLabel9.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel9.Name = "lblRowLabel9"
        Me.lblRowLabel9.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel9.TabIndex = 8
        Me.lblRowLabel9.Text = "18"
        Me.lblRowLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel10
        '
        Me.lblRowLabel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel10.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel10.Location = New System.Drawing.Point(0, 459)
        Me.lblRowLabel10.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel10.Name = "lblRowLabel10"
        Me.lblRowLabel10.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel10.TabIndex = 9
        Me.lblRowLabel10.Text = "20"
        Me.lblRowLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel11
        '
        Me.lblRowLabel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel11.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel11.Location = New System.Drawing.Point(0, 510)
        Me.lblRowLabel11.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel11.Name = "lblRowLabel11"
        Me.lblRowLabel11.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel11.TabIndex = 10
        Me.lblRowLabel11.Text = "22"
        Me.lblRowLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel12
        '
        Me.lblRowLabel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowLabel12.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel12.Location = New System.Drawing.Point(0, 561)
        Me.lblRowLabel12.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel12.Name = "lblRowLabel12"
        Me.lblRowLabel12.Size = New System.Drawing.Size(125, 45)
        Me.lblRowLabel12.TabIndex = 11
        Me.lblRowLabel12.Text = "24"
        Me.lblRowLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlLabels
        '
        Me.pnlLabels.Controls.Add(Me.lblRowLabel1)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel12)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel2)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel11)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel3)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel10)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel4)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel9)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel5)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel6)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel7)
        Me.pnlLabels.Controls.Add(Me.lblRowLabel8)
        Me.pnlLabels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLabels.Location = New System.Drawing.Point(0, 154)
        Me.pnlLabels.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLabels.Name = "pnlLabels"
        Me.pnlLabels.Size = New System.Drawing.Size(128, 614)
        Me.pnlLabels.TabIndex = 16
        '
        'pnlCol4
        '
        Me.pnlCol4.AllowDrop = True
        Me.pnlCol4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlCol4.Controls.Add(Me.rpPos4_01)
        Me.pnlCol4.Controls.Add(Me.rpPos4_06)
        Me.pnlCol4.Controls.Add(Me.rpPos4_07)
        Me.pnlCol4.Controls.Add(Me.rpPos4_05)
        Me.pnlCol4.Controls.Add(Me.rpPos4_08)
        Me.pnlCol4.Controls.Add(Me.rpPos4_04)
        Me.pnlCol4.Controls.Add(Me.rpPos4_09)
        Me.pnlCol4.Controls.Add(Me.rpPos4_03)
        Me.pnlCol4.Controls.Add(Me.rpPos4_10)
        Me.pnlCol4.Controls.Add(Me.rpPos4_02)
        Me.pnlCol4.Controls.Add(Me.rpPos4_11)
        Me.pnlCol4.Controls.Add(Me.rpPos4_12)
        Me.pnlCol4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCol4.Location = New System.Drawing.Point(641, 154)
        Me.pnlCol4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlCol4.Name = "pnlCol4"
        Me.pnlCol4.Size = New System.Drawing.Size(164, 614)
        Me.pnlCol4.TabIndex = 20
        '
        'rpPos4_01
        '
        Me.rpPos4_01.AllowDrop = True
        Me.rpPos4_01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_01.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_01.GamePercentageOnGround = 0!
        Me.rpPos4_01.Location = New System.Drawing.Point(3, 3)
        Me.rpPos4_01.Name = "rpPos4_01"
        Me.rpPos4_01.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_01.TabIndex = 0
        '
        'rpPos4_06
        '
        Me.rpPos4_06.AllowDrop = True
        Me.rpPos4_06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_06.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_06.GamePercentageOnGround = 0!
        Me.rpPos4_06.Location = New System.Drawing.Point(3, 258)
        Me.rpPos4_06.Name = "rpPos4_06"
        Me.rpPos4_06.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_06.TabIndex = 5
        '
        'rpPos4_07
        '
        Me.rpPos4_07.AllowDrop = True
        Me.rpPos4_07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_07.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_07.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_07.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_07.GamePercentageOnGround = 0!
        Me.rpPos4_07.Location = New System.Drawing.Point(3, 309)
        Me.rpPos4_07.Name = "rpPos4_07"
        Me.rpPos4_07.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_07.TabIndex = 6
        '
        'rpPos4_05
        '
        Me.rpPos4_05.AllowDrop = True
        Me.rpPos4_05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_05.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_05.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_05.GamePercentageOnGround = 0!
        Me.rpPos4_05.Location = New System.Drawing.Point(3, 207)
        Me.rpPos4_05.Name = "rpPos4_05"
        Me.rpPos4_05.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_05.TabIndex = 4
        '
        'rpPos4_08
        '
        Me.rpPos4_08.AllowDrop = True
        Me.rpPos4_08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_08.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_08.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_08.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_08.GamePercentageOnGround = 0!
        Me.rpPos4_08.Location = New System.Drawing.Point(3, 360)
        Me.rpPos4_08.Name = "rpPos4_08"
        Me.rpPos4_08.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_08.TabIndex = 7
        '
        'rpPos4_04
        '
        Me.rpPos4_04.AllowDrop = True
        Me.rpPos4_04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_04.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_04.GamePercentageOnGround = 0!
        Me.rpPos4_04.Location = New System.Drawing.Point(3, 156)
        Me.rpPos4_04.Name = "rpPos4_04"
        Me.rpPos4_04.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_04.TabIndex = 3
        '
        'rpPos4_09
        '
        Me.rpPos4_09.AllowDrop = True
        Me.rpPos4_09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_09.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_09.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_09.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_09.GamePercentageOnGround = 0!
        Me.rpPos4_09.Location = New System.Drawing.Point(3, 411)
        Me.rpPos4_09.Name = "rpPos4_09"
        Me.rpPos4_09.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_09.TabIndex = 8
        '
        'rpPos4_03
        '
        Me.rpPos4_03.AllowDrop = True
        Me.rpPos4_03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_03.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_03.GamePercentageOnGround = 0!
        Me.rpPos4_03.Location = New System.Drawing.Point(3, 105)
        Me.rpPos4_03.Name = "rpPos4_03"
        Me.rpPos4_03.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_03.TabIndex = 2
        '
        'rpPos4_10
        '
        Me.rpPos4_10.AllowDrop = True
        Me.rpPos4_10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_10.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_10.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_10.GamePercentageOnGround = 0!
        Me.rpPos4_10.Location = New System.Drawing.Point(3, 462)
        Me.rpPos4_10.Name = "rpPos4_10"
        Me.rpPos4_10.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_10.TabIndex = 9
        '
        'rpPos4_02
        '
        Me.rpPos4_02.AllowDrop = True
        Me.rpPos4_02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_02.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_02.GamePercentageOnGround = 0!
        Me.rpPos4_02.Location = New System.Drawing.Point(3, 54)
        Me.rpPos4_02.Name = "rpPos4_02"
        Me.rpPos4_02.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_02.TabIndex = 1
        '
        'rpPos4_11
        '
        Me.rpPos4_11.AllowDrop = True
        Me.rpPos4_11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_11.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_11.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_11.GamePercentageOnGround = 0!
        Me.rpPos4_11.Location = New System.Drawing.Point(3, 513)
        Me.rpPos4_11.Name = "rpPos4_11"
        Me.rpPos4_11.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_11.TabIndex = 10
        '
        'rpPos4_12
        '
        Me.rpPos4_12.AllowDrop = True
        Me.rpPos4_12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos4_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_12.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_12.GamePercentageOnGround = 0!
        Me.rpPos4_12.Location = New System.Drawing.Point(3, 564)
        Me.rpPos4_12.Name = "rpPos4_12"
        Me.rpPos4_12.Size = New System.Drawing.Size(158, 45)
        Me.rpPos4_12.TabIndex = 11
        '
        'pnlCol2
        '
        Me.pnlCol2.AllowDrop = True
        Me.pnlCol2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlCol2.Controls.Add(Me.rpPos2_01)
        Me.pnlCol2.Controls.Add(Me.rpPos2_06)
        Me.pnlCol2.Controls.Add(Me.rpPos2_07)
        Me.pnlCol2.Controls.Add(Me.rpPos2_05)
        Me.pnlCol2.Controls.Add(Me.rpPos2_08)
        Me.pnlCol2.Controls.Add(Me.rpPos2_04)
        Me.pnlCol2.Controls.Add(Me.rpPos2_09)
        Me.pnlCol2.Controls.Add(Me.rpPos2_03)
        Me.pnlCol2.Controls.Add(Me.rpPos2_10)
        Me.pnlCol2.Controls.Add(Me.rpPos2_02)
        Me.pnlCol2.Controls.Add(Me.rpPos2_11)
        Me.pnlCol2.Controls.Add(Me.rpPos2_12)
        Me.pnlCol2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCol2.Location = New System.Drawing.Point(301, 154)
        Me.pnlCol2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlCol2.Name = "pnlCol2"
        Me.pnlCol2.Size = New System.Drawing.Size(164, 614)
        Me.pnlCol2.TabIndex = 18
        '
        'rpPos2_01
        '
        Me.rpPos2_01.AllowDrop = True
        Me.rpPos2_01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_01.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_01.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_01.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_01.GamePercentageOnGround = 0!
        Me.rpPos2_01.Location = New System.Drawing.Point(3, 3)
        Me.rpPos2_01.Name = "rpPos2_01"
        Me.rpPos2_01.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_01.TabIndex = 0
        '
        'rpPos2_06
        '
        Me.rpPos2_06.AllowDrop = True
        Me.rpPos2_06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_06.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_06.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_06.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_06.GamePercentageOnGround = 0!
        Me.rpPos2_06.Location = New System.Drawing.Point(3, 258)
        Me.rpPos2_06.Name = "rpPos2_06"
        Me.rpPos2_06.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_06.TabIndex = 5
        '
        'rpPos2_07
        '
        Me.rpPos2_07.AllowDrop = True
        Me.rpPos2_07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_07.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_07.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_07.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_07.GamePercentageOnGround = 0!
        Me.rpPos2_07.Location = New System.Drawing.Point(3, 309)
        Me.rpPos2_07.Name = "rpPos2_07"
        Me.rpPos2_07.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_07.TabIndex = 6
        '
        'rpPos2_05
        '
        Me.rpPos2_05.AllowDrop = True
        Me.rpPos2_05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_05.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_05.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_05.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_05.GamePercentageOnGround = 0!
        Me.rpPos2_05.Location = New System.Drawing.Point(3, 207)
        Me.rpPos2_05.Name = "rpPos2_05"
        Me.rpPos2_05.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_05.TabIndex = 4
        '
        'rpPos2_08
        '
        Me.rpPos2_08.AllowDrop = True
        Me.rpPos2_08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_08.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_08.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_08.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_08.GamePercentageOnGround = 0!
        Me.rpPos2_08.Location = New System.Drawing.Point(3, 360)
        Me.rpPos2_08.Name = "rpPos2_08"
        Me.rpPos2_08.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_08.TabIndex = 7
        '
        'rpPos2_04
        '
        Me.rpPos2_04.AllowDrop = True
        Me.rpPos2_04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_04.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_04.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_04.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_04.GamePercentageOnGround = 0!
        Me.rpPos2_04.Location = New System.Drawing.Point(3, 156)
        Me.rpPos2_04.Name = "rpPos2_04"
        Me.rpPos2_04.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_04.TabIndex = 3
        '
        'rpPos2_09
        '
        Me.rpPos2_09.AllowDrop = True
        Me.rpPos2_09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_09.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_09.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_09.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_09.GamePercentageOnGround = 0!
        Me.rpPos2_09.Location = New System.Drawing.Point(3, 411)
        Me.rpPos2_09.Name = "rpPos2_09"
        Me.rpPos2_09.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_09.TabIndex = 8
        '
        'rpPos2_03
        '
        Me.rpPos2_03.AllowDrop = True
        Me.rpPos2_03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_03.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_03.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_03.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_03.GamePercentageOnGround = 0!
        Me.rpPos2_03.Location = New System.Drawing.Point(3, 105)
        Me.rpPos2_03.Name = "rpPos2_03"
        Me.rpPos2_03.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_03.TabIndex = 2
        '
        'rpPos2_10
        '
        Me.rpPos2_10.AllowDrop = True
        Me.rpPos2_10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_10.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_10.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_10.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_10.GamePercentageOnGround = 0!
        Me.rpPos2_10.Location = New System.Drawing.Point(3, 462)
        Me.rpPos2_10.Name = "rpPos2_10"
        Me.rpPos2_10.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_10.TabIndex = 9
        '
        'rpPos2_02
        '
        Me.rpPos2_02.AllowDrop = True
        Me.rpPos2_02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_02.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_02.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_02.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_02.GamePercentageOnGround = 0!
        Me.rpPos2_02.Location = New System.Drawing.Point(3, 54)
        Me.rpPos2_02.Name = "rpPos2_02"
        Me.rpPos2_02.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_02.TabIndex = 1
        '
        'rpPos2_11
        '
        Me.rpPos2_11.AllowDrop = True
        Me.rpPos2_11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_11.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_11.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_11.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_11.GamePercentageOnGround = 0!
        Me.rpPos2_11.Location = New System.Drawing.Point(3, 513)
        Me.rpPos2_11.Name = "rpPos2_11"
        Me.rpPos2_11.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_11.TabIndex = 10
        '
        'rpPos2_12
        '
        Me.rpPos2_12.AllowDrop = True
        Me.rpPos2_12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_12.BackColor = System.Drawing.Color.Lime
        Me.rpPos2_12.BackColor2 = System.Drawing.Color.Green
        Me.rpPos2_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_12.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_12.GamePercentageOnGround = 0!
        Me.rpPos2_12.Location = New System.Drawing.Point(3, 564)
        Me.rpPos2_12.Name = "rpPos2_12"
        Me.rpPos2_12.Size = New System.Drawing.Size(158, 45)
        Me.rpPos2_12.TabIndex = 11
        '
        'pnlCol3
        '
        Me.pnlCol3.AllowDrop = True
        Me.pnlCol3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlCol3.Controls.Add(Me.rpPos3_01)
        Me.pnlCol3.Controls.Add(Me.rpPos3_06)
        Me.pnlCol3.Controls.Add(Me.rpPos3_07)
        Me.pnlCol3.Controls.Add(Me.rpPos3_05)
        Me.pnlCol3.Controls.Add(Me.rpPos3_08)
        Me.pnlCol3.Controls.Add(Me.rpPos3_04)
        Me.pnlCol3.Controls.Add(Me.rpPos3_09)
        Me.pnlCol3.Controls.Add(Me.rpPos3_03)
        Me.pnlCol3.Controls.Add(Me.rpPos3_10)
        Me.pnlCol3.Controls.Add(Me.rpPos3_02)
        Me.pnlCol3.Controls.Add(Me.rpPos3_11)
        Me.pnlCol3.Controls.Add(Me.rpPos3_12)
        Me.pnlCol3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCol3.Location = New System.Drawing.Point(471, 154)
        Me.pnlCol3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlCol3.Name = "pnlCol3"
        Me.pnlCol3.Size = New System.Drawing.Size(164, 614)
        Me.pnlCol3.TabIndex = 19
        '
        'rpPos3_01
        '
        Me.rpPos3_01.AllowDrop = True
        Me.rpPos3_01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_01.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_01.GamePercentageOnGround = 0!
        Me.rpPos3_01.Location = New System.Drawing.Point(3, 3)
        Me.rpPos3_01.Name = "rpPos3_01"
        Me.rpPos3_01.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_01.TabIndex = 0
        '
        'rpPos3_06
        '
        Me.rpPos3_06.AllowDrop = True
        Me.rpPos3_06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_06.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_06.GamePercentageOnGround = 0!
        Me.rpPos3_06.Location = New System.Drawing.Point(3, 258)
        Me.rpPos3_06.Name = "rpPos3_06"
        Me.rpPos3_06.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_06.TabIndex = 5
        '
        'rpPos3_07
        '
        Me.rpPos3_07.AllowDrop = True
        Me.rpPos3_07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_07.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_07.GamePercentageOnGround = 0!
        Me.rpPos3_07.Location = New System.Drawing.Point(3, 309)
        Me.rpPos3_07.Name = "rpPos3_07"
        Me.rpPos3_07.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_07.TabIndex = 6
        '
        'rpPos3_05
        '
        Me.rpPos3_05.AllowDrop = True
        Me.rpPos3_05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_05.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_05.GamePercentageOnGround = 0!
        Me.rpPos3_05.Location = New System.Drawing.Point(3, 207)
        Me.rpPos3_05.Name = "rpPos3_05"
        Me.rpPos3_05.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_05.TabIndex = 4
        '
        'rpPos3_08
        '
        Me.rpPos3_08.AllowDrop = True
        Me.rpPos3_08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_08.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_08.GamePercentageOnGround = 0!
        Me.rpPos3_08.Location = New System.Drawing.Point(3, 360)
        Me.rpPos3_08.Name = "rpPos3_08"
        Me.rpPos3_08.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_08.TabIndex = 7
        '
        'rpPos3_04
        '
        Me.rpPos3_04.AllowDrop = True
        Me.rpPos3_04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_04.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_04.GamePercentageOnGround = 0!
        Me.rpPos3_04.Location = New System.Drawing.Point(3, 156)
        Me.rpPos3_04.Name = "rpPos3_04"
        Me.rpPos3_04.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_04.TabIndex = 3
        '
        'rpPos3_09
        '
        Me.rpPos3_09.AllowDrop = True
        Me.rpPos3_09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_09.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_09.GamePercentageOnGround = 0!
        Me.rpPos3_09.Location = New System.Drawing.Point(3, 411)
        Me.rpPos3_09.Name = "rpPos3_09"
        Me.rpPos3_09.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_09.TabIndex = 8
        '
        'rpPos3_03
        '
        Me.rpPos3_03.AllowDrop = True
        Me.rpPos3_03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_03.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_03.GamePercentageOnGround = 0!
        Me.rpPos3_03.Location = New System.Drawing.Point(3, 105)
        Me.rpPos3_03.Name = "rpPos3_03"
        Me.rpPos3_03.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_03.TabIndex = 2
        '
        'rpPos3_10
        '
        Me.rpPos3_10.AllowDrop = True
        Me.rpPos3_10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_10.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_10.GamePercentageOnGround = 0!
        Me.rpPos3_10.Location = New System.Drawing.Point(3, 462)
        Me.rpPos3_10.Name = "rpPos3_10"
        Me.rpPos3_10.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_10.TabIndex = 9
        '
        'rpPos3_02
        '
        Me.rpPos3_02.AllowDrop = True
        Me.rpPos3_02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_02.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_02.GamePercentageOnGround = 0!
        Me.rpPos3_02.Location = New System.Drawing.Point(3, 54)
        Me.rpPos3_02.Name = "rpPos3_02"
        Me.rpPos3_02.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_02.TabIndex = 1
        '
        'rpPos3_11
        '
        Me.rpPos3_11.AllowDrop = True
        Me.rpPos3_11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_11.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_11.GamePercentageOnGround = 0!
        Me.rpPos3_11.Location = New System.Drawing.Point(3, 513)
        Me.rpPos3_11.Name = "rpPos3_11"
        Me.rpPos3_11.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_11.TabIndex = 10
        '
        'rpPos3_12
        '
        Me.rpPos3_12.AllowDrop = True
        Me.rpPos3_12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_12.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_12.GamePercentageOnGround = 0!
        Me.rpPos3_12.Location = New System.Drawing.Point(3, 564)
        Me.rpPos3_12.Name = "rpPos3_12"
        Me.rpPos3_12.Size = New System.Drawing.Size(158, 45)
        Me.rpPos3_12.TabIndex = 11
        '
        'pnlCol1
        '
        Me.pnlCol1.AllowDrop = True
        Me.pnlCol1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlCol1.Controls.Add(Me.rpPos1_01)
        Me.pnlCol1.Controls.Add(Me.rpPos1_12)
        Me.pnlCol1.Controls.Add(Me.rpPos1_11)
        Me.pnlCol1.Controls.Add(Me.rpPos1_10)
        Me.pnlCol1.Controls.Add(Me.rpPos1_09)
        Me.pnlCol1.Controls.Add(Me.rpPos1_08)
        Me.pnlCol1.Controls.Add(Me.rpPos1_07)
        Me.pnlCol1.Controls.Add(Me.rpPos1_06)
        Me.pnlCol1.Controls.Add(Me.rpPos1_05)
        Me.pnlCol1.Controls.Add(Me.rpPos1_04)
        Me.pnlCol1.Controls.Add(Me.rpPos1_03)
        Me.pnlCol1.Controls.Add(Me.rpPos1_02)
        Me.pnlCol1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCol1.Location = New System.Drawing.Point(131, 154)
        Me.pnlCol1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlCol1.Name = "pnlCol1"
        Me.pnlCol1.Size = New System.Drawing.Size(164, 614)
        Me.pnlCol1.TabIndex = 17
        '
        'rpPos1_01
        '
        Me.rpPos1_01.AllowDrop = True
        Me.rpPos1_01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_01.BackColor = System.Drawing.Color.Red
        Me.rpPos1_01.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_01.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_01.GamePercentageOnGround = 0!
        Me.rpPos1_01.Location = New System.Drawing.Point(3, 3)
        Me.rpPos1_01.Name = "rpPos1_01"
        Me.rpPos1_01.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_01.TabIndex = 0
        '
        'rpPos1_12
        '
        Me.rpPos1_12.AllowDrop = True
        Me.rpPos1_12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_12.BackColor = System.Drawing.Color.Red
        Me.rpPos1_12.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_12.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_12.GamePercentageOnGround = 0!
        Me.rpPos1_12.Location = New System.Drawing.Point(3, 564)
        Me.rpPos1_12.Name = "rpPos1_12"
        Me.rpPos1_12.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_12.TabIndex = 11
        '
        'rpPos1_11
        '
        Me.rpPos1_11.AllowDrop = True
        Me.rpPos1_11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_11.BackColor = System.Drawing.Color.Red
        Me.rpPos1_11.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_11.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_11.GamePercentageOnGround = 0!
        Me.rpPos1_11.Location = New System.Drawing.Point(3, 513)
        Me.rpPos1_11.Name = "rpPos1_11"
        Me.rpPos1_11.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_11.TabIndex = 10
        '
        'rpPos1_10
        '
        Me.rpPos1_10.AllowDrop = True
        Me.rpPos1_10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_10.BackColor = System.Drawing.Color.Red
        Me.rpPos1_10.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_10.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_10.GamePercentageOnGround = 0!
        Me.rpPos1_10.Location = New System.Drawing.Point(3, 462)
        Me.rpPos1_10.Name = "rpPos1_10"
        Me.rpPos1_10.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_10.TabIndex = 9
        '
        'rpPos1_09
        '
        Me.rpPos1_09.AllowDrop = True
        Me.rpPos1_09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_09.BackColor = System.Drawing.Color.Red
        Me.rpPos1_09.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_09.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_09.GamePercentageOnGround = 0!
        Me.rpPos1_09.Location = New System.Drawing.Point(3, 411)
        Me.rpPos1_09.Name = "rpPos1_09"
        Me.rpPos1_09.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_09.TabIndex = 8
        '
        'rpPos1_08
        '
        Me.rpPos1_08.AllowDrop = True
        Me.rpPos1_08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_08.BackColor = System.Drawing.Color.Red
        Me.rpPos1_08.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_08.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_08.GamePercentageOnGround = 0!
        Me.rpPos1_08.Location = New System.Drawing.Point(3, 360)
        Me.rpPos1_08.Name = "rpPos1_08"
        Me.rpPos1_08.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_08.TabIndex = 7
        '
        'rpPos1_07
        '
        Me.rpPos1_07.AllowDrop = True
        Me.rpPos1_07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_07.BackColor = System.Drawing.Color.Red
        Me.rpPos1_07.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_07.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_07.GamePercentageOnGround = 0!
        Me.rpPos1_07.Location = New System.Drawing.Point(3, 309)
        Me.rpPos1_07.Name = "rpPos1_07"
        Me.rpPos1_07.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_07.TabIndex = 6
        '
        'rpPos1_06
        '
        Me.rpPos1_06.AllowDrop = True
        Me.rpPos1_06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_06.BackColor = System.Drawing.Color.Red
        Me.rpPos1_06.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_06.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_06.GamePercentageOnGround = 0!
        Me.rpPos1_06.Location = New System.Drawing.Point(3, 258)
        Me.rpPos1_06.Name = "rpPos1_06"
        Me.rpPos1_06.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_06.TabIndex = 5
        '
        'rpPos1_05
        '
        Me.rpPos1_05.AllowDrop = True
        Me.rpPos1_05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_05.BackColor = System.Drawing.Color.Red
        Me.rpPos1_05.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_05.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_05.GamePercentageOnGround = 0!
        Me.rpPos1_05.Location = New System.Drawing.Point(3, 207)
        Me.rpPos1_05.Name = "rpPos1_05"
        Me.rpPos1_05.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_05.TabIndex = 4
        '
        'rpPos1_04
        '
        Me.rpPos1_04.AllowDrop = True
        Me.rpPos1_04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_04.BackColor = System.Drawing.Color.Red
        Me.rpPos1_04.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_04.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_04.GamePercentageOnGround = 0!
        Me.rpPos1_04.Location = New System.Drawing.Point(3, 156)
        Me.rpPos1_04.Name = "rpPos1_04"
        Me.rpPos1_04.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_04.TabIndex = 3
        '
        'rpPos1_03
        '
        Me.rpPos1_03.AllowDrop = True
        Me.rpPos1_03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_03.BackColor = System.Drawing.Color.Red
        Me.rpPos1_03.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_03.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_03.GamePercentageOnGround = 0!
        Me.rpPos1_03.Location = New System.Drawing.Point(3, 105)
        Me.rpPos1_03.Name = "rpPos1_03"
        Me.rpPos1_03.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_03.TabIndex = 2
        '
        'rpPos1_02
        '
        Me.rpPos1_02.AllowDrop = True
        Me.rpPos1_02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_02.BackColor = System.Drawing.Color.Red
        Me.rpPos1_02.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpPos1_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_02.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_02.GamePercentageOnGround = 0!
        Me.rpPos1_02.Location = New System.Drawing.Point(3, 54)
        Me.rpPos1_02.Name = "rpPos1_02"
        Me.rpPos1_02.Size = New System.Drawing.Size(158, 45)
        Me.rpPos1_02.TabIndex = 1
        '
        'timUpdateTimer
        '
        Me.timUpdateTimer.Enabled = True
        Me.timUpdateTimer.Interval = 200
        '
        'rpNext1
        '
        Me.rpNext1.AllowDrop = True
        Me.rpNext1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext1.BackColor = System.Drawing.Color.Red
        Me.rpNext1.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpNext1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext1.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext1.GamePercentageOnGround = 0!
        Me.rpNext1.Location = New System.Drawing.Point(3, 3)
        Me.rpNext1.Name = "rpNext1"
        Me.rpNext1.Size = New System.Drawing.Size(158, 45)
        Me.rpNext1.TabIndex = 0
        '
        'rpNext2
        '
        Me.rpNext2.AllowDrop = True
        Me.rpNext2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext2.BackColor = System.Drawing.Color.Lime
        Me.rpNext2.BackColor2 = System.Drawing.Color.Green
        Me.rpNext2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext2.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext2.GamePercentageOnGround = 0!
        Me.rpNext2.Location = New System.Drawing.Point(3, 3)
        Me.rpNext2.Name = "rpNext2"
        Me.rpNext2.Size = New System.Drawing.Size(158, 45)
        Me.rpNext2.TabIndex = 0
        '
        'rpNext3
        '
        Me.rpNext3.AllowDrop = True
        Me.rpNext3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext3.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext3.GamePercentageOnGround = 0!
        Me.rpNext3.Location = New System.Drawing.Point(3, 3)
        Me.rpNext3.Name = "rpNext3"
        Me.rpNext3.Size = New System.Drawing.Size(158, 45)
        Me.rpNext3.TabIndex = 0
        '
        'rpNext4
        '
        Me.rpNext4.AllowDrop = True
        Me.rpNext4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpNext4.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpNext4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext4.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext4.GamePercentageOnGround = 0!
        Me.rpNext4.Location = New System.Drawing.Point(3, 3)
        Me.rpNext4.Name = "rpNext4"
        Me.rpNext4.Size = New System.Drawing.Size(158, 45)
        Me.rpNext4.TabIndex = 0
        '
        'rpBench4
        '
        Me.rpBench4.AllowDrop = True
        Me.rpBench4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpBench4.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpBench4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench4.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench4.GamePercentageOnGround = 0!
        Me.rpBench4.Location = New System.Drawing.Point(3, 3)
        Me.rpBench4.Name = "rpBench4"
        Me.rpBench4.Size = New System.Drawing.Size(158, 45)
        Me.rpBench4.TabIndex = 0
        '
        'rpBench1
        '
        Me.rpBench1.AllowDrop = True
        Me.rpBench1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench1.BackColor = System.Drawing.Color.Red
        Me.rpBench1.BackColor2 = System.Drawing.Color.DarkRed
        Me.rpBench1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench1.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench1.GamePercentageOnGround = 0!
        Me.rpBench1.Location = New System.Drawing.Point(3, 3)
        Me.rpBench1.Name = "rpBench1"
        Me.rpBench1.Size = New System.Drawing.Size(158, 45)
        Me.rpBench1.TabIndex = 0
        '
        'rpBench3
        '
        Me.rpBench3.AllowDrop = True
        Me.rpBench3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench3.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench3.GamePercentageOnGround = 0!
        Me.rpBench3.Location = New System.Drawing.Point(3, 3)
        Me.rpBench3.Name = "rpBench3"
        Me.rpBench3.Size = New System.Drawing.Size(158, 45)
        Me.rpBench3.TabIndex = 0
        '
        'rpBench2
        '
        Me.rpBench2.AllowDrop = True
        Me.rpBench2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench2.BackColor = System.Drawing.Color.Lime
        Me.rpBench2.BackColor2 = System.Drawing.Color.Green
        Me.rpBench2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench2.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench2.GamePercentageOnGround = 0!
        Me.rpBench2.Location = New System.Drawing.Point(3, 3)
        Me.rpBench2.Name = "rpBench2"
        Me.rpBench2.Size = New System.Drawing.Size(158, 45)
        Me.rpBench2.TabIndex = 0
        '
        'tlpLayout
        '
        Me.tlpLayout.ColumnCount = 7
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpLayout.Controls.Add(Me.pnlCol5, 5, 3)
        Me.tlpLayout.Controls.Add(Me.pnlNext5, 5, 1)
        Me.tlpLayout.Controls.Add(Me.pnlLabels, 0, 3)
        Me.tlpLayout.Controls.Add(Me.lblNote4, 4, 2)
        Me.tlpLayout.Controls.Add(Me.pnlNextFill, 0, 2)
        Me.tlpLayout.Controls.Add(Me.pnlCol4, 4, 3)
        Me.tlpLayout.Controls.Add(Me.lblBenchLabel, 0, 0)
        Me.tlpLayout.Controls.Add(Me.pnlCol3, 3, 3)
        Me.tlpLayout.Controls.Add(Me.pnlCol2, 2, 3)
        Me.tlpLayout.Controls.Add(Me.lblNote3, 3, 2)
        Me.tlpLayout.Controls.Add(Me.pnlCol1, 1, 3)
        Me.tlpLayout.Controls.Add(Me.pnlBench1, 1, 0)
        Me.tlpLayout.Controls.Add(Me.lblNote2, 2, 2)
        Me.tlpLayout.Controls.Add(Me.pnlBench2, 2, 0)
        Me.tlpLayout.Controls.Add(Me.pnlBench3, 3, 0)
        Me.tlpLayout.Controls.Add(Me.lblNote1, 1, 2)
        Me.tlpLayout.Controls.Add(Me.pnlBench4, 4, 0)
        Me.tlpLayout.Controls.Add(Me.lblNextLabel, 0, 1)
        Me.tlpLayout.Controls.Add(Me.pnlNext1, 1, 1)
        Me.tlpLayout.Controls.Add(Me.pnlNext2, 2, 1)
        Me.tlpLayout.Controls.Add(Me.pnlNext3, 3, 1)
        Me.tlpLayout.Controls.Add(Me.pnlNext4, 4, 1)
        Me.tlpLayout.Controls.Add(Me.pnlBench5, 5, 0)
        Me.tlpLayout.Controls.Add(Me.pnlBench6, 6, 0)
        Me.tlpLayout.Controls.Add(Me.lblNote5, 5, 2)
        Me.tlpLayout.Controls.Add(Me.lblNote6, 6, 2)
        Me.tlpLayout.Controls.Add(Me.pnlNext6, 6, 1)
        Me.tlpLayout.Controls.Add(Me.pnlCol6, 6, 3)
        Me.tlpLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLayout.Location = New System.Drawing.Point(0, 0)
        Me.tlpLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpLayout.Name = "tlpLayout"
        Me.tlpLayout.RowCount = 4
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLayout.Size = New System.Drawing.Size(1152, 768)
        Me.tlpLayout.TabIndex = 0
        '
        'pnlCol5
        '
        Me.pnlCol5.AllowDrop = True
        Me.pnlCol5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlCol5.Controls.Add(Me.rpPos5_01)
        Me.pnlCol5.Controls.Add(Me.rpPos5_06)
        Me.pnlCol5.Controls.Add(Me.rpPos5_07)
        Me.pnlCol5.Controls.Add(Me.rpPos5_05)
        Me.pnlCol5.Controls.Add(Me.rpPos5_08)
        Me.pnlCol5.Controls.Add(Me.rpPos5_04)
        Me.pnlCol5.Controls.Add(Me.rpPos5_09)
        Me.pnlCol5.Controls.Add(Me.rpPos5_03)
        Me.pnlCol5.Controls.Add(Me.rpPos5_10)
        Me.pnlCol5.Controls.Add(Me.rpPos5_02)
        Me.pnlCol5.Controls.Add(Me.rpPos5_11)
        Me.pnlCol5.Controls.Add(Me.rpPos5_12)
        Me.pnlCol5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCol5.Location = New System.Drawing.Point(811, 154)
        Me.pnlCol5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlCol5.Name = "pnlCol5"
        Me.pnlCol5.Size = New System.Drawing.Size(164, 614)
        Me.pnlCol5.TabIndex = 21
        '
        'rpPos5_01
        '
        Me.rpPos5_01.AllowDrop = True
        Me.rpPos5_01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_01.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_01.GamePercentageOnGround = 0!
        Me.rpPos5_01.Location = New System.Drawing.Point(3, 3)
        Me.rpPos5_01.Name = "rpPos5_01"
        Me.rpPos5_01.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_01.TabIndex = 0
        '
        'rpPos5_06
        '
        Me.rpPos5_06.AllowDrop = True
        Me.rpPos5_06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_06.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_06.GamePercentageOnGround = 0!
        Me.rpPos5_06.Location = New System.Drawing.Point(3, 258)
        Me.rpPos5_06.Name = "rpPos5_06"
        Me.rpPos5_06.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_06.TabIndex = 5
        '
        'rpPos5_07
        '
        Me.rpPos5_07.AllowDrop = True
        Me.rpPos5_07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_07.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_07.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_07.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_07.GamePercentageOnGround = 0!
        Me.rpPos5_07.Location = New System.Drawing.Point(3, 309)
        Me.rpPos5_07.Name = "rpPos5_07"
        Me.rpPos5_07.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_07.TabIndex = 6
        '
        'rpPos5_05
        '
        Me.rpPos5_05.AllowDrop = True
        Me.rpPos5_05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_05.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_05.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_05.GamePercentageOnGround = 0!
        Me.rpPos5_05.Location = New System.Drawing.Point(3, 207)
        Me.rpPos5_05.Name = "rpPos5_05"
        Me.rpPos5_05.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_05.TabIndex = 4
        '
        'rpPos5_08
        '
        Me.rpPos5_08.AllowDrop = True
        Me.rpPos5_08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_08.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_08.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_08.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_08.GamePercentageOnGround = 0!
        Me.rpPos5_08.Location = New System.Drawing.Point(3, 360)
        Me.rpPos5_08.Name = "rpPos5_08"
        Me.rpPos5_08.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_08.TabIndex = 7
        '
        'rpPos5_04
        '
        Me.rpPos5_04.AllowDrop = True
        Me.rpPos5_04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_04.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_04.GamePercentageOnGround = 0!
        Me.rpPos5_04.Location = New System.Drawing.Point(3, 156)
        Me.rpPos5_04.Name = "rpPos5_04"
        Me.rpPos5_04.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_04.TabIndex = 3
        '
        'rpPos5_09
        '
        Me.rpPos5_09.AllowDrop = True
        Me.rpPos5_09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_09.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_09.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_09.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_09.GamePercentageOnGround = 0!
        Me.rpPos5_09.Location = New System.Drawing.Point(3, 411)
        Me.rpPos5_09.Name = "rpPos5_09"
        Me.rpPos5_09.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_09.TabIndex = 8
        '
        'rpPos5_03
        '
        Me.rpPos5_03.AllowDrop = True
        Me.rpPos5_03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_03.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_03.GamePercentageOnGround = 0!
        Me.rpPos5_03.Location = New System.Drawing.Point(3, 105)
        Me.rpPos5_03.Name = "rpPos5_03"
        Me.rpPos5_03.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_03.TabIndex = 2
        '
        'rpPos5_10
        '
        Me.rpPos5_10.AllowDrop = True
        Me.rpPos5_10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_10.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_10.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_10.GamePercentageOnGround = 0!
        Me.rpPos5_10.Location = New System.Drawing.Point(3, 462)
        Me.rpPos5_10.Name = "rpPos5_10"
        Me.rpPos5_10.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_10.TabIndex = 9
        '
        'rpPos5_02
        '
        Me.rpPos5_02.AllowDrop = True
        Me.rpPos5_02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_02.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_02.GamePercentageOnGround = 0!
        Me.rpPos5_02.Location = New System.Drawing.Point(3, 54)
        Me.rpPos5_02.Name = "rpPos5_02"
        Me.rpPos5_02.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_02.TabIndex = 1
        '
        'rpPos5_11
        '
        Me.rpPos5_11.AllowDrop = True
        Me.rpPos5_11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_11.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_11.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_11.GamePercentageOnGround = 0!
        Me.rpPos5_11.Location = New System.Drawing.Point(3, 513)
        Me.rpPos5_11.Name = "rpPos5_11"
        Me.rpPos5_11.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_11.TabIndex = 10
        '
        'rpPos5_12
        '
        Me.rpPos5_12.AllowDrop = True
        Me.rpPos5_12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos5_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_12.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_12.GamePercentageOnGround = 0!
        Me.rpPos5_12.Location = New System.Drawing.Point(3, 564)
        Me.rpPos5_12.Name = "rpPos5_12"
        Me.rpPos5_12.Size = New System.Drawing.Size(158, 45)
        Me.rpPos5_12.TabIndex = 11
        '
        'pnlNext5
        '
        Me.pnlNext5.AllowDrop = True
        Me.pnlNext5.BackColor = System.Drawing.Color.Yellow
        Me.pnlNext5.Controls.Add(Me.rpNext5)
        Me.pnlNext5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNext5.Location = New System.Drawing.Point(811, 51)
        Me.pnlNext5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlNext5.Name = "pnlNext5"
        Me.pnlNext5.Size = New System.Drawing.Size(164, 51)
        Me.pnlNext5.TabIndex = 27
        '
        'rpNext5
        '
        Me.rpNext5.AllowDrop = True
        Me.rpNext5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpNext5.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpNext5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext5.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext5.GamePercentageOnGround = 0!
        Me.rpNext5.Location = New System.Drawing.Point(3, 3)
        Me.rpNext5.Name = "rpNext5"
        Me.rpNext5.Size = New System.Drawing.Size(158, 45)
        Me.rpNext5.TabIndex = 0
        '
        'pnlNextFill
        '
        Me.pnlNextFill.BackColor = System.Drawing.Color.Yellow
        Me.pnlNextFill.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNextFill.Location = New System.Drawing.Point(3, 102)
        Me.pnlNextFill.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlNextFill.Name = "pnlNextFill"
        Me.pnlNextFill.Size = New System.Drawing.Size(122, 52)
        Me.pnlNextFill.TabIndex = 11
        '
        'lblBenchLabel
        '
        Me.lblBenchLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBenchLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBenchLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBenchLabel.Location = New System.Drawing.Point(3, 0)
        Me.lblBenchLabel.Name = "lblBenchLabel"
        Me.lblBenchLabel.Size = New System.Drawing.Size(122, 51)
        Me.lblBenchLabel.TabIndex = 1
        Me.lblBenchLabel.Text = "Bench"
        Me.lblBenchLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBench1
        '
        Me.pnlBench1.AllowDrop = True
        Me.pnlBench1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlBench1.Controls.Add(Me.rpBench1)
        Me.pnlBench1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBench1.Location = New System.Drawing.Point(131, 0)
        Me.pnlBench1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlBench1.Name = "pnlBench1"
        Me.pnlBench1.Size = New System.Drawing.Size(164, 51)
        Me.pnlBench1.TabIndex = 2
        '
        'pnlBench2
        '
        Me.pnlBench2.AllowDrop = True
        Me.pnlBench2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlBench2.Controls.Add(Me.rpBench2)
        Me.pnlBench2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBench2.Location = New System.Drawing.Point(301, 0)
        Me.pnlBench2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlBench2.Name = "pnlBench2"
        Me.pnlBench2.Size = New System.Drawing.Size(164, 51)
        Me.pnlBench2.TabIndex = 3
        '
        'pnlBench3
        '
        Me.pnlBench3.AllowDrop = True
        Me.pnlBench3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlBench3.Controls.Add(Me.rpBench3)
        Me.pnlBench3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBench3.Location = New System.Drawing.Point(471, 0)
        Me.pnlBench3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlBench3.Name = "pnlBench3"
        Me.pnlBench3.Size = New System.Drawing.Size(164, 51)
        Me.pnlBench3.TabIndex = 4
        '
        'pnlBench4
        '
        Me.pnlBench4.AllowDrop = True
        Me.pnlBench4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlBench4.Controls.Add(Me.rpBench4)
        Me.pnlBench4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBench4.Location = New System.Drawing.Point(641, 0)
        Me.pnlBench4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlBench4.Name = "pnlBench4"
        Me.pnlBench4.Size = New System.Drawing.Size(164, 51)
        Me.pnlBench4.TabIndex = 5
        '
        'lblNextLabel
        '
        Me.lblNextLabel.BackColor = System.Drawing.Color.Yellow
        Me.lblNextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextLabel.ForeColor = System.Drawing.Color.Black
        Me.lblNextLabel.Location = New System.Drawing.Point(3, 51)
        Me.lblNextLabel.Name = "lblNextLabel"
        Me.lblNextLabel.Size = New System.Drawing.Size(122, 51)
        Me.lblNextLabel.TabIndex = 6
        Me.lblNextLabel.Text = "Next"
        Me.lblNextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlNext1
        '
        Me.pnlNext1.AllowDrop = True
        Me.pnlNext1.BackColor = System.Drawing.Color.Yellow
        Me.pnlNext1.Controls.Add(Me.rpNext1)
        Me.pnlNext1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNext1.Location = New System.Drawing.Point(131, 51)
        Me.pnlNext1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlNext1.Name = "pnlNext1"
        Me.pnlNext1.Size = New System.Drawing.Size(164, 51)
        Me.pnlNext1.TabIndex = 7
        '
        'pnlNext2
        '
        Me.pnlNext2.AllowDrop = True
        Me.pnlNext2.BackColor = System.Drawing.Color.Yellow
        Me.pnlNext2.Controls.Add(Me.rpNext2)
        Me.pnlNext2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNext2.Location = New System.Drawing.Point(301, 51)
        Me.pnlNext2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlNext2.Name = "pnlNext2"
        Me.pnlNext2.Size = New System.Drawing.Size(164, 51)
        Me.pnlNext2.TabIndex = 8
        '
        'pnlNext3
        '
        Me.pnlNext3.AllowDrop = True
        Me.pnlNext3.BackColor = System.Drawing.Color.Yellow
        Me.pnlNext3.Controls.Add(Me.rpNext3)
        Me.pnlNext3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNext3.Location = New System.Drawing.Point(471, 51)
        Me.pnlNext3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlNext3.Name = "pnlNext3"
        Me.pnlNext3.Size = New System.Drawing.Size(164, 51)
        Me.pnlNext3.TabIndex = 9
        '
        'pnlNext4
        '
        Me.pnlNext4.AllowDrop = True
        Me.pnlNext4.BackColor = System.Drawing.Color.Yellow
        Me.pnlNext4.Controls.Add(Me.rpNext4)
        Me.pnlNext4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNext4.Location = New System.Drawing.Point(641, 51)
        Me.pnlNext4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlNext4.Name = "pnlNext4"
        Me.pnlNext4.Size = New System.Drawing.Size(164, 51)
        Me.pnlNext4.TabIndex = 10
        '
        'pnlBench5
        '
        Me.pnlBench5.AllowDrop = True
        Me.pnlBench5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlBench5.Controls.Add(Me.rpBench5)
        Me.pnlBench5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBench5.Location = New System.Drawing.Point(811, 0)
        Me.pnlBench5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlBench5.Name = "pnlBench5"
        Me.pnlBench5.Size = New System.Drawing.Size(164, 51)
        Me.pnlBench5.TabIndex = 22
        '
        'rpBench5
        '
        Me.rpBench5.AllowDrop = True
        Me.rpBench5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpBench5.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpBench5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench5.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench5.GamePercentageOnGround = 0!
        Me.rpBench5.Location = New System.Drawing.Point(3, 3)
        Me.rpBench5.Name = "rpBench5"
        Me.rpBench5.Size = New System.Drawing.Size(158, 45)
        Me.rpBench5.TabIndex = 0
        '
        'pnlBench6
        '
        Me.pnlBench6.AllowDrop = True
        Me.pnlBench6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlBench6.Controls.Add(Me.rpBench6)
        Me.pnlBench6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBench6.Location = New System.Drawing.Point(981, 0)
        Me.pnlBench6.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlBench6.Name = "pnlBench6"
        Me.pnlBench6.Size = New System.Drawing.Size(168, 51)
        Me.pnlBench6.TabIndex = 24
        '
        'rpBench6
        '
        Me.rpBench6.AllowDrop = True
        Me.rpBench6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpBench6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpBench6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench6.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench6.GamePercentageOnGround = 0!
        Me.rpBench6.Location = New System.Drawing.Point(3, 3)
        Me.rpBench6.Name = "rpBench6"
        Me.rpBench6.Size = New System.Drawing.Size(162, 45)
        Me.rpBench6.TabIndex = 0
        '
        'lblNote5
        '
        Me.lblNote5.AllowDrop = True
        Me.lblNote5.BackColor = System.Drawing.Color.Yellow
        Me.lblNote5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote5.ForeColor = System.Drawing.Color.Black
        Me.lblNote5.Location = New System.Drawing.Point(811, 102)
        Me.lblNote5.Name = "lblNote5"
        Me.lblNote5.Size = New System.Drawing.Size(164, 52)
        Me.lblNote5.TabIndex = 25
        Me.lblNote5.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote6
        '
        Me.lblNote6.AllowDrop = True
        Me.lblNote6.BackColor = System.Drawing.Color.Yellow
        Me.lblNote6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote6.ForeColor = System.Drawing.Color.Black
        Me.lblNote6.Location = New System.Drawing.Point(981, 102)
        Me.lblNote6.Name = "lblNote6"
        Me.lblNote6.Size = New System.Drawing.Size(168, 52)
        Me.lblNote6.TabIndex = 26
        Me.lblNote6.Text = "This is a really long comment, spanning multiple lines."
        '
        'pnlNext6
        '
        Me.pnlNext6.AllowDrop = True
        Me.pnlNext6.BackColor = System.Drawing.Color.Yellow
        Me.pnlNext6.Controls.Add(Me.rpNext6)
        Me.pnlNext6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNext6.Location = New System.Drawing.Point(981, 51)
        Me.pnlNext6.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlNext6.Name = "pnlNext6"
        Me.pnlNext6.Size = New System.Drawing.Size(168, 51)
        Me.pnlNext6.TabIndex = 28
        '
        'rpNext6
        '
        Me.rpNext6.AllowDrop = True
        Me.rpNext6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpNext6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpNext6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext6.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext6.GamePercentageOnGround = 0!
        Me.rpNext6.Location = New System.Drawing.Point(3, 3)
        Me.rpNext6.Name = "rpNext6"
        Me.rpNext6.Size = New System.Drawing.Size(162, 45)
        Me.rpNext6.TabIndex = 0
        '
        'pnlCol6
        '
        Me.pnlCol6.AllowDrop = True
        Me.pnlCol6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlCol6.Controls.Add(Me.rpPos6_01)
        Me.pnlCol6.Controls.Add(Me.rpPos6_06)
        Me.pnlCol6.Controls.Add(Me.rpPos6_07)
        Me.pnlCol6.Controls.Add(Me.rpPos6_05)
        Me.pnlCol6.Controls.Add(Me.rpPos6_08)
        Me.pnlCol6.Controls.Add(Me.rpPos6_04)
        Me.pnlCol6.Controls.Add(Me.rpPos6_09)
        Me.pnlCol6.Controls.Add(Me.rpPos6_03)
        Me.pnlCol6.Controls.Add(Me.rpPos6_10)
        Me.pnlCol6.Controls.Add(Me.rpPos6_02)
        Me.pnlCol6.Controls.Add(Me.rpPos6_11)
        Me.pnlCol6.Controls.Add(Me.rpPos6_12)
        Me.pnlCol6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCol6.Location = New System.Drawing.Point(981, 154)
        Me.pnlCol6.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlCol6.Name = "pnlCol6"
        Me.pnlCol6.Size = New System.Drawing.Size(168, 614)
        Me.pnlCol6.TabIndex = 29
        '
        'rpPos6_01
        '
        Me.rpPos6_01.AllowDrop = True
        Me.rpPos6_01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_01.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_01.GamePercentageOnGround = 0!
        Me.rpPos6_01.Location = New System.Drawing.Point(3, 3)
        Me.rpPos6_01.Name = "rpPos6_01"
        Me.rpPos6_01.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_01.TabIndex = 0
        '
        'rpPos6_06
        '
        Me.rpPos6_06.AllowDrop = True
        Me.rpPos6_06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_06.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_06.GamePercentageOnGround = 0!
        Me.rpPos6_06.Location = New System.Drawing.Point(3, 258)
        Me.rpPos6_06.Name = "rpPos6_06"
        Me.rpPos6_06.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_06.TabIndex = 5
        '
        'rpPos6_07
        '
        Me.rpPos6_07.AllowDrop = True
        Me.rpPos6_07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_07.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_07.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_07.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_07.GamePercentageOnGround = 0!
        Me.rpPos6_07.Location = New System.Drawing.Point(3, 309)
        Me.rpPos6_07.Name = "rpPos6_07"
        Me.rpPos6_07.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_07.TabIndex = 6
        '
        'rpPos6_05
        '
        Me.rpPos6_05.AllowDrop = True
        Me.rpPos6_05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_05.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_05.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_05.GamePercentageOnGround = 0!
        Me.rpPos6_05.Location = New System.Drawing.Point(3, 207)
        Me.rpPos6_05.Name = "rpPos6_05"
        Me.rpPos6_05.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_05.TabIndex = 4
        '
        'rpPos6_08
        '
        Me.rpPos6_08.AllowDrop = True
        Me.rpPos6_08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_08.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_08.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_08.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_08.GamePercentageOnGround = 0!
        Me.rpPos6_08.Location = New System.Drawing.Point(3, 360)
        Me.rpPos6_08.Name = "rpPos6_08"
        Me.rpPos6_08.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_08.TabIndex = 7
        '
        'rpPos6_04
        '
        Me.rpPos6_04.AllowDrop = True
        Me.rpPos6_04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_04.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_04.GamePercentageOnGround = 0!
        Me.rpPos6_04.Location = New System.Drawing.Point(3, 156)
        Me.rpPos6_04.Name = "rpPos6_04"
        Me.rpPos6_04.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_04.TabIndex = 3
        '
        'rpPos6_09
        '
        Me.rpPos6_09.AllowDrop = True
        Me.rpPos6_09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_09.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_09.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_09.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_09.GamePercentageOnGround = 0!
        Me.rpPos6_09.Location = New System.Drawing.Point(3, 411)
        Me.rpPos6_09.Name = "rpPos6_09"
        Me.rpPos6_09.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_09.TabIndex = 8
        '
        'rpPos6_03
        '
        Me.rpPos6_03.AllowDrop = True
        Me.rpPos6_03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_03.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_03.GamePercentageOnGround = 0!
        Me.rpPos6_03.Location = New System.Drawing.Point(3, 105)
        Me.rpPos6_03.Name = "rpPos6_03"
        Me.rpPos6_03.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_03.TabIndex = 2
        '
        'rpPos6_10
        '
        Me.rpPos6_10.AllowDrop = True
        Me.rpPos6_10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_10.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_10.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_10.GamePercentageOnGround = 0!
        Me.rpPos6_10.Location = New System.Drawing.Point(3, 462)
        Me.rpPos6_10.Name = "rpPos6_10"
        Me.rpPos6_10.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_10.TabIndex = 9
        '
        'rpPos6_02
        '
        Me.rpPos6_02.AllowDrop = True
        Me.rpPos6_02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_02.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_02.GamePercentageOnGround = 0!
        Me.rpPos6_02.Location = New System.Drawing.Point(3, 54)
        Me.rpPos6_02.Name = "rpPos6_02"
        Me.rpPos6_02.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_02.TabIndex = 1
        '
        'rpPos6_11
        '
        Me.rpPos6_11.AllowDrop = True
        Me.rpPos6_11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_11.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_11.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_11.GamePercentageOnGround = 0!
        Me.rpPos6_11.Location = New System.Drawing.Point(3, 513)
        Me.rpPos6_11.Name = "rpPos6_11"
        Me.rpPos6_11.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_11.TabIndex = 10
        '
        'rpPos6_12
        '
        Me.rpPos6_12.AllowDrop = True
        Me.rpPos6_12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rpPos6_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_12.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_12.GamePercentageOnGround = 0!
        Me.rpPos6_12.Location = New System.Drawing.Point(3, 564)
        Me.rpPos6_12.Name = "rpPos6_12"
        Me.rpPos6_12.Size = New System.Drawing.Size(162, 45)
        Me.rpPos6_12.TabIndex = 11
        '
        'ebPlayers
        '
        Me.ebPlayers.AllowDrop = True
        appearance26.BackColor = System.Drawing.Color.Gray
        appearance26.BackColor2 = System.Drawing.Color.Gray
        appearance26.ForeColor = System.Drawing.Color.White
        appearance26.ForeColorDisabled = System.Drawing.Color.Silver
        Me.ebPlayers.Appearance = appearance26
        Me.ebPlayers.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ebPlayers.Dock = System.Windows.Forms.DockStyle.Fill
        UltraExplorerBarGroup5.Key = "Players"
        appearance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        UltraExplorerBarGroup5.Settings.AppearancesLarge.Appearance = appearance5
        UltraExplorerBarGroup5.Text = "Players"
        Me.ebPlayers.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup5})
        Me.ebPlayers.GroupSettings.HeaderButtonStyle = CType(13, Infragistics.Win.UIElementButtonStyle)
        Me.ebPlayers.GroupSettings.Style = CType(4, Infragistics.Win.UltraWinExplorerBar.GroupStyle)
        appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        appearance1.BackColor2 = System.Drawing.Color.Gray
        appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.ebPlayers.ItemSettings.AppearancesLarge.ActiveAppearance = appearance1
        appearance31.Image = My.Resources.Resources.WCE_Icon_32
        Me.ebPlayers.ItemSettings.AppearancesLarge.Appearance = appearance31
        Me.ebPlayers.Location = New System.Drawing.Point(0, 50)
        Me.ebPlayers.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ebPlayers.Name = "ebPlayers"
        Me.ebPlayers.Size = New System.Drawing.Size(186, 718)
        Me.ebPlayers.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.ExplorerBar
        Me.ebPlayers.TabIndex = 0
        '
        'cmbCopyTo
        '
        Me.cmbCopyTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCopyTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCopyTo.FormattingEnabled = True
        Me.cmbCopyTo.Items.AddRange(New Object() {"Operations...", "Copy to Q1", "Copy to Q2", "Copy to Q3", "Copy to Q4", "Clear this quarter", "Clear entire game"})
        Me.cmbCopyTo.Location = New System.Drawing.Point(3, 3)
        Me.cmbCopyTo.Name = "cmbCopyTo"
        Me.cmbCopyTo.Size = New System.Drawing.Size(183, 21)
        Me.cmbCopyTo.TabIndex = 21
        '
        'scContainer
        '
        Me.scContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scContainer.Location = New System.Drawing.Point(0, 0)
        Me.scContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.scContainer.Name = "scContainer"
        '
        'scContainer.Panel1
        '
        Me.scContainer.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'scContainer.Panel2
        '
        Me.scContainer.Panel2.Controls.Add(Me.tlpLayout)
        Me.scContainer.Size = New System.Drawing.Size(1345, 768)
        Me.scContainer.SplitterDistance = 189
        Me.scContainer.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ebPlayers, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbCopyTo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCurrQuarter, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(189, 768)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblCurrQuarter
        '
        Me.lblCurrQuarter.AutoSize = True
        Me.lblCurrQuarter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrQuarter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrQuarter.Location = New System.Drawing.Point(3, 25)
        Me.lblCurrQuarter.Name = "lblCurrQuarter"
        Me.lblCurrQuarter.Size = New System.Drawing.Size(183, 25)
        Me.lblCurrQuarter.TabIndex = 22
        Me.lblCurrQuarter.Text = "Switch to Quarter 1"
        Me.lblCurrQuarter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRotations
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1345, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.scContainer)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRotations"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Rotations"
        Me.pnlLabels.ResumeLayout(False)
        Me.pnlCol4.ResumeLayout(False)
        Me.pnlCol2.ResumeLayout(False)
        Me.pnlCol3.ResumeLayout(False)
        Me.pnlCol1.ResumeLayout(False)
        Me.tlpLayout.ResumeLayout(False)
        Me.pnlCol5.ResumeLayout(False)
        Me.pnlNext5.ResumeLayout(False)
        Me.pnlBench1.ResumeLayout(False)
        Me.pnlBench2.ResumeLayout(False)
        Me.pnlBench3.ResumeLayout(False)
        Me.pnlBench4.ResumeLayout(False)
        Me.pnlNext1.ResumeLayout(False)
        Me.pnlNext2.ResumeLayout(False)
        Me.pnlNext3.ResumeLayout(False)
        Me.pnlNext4.ResumeLayout(False)
        Me.pnlBench5.ResumeLayout(False)
        Me.pnlBench6.ResumeLayout(False)
        Me.pnlNext6.ResumeLayout(False)
        Me.pnlCol6.ResumeLayout(False)
        CType(Me.ebPlayers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scContainer.Panel1.ResumeLayout(False)
        Me.scContainer.Panel2.ResumeLayout(False)
        CType(Me.scContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scContainer.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
