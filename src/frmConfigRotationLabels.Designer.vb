<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigRotationLabels
    Inherits clsScreenSuperClass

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
        Me.timUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.lblRotation0Label = New System.Windows.Forms.Label()
        Me.txtRotation0 = New System.Windows.Forms.TextBox()
        Me.txtRotation1 = New System.Windows.Forms.TextBox()
        Me.lblRotation1Label = New System.Windows.Forms.Label()
        Me.txtRotation2 = New System.Windows.Forms.TextBox()
        Me.lblRotation2Label = New System.Windows.Forms.Label()
        Me.txtRotation3 = New System.Windows.Forms.TextBox()
        Me.lblRotation3Label = New System.Windows.Forms.Label()
        Me.txtRotation4 = New System.Windows.Forms.TextBox()
        Me.lblRotation4Label = New System.Windows.Forms.Label()
        Me.txtRotation5 = New System.Windows.Forms.TextBox()
        Me.lblRotation5Label = New System.Windows.Forms.Label()
        Me.txtRotation6 = New System.Windows.Forms.TextBox()
        Me.lblRotation6Label = New System.Windows.Forms.Label()
        Me.txtRotation7 = New System.Windows.Forms.TextBox()
        Me.lblRotation7Label = New System.Windows.Forms.Label()
        Me.txtRotation8 = New System.Windows.Forms.TextBox()
        Me.lblRotation8Label = New System.Windows.Forms.Label()
        Me.txtRotation9 = New System.Windows.Forms.TextBox()
        Me.lblRotation9Label = New System.Windows.Forms.Label()
        Me.txtRotation10 = New System.Windows.Forms.TextBox()
        Me.lblRotation10Label = New System.Windows.Forms.Label()
        Me.txtRotation11 = New System.Windows.Forms.TextBox()
        Me.lblRotation11Label = New System.Windows.Forms.Label()
        Me.txtRotation12 = New System.Windows.Forms.TextBox()
        Me.lblRotation12Label = New System.Windows.Forms.Label()
        Me.txtRotation13 = New System.Windows.Forms.TextBox()
        Me.lblRotation13Label = New System.Windows.Forms.Label()
        Me.butSave = New GameDay.ucButton()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkShowColumn1 = New System.Windows.Forms.CheckBox()
        Me.lblShowColumn1Label = New System.Windows.Forms.Label()
        Me.lblShowColumn2Label = New System.Windows.Forms.Label()
        Me.lblShowColumn3Label = New System.Windows.Forms.Label()
        Me.lblShowColumn4Label = New System.Windows.Forms.Label()
        Me.chkShowColumn2 = New System.Windows.Forms.CheckBox()
        Me.chkShowColumn3 = New System.Windows.Forms.CheckBox()
        Me.chkShowColumn4 = New System.Windows.Forms.CheckBox()
        Me.chkShowColumn5 = New System.Windows.Forms.CheckBox()
        Me.lblShowColumn5Label = New System.Windows.Forms.Label()
        Me.chkShowColumn6 = New System.Windows.Forms.CheckBox()
        Me.lblShowColumn6Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'timUpdate
        '
        Me.timUpdate.Enabled = True
        Me.timUpdate.Interval = 25
        '
        'lblRotation0Label
        '
        Me.lblRotation0Label.AutoSize = True
        Me.lblRotation0Label.Location = New System.Drawing.Point(12, 15)
        Me.lblRotation0Label.Name = "lblRotation0Label"
        Me.lblRotation0Label.Size = New System.Drawing.Size(70, 13)
        Me.lblRotation0Label.TabIndex = 0
        Me.lblRotation0Label.Text = "Bench Label:"
        '
        'txtRotation0
        '
        Me.txtRotation0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation0.Location = New System.Drawing.Point(102, 12)
        Me.txtRotation0.Name = "txtRotation0"
        Me.txtRotation0.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation0.TabIndex = 1
        '
        'txtRotation1
        '
        Me.txtRotation1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation1.Location = New System.Drawing.Point(102, 38)
        Me.txtRotation1.Name = "txtRotation1"
        Me.txtRotation1.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation1.TabIndex = 3
        '
        'lblRotation1Label
        '
        Me.lblRotation1Label.AutoSize = True
        Me.lblRotation1Label.Location = New System.Drawing.Point(12, 41)
        Me.lblRotation1Label.Name = "lblRotation1Label"
        Me.lblRotation1Label.Size = New System.Drawing.Size(61, 13)
        Me.lblRotation1Label.TabIndex = 2
        Me.lblRotation1Label.Text = "Next Label:"
        '
        'txtRotation2
        '
        Me.txtRotation2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation2.Location = New System.Drawing.Point(102, 64)
        Me.txtRotation2.Name = "txtRotation2"
        Me.txtRotation2.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation2.TabIndex = 5
        '
        'lblRotation2Label
        '
        Me.lblRotation2Label.AutoSize = True
        Me.lblRotation2Label.Location = New System.Drawing.Point(12, 67)
        Me.lblRotation2Label.Name = "lblRotation2Label"
        Me.lblRotation2Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation2Label.TabIndex = 4
        Me.lblRotation2Label.Text = "Queue 1 Label:"
        '
        'txtRotation3
        '
        Me.txtRotation3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation3.Location = New System.Drawing.Point(102, 90)
        Me.txtRotation3.Name = "txtRotation3"
        Me.txtRotation3.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation3.TabIndex = 7
        '
        'lblRotation3Label
        '
        Me.lblRotation3Label.AutoSize = True
        Me.lblRotation3Label.Location = New System.Drawing.Point(12, 93)
        Me.lblRotation3Label.Name = "lblRotation3Label"
        Me.lblRotation3Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation3Label.TabIndex = 6
        Me.lblRotation3Label.Text = "Queue 2 Label:"
        '
        'txtRotation4
        '
        Me.txtRotation4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation4.Location = New System.Drawing.Point(102, 116)
        Me.txtRotation4.Name = "txtRotation4"
        Me.txtRotation4.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation4.TabIndex = 9
        '
        'lblRotation4Label
        '
        Me.lblRotation4Label.AutoSize = True
        Me.lblRotation4Label.Location = New System.Drawing.Point(12, 119)
        Me.lblRotation4Label.Name = "lblRotation4Label"
        Me.lblRotation4Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation4Label.TabIndex = 8
        Me.lblRotation4Label.Text = "Queue 3 Label:"
        '
        'txtRotation5
        '
        Me.txtRotation5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation5.Location = New System.Drawing.Point(102, 142)
        Me.txtRotation5.Name = "txtRotation5"
        Me.txtRotation5.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation5.TabIndex = 11
        '
        'lblRotation5Label
        '
        Me.lblRotation5Label.AutoSize = True
        Me.lblRotation5Label.Location = New System.Drawing.Point(12, 145)
        Me.lblRotation5Label.Name = "lblRotation5Label"
        Me.lblRotation5Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation5Label.TabIndex = 10
        Me.lblRotation5Label.Text = "Queue 4 Label:"
        '
        'txtRotation6
        '
        Me.txtRotation6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation6.Location = New System.Drawing.Point(102, 168)
        Me.txtRotation6.Name = "txtRotation6"
        Me.txtRotation6.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation6.TabIndex = 13
        '
        'lblRotation6Label
        '
        Me.lblRotation6Label.AutoSize = True
        Me.lblRotation6Label.Location = New System.Drawing.Point(12, 171)
        Me.lblRotation6Label.Name = "lblRotation6Label"
        Me.lblRotation6Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation6Label.TabIndex = 12
        Me.lblRotation6Label.Text = "Queue 5 Label:"
        '
        'txtRotation7
        '
        Me.txtRotation7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation7.Location = New System.Drawing.Point(102, 194)
        Me.txtRotation7.Name = "txtRotation7"
        Me.txtRotation7.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation7.TabIndex = 15
        '
        'lblRotation7Label
        '
        Me.lblRotation7Label.AutoSize = True
        Me.lblRotation7Label.Location = New System.Drawing.Point(12, 197)
        Me.lblRotation7Label.Name = "lblRotation7Label"
        Me.lblRotation7Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation7Label.TabIndex = 14
        Me.lblRotation7Label.Text = "Queue 6 Label:"
        '
        'txtRotation8
        '
        Me.txtRotation8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation8.Location = New System.Drawing.Point(102, 220)
        Me.txtRotation8.Name = "txtRotation8"
        Me.txtRotation8.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation8.TabIndex = 17
        '
        'lblRotation8Label
        '
        Me.lblRotation8Label.AutoSize = True
        Me.lblRotation8Label.Location = New System.Drawing.Point(12, 223)
        Me.lblRotation8Label.Name = "lblRotation8Label"
        Me.lblRotation8Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation8Label.TabIndex = 16
        Me.lblRotation8Label.Text = "Queue 7 Label:"
        '
        'txtRotation9
        '
        Me.txtRotation9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation9.Location = New System.Drawing.Point(102, 246)
        Me.txtRotation9.Name = "txtRotation9"
        Me.txtRotation9.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation9.TabIndex = 19
        '
        'lblRotation9Label
        '
        Me.lblRotation9Label.AutoSize = True
        Me.lblRotation9Label.Location = New System.Drawing.Point(12, 249)
        Me.lblRotation9Label.Name = "lblRotation9Label"
        Me.lblRotation9Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation9Label.TabIndex = 18
        Me.lblRotation9Label.Text = "Queue 8 Label:"
        '
        'txtRotation10
        '
        Me.txtRotation10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation10.Location = New System.Drawing.Point(102, 272)
        Me.txtRotation10.Name = "txtRotation10"
        Me.txtRotation10.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation10.TabIndex = 21
        '
        'lblRotation10Label
        '
        Me.lblRotation10Label.AutoSize = True
        Me.lblRotation10Label.Location = New System.Drawing.Point(12, 275)
        Me.lblRotation10Label.Name = "lblRotation10Label"
        Me.lblRotation10Label.Size = New System.Drawing.Size(80, 13)
        Me.lblRotation10Label.TabIndex = 20
        Me.lblRotation10Label.Text = "Queue 9 Label:"
        '
        'txtRotation11
        '
        Me.txtRotation11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation11.Location = New System.Drawing.Point(102, 298)
        Me.txtRotation11.Name = "txtRotation11"
        Me.txtRotation11.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation11.TabIndex = 23
        '
        'lblRotation11Label
        '
        Me.lblRotation11Label.AutoSize = True
        Me.lblRotation11Label.Location = New System.Drawing.Point(12, 301)
        Me.lblRotation11Label.Name = "lblRotation11Label"
        Me.lblRotation11Label.Size = New System.Drawing.Size(86, 13)
        Me.lblRotation11Label.TabIndex = 22
        Me.lblRotation11Label.Text = "Queue 10 Label:"
        '
        'txtRotation12
        '
        Me.txtRotation12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation12.Location = New System.Drawing.Point(102, 324)
        Me.txtRotation12.Name = "txtRotation12"
        Me.txtRotation12.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation12.TabIndex = 25
        '
        'lblRotation12Label
        '
        Me.lblRotation12Label.AutoSize = True
        Me.lblRotation12Label.Location = New System.Drawing.Point(12, 327)
        Me.lblRotation12Label.Name = "lblRotation12Label"
        Me.lblRotation12Label.Size = New System.Drawing.Size(86, 13)
        Me.lblRotation12Label.TabIndex = 24
        Me.lblRotation12Label.Text = "Queue 11 Label:"
        '
        'txtRotation13
        '
        Me.txtRotation13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRotation13.Location = New System.Drawing.Point(102, 350)
        Me.txtRotation13.Name = "txtRotation13"
        Me.txtRotation13.Size = New System.Drawing.Size(663, 20)
        Me.txtRotation13.TabIndex = 27
        '
        'lblRotation13Label
        '
        Me.lblRotation13Label.AutoSize = True
        Me.lblRotation13Label.Location = New System.Drawing.Point(12, 353)
        Me.lblRotation13Label.Name = "lblRotation13Label"
        Me.lblRotation13Label.Size = New System.Drawing.Size(86, 13)
        Me.lblRotation13Label.TabIndex = 26
        Me.lblRotation13Label.Text = "Queue 12 Label:"
        '
        'butSave
        '
        Me.butSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSave.ForeColor = System.Drawing.Color.Black
        Me.butSave.Location = New System.Drawing.Point(615, 497)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(150, 46)
        Me.butSave.TabIndex = 37
        Me.butSave.Text = "&Save"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(11, 493)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(597, 49)
        Me.lblStatus.TabIndex = 36
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShowColumn1
        '
        Me.chkShowColumn1.AutoSize = True
        Me.chkShowColumn1.Location = New System.Drawing.Point(102, 376)
        Me.chkShowColumn1.Name = "chkShowColumn1"
        Me.chkShowColumn1.Size = New System.Drawing.Size(15, 14)
        Me.chkShowColumn1.TabIndex = 29
        Me.chkShowColumn1.UseVisualStyleBackColor = True
        '
        'lblShowColumn1Label
        '
        Me.lblShowColumn1Label.AutoSize = True
        Me.lblShowColumn1Label.Location = New System.Drawing.Point(12, 377)
        Me.lblShowColumn1Label.Name = "lblShowColumn1Label"
        Me.lblShowColumn1Label.Size = New System.Drawing.Size(84, 13)
        Me.lblShowColumn1Label.TabIndex = 28
        Me.lblShowColumn1Label.Text = "Show Column 1:"
        '
        'lblShowColumn2Label
        '
        Me.lblShowColumn2Label.AutoSize = True
        Me.lblShowColumn2Label.Location = New System.Drawing.Point(12, 397)
        Me.lblShowColumn2Label.Name = "lblShowColumn2Label"
        Me.lblShowColumn2Label.Size = New System.Drawing.Size(84, 13)
        Me.lblShowColumn2Label.TabIndex = 30
        Me.lblShowColumn2Label.Text = "Show Column 2:"
        '
        'lblShowColumn3Label
        '
        Me.lblShowColumn3Label.AutoSize = True
        Me.lblShowColumn3Label.Location = New System.Drawing.Point(12, 417)
        Me.lblShowColumn3Label.Name = "lblShowColumn3Label"
        Me.lblShowColumn3Label.Size = New System.Drawing.Size(84, 13)
        Me.lblShowColumn3Label.TabIndex = 32
        Me.lblShowColumn3Label.Text = "Show Column 3:"
        '
        'lblShowColumn4Label
        '
        Me.lblShowColumn4Label.AutoSize = True
        Me.lblShowColumn4Label.Location = New System.Drawing.Point(12, 437)
        Me.lblShowColumn4Label.Name = "lblShowColumn4Label"
        Me.lblShowColumn4Label.Size = New System.Drawing.Size(84, 13)
        Me.lblShowColumn4Label.TabIndex = 34
        Me.lblShowColumn4Label.Text = "Show Column 4:"
        '
        'chkShowColumn2
        '
        Me.chkShowColumn2.AutoSize = True
        Me.chkShowColumn2.Location = New System.Drawing.Point(102, 396)
        Me.chkShowColumn2.Name = "chkShowColumn2"
        Me.chkShowColumn2.Size = New System.Drawing.Size(15, 14)
        Me.chkShowColumn2.TabIndex = 31
        Me.chkShowColumn2.UseVisualStyleBackColor = True
        '
        'chkShowColumn3
        '
        Me.chkShowColumn3.AutoSize = True
        Me.chkShowColumn3.Location = New System.Drawing.Point(102, 416)
        Me.chkShowColumn3.Name = "chkShowColumn3"
        Me.chkShowColumn3.Size = New System.Drawing.Size(15, 14)
        Me.chkShowColumn3.TabIndex = 33
        Me.chkShowColumn3.UseVisualStyleBackColor = True
        '
        'chkShowColumn4
        '
        Me.chkShowColumn4.AutoSize = True
        Me.chkShowColumn4.Location = New System.Drawing.Point(102, 436)
        Me.chkShowColumn4.Name = "chkShowColumn4"
        Me.chkShowColumn4.Size = New System.Drawing.Size(15, 14)
        Me.chkShowColumn4.TabIndex = 35
        Me.chkShowColumn4.UseVisualStyleBackColor = True
        '
        'chkShowColumn5
        '
        Me.chkShowColumn5.AutoSize = True
        Me.chkShowColumn5.Location = New System.Drawing.Point(102, 456)
        Me.chkShowColumn5.Name = "chkShowColumn5"
        Me.chkShowColumn5.Size = New System.Drawing.Size(15, 14)
        Me.chkShowColumn5.TabIndex = 39
        Me.chkShowColumn5.UseVisualStyleBackColor = True
        '
        'lblShowColumn5Label
        '
        Me.lblShowColumn5Label.AutoSize = True
        Me.lblShowColumn5Label.Location = New System.Drawing.Point(12, 456)
        Me.lblShowColumn5Label.Name = "lblShowColumn5Label"
        Me.lblShowColumn5Label.Size = New System.Drawing.Size(84, 13)
        Me.lblShowColumn5Label.TabIndex = 38
        Me.lblShowColumn5Label.Text = "Show Column 5:"
        '
        'chkShowColumn6
        '
        Me.chkShowColumn6.AutoSize = True
        Me.chkShowColumn6.Location = New System.Drawing.Point(102, 476)
        Me.chkShowColumn6.Name = "chkShowColumn6"
        Me.chkShowColumn6.Size = New System.Drawing.Size(15, 14)
        Me.chkShowColumn6.TabIndex = 41
        Me.chkShowColumn6.UseVisualStyleBackColor = True
        '
        'lblShowColumn6Label
        '
        Me.lblShowColumn6Label.AutoSize = True
        Me.lblShowColumn6Label.Location = New System.Drawing.Point(12, 477)
        Me.lblShowColumn6Label.Name = "lblShowColumn6Label"
        Me.lblShowColumn6Label.Size = New System.Drawing.Size(84, 13)
        Me.lblShowColumn6Label.TabIndex = 40
        Me.lblShowColumn6Label.Text = "Show Column 6:"
        '
        'frmConfigRotationLabels
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(777, 555)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkShowColumn6)
        Me.Controls.Add(Me.lblShowColumn6Label)
        Me.Controls.Add(Me.chkShowColumn5)
        Me.Controls.Add(Me.lblShowColumn5Label)
        Me.Controls.Add(Me.chkShowColumn4)
        Me.Controls.Add(Me.chkShowColumn3)
        Me.Controls.Add(Me.chkShowColumn2)
        Me.Controls.Add(Me.lblShowColumn4Label)
        Me.Controls.Add(Me.lblShowColumn3Label)
        Me.Controls.Add(Me.lblShowColumn2Label)
        Me.Controls.Add(Me.lblShowColumn1Label)
        Me.Controls.Add(Me.chkShowColumn1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.txtRotation13)
        Me.Controls.Add(Me.lblRotation13Label)
        Me.Controls.Add(Me.txtRotation12)
        Me.Controls.Add(Me.lblRotation12Label)
        Me.Controls.Add(Me.txtRotation11)
        Me.Controls.Add(Me.lblRotation11Label)
        Me.Controls.Add(Me.txtRotation10)
        Me.Controls.Add(Me.lblRotation10Label)
        Me.Controls.Add(Me.txtRotation9)
        Me.Controls.Add(Me.lblRotation9Label)
        Me.Controls.Add(Me.txtRotation8)
        Me.Controls.Add(Me.lblRotation8Label)
        Me.Controls.Add(Me.txtRotation7)
        Me.Controls.Add(Me.lblRotation7Label)
        Me.Controls.Add(Me.txtRotation6)
        Me.Controls.Add(Me.lblRotation6Label)
        Me.Controls.Add(Me.txtRotation5)
        Me.Controls.Add(Me.lblRotation5Label)
        Me.Controls.Add(Me.txtRotation4)
        Me.Controls.Add(Me.lblRotation4Label)
        Me.Controls.Add(Me.txtRotation3)
        Me.Controls.Add(Me.lblRotation3Label)
        Me.Controls.Add(Me.txtRotation2)
        Me.Controls.Add(Me.lblRotation2Label)
        Me.Controls.Add(Me.txtRotation1)
        Me.Controls.Add(Me.lblRotation1Label)
        Me.Controls.Add(Me.txtRotation0)
        Me.Controls.Add(Me.lblRotation0Label)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigRotationLabels"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Rotations Config"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents timUpdate As System.Windows.Forms.Timer
    Friend WithEvents lblRotation0Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation0 As System.Windows.Forms.TextBox
    Friend WithEvents txtRotation1 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation1Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation2 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation2Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation3 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation3Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation4 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation4Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation5 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation5Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation6 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation6Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation7 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation7Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation8 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation8Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation9 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation9Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation10 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation10Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation11 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation11Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation12 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation12Label As System.Windows.Forms.Label
    Friend WithEvents txtRotation13 As System.Windows.Forms.TextBox
    Friend WithEvents lblRotation13Label As System.Windows.Forms.Label
    Friend WithEvents butSave As GameDay.ucButton
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkShowColumn1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblShowColumn1Label As System.Windows.Forms.Label
    Friend WithEvents lblShowColumn2Label As System.Windows.Forms.Label
    Friend WithEvents lblShowColumn3Label As System.Windows.Forms.Label
    Friend WithEvents lblShowColumn4Label As System.Windows.Forms.Label
    Friend WithEvents chkShowColumn2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowColumn3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowColumn4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowColumn5 As System.Windows.Forms.CheckBox
    Friend WithEvents lblShowColumn5Label As System.Windows.Forms.Label
    Friend WithEvents chkShowColumn6 As System.Windows.Forms.CheckBox
    Friend WithEvents lblShowColumn6Label As System.Windows.Forms.Label
End Class
