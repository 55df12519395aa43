Partial Class frmRotationsBench
    Inherits clsScreenSuperClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblNote4 = New System.Windows.Forms.Label
        Me.lblNote3 = New System.Windows.Forms.Label
        Me.lblNote2 = New System.Windows.Forms.Label
        Me.lblNote1 = New System.Windows.Forms.Label
        Me.lblRowLabel1 = New System.Windows.Forms.Label
        Me.lblRowLabel2 = New System.Windows.Forms.Label
        Me.lblRowLabel3 = New System.Windows.Forms.Label
        Me.lblRowLabel4 = New System.Windows.Forms.Label
        Me.lblRowLabel5 = New System.Windows.Forms.Label
        Me.lblRowLabel6 = New System.Windows.Forms.Label
        Me.rpPos4_01 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos4_06 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos4_05 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos4_04 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos4_03 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos4_02 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos2_01 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos2_06 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos2_05 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos2_04 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos2_03 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos2_02 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos3_01 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos3_06 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos3_05 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos3_04 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos3_03 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos3_02 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos1_01 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos1_06 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos1_05 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos1_04 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos1_03 = New GameDay.ucRotationsBenchPlayer
        Me.rpPos1_02 = New GameDay.ucRotationsBenchPlayer
        Me.cmsMasterMode = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTakeControl = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRelinquishMaster = New System.Windows.Forms.ToolStripMenuItem
        Me.timUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.rpNext1 = New GameDay.ucRotationsBenchPlayer
        Me.rpNext2 = New GameDay.ucRotationsBenchPlayer
        Me.rpNext3 = New GameDay.ucRotationsBenchPlayer
        Me.rpNext4 = New GameDay.ucRotationsBenchPlayer
        Me.rpBench4 = New GameDay.ucRotationsBenchPlayer
        Me.rpBench1 = New GameDay.ucRotationsBenchPlayer
        Me.rpBench3 = New GameDay.ucRotationsBenchPlayer
        Me.rpBench2 = New GameDay.ucRotationsBenchPlayer
        Me.lblBenchLabel = New System.Windows.Forms.Label
        Me.lblNextLabel = New System.Windows.Forms.Label
        Me.tlpLayout = New System.Windows.Forms.TableLayoutPanel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel31 = New System.Windows.Forms.Panel
        Me.Panel32 = New System.Windows.Forms.Panel
        Me.Panel26 = New System.Windows.Forms.Panel
        Me.Panel27 = New System.Windows.Forms.Panel
        Me.Panel28 = New System.Windows.Forms.Panel
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.Panel30 = New System.Windows.Forms.Panel
        Me.Panel21 = New System.Windows.Forms.Panel
        Me.Panel22 = New System.Windows.Forms.Panel
        Me.Panel23 = New System.Windows.Forms.Panel
        Me.Panel24 = New System.Windows.Forms.Panel
        Me.Panel25 = New System.Windows.Forms.Panel
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblNext2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.timInitialize = New System.Windows.Forms.Timer(Me.components)
        Me.Panel33 = New System.Windows.Forms.Panel
        Me.rpBench5 = New GameDay.ucRotationsBenchPlayer
        Me.Panel34 = New System.Windows.Forms.Panel
        Me.rpBench6 = New GameDay.ucRotationsBenchPlayer
        Me.Panel35 = New System.Windows.Forms.Panel
        Me.rpNext5 = New GameDay.ucRotationsBenchPlayer
        Me.Panel36 = New System.Windows.Forms.Panel
        Me.rpNext6 = New GameDay.ucRotationsBenchPlayer
        Me.lblNote5 = New System.Windows.Forms.Label
        Me.lblNote6 = New System.Windows.Forms.Label
        Me.Panel37 = New System.Windows.Forms.Panel
        Me.rpPos5_01 = New GameDay.ucRotationsBenchPlayer
        Me.Panel38 = New System.Windows.Forms.Panel
        Me.rpPos6_01 = New GameDay.ucRotationsBenchPlayer
        Me.Panel39 = New System.Windows.Forms.Panel
        Me.rpPos5_02 = New GameDay.ucRotationsBenchPlayer
        Me.Panel40 = New System.Windows.Forms.Panel
        Me.rpPos6_02 = New GameDay.ucRotationsBenchPlayer
        Me.Panel41 = New System.Windows.Forms.Panel
        Me.rpPos5_03 = New GameDay.ucRotationsBenchPlayer
        Me.Panel42 = New System.Windows.Forms.Panel
        Me.rpPos6_03 = New GameDay.ucRotationsBenchPlayer
        Me.Panel43 = New System.Windows.Forms.Panel
        Me.rpPos5_04 = New GameDay.ucRotationsBenchPlayer
        Me.Panel44 = New System.Windows.Forms.Panel
        Me.rpPos6_04 = New GameDay.ucRotationsBenchPlayer
        Me.Panel45 = New System.Windows.Forms.Panel
        Me.rpPos5_05 = New GameDay.ucRotationsBenchPlayer
        Me.Panel46 = New System.Windows.Forms.Panel
        Me.rpPos6_05 = New GameDay.ucRotationsBenchPlayer
        Me.Panel47 = New System.Windows.Forms.Panel
        Me.rpPos5_06 = New GameDay.ucRotationsBenchPlayer
        Me.Panel48 = New System.Windows.Forms.Panel
        Me.rpPos6_06 = New GameDay.ucRotationsBenchPlayer
        Me.cmsMasterMode.SuspendLayout()
        Me.tlpLayout.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel40.SuspendLayout()
        Me.Panel41.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.Panel43.SuspendLayout()
        Me.Panel44.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.Panel46.SuspendLayout()
        Me.Panel47.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNote4
        '
        Me.lblNote4.AllowDrop = True
        Me.lblNote4.BackColor = System.Drawing.Color.Yellow
        Me.lblNote4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote4.ForeColor = System.Drawing.Color.Black
        Me.lblNote4.Location = New System.Drawing.Point(677, 150)
        Me.lblNote4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNote4.Name = "lblNote4"
        Me.lblNote4.Size = New System.Drawing.Size(175, 75)
        Me.lblNote4.TabIndex = 96
        Me.lblNote4.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote3
        '
        Me.lblNote3.AllowDrop = True
        Me.lblNote3.BackColor = System.Drawing.Color.Yellow
        Me.lblNote3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote3.ForeColor = System.Drawing.Color.Black
        Me.lblNote3.Location = New System.Drawing.Point(496, 150)
        Me.lblNote3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNote3.Name = "lblNote3"
        Me.lblNote3.Size = New System.Drawing.Size(175, 75)
        Me.lblNote3.TabIndex = 94
        Me.lblNote3.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote2
        '
        Me.lblNote2.AllowDrop = True
        Me.lblNote2.BackColor = System.Drawing.Color.Yellow
        Me.lblNote2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote2.ForeColor = System.Drawing.Color.Black
        Me.lblNote2.Location = New System.Drawing.Point(315, 150)
        Me.lblNote2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.Size = New System.Drawing.Size(175, 75)
        Me.lblNote2.TabIndex = 92
        Me.lblNote2.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote1
        '
        Me.lblNote1.AllowDrop = True
        Me.lblNote1.BackColor = System.Drawing.Color.Yellow
        Me.lblNote1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote1.ForeColor = System.Drawing.Color.Black
        Me.lblNote1.Location = New System.Drawing.Point(134, 150)
        Me.lblNote1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.Size = New System.Drawing.Size(175, 75)
        Me.lblNote1.TabIndex = 0
        Me.lblNote1.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblRowLabel1
        '
        Me.lblRowLabel1.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRowLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel1.Location = New System.Drawing.Point(3, 228)
        Me.lblRowLabel1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel1.Name = "lblRowLabel1"
        Me.lblRowLabel1.Size = New System.Drawing.Size(122, 69)
        Me.lblRowLabel1.TabIndex = 91
        Me.lblRowLabel1.Text = "2"
        Me.lblRowLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel2
        '
        Me.lblRowLabel2.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRowLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel2.Location = New System.Drawing.Point(3, 303)
        Me.lblRowLabel2.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel2.Name = "lblRowLabel2"
        Me.lblRowLabel2.Size = New System.Drawing.Size(122, 69)
        Me.lblRowLabel2.TabIndex = 188
        Me.lblRowLabel2.Text = "4"
        Me.lblRowLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel3
        '
        Me.lblRowLabel3.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRowLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel3.Location = New System.Drawing.Point(3, 378)
        Me.lblRowLabel3.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel3.Name = "lblRowLabel3"
        Me.lblRowLabel3.Size = New System.Drawing.Size(122, 69)
        Me.lblRowLabel3.TabIndex = 189
        Me.lblRowLabel3.Text = "6"
        Me.lblRowLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel4
        '
        Me.lblRowLabel4.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRowLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel4.Location = New System.Drawing.Point(3, 453)
        Me.lblRowLabel4.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel4.Name = "lblRowLabel4"
        Me.lblRowLabel4.Size = New System.Drawing.Size(122, 69)
        Me.lblRowLabel4.TabIndex = 190
        Me.lblRowLabel4.Text = "8"
        Me.lblRowLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel5
        '
        Me.lblRowLabel5.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRowLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel5.Location = New System.Drawing.Point(3, 528)
        Me.lblRowLabel5.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel5.Name = "lblRowLabel5"
        Me.lblRowLabel5.Size = New System.Drawing.Size(122, 69)
        Me.lblRowLabel5.TabIndex = 191
        Me.lblRowLabel5.Text = "10"
        Me.lblRowLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowLabel6
        '
        Me.lblRowLabel6.BackColor = System.Drawing.Color.Transparent
        Me.lblRowLabel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRowLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowLabel6.Location = New System.Drawing.Point(3, 603)
        Me.lblRowLabel6.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRowLabel6.Name = "lblRowLabel6"
        Me.lblRowLabel6.Size = New System.Drawing.Size(122, 76)
        Me.lblRowLabel6.TabIndex = 192
        Me.lblRowLabel6.Text = "12"
        Me.lblRowLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rpPos4_01
        '
        Me.rpPos4_01.AllowDrop = True
        Me.rpPos4_01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_01.BackColor = System.Drawing.Color.Gray
        Me.rpPos4_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos4_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_01.JerseyNumber = 0
        Me.rpPos4_01.Location = New System.Drawing.Point(5, 5)
        Me.rpPos4_01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos4_01.Name = "rpPos4_01"
        Me.rpPos4_01.Size = New System.Drawing.Size(165, 65)
        Me.rpPos4_01.TabIndex = 106
        '
        'rpPos4_06
        '
        Me.rpPos4_06.AllowDrop = True
        Me.rpPos4_06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_06.BackColor = System.Drawing.Color.Gray
        Me.rpPos4_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos4_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_06.JerseyNumber = 0
        Me.rpPos4_06.Location = New System.Drawing.Point(5, 5)
        Me.rpPos4_06.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos4_06.Name = "rpPos4_06"
        Me.rpPos4_06.Size = New System.Drawing.Size(165, 72)
        Me.rpPos4_06.TabIndex = 141
        '
        'rpPos4_05
        '
        Me.rpPos4_05.AllowDrop = True
        Me.rpPos4_05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_05.BackColor = System.Drawing.Color.Gray
        Me.rpPos4_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos4_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_05.JerseyNumber = 0
        Me.rpPos4_05.Location = New System.Drawing.Point(5, 5)
        Me.rpPos4_05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos4_05.Name = "rpPos4_05"
        Me.rpPos4_05.Size = New System.Drawing.Size(165, 65)
        Me.rpPos4_05.TabIndex = 134
        '
        'rpPos4_04
        '
        Me.rpPos4_04.AllowDrop = True
        Me.rpPos4_04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_04.BackColor = System.Drawing.Color.Gray
        Me.rpPos4_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos4_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_04.JerseyNumber = 0
        Me.rpPos4_04.Location = New System.Drawing.Point(5, 5)
        Me.rpPos4_04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos4_04.Name = "rpPos4_04"
        Me.rpPos4_04.Size = New System.Drawing.Size(165, 65)
        Me.rpPos4_04.TabIndex = 127
        '
        'rpPos4_03
        '
        Me.rpPos4_03.AllowDrop = True
        Me.rpPos4_03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_03.BackColor = System.Drawing.Color.Gray
        Me.rpPos4_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos4_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_03.JerseyNumber = 0
        Me.rpPos4_03.Location = New System.Drawing.Point(5, 5)
        Me.rpPos4_03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos4_03.Name = "rpPos4_03"
        Me.rpPos4_03.Size = New System.Drawing.Size(165, 65)
        Me.rpPos4_03.TabIndex = 120
        '
        'rpPos4_02
        '
        Me.rpPos4_02.AllowDrop = True
        Me.rpPos4_02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos4_02.BackColor = System.Drawing.Color.Gray
        Me.rpPos4_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos4_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos4_02.JerseyNumber = 0
        Me.rpPos4_02.Location = New System.Drawing.Point(5, 5)
        Me.rpPos4_02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos4_02.Name = "rpPos4_02"
        Me.rpPos4_02.Size = New System.Drawing.Size(165, 65)
        Me.rpPos4_02.TabIndex = 113
        '
        'rpPos2_01
        '
        Me.rpPos2_01.AllowDrop = True
        Me.rpPos2_01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_01.BackColor = System.Drawing.Color.Gray
        Me.rpPos2_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos2_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_01.JerseyNumber = 0
        Me.rpPos2_01.Location = New System.Drawing.Point(5, 5)
        Me.rpPos2_01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos2_01.Name = "rpPos2_01"
        Me.rpPos2_01.Size = New System.Drawing.Size(165, 65)
        Me.rpPos2_01.TabIndex = 104
        '
        'rpPos2_06
        '
        Me.rpPos2_06.AllowDrop = True
        Me.rpPos2_06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_06.BackColor = System.Drawing.Color.Gray
        Me.rpPos2_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos2_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_06.JerseyNumber = 0
        Me.rpPos2_06.Location = New System.Drawing.Point(5, 5)
        Me.rpPos2_06.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos2_06.Name = "rpPos2_06"
        Me.rpPos2_06.Size = New System.Drawing.Size(165, 72)
        Me.rpPos2_06.TabIndex = 139
        '
        'rpPos2_05
        '
        Me.rpPos2_05.AllowDrop = True
        Me.rpPos2_05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_05.BackColor = System.Drawing.Color.Gray
        Me.rpPos2_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos2_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_05.JerseyNumber = 0
        Me.rpPos2_05.Location = New System.Drawing.Point(5, 5)
        Me.rpPos2_05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos2_05.Name = "rpPos2_05"
        Me.rpPos2_05.Size = New System.Drawing.Size(165, 65)
        Me.rpPos2_05.TabIndex = 132
        '
        'rpPos2_04
        '
        Me.rpPos2_04.AllowDrop = True
        Me.rpPos2_04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_04.BackColor = System.Drawing.Color.Gray
        Me.rpPos2_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos2_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_04.JerseyNumber = 0
        Me.rpPos2_04.Location = New System.Drawing.Point(5, 5)
        Me.rpPos2_04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos2_04.Name = "rpPos2_04"
        Me.rpPos2_04.Size = New System.Drawing.Size(165, 65)
        Me.rpPos2_04.TabIndex = 125
        '
        'rpPos2_03
        '
        Me.rpPos2_03.AllowDrop = True
        Me.rpPos2_03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_03.BackColor = System.Drawing.Color.Gray
        Me.rpPos2_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos2_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_03.JerseyNumber = 0
        Me.rpPos2_03.Location = New System.Drawing.Point(5, 5)
        Me.rpPos2_03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos2_03.Name = "rpPos2_03"
        Me.rpPos2_03.Size = New System.Drawing.Size(165, 65)
        Me.rpPos2_03.TabIndex = 118
        '
        'rpPos2_02
        '
        Me.rpPos2_02.AllowDrop = True
        Me.rpPos2_02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos2_02.BackColor = System.Drawing.Color.Gray
        Me.rpPos2_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos2_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos2_02.JerseyNumber = 0
        Me.rpPos2_02.Location = New System.Drawing.Point(5, 5)
        Me.rpPos2_02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos2_02.Name = "rpPos2_02"
        Me.rpPos2_02.Size = New System.Drawing.Size(165, 65)
        Me.rpPos2_02.TabIndex = 111
        '
        'rpPos3_01
        '
        Me.rpPos3_01.AllowDrop = True
        Me.rpPos3_01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_01.BackColor = System.Drawing.Color.Gray
        Me.rpPos3_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos3_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_01.JerseyNumber = 0
        Me.rpPos3_01.Location = New System.Drawing.Point(4, 5)
        Me.rpPos3_01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos3_01.Name = "rpPos3_01"
        Me.rpPos3_01.Size = New System.Drawing.Size(166, 65)
        Me.rpPos3_01.TabIndex = 105
        '
        'rpPos3_06
        '
        Me.rpPos3_06.AllowDrop = True
        Me.rpPos3_06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_06.BackColor = System.Drawing.Color.Gray
        Me.rpPos3_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos3_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_06.JerseyNumber = 0
        Me.rpPos3_06.Location = New System.Drawing.Point(5, 5)
        Me.rpPos3_06.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos3_06.Name = "rpPos3_06"
        Me.rpPos3_06.Size = New System.Drawing.Size(165, 72)
        Me.rpPos3_06.TabIndex = 140
        '
        'rpPos3_05
        '
        Me.rpPos3_05.AllowDrop = True
        Me.rpPos3_05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_05.BackColor = System.Drawing.Color.Gray
        Me.rpPos3_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos3_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_05.JerseyNumber = 0
        Me.rpPos3_05.Location = New System.Drawing.Point(5, 5)
        Me.rpPos3_05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos3_05.Name = "rpPos3_05"
        Me.rpPos3_05.Size = New System.Drawing.Size(165, 65)
        Me.rpPos3_05.TabIndex = 133
        '
        'rpPos3_04
        '
        Me.rpPos3_04.AllowDrop = True
        Me.rpPos3_04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_04.BackColor = System.Drawing.Color.Gray
        Me.rpPos3_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos3_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_04.JerseyNumber = 0
        Me.rpPos3_04.Location = New System.Drawing.Point(5, 5)
        Me.rpPos3_04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos3_04.Name = "rpPos3_04"
        Me.rpPos3_04.Size = New System.Drawing.Size(165, 65)
        Me.rpPos3_04.TabIndex = 126
        '
        'rpPos3_03
        '
        Me.rpPos3_03.AllowDrop = True
        Me.rpPos3_03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_03.BackColor = System.Drawing.Color.Gray
        Me.rpPos3_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos3_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_03.JerseyNumber = 0
        Me.rpPos3_03.Location = New System.Drawing.Point(5, 5)
        Me.rpPos3_03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos3_03.Name = "rpPos3_03"
        Me.rpPos3_03.Size = New System.Drawing.Size(165, 65)
        Me.rpPos3_03.TabIndex = 119
        '
        'rpPos3_02
        '
        Me.rpPos3_02.AllowDrop = True
        Me.rpPos3_02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos3_02.BackColor = System.Drawing.Color.Gray
        Me.rpPos3_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos3_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos3_02.JerseyNumber = 0
        Me.rpPos3_02.Location = New System.Drawing.Point(5, 5)
        Me.rpPos3_02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos3_02.Name = "rpPos3_02"
        Me.rpPos3_02.Size = New System.Drawing.Size(165, 65)
        Me.rpPos3_02.TabIndex = 112
        '
        'rpPos1_01
        '
        Me.rpPos1_01.AllowDrop = True
        Me.rpPos1_01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_01.BackColor = System.Drawing.Color.Gray
        Me.rpPos1_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos1_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_01.JerseyNumber = 0
        Me.rpPos1_01.Location = New System.Drawing.Point(5, 5)
        Me.rpPos1_01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos1_01.Name = "rpPos1_01"
        Me.rpPos1_01.Size = New System.Drawing.Size(165, 65)
        Me.rpPos1_01.TabIndex = 92
        '
        'rpPos1_06
        '
        Me.rpPos1_06.AllowDrop = True
        Me.rpPos1_06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_06.BackColor = System.Drawing.Color.Gray
        Me.rpPos1_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos1_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_06.JerseyNumber = 0
        Me.rpPos1_06.Location = New System.Drawing.Point(5, 5)
        Me.rpPos1_06.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos1_06.Name = "rpPos1_06"
        Me.rpPos1_06.Size = New System.Drawing.Size(165, 72)
        Me.rpPos1_06.TabIndex = 97
        '
        'rpPos1_05
        '
        Me.rpPos1_05.AllowDrop = True
        Me.rpPos1_05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_05.BackColor = System.Drawing.Color.Gray
        Me.rpPos1_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos1_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_05.JerseyNumber = 0
        Me.rpPos1_05.Location = New System.Drawing.Point(5, 5)
        Me.rpPos1_05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos1_05.Name = "rpPos1_05"
        Me.rpPos1_05.Size = New System.Drawing.Size(165, 65)
        Me.rpPos1_05.TabIndex = 96
        '
        'rpPos1_04
        '
        Me.rpPos1_04.AllowDrop = True
        Me.rpPos1_04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_04.BackColor = System.Drawing.Color.Gray
        Me.rpPos1_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos1_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_04.JerseyNumber = 0
        Me.rpPos1_04.Location = New System.Drawing.Point(5, 5)
        Me.rpPos1_04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos1_04.Name = "rpPos1_04"
        Me.rpPos1_04.Size = New System.Drawing.Size(165, 65)
        Me.rpPos1_04.TabIndex = 95
        '
        'rpPos1_03
        '
        Me.rpPos1_03.AllowDrop = True
        Me.rpPos1_03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_03.BackColor = System.Drawing.Color.Gray
        Me.rpPos1_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos1_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_03.JerseyNumber = 0
        Me.rpPos1_03.Location = New System.Drawing.Point(5, 5)
        Me.rpPos1_03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos1_03.Name = "rpPos1_03"
        Me.rpPos1_03.Size = New System.Drawing.Size(165, 65)
        Me.rpPos1_03.TabIndex = 94
        '
        'rpPos1_02
        '
        Me.rpPos1_02.AllowDrop = True
        Me.rpPos1_02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos1_02.BackColor = System.Drawing.Color.Gray
        Me.rpPos1_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos1_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos1_02.JerseyNumber = 0
        Me.rpPos1_02.Location = New System.Drawing.Point(5, 5)
        Me.rpPos1_02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos1_02.Name = "rpPos1_02"
        Me.rpPos1_02.Size = New System.Drawing.Size(165, 65)
        Me.rpPos1_02.TabIndex = 93
        '
        'cmsMasterMode
        '
        Me.cmsMasterMode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTakeControl, Me.mnuRelinquishMaster})
        Me.cmsMasterMode.Name = "cmsMasterMode"
        Me.cmsMasterMode.Size = New System.Drawing.Size(212, 48)
        '
        'mnuTakeControl
        '
        Me.mnuTakeControl.Name = "mnuTakeControl"
        Me.mnuTakeControl.Size = New System.Drawing.Size(211, 22)
        Me.mnuTakeControl.Text = "Take Control as Master"
        '
        'mnuRelinquishMaster
        '
        Me.mnuRelinquishMaster.Name = "mnuRelinquishMaster"
        Me.mnuRelinquishMaster.Size = New System.Drawing.Size(211, 22)
        Me.mnuRelinquishMaster.Text = "Relinquish Master Control"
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
        Me.rpNext1.BackColor = System.Drawing.Color.Gray
        Me.rpNext1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpNext1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext1.JerseyNumber = 0
        Me.rpNext1.Location = New System.Drawing.Point(5, 5)
        Me.rpNext1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpNext1.Name = "rpNext1"
        Me.rpNext1.Size = New System.Drawing.Size(165, 65)
        Me.rpNext1.TabIndex = 91
        '
        'rpNext2
        '
        Me.rpNext2.AllowDrop = True
        Me.rpNext2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext2.BackColor = System.Drawing.Color.Gray
        Me.rpNext2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpNext2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext2.JerseyNumber = 0
        Me.rpNext2.Location = New System.Drawing.Point(5, 5)
        Me.rpNext2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpNext2.Name = "rpNext2"
        Me.rpNext2.Size = New System.Drawing.Size(165, 65)
        Me.rpNext2.TabIndex = 93
        '
        'rpNext3
        '
        Me.rpNext3.AllowDrop = True
        Me.rpNext3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext3.BackColor = System.Drawing.Color.Gray
        Me.rpNext3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpNext3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext3.JerseyNumber = 0
        Me.rpNext3.Location = New System.Drawing.Point(5, 5)
        Me.rpNext3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpNext3.Name = "rpNext3"
        Me.rpNext3.Size = New System.Drawing.Size(165, 65)
        Me.rpNext3.TabIndex = 95
        '
        'rpNext4
        '
        Me.rpNext4.AllowDrop = True
        Me.rpNext4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext4.BackColor = System.Drawing.Color.Gray
        Me.rpNext4.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpNext4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext4.JerseyNumber = 0
        Me.rpNext4.Location = New System.Drawing.Point(5, 5)
        Me.rpNext4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpNext4.Name = "rpNext4"
        Me.rpNext4.Size = New System.Drawing.Size(165, 65)
        Me.rpNext4.TabIndex = 97
        '
        'rpBench4
        '
        Me.rpBench4.AllowDrop = True
        Me.rpBench4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench4.BackColor = System.Drawing.Color.Gray
        Me.rpBench4.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpBench4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench4.JerseyNumber = 0
        Me.rpBench4.Location = New System.Drawing.Point(5, 5)
        Me.rpBench4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpBench4.Name = "rpBench4"
        Me.rpBench4.Size = New System.Drawing.Size(165, 65)
        Me.rpBench4.TabIndex = 93
        '
        'rpBench1
        '
        Me.rpBench1.AllowDrop = True
        Me.rpBench1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench1.BackColor = System.Drawing.Color.Gray
        Me.rpBench1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpBench1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench1.JerseyNumber = 0
        Me.rpBench1.Location = New System.Drawing.Point(5, 5)
        Me.rpBench1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpBench1.Name = "rpBench1"
        Me.rpBench1.Size = New System.Drawing.Size(165, 65)
        Me.rpBench1.TabIndex = 90
        '
        'rpBench3
        '
        Me.rpBench3.AllowDrop = True
        Me.rpBench3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench3.BackColor = System.Drawing.Color.Gray
        Me.rpBench3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpBench3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench3.JerseyNumber = 0
        Me.rpBench3.Location = New System.Drawing.Point(5, 5)
        Me.rpBench3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpBench3.Name = "rpBench3"
        Me.rpBench3.Size = New System.Drawing.Size(165, 65)
        Me.rpBench3.TabIndex = 92
        '
        'rpBench2
        '
        Me.rpBench2.AllowDrop = True
        Me.rpBench2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench2.BackColor = System.Drawing.Color.Gray
        Me.rpBench2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpBench2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench2.JerseyNumber = 0
        Me.rpBench2.Location = New System.Drawing.Point(5, 5)
        Me.rpBench2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpBench2.Name = "rpBench2"
        Me.rpBench2.Size = New System.Drawing.Size(165, 65)
        Me.rpBench2.TabIndex = 91
        '
        'lblBenchLabel
        '
        Me.lblBenchLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBenchLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBenchLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBenchLabel.Location = New System.Drawing.Point(0, 0)
        Me.lblBenchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBenchLabel.Name = "lblBenchLabel"
        Me.lblBenchLabel.Size = New System.Drawing.Size(128, 75)
        Me.lblBenchLabel.TabIndex = 205
        Me.lblBenchLabel.Text = "Bench"
        Me.lblBenchLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextLabel
        '
        Me.lblNextLabel.BackColor = System.Drawing.Color.Yellow
        Me.lblNextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextLabel.ForeColor = System.Drawing.Color.Black
        Me.lblNextLabel.Location = New System.Drawing.Point(0, 75)
        Me.lblNextLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNextLabel.Name = "lblNextLabel"
        Me.lblNextLabel.Size = New System.Drawing.Size(128, 75)
        Me.lblNextLabel.TabIndex = 203
        Me.lblNextLabel.Text = "Next"
        Me.lblNextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpLayout
        '
        Me.tlpLayout.ColumnCount = 13
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlpLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpLayout.Controls.Add(Me.Panel48, 12, 8)
        Me.tlpLayout.Controls.Add(Me.Panel47, 10, 8)
        Me.tlpLayout.Controls.Add(Me.Panel46, 12, 7)
        Me.tlpLayout.Controls.Add(Me.Panel45, 10, 7)
        Me.tlpLayout.Controls.Add(Me.Panel44, 12, 6)
        Me.tlpLayout.Controls.Add(Me.Panel43, 10, 6)
        Me.tlpLayout.Controls.Add(Me.Panel42, 12, 5)
        Me.tlpLayout.Controls.Add(Me.Panel41, 10, 5)
        Me.tlpLayout.Controls.Add(Me.Panel40, 12, 4)
        Me.tlpLayout.Controls.Add(Me.Panel39, 10, 4)
        Me.tlpLayout.Controls.Add(Me.Panel38, 12, 3)
        Me.tlpLayout.Controls.Add(Me.Panel37, 10, 3)
        Me.tlpLayout.Controls.Add(Me.lblNote6, 12, 2)
        Me.tlpLayout.Controls.Add(Me.lblNote5, 10, 2)
        Me.tlpLayout.Controls.Add(Me.Panel36, 12, 1)
        Me.tlpLayout.Controls.Add(Me.Panel35, 10, 1)
        Me.tlpLayout.Controls.Add(Me.Panel34, 12, 0)
        Me.tlpLayout.Controls.Add(Me.Panel33, 10, 0)
        Me.tlpLayout.Controls.Add(Me.Panel10, 4, 0)
        Me.tlpLayout.Controls.Add(Me.Panel31, 6, 0)
        Me.tlpLayout.Controls.Add(Me.Panel32, 8, 0)
        Me.tlpLayout.Controls.Add(Me.Panel26, 2, 4)
        Me.tlpLayout.Controls.Add(Me.Panel27, 2, 5)
        Me.tlpLayout.Controls.Add(Me.Panel28, 2, 6)
        Me.tlpLayout.Controls.Add(Me.Panel29, 2, 7)
        Me.tlpLayout.Controls.Add(Me.Panel30, 2, 8)
        Me.tlpLayout.Controls.Add(Me.Panel21, 4, 4)
        Me.tlpLayout.Controls.Add(Me.Panel22, 4, 5)
        Me.tlpLayout.Controls.Add(Me.Panel23, 4, 6)
        Me.tlpLayout.Controls.Add(Me.Panel24, 4, 7)
        Me.tlpLayout.Controls.Add(Me.Panel25, 4, 8)
        Me.tlpLayout.Controls.Add(Me.Panel16, 6, 4)
        Me.tlpLayout.Controls.Add(Me.Panel17, 6, 5)
        Me.tlpLayout.Controls.Add(Me.Panel18, 6, 6)
        Me.tlpLayout.Controls.Add(Me.Panel19, 6, 7)
        Me.tlpLayout.Controls.Add(Me.Panel20, 6, 8)
        Me.tlpLayout.Controls.Add(Me.Panel11, 8, 4)
        Me.tlpLayout.Controls.Add(Me.Panel12, 8, 5)
        Me.tlpLayout.Controls.Add(Me.Panel13, 8, 6)
        Me.tlpLayout.Controls.Add(Me.Panel14, 8, 7)
        Me.tlpLayout.Controls.Add(Me.Panel15, 8, 8)
        Me.tlpLayout.Controls.Add(Me.Panel6, 6, 1)
        Me.tlpLayout.Controls.Add(Me.Panel7, 4, 1)
        Me.tlpLayout.Controls.Add(Me.Panel8, 2, 1)
        Me.tlpLayout.Controls.Add(Me.Panel5, 8, 1)
        Me.tlpLayout.Controls.Add(Me.Panel4, 6, 3)
        Me.tlpLayout.Controls.Add(Me.Panel2, 4, 3)
        Me.tlpLayout.Controls.Add(Me.Panel3, 8, 3)
        Me.tlpLayout.Controls.Add(Me.lblRowLabel1, 0, 3)
        Me.tlpLayout.Controls.Add(Me.lblRowLabel2, 0, 4)
        Me.tlpLayout.Controls.Add(Me.lblBenchLabel, 0, 0)
        Me.tlpLayout.Controls.Add(Me.lblRowLabel3, 0, 5)
        Me.tlpLayout.Controls.Add(Me.lblRowLabel4, 0, 6)
        Me.tlpLayout.Controls.Add(Me.lblRowLabel5, 0, 7)
        Me.tlpLayout.Controls.Add(Me.lblRowLabel6, 0, 8)
        Me.tlpLayout.Controls.Add(Me.lblNextLabel, 0, 1)
        Me.tlpLayout.Controls.Add(Me.lblNote1, 2, 2)
        Me.tlpLayout.Controls.Add(Me.lblNote2, 4, 2)
        Me.tlpLayout.Controls.Add(Me.lblNote3, 6, 2)
        Me.tlpLayout.Controls.Add(Me.lblNote4, 8, 2)
        Me.tlpLayout.Controls.Add(Me.lblNext2, 0, 2)
        Me.tlpLayout.Controls.Add(Me.Panel1, 2, 3)
        Me.tlpLayout.Controls.Add(Me.Panel9, 2, 0)
        Me.tlpLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLayout.Location = New System.Drawing.Point(0, 0)
        Me.tlpLayout.Name = "tlpLayout"
        Me.tlpLayout.RowCount = 9
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpLayout.Size = New System.Drawing.Size(1218, 682)
        Me.tlpLayout.TabIndex = 203
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel10.Controls.Add(Me.rpBench2)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(315, 0)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(175, 75)
        Me.Panel10.TabIndex = 225
        '
        'Panel31
        '
        Me.Panel31.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel31.Controls.Add(Me.rpBench3)
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel31.Location = New System.Drawing.Point(496, 0)
        Me.Panel31.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(175, 75)
        Me.Panel31.TabIndex = 225
        '
        'Panel32
        '
        Me.Panel32.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel32.Controls.Add(Me.rpBench4)
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel32.Location = New System.Drawing.Point(677, 0)
        Me.Panel32.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(175, 75)
        Me.Panel32.TabIndex = 225
        '
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel26.Controls.Add(Me.rpPos1_02)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel26.Location = New System.Drawing.Point(134, 300)
        Me.Panel26.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(175, 75)
        Me.Panel26.TabIndex = 223
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel27.Controls.Add(Me.rpPos1_03)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel27.Location = New System.Drawing.Point(134, 375)
        Me.Panel27.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(175, 75)
        Me.Panel27.TabIndex = 223
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel28.Controls.Add(Me.rpPos1_04)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel28.Location = New System.Drawing.Point(134, 450)
        Me.Panel28.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(175, 75)
        Me.Panel28.TabIndex = 223
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel29.Controls.Add(Me.rpPos1_05)
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel29.Location = New System.Drawing.Point(134, 525)
        Me.Panel29.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(175, 75)
        Me.Panel29.TabIndex = 223
        '
        'Panel30
        '
        Me.Panel30.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel30.Controls.Add(Me.rpPos1_06)
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel30.Location = New System.Drawing.Point(134, 600)
        Me.Panel30.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(175, 82)
        Me.Panel30.TabIndex = 223
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel21.Controls.Add(Me.rpPos2_02)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel21.Location = New System.Drawing.Point(315, 300)
        Me.Panel21.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(175, 75)
        Me.Panel21.TabIndex = 223
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel22.Controls.Add(Me.rpPos2_03)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel22.Location = New System.Drawing.Point(315, 375)
        Me.Panel22.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(175, 75)
        Me.Panel22.TabIndex = 223
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel23.Controls.Add(Me.rpPos2_04)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel23.Location = New System.Drawing.Point(315, 450)
        Me.Panel23.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(175, 75)
        Me.Panel23.TabIndex = 223
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel24.Controls.Add(Me.rpPos2_05)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel24.Location = New System.Drawing.Point(315, 525)
        Me.Panel24.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(175, 75)
        Me.Panel24.TabIndex = 223
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel25.Controls.Add(Me.rpPos2_06)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel25.Location = New System.Drawing.Point(315, 600)
        Me.Panel25.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(175, 82)
        Me.Panel25.TabIndex = 223
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel16.Controls.Add(Me.rpPos3_02)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Location = New System.Drawing.Point(496, 300)
        Me.Panel16.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(175, 75)
        Me.Panel16.TabIndex = 223
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel17.Controls.Add(Me.rpPos3_03)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel17.Location = New System.Drawing.Point(496, 375)
        Me.Panel17.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(175, 75)
        Me.Panel17.TabIndex = 223
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel18.Controls.Add(Me.rpPos3_04)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel18.Location = New System.Drawing.Point(496, 450)
        Me.Panel18.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(175, 75)
        Me.Panel18.TabIndex = 223
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel19.Controls.Add(Me.rpPos3_05)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel19.Location = New System.Drawing.Point(496, 525)
        Me.Panel19.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(175, 75)
        Me.Panel19.TabIndex = 223
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel20.Controls.Add(Me.rpPos3_06)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel20.Location = New System.Drawing.Point(496, 600)
        Me.Panel20.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(175, 82)
        Me.Panel20.TabIndex = 223
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel11.Controls.Add(Me.rpPos4_02)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(677, 300)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(175, 75)
        Me.Panel11.TabIndex = 223
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel12.Controls.Add(Me.rpPos4_03)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(677, 375)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(175, 75)
        Me.Panel12.TabIndex = 223
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel13.Controls.Add(Me.rpPos4_04)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(677, 450)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(175, 75)
        Me.Panel13.TabIndex = 223
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel14.Controls.Add(Me.rpPos4_05)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(677, 525)
        Me.Panel14.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(175, 75)
        Me.Panel14.TabIndex = 223
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel15.Controls.Add(Me.rpPos4_06)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel15.Location = New System.Drawing.Point(677, 600)
        Me.Panel15.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(175, 82)
        Me.Panel15.TabIndex = 223
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Yellow
        Me.Panel6.Controls.Add(Me.rpNext3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(496, 75)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(175, 75)
        Me.Panel6.TabIndex = 223
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Yellow
        Me.Panel7.Controls.Add(Me.rpNext2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(315, 75)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(175, 75)
        Me.Panel7.TabIndex = 223
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Yellow
        Me.Panel8.Controls.Add(Me.rpNext1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(134, 75)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(175, 75)
        Me.Panel8.TabIndex = 223
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Yellow
        Me.Panel5.Controls.Add(Me.rpNext4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(677, 75)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(175, 75)
        Me.Panel5.TabIndex = 222
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel4.Controls.Add(Me.rpPos3_01)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(496, 225)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(175, 75)
        Me.Panel4.TabIndex = 221
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.rpPos2_01)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(315, 225)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(175, 75)
        Me.Panel2.TabIndex = 220
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel3.Controls.Add(Me.rpPos4_01)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(677, 225)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(175, 75)
        Me.Panel3.TabIndex = 221
        '
        'lblNext2
        '
        Me.lblNext2.BackColor = System.Drawing.Color.Yellow
        Me.lblNext2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNext2.ForeColor = System.Drawing.Color.Black
        Me.lblNext2.Location = New System.Drawing.Point(0, 150)
        Me.lblNext2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNext2.Name = "lblNext2"
        Me.lblNext2.Size = New System.Drawing.Size(128, 75)
        Me.lblNext2.TabIndex = 206
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.rpPos1_01)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(134, 225)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(175, 75)
        Me.Panel1.TabIndex = 219
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel9.Controls.Add(Me.rpBench1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(134, 0)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(175, 75)
        Me.Panel9.TabIndex = 224
        '
        'timInitialize
        '
        Me.timInitialize.Interval = 500
        '
        'Panel33
        '
        Me.Panel33.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel33.Controls.Add(Me.rpBench5)
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel33.Location = New System.Drawing.Point(858, 0)
        Me.Panel33.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(175, 75)
        Me.Panel33.TabIndex = 225
        '
        'rpBench5
        '
        Me.rpBench5.AllowDrop = True
        Me.rpBench5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench5.BackColor = System.Drawing.Color.Gray
        Me.rpBench5.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpBench5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench5.JerseyNumber = 0
        Me.rpBench5.Location = New System.Drawing.Point(5, 5)
        Me.rpBench5.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpBench5.Name = "rpBench5"
        Me.rpBench5.Size = New System.Drawing.Size(165, 65)
        Me.rpBench5.TabIndex = 90
        '
        'Panel34
        '
        Me.Panel34.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel34.Controls.Add(Me.rpBench6)
        Me.Panel34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel34.Location = New System.Drawing.Point(1039, 0)
        Me.Panel34.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(179, 75)
        Me.Panel34.TabIndex = 225
        '
        'rpBench6
        '
        Me.rpBench6.AllowDrop = True
        Me.rpBench6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpBench6.BackColor = System.Drawing.Color.Gray
        Me.rpBench6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpBench6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpBench6.JerseyNumber = 0
        Me.rpBench6.Location = New System.Drawing.Point(5, 5)
        Me.rpBench6.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpBench6.Name = "rpBench6"
        Me.rpBench6.Size = New System.Drawing.Size(169, 65)
        Me.rpBench6.TabIndex = 90
        '
        'Panel35
        '
        Me.Panel35.BackColor = System.Drawing.Color.Yellow
        Me.Panel35.Controls.Add(Me.rpNext5)
        Me.Panel35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel35.Location = New System.Drawing.Point(858, 75)
        Me.Panel35.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(175, 75)
        Me.Panel35.TabIndex = 224
        '
        'rpNext5
        '
        Me.rpNext5.AllowDrop = True
        Me.rpNext5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext5.BackColor = System.Drawing.Color.Gray
        Me.rpNext5.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpNext5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext5.JerseyNumber = 0
        Me.rpNext5.Location = New System.Drawing.Point(5, 5)
        Me.rpNext5.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpNext5.Name = "rpNext5"
        Me.rpNext5.Size = New System.Drawing.Size(165, 65)
        Me.rpNext5.TabIndex = 91
        '
        'Panel36
        '
        Me.Panel36.BackColor = System.Drawing.Color.Yellow
        Me.Panel36.Controls.Add(Me.rpNext6)
        Me.Panel36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel36.Location = New System.Drawing.Point(1039, 75)
        Me.Panel36.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(179, 75)
        Me.Panel36.TabIndex = 225
        '
        'rpNext6
        '
        Me.rpNext6.AllowDrop = True
        Me.rpNext6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpNext6.BackColor = System.Drawing.Color.Gray
        Me.rpNext6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpNext6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpNext6.JerseyNumber = 0
        Me.rpNext6.Location = New System.Drawing.Point(5, 5)
        Me.rpNext6.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpNext6.Name = "rpNext6"
        Me.rpNext6.Size = New System.Drawing.Size(169, 65)
        Me.rpNext6.TabIndex = 91
        '
        'lblNote5
        '
        Me.lblNote5.AllowDrop = True
        Me.lblNote5.BackColor = System.Drawing.Color.Yellow
        Me.lblNote5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote5.ForeColor = System.Drawing.Color.Black
        Me.lblNote5.Location = New System.Drawing.Point(858, 150)
        Me.lblNote5.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNote5.Name = "lblNote5"
        Me.lblNote5.Size = New System.Drawing.Size(175, 75)
        Me.lblNote5.TabIndex = 204
        Me.lblNote5.Text = "This is a really long comment, spanning multiple lines."
        '
        'lblNote6
        '
        Me.lblNote6.AllowDrop = True
        Me.lblNote6.BackColor = System.Drawing.Color.Yellow
        Me.lblNote6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote6.ForeColor = System.Drawing.Color.Black
        Me.lblNote6.Location = New System.Drawing.Point(1039, 150)
        Me.lblNote6.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNote6.Name = "lblNote6"
        Me.lblNote6.Size = New System.Drawing.Size(179, 75)
        Me.lblNote6.TabIndex = 205
        Me.lblNote6.Text = "This is a really long comment, spanning multiple lines."
        '
        'Panel37
        '
        Me.Panel37.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel37.Controls.Add(Me.rpPos5_01)
        Me.Panel37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel37.Location = New System.Drawing.Point(858, 225)
        Me.Panel37.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(175, 75)
        Me.Panel37.TabIndex = 220
        '
        'rpPos5_01
        '
        Me.rpPos5_01.AllowDrop = True
        Me.rpPos5_01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_01.BackColor = System.Drawing.Color.Gray
        Me.rpPos5_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos5_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_01.JerseyNumber = 0
        Me.rpPos5_01.Location = New System.Drawing.Point(5, 5)
        Me.rpPos5_01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos5_01.Name = "rpPos5_01"
        Me.rpPos5_01.Size = New System.Drawing.Size(165, 65)
        Me.rpPos5_01.TabIndex = 92
        '
        'Panel38
        '
        Me.Panel38.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel38.Controls.Add(Me.rpPos6_01)
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel38.Location = New System.Drawing.Point(1039, 225)
        Me.Panel38.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(179, 75)
        Me.Panel38.TabIndex = 221
        '
        'rpPos6_01
        '
        Me.rpPos6_01.AllowDrop = True
        Me.rpPos6_01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_01.BackColor = System.Drawing.Color.Gray
        Me.rpPos6_01.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos6_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_01.JerseyNumber = 0
        Me.rpPos6_01.Location = New System.Drawing.Point(5, 5)
        Me.rpPos6_01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos6_01.Name = "rpPos6_01"
        Me.rpPos6_01.Size = New System.Drawing.Size(169, 65)
        Me.rpPos6_01.TabIndex = 92
        '
        'Panel39
        '
        Me.Panel39.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel39.Controls.Add(Me.rpPos5_02)
        Me.Panel39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel39.Location = New System.Drawing.Point(858, 300)
        Me.Panel39.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(175, 75)
        Me.Panel39.TabIndex = 221
        '
        'rpPos5_02
        '
        Me.rpPos5_02.AllowDrop = True
        Me.rpPos5_02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_02.BackColor = System.Drawing.Color.Gray
        Me.rpPos5_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos5_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_02.JerseyNumber = 0
        Me.rpPos5_02.Location = New System.Drawing.Point(5, 5)
        Me.rpPos5_02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos5_02.Name = "rpPos5_02"
        Me.rpPos5_02.Size = New System.Drawing.Size(165, 65)
        Me.rpPos5_02.TabIndex = 92
        '
        'Panel40
        '
        Me.Panel40.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel40.Controls.Add(Me.rpPos6_02)
        Me.Panel40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel40.Location = New System.Drawing.Point(1039, 300)
        Me.Panel40.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(179, 75)
        Me.Panel40.TabIndex = 221
        '
        'rpPos6_02
        '
        Me.rpPos6_02.AllowDrop = True
        Me.rpPos6_02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_02.BackColor = System.Drawing.Color.Gray
        Me.rpPos6_02.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos6_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_02.JerseyNumber = 0
        Me.rpPos6_02.Location = New System.Drawing.Point(5, 5)
        Me.rpPos6_02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos6_02.Name = "rpPos6_02"
        Me.rpPos6_02.Size = New System.Drawing.Size(169, 65)
        Me.rpPos6_02.TabIndex = 92
        '
        'Panel41
        '
        Me.Panel41.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel41.Controls.Add(Me.rpPos5_03)
        Me.Panel41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel41.Location = New System.Drawing.Point(858, 375)
        Me.Panel41.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(175, 75)
        Me.Panel41.TabIndex = 221
        '
        'rpPos5_03
        '
        Me.rpPos5_03.AllowDrop = True
        Me.rpPos5_03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_03.BackColor = System.Drawing.Color.Gray
        Me.rpPos5_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos5_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_03.JerseyNumber = 0
        Me.rpPos5_03.Location = New System.Drawing.Point(5, 5)
        Me.rpPos5_03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos5_03.Name = "rpPos5_03"
        Me.rpPos5_03.Size = New System.Drawing.Size(165, 65)
        Me.rpPos5_03.TabIndex = 92
        '
        'Panel42
        '
        Me.Panel42.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel42.Controls.Add(Me.rpPos6_03)
        Me.Panel42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel42.Location = New System.Drawing.Point(1039, 375)
        Me.Panel42.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(179, 75)
        Me.Panel42.TabIndex = 221
        '
        'rpPos6_03
        '
        Me.rpPos6_03.AllowDrop = True
        Me.rpPos6_03.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_03.BackColor = System.Drawing.Color.Gray
        Me.rpPos6_03.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos6_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_03.JerseyNumber = 0
        Me.rpPos6_03.Location = New System.Drawing.Point(5, 5)
        Me.rpPos6_03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos6_03.Name = "rpPos6_03"
        Me.rpPos6_03.Size = New System.Drawing.Size(169, 65)
        Me.rpPos6_03.TabIndex = 92
        '
        'Panel43
        '
        Me.Panel43.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel43.Controls.Add(Me.rpPos5_04)
        Me.Panel43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel43.Location = New System.Drawing.Point(858, 450)
        Me.Panel43.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(175, 75)
        Me.Panel43.TabIndex = 221
        '
        'rpPos5_04
        '
        Me.rpPos5_04.AllowDrop = True
        Me.rpPos5_04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_04.BackColor = System.Drawing.Color.Gray
        Me.rpPos5_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos5_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_04.JerseyNumber = 0
        Me.rpPos5_04.Location = New System.Drawing.Point(5, 5)
        Me.rpPos5_04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos5_04.Name = "rpPos5_04"
        Me.rpPos5_04.Size = New System.Drawing.Size(165, 65)
        Me.rpPos5_04.TabIndex = 92
        '
        'Panel44
        '
        Me.Panel44.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel44.Controls.Add(Me.rpPos6_04)
        Me.Panel44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel44.Location = New System.Drawing.Point(1039, 450)
        Me.Panel44.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel44.Name = "Panel44"
        Me.Panel44.Size = New System.Drawing.Size(179, 75)
        Me.Panel44.TabIndex = 221
        '
        'rpPos6_04
        '
        Me.rpPos6_04.AllowDrop = True
        Me.rpPos6_04.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_04.BackColor = System.Drawing.Color.Gray
        Me.rpPos6_04.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos6_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_04.JerseyNumber = 0
        Me.rpPos6_04.Location = New System.Drawing.Point(5, 5)
        Me.rpPos6_04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos6_04.Name = "rpPos6_04"
        Me.rpPos6_04.Size = New System.Drawing.Size(169, 65)
        Me.rpPos6_04.TabIndex = 92
        '
        'Panel45
        '
        Me.Panel45.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel45.Controls.Add(Me.rpPos5_05)
        Me.Panel45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel45.Location = New System.Drawing.Point(858, 525)
        Me.Panel45.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Size = New System.Drawing.Size(175, 75)
        Me.Panel45.TabIndex = 221
        '
        'rpPos5_05
        '
        Me.rpPos5_05.AllowDrop = True
        Me.rpPos5_05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_05.BackColor = System.Drawing.Color.Gray
        Me.rpPos5_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos5_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_05.JerseyNumber = 0
        Me.rpPos5_05.Location = New System.Drawing.Point(5, 5)
        Me.rpPos5_05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos5_05.Name = "rpPos5_05"
        Me.rpPos5_05.Size = New System.Drawing.Size(165, 65)
        Me.rpPos5_05.TabIndex = 92
        '
        'Panel46
        '
        Me.Panel46.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel46.Controls.Add(Me.rpPos6_05)
        Me.Panel46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel46.Location = New System.Drawing.Point(1039, 525)
        Me.Panel46.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Size = New System.Drawing.Size(179, 75)
        Me.Panel46.TabIndex = 221
        '
        'rpPos6_05
        '
        Me.rpPos6_05.AllowDrop = True
        Me.rpPos6_05.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_05.BackColor = System.Drawing.Color.Gray
        Me.rpPos6_05.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos6_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_05.JerseyNumber = 0
        Me.rpPos6_05.Location = New System.Drawing.Point(5, 5)
        Me.rpPos6_05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos6_05.Name = "rpPos6_05"
        Me.rpPos6_05.Size = New System.Drawing.Size(169, 65)
        Me.rpPos6_05.TabIndex = 92
        '
        'Panel47
        '
        Me.Panel47.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel47.Controls.Add(Me.rpPos5_06)
        Me.Panel47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel47.Location = New System.Drawing.Point(858, 600)
        Me.Panel47.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Size = New System.Drawing.Size(175, 82)
        Me.Panel47.TabIndex = 221
        '
        'rpPos5_06
        '
        Me.rpPos5_06.AllowDrop = True
        Me.rpPos5_06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos5_06.BackColor = System.Drawing.Color.Gray
        Me.rpPos5_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos5_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos5_06.JerseyNumber = 0
        Me.rpPos5_06.Location = New System.Drawing.Point(5, 5)
        Me.rpPos5_06.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos5_06.Name = "rpPos5_06"
        Me.rpPos5_06.Size = New System.Drawing.Size(165, 72)
        Me.rpPos5_06.TabIndex = 92
        '
        'Panel48
        '
        Me.Panel48.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel48.Controls.Add(Me.rpPos6_06)
        Me.Panel48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel48.Location = New System.Drawing.Point(1039, 600)
        Me.Panel48.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Size = New System.Drawing.Size(179, 82)
        Me.Panel48.TabIndex = 221
        '
        'rpPos6_06
        '
        Me.rpPos6_06.AllowDrop = True
        Me.rpPos6_06.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rpPos6_06.BackColor = System.Drawing.Color.Gray
        Me.rpPos6_06.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rpPos6_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpPos6_06.JerseyNumber = 0
        Me.rpPos6_06.Location = New System.Drawing.Point(5, 5)
        Me.rpPos6_06.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rpPos6_06.Name = "rpPos6_06"
        Me.rpPos6_06.Size = New System.Drawing.Size(169, 72)
        Me.rpPos6_06.TabIndex = 92
        '
        'frmRotationsBench
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1218, 682)
        Me.ControlBox = False
        Me.Controls.Add(Me.tlpLayout)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRotationsBench"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Rotations"
        Me.cmsMasterMode.ResumeLayout(False)
        Me.tlpLayout.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel31.ResumeLayout(False)
        Me.Panel32.ResumeLayout(False)
        Me.Panel26.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        Me.Panel28.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.Panel30.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.Panel22.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.Panel24.ResumeLayout(False)
        Me.Panel25.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel33.ResumeLayout(False)
        Me.Panel34.ResumeLayout(False)
        Me.Panel35.ResumeLayout(False)
        Me.Panel36.ResumeLayout(False)
        Me.Panel37.ResumeLayout(False)
        Me.Panel38.ResumeLayout(False)
        Me.Panel39.ResumeLayout(False)
        Me.Panel40.ResumeLayout(False)
        Me.Panel41.ResumeLayout(False)
        Me.Panel42.ResumeLayout(False)
        Me.Panel43.ResumeLayout(False)
        Me.Panel44.ResumeLayout(False)
        Me.Panel45.ResumeLayout(False)
        Me.Panel46.ResumeLayout(False)
        Me.Panel47.ResumeLayout(False)
        Me.Panel48.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
