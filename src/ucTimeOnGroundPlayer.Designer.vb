<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTimeOnGroundPlayer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblPercentageTimeOnGroundForGame = New System.Windows.Forms.Label()
        Me.lblTotalTimeOnGroundForGame = New System.Windows.Forms.Label()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblPercentageTimeOnGroundForQuarter = New System.Windows.Forms.Label()
        Me.lblTotalTimeOnGroundForQuarter = New System.Windows.Forms.Label()
        Me.lblLastRestTime = New System.Windows.Forms.Label()
        Me.lblMatchTimeLabel = New System.Windows.Forms.Label()
        Me.lblQuarterLabel = New System.Windows.Forms.Label()
        Me.tlTrafficLights = New GameDay.ucTrafficLights()
        Me.lFlashRed = New GameDay.ucLight()
        Me.ptPlayerTile = New GameDay.ucPlayerTile()
        Me.lFlashGreen = New GameDay.ucLight()
        Me.SuspendLayout()
        '
        'lblPercentageTimeOnGroundForGame
        '
        Me.lblPercentageTimeOnGroundForGame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercentageTimeOnGroundForGame.Location = New System.Drawing.Point(0, 13)
        Me.lblPercentageTimeOnGroundForGame.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPercentageTimeOnGroundForGame.Name = "lblPercentageTimeOnGroundForGame"
        Me.lblPercentageTimeOnGroundForGame.Size = New System.Drawing.Size(50, 12)
        Me.lblPercentageTimeOnGroundForGame.TabIndex = 4
        Me.lblPercentageTimeOnGroundForGame.Text = "0%"
        '
        'lblTotalTimeOnGroundForGame
        '
        Me.lblTotalTimeOnGroundForGame.Location = New System.Drawing.Point(0, 26)
        Me.lblTotalTimeOnGroundForGame.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalTimeOnGroundForGame.Name = "lblTotalTimeOnGroundForGame"
        Me.lblTotalTimeOnGroundForGame.Size = New System.Drawing.Size(34, 12)
        Me.lblTotalTimeOnGroundForGame.TabIndex = 6
        Me.lblTotalTimeOnGroundForGame.Text = "00:00"
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.Location = New System.Drawing.Point(30, 88)
        Me.lblCurrentTime.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(67, 22)
        Me.lblCurrentTime.TabIndex = 7
        Me.lblCurrentTime.Text = "00:00"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPercentageTimeOnGroundForQuarter
        '
        Me.lblPercentageTimeOnGroundForQuarter.AutoSize = True
        Me.lblPercentageTimeOnGroundForQuarter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercentageTimeOnGroundForQuarter.Location = New System.Drawing.Point(0, 101)
        Me.lblPercentageTimeOnGroundForQuarter.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPercentageTimeOnGroundForQuarter.Name = "lblPercentageTimeOnGroundForQuarter"
        Me.lblPercentageTimeOnGroundForQuarter.Size = New System.Drawing.Size(33, 13)
        Me.lblPercentageTimeOnGroundForQuarter.TabIndex = 8
        Me.lblPercentageTimeOnGroundForQuarter.Text = "100%"
        '
        'lblTotalTimeOnGroundForQuarter
        '
        Me.lblTotalTimeOnGroundForQuarter.Location = New System.Drawing.Point(0, 114)
        Me.lblTotalTimeOnGroundForQuarter.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalTimeOnGroundForQuarter.Name = "lblTotalTimeOnGroundForQuarter"
        Me.lblTotalTimeOnGroundForQuarter.Size = New System.Drawing.Size(34, 12)
        Me.lblTotalTimeOnGroundForQuarter.TabIndex = 9
        Me.lblTotalTimeOnGroundForQuarter.Text = "00:00"
        '
        'lblLastRestTime
        '
        Me.lblLastRestTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastRestTime.Location = New System.Drawing.Point(73, 109)
        Me.lblLastRestTime.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLastRestTime.Name = "lblLastRestTime"
        Me.lblLastRestTime.Size = New System.Drawing.Size(49, 16)
        Me.lblLastRestTime.TabIndex = 10
        Me.lblLastRestTime.Text = "00:00"
        '
        'lblMatchTimeLabel
        '
        Me.lblMatchTimeLabel.Location = New System.Drawing.Point(0, 0)
        Me.lblMatchTimeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMatchTimeLabel.Name = "lblMatchTimeLabel"
        Me.lblMatchTimeLabel.Size = New System.Drawing.Size(37, 12)
        Me.lblMatchTimeLabel.TabIndex = 11
        Me.lblMatchTimeLabel.Text = "Match"
        '
        'lblQuarterLabel
        '
        Me.lblQuarterLabel.Location = New System.Drawing.Point(0, 88)
        Me.lblQuarterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.lblQuarterLabel.Name = "lblQuarterLabel"
        Me.lblQuarterLabel.Size = New System.Drawing.Size(21, 12)
        Me.lblQuarterLabel.TabIndex = 12
        Me.lblQuarterLabel.Text = "Qtr"
        '
        'tlTrafficLights
        '
        Me.tlTrafficLights.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tlTrafficLights.Location = New System.Drawing.Point(3, 38)
        Me.tlTrafficLights.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.tlTrafficLights.Name = "tlTrafficLights"
        Me.tlTrafficLights.Size = New System.Drawing.Size(16, 48)
        Me.tlTrafficLights.TabIndex = 1
        Me.tlTrafficLights.ValueGreen = True
        '
        'lFlashRed
        '
        Me.lFlashRed.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lFlashRed.ColorOff = System.Drawing.Color.DarkRed
        Me.lFlashRed.Location = New System.Drawing.Point(106, 39)
        Me.lFlashRed.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lFlashRed.Name = "lFlashRed"
        Me.lFlashRed.Size = New System.Drawing.Size(16, 16)
        Me.lFlashRed.TabIndex = 2
        '
        'ptPlayerTile
        '
        Me.ptPlayerTile.FontJersey = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ptPlayerTile.FontPlayer = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ptPlayerTile.Location = New System.Drawing.Point(25, 39)
        Me.ptPlayerTile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ptPlayerTile.Name = "ptPlayerTile"
        Me.ptPlayerTile.Size = New System.Drawing.Size(75, 48)
        Me.ptPlayerTile.TabIndex = 5
        '
        'lFlashGreen
        '
        Me.lFlashGreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lFlashGreen.ColorOff = System.Drawing.Color.Green
        Me.lFlashGreen.ColorOn = System.Drawing.Color.Lime
        Me.lFlashGreen.Location = New System.Drawing.Point(106, 71)
        Me.lFlashGreen.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lFlashGreen.Name = "lFlashGreen"
        Me.lFlashGreen.Size = New System.Drawing.Size(16, 16)
        Me.lFlashGreen.TabIndex = 3
        '
        'ucTimeOnGroundPlayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        ' None, as in ucPlayerTile: SetBoundsCore keeps the tile at 125 x 129, so scaling only the
        ' children by the font (7 x 14 under Mono, not 6 x 13) pushed the flash lights out of it.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Controls.Add(Me.lblCurrentTime)
        Me.Controls.Add(Me.lblQuarterLabel)
        Me.Controls.Add(Me.lblMatchTimeLabel)
        Me.Controls.Add(Me.lblTotalTimeOnGroundForQuarter)
        Me.Controls.Add(Me.tlTrafficLights)
        Me.Controls.Add(Me.lblLastRestTime)
        Me.Controls.Add(Me.lFlashRed)
        Me.Controls.Add(Me.lblPercentageTimeOnGroundForQuarter)
        Me.Controls.Add(Me.ptPlayerTile)
        Me.Controls.Add(Me.lblPercentageTimeOnGroundForGame)
        Me.Controls.Add(Me.lFlashGreen)
        Me.Controls.Add(Me.lblTotalTimeOnGroundForGame)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "ucTimeOnGroundPlayer"
        Me.Size = New System.Drawing.Size(125, 129)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lFlashRed As ucLight
    Private WithEvents lFlashGreen As ucLight
    Private WithEvents lblPercentageTimeOnGroundForGame As System.Windows.Forms.Label
    Private WithEvents ptPlayerTile As ucPlayerTile
    Private WithEvents lblTotalTimeOnGroundForGame As System.Windows.Forms.Label
    Private WithEvents lblCurrentTime As System.Windows.Forms.Label
    Private WithEvents lblPercentageTimeOnGroundForQuarter As System.Windows.Forms.Label
    Private WithEvents lblTotalTimeOnGroundForQuarter As System.Windows.Forms.Label
    Private WithEvents lblLastRestTime As System.Windows.Forms.Label
    Private WithEvents lblMatchTimeLabel As System.Windows.Forms.Label
    Private WithEvents lblQuarterLabel As System.Windows.Forms.Label
    Private WithEvents tlTrafficLights As GameDay.ucTrafficLights
End Class
