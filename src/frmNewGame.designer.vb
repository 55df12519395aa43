<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewGame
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
        Me.lblGameDayLabel = New System.Windows.Forms.Label()
        Me.dtpGameDay = New System.Windows.Forms.DateTimePicker()
        Me.lblHomeLabel = New System.Windows.Forms.Label()
        Me.cmbHomeTeam = New System.Windows.Forms.ComboBox()
        Me.lblOppositionLabel = New System.Windows.Forms.Label()
        Me.cmbOppositionTeam = New System.Windows.Forms.ComboBox()
        Me.butOk = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.cmbGameDaySelect = New System.Windows.Forms.ComboBox()
        Me.lblCopyFromLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblGameDayLabel
        '
        Me.lblGameDayLabel.AutoSize = True
        Me.lblGameDayLabel.Location = New System.Drawing.Point(12, 18)
        Me.lblGameDayLabel.Name = "lblGameDayLabel"
        Me.lblGameDayLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblGameDayLabel.TabIndex = 0
        Me.lblGameDayLabel.Text = "Game Day:"
        '
        'dtpGameDay
        '
        Me.dtpGameDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpGameDay.Location = New System.Drawing.Point(78, 12)
        Me.dtpGameDay.Name = "dtpGameDay"
        Me.dtpGameDay.Size = New System.Drawing.Size(370, 20)
        Me.dtpGameDay.TabIndex = 1
        '
        'lblHomeLabel
        '
        Me.lblHomeLabel.AutoSize = True
        Me.lblHomeLabel.Location = New System.Drawing.Point(12, 41)
        Me.lblHomeLabel.Name = "lblHomeLabel"
        Me.lblHomeLabel.Size = New System.Drawing.Size(38, 13)
        Me.lblHomeLabel.TabIndex = 2
        Me.lblHomeLabel.Text = "Home:"
        '
        'cmbHomeTeam
        '
        Me.cmbHomeTeam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHomeTeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHomeTeam.FormattingEnabled = True
        Me.cmbHomeTeam.Location = New System.Drawing.Point(78, 38)
        Me.cmbHomeTeam.Name = "cmbHomeTeam"
        Me.cmbHomeTeam.Size = New System.Drawing.Size(370, 21)
        Me.cmbHomeTeam.TabIndex = 3
        '
        'lblOppositionLabel
        '
        Me.lblOppositionLabel.AutoSize = True
        Me.lblOppositionLabel.Location = New System.Drawing.Point(12, 68)
        Me.lblOppositionLabel.Name = "lblOppositionLabel"
        Me.lblOppositionLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblOppositionLabel.TabIndex = 4
        Me.lblOppositionLabel.Text = "Opposition:"
        '
        'cmbOppositionTeam
        '
        Me.cmbOppositionTeam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOppositionTeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOppositionTeam.FormattingEnabled = True
        Me.cmbOppositionTeam.Location = New System.Drawing.Point(78, 65)
        Me.cmbOppositionTeam.Name = "cmbOppositionTeam"
        Me.cmbOppositionTeam.Size = New System.Drawing.Size(370, 21)
        Me.cmbOppositionTeam.TabIndex = 5
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.Location = New System.Drawing.Point(292, 121)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(75, 23)
        Me.butOk.TabIndex = 6
        Me.butOk.Text = "&OK"
        Me.butOk.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(373, 121)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 23)
        Me.butCancel.TabIndex = 7
        Me.butCancel.Text = "&Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'cmbGameDaySelect
        '
        Me.cmbGameDaySelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGameDaySelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGameDaySelect.FormattingEnabled = True
        Me.cmbGameDaySelect.Location = New System.Drawing.Point(78, 92)
        Me.cmbGameDaySelect.Name = "cmbGameDaySelect"
        Me.cmbGameDaySelect.Size = New System.Drawing.Size(370, 21)
        Me.cmbGameDaySelect.TabIndex = 8
        '
        'lblCopyFromLabel
        '
        Me.lblCopyFromLabel.AutoSize = True
        Me.lblCopyFromLabel.Location = New System.Drawing.Point(12, 95)
        Me.lblCopyFromLabel.Name = "lblCopyFromLabel"
        Me.lblCopyFromLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblCopyFromLabel.TabIndex = 9
        Me.lblCopyFromLabel.Text = "Copy From:"
        '
        'frmNewGame
        '
        Me.AcceptButton = Me.butOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(460, 156)
        Me.Controls.Add(Me.lblCopyFromLabel)
        Me.Controls.Add(Me.cmbGameDaySelect)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.cmbOppositionTeam)
        Me.Controls.Add(Me.lblOppositionLabel)
        Me.Controls.Add(Me.cmbHomeTeam)
        Me.Controls.Add(Me.lblHomeLabel)
        Me.Controls.Add(Me.dtpGameDay)
        Me.Controls.Add(Me.lblGameDayLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewGame"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Game"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGameDayLabel As System.Windows.Forms.Label
    Friend WithEvents dtpGameDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblHomeLabel As System.Windows.Forms.Label
    Friend WithEvents cmbHomeTeam As System.Windows.Forms.ComboBox
    Friend WithEvents lblOppositionLabel As System.Windows.Forms.Label
    Friend WithEvents cmbOppositionTeam As System.Windows.Forms.ComboBox
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents cmbGameDaySelect As System.Windows.Forms.ComboBox
    Friend WithEvents lblCopyFromLabel As System.Windows.Forms.Label
End Class
