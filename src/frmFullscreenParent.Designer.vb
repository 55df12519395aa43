<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFullscreenParent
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
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.butConfig = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.cdClockTotal = New GameDay.ucClockDisplay()
        Me.lblGameMode = New System.Windows.Forms.Label()
        Me.cdClockQuarter = New GameDay.ucClockDisplay()
        Me.pnlParent = New System.Windows.Forms.Panel()
        Me.pnlConnection = New System.Windows.Forms.Panel()
        Me.pbConnection = New System.Windows.Forms.PictureBox()
        Me.lblConnection = New System.Windows.Forms.Label()
        Me.timSlowUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslInterchangeQuarter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslInterchangeGame = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbbHide = New GameDay.cStatusBarButton()
        Me.pnlBlock = New System.Windows.Forms.Panel()
        Me.timInitialize = New System.Windows.Forms.Timer(Me.components)
        Me.pnlHeader.SuspendLayout()
        Me.pnlParent.SuspendLayout()
        Me.pnlConnection.SuspendLayout()
        CType(Me.pbConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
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
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.butConfig)
        Me.pnlHeader.Controls.Add(Me.butClose)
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
        'butConfig
        '
        Me.butConfig.ForeColor = System.Drawing.Color.Black
        Me.butConfig.Location = New System.Drawing.Point(0, 0)
        Me.butConfig.Name = "butConfig"
        Me.butConfig.Size = New System.Drawing.Size(23, 23)
        Me.butConfig.TabIndex = 19
        Me.butConfig.Text = "C"
        Me.butConfig.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClose.ForeColor = System.Drawing.Color.Black
        Me.butClose.Location = New System.Drawing.Point(1017, 0)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(23, 23)
        Me.butClose.TabIndex = 18
        Me.butClose.Text = "X"
        Me.butClose.UseVisualStyleBackColor = True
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
        'pnlParent
        '
        Me.pnlParent.BackgroundImage = My.Resources.Resources.DORSAZA_Logo
        Me.pnlParent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlParent.Controls.Add(Me.pnlConnection)
        Me.pnlParent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlParent.Location = New System.Drawing.Point(0, 85)
        Me.pnlParent.Name = "pnlParent"
        Me.pnlParent.Size = New System.Drawing.Size(1040, 591)
        Me.pnlParent.TabIndex = 1
        '
        'pnlConnection
        '
        Me.pnlConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlConnection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlConnection.Controls.Add(Me.pbConnection)
        Me.pnlConnection.Controls.Add(Me.lblConnection)
        Me.pnlConnection.Location = New System.Drawing.Point(803, 381)
        Me.pnlConnection.Name = "pnlConnection"
        Me.pnlConnection.Size = New System.Drawing.Size(234, 207)
        Me.pnlConnection.TabIndex = 18
        Me.pnlConnection.Visible = False
        '
        'pbConnection
        '
        Me.pbConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbConnection.Image = My.Resources.Resources.connection_issues
        Me.pbConnection.Location = New System.Drawing.Point(0, 0)
        Me.pbConnection.Name = "pbConnection"
        Me.pbConnection.Size = New System.Drawing.Size(232, 178)
        Me.pbConnection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbConnection.TabIndex = 18
        Me.pbConnection.TabStop = False
        '
        'lblConnection
        '
        Me.lblConnection.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnection.Location = New System.Drawing.Point(0, 178)
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(232, 27)
        Me.lblConnection.TabIndex = 0
        Me.lblConnection.Text = "Waiting for Database..."
        Me.lblConnection.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'timSlowUpdate
        '
        Me.timSlowUpdate.Enabled = True
        Me.timSlowUpdate.Interval = 500
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlParent)
        Me.pnlMain.Controls.Add(Me.pnlHeader)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1040, 676)
        Me.pnlMain.TabIndex = 0
        '
        'ssStatus
        '
        Me.ssStatus.BackColor = System.Drawing.SystemColors.Control
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus, Me.tsslInterchangeQuarter, Me.tsslInterchangeGame, Me.sbbHide})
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
        Me.tsslStatus.Size = New System.Drawing.Size(975, 25)
        Me.tsslStatus.Spring = True
        Me.tsslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslInterchangeQuarter
        '
        Me.tsslInterchangeQuarter.AutoSize = False
        Me.tsslInterchangeQuarter.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslInterchangeQuarter.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslInterchangeQuarter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslInterchangeQuarter.ForeColor = System.Drawing.Color.Black
        Me.tsslInterchangeQuarter.Name = "tsslInterchangeQuarter"
        Me.tsslInterchangeQuarter.Size = New System.Drawing.Size(50, 25)
        Me.tsslInterchangeQuarter.Text = "Q: 0"
        Me.tsslInterchangeQuarter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslInterchangeQuarter.Visible = False
        '
        'tsslInterchangeGame
        '
        Me.tsslInterchangeGame.AutoSize = False
        Me.tsslInterchangeGame.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslInterchangeGame.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslInterchangeGame.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslInterchangeGame.ForeColor = System.Drawing.Color.Black
        Me.tsslInterchangeGame.Name = "tsslInterchangeGame"
        Me.tsslInterchangeGame.Size = New System.Drawing.Size(50, 25)
        Me.tsslInterchangeGame.Text = "G: 0"
        Me.tsslInterchangeGame.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslInterchangeGame.Visible = False
        '
        'sbbHide
        '
        Me.sbbHide.Font = New System.Drawing.Font("Segoe Condensed", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbbHide.ForeColor = System.Drawing.Color.Black
        Me.sbbHide.Name = "sbbHide"
        Me.sbbHide.Size = New System.Drawing.Size(50, 28)
        Me.sbbHide.Text = "HIDE!"
        '
        'pnlBlock
        '
        Me.pnlBlock.BackgroundImage = My.Resources.Resources.DORSAZA_Logo
        Me.pnlBlock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pnlBlock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBlock.Location = New System.Drawing.Point(0, 0)
        Me.pnlBlock.Name = "pnlBlock"
        Me.pnlBlock.Size = New System.Drawing.Size(1040, 676)
        Me.pnlBlock.TabIndex = 21
        Me.pnlBlock.Visible = False
        '
        'timInitialize
        '
        Me.timInitialize.Interval = 500
        '
        'frmFullscreenParent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1040, 706)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBlock)
        Me.Controls.Add(Me.ssStatus)
        Me.ForeColor = System.Drawing.Color.White
        Me.IsMdiContainer = True
        Me.Name = "frmFullscreenParent"
        Me.Text = "Game Screen Base"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlParent.ResumeLayout(False)
        Me.pnlConnection.ResumeLayout(False)
        CType(Me.pbConnection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cdClockTotal As ucClockDisplay
    Friend WithEvents cdClockQuarter As ucClockDisplay
    Private WithEvents timUpdate As System.Windows.Forms.Timer
    Private WithEvents timGameModeFlash As System.Windows.Forms.Timer
    Protected WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlParent As System.Windows.Forms.Panel
    Private WithEvents timSlowUpdate As System.Windows.Forms.Timer
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlBlock As System.Windows.Forms.Panel
    Friend WithEvents lblGameMode As System.Windows.Forms.Label
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents butConfig As System.Windows.Forms.Button
    Private WithEvents timInitialize As System.Windows.Forms.Timer
    Friend WithEvents pnlConnection As System.Windows.Forms.Panel
    Friend WithEvents pbConnection As System.Windows.Forms.PictureBox
    Friend WithEvents lblConnection As System.Windows.Forms.Label
    Friend WithEvents ssStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslInterchangeQuarter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslInterchangeGame As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbbHide As cStatusBarButton
End Class
