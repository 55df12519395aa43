<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebUserManager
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
        Me.scContainer = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.butNew = New System.Windows.Forms.Button()
        Me.lstUsers = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblUserNameLabel = New System.Windows.Forms.Label()
        Me.lblPasswordLabel = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.butSave = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.lblHomeLabel = New System.Windows.Forms.Label()
        Me.cmbHome = New System.Windows.Forms.ComboBox()
        CType(Me.scContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scContainer.Panel1.SuspendLayout()
        Me.scContainer.Panel2.SuspendLayout()
        Me.scContainer.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'scContainer
        '
        Me.scContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scContainer.Location = New System.Drawing.Point(12, 12)
        Me.scContainer.Name = "scContainer"
        '
        'scContainer.Panel1
        '
        Me.scContainer.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'scContainer.Panel2
        '
        Me.scContainer.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.scContainer.Size = New System.Drawing.Size(624, 292)
        Me.scContainer.SplitterDistance = 208
        Me.scContainer.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.butDelete, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.butNew, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lstUsers, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(208, 292)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'butDelete
        '
        Me.butDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butDelete.Enabled = False
        Me.butDelete.Location = New System.Drawing.Point(107, 266)
        Me.butDelete.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(101, 23)
        Me.butDelete.TabIndex = 2
        Me.butDelete.Text = "Delete"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'butNew
        '
        Me.butNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butNew.Location = New System.Drawing.Point(0, 266)
        Me.butNew.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.butNew.Name = "butNew"
        Me.butNew.Size = New System.Drawing.Size(101, 23)
        Me.butNew.TabIndex = 1
        Me.butNew.Text = "New"
        Me.butNew.UseVisualStyleBackColor = True
        '
        'lstUsers
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.lstUsers, 2)
        Me.lstUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstUsers.FormattingEnabled = True
        Me.lstUsers.Location = New System.Drawing.Point(3, 3)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(202, 257)
        Me.lstUsers.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblHomeLabel, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUserNameLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUserName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPassword, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDescription, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPasswordLabel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDescription, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkActive, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.butSave, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbHome, 1, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(412, 292)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtUserName
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtUserName, 2)
        Me.txtUserName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(103, 69)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(306, 20)
        Me.txtUserName.TabIndex = 1
        '
        'txtPassword
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtPassword, 2)
        Me.txtPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(103, 95)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(306, 20)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkActive, 2)
        Me.chkActive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkActive.Enabled = False
        Me.chkActive.Location = New System.Drawing.Point(103, 147)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(306, 20)
        Me.chkActive.TabIndex = 4
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'txtDescription
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtDescription, 2)
        Me.txtDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDescription.Enabled = False
        Me.txtDescription.Location = New System.Drawing.Point(103, 173)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(306, 20)
        Me.txtDescription.TabIndex = 6
        '
        'lblUserNameLabel
        '
        Me.lblUserNameLabel.AutoSize = True
        Me.lblUserNameLabel.Location = New System.Drawing.Point(3, 72)
        Me.lblUserNameLabel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblUserNameLabel.Name = "lblUserNameLabel"
        Me.lblUserNameLabel.Size = New System.Drawing.Size(63, 13)
        Me.lblUserNameLabel.TabIndex = 0
        Me.lblUserNameLabel.Text = "User Name:"
        '
        'lblPasswordLabel
        '
        Me.lblPasswordLabel.AutoSize = True
        Me.lblPasswordLabel.Location = New System.Drawing.Point(3, 98)
        Me.lblPasswordLabel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblPasswordLabel.Name = "lblPasswordLabel"
        Me.lblPasswordLabel.Size = New System.Drawing.Size(56, 13)
        Me.lblPasswordLabel.TabIndex = 2
        Me.lblPasswordLabel.Text = "Password:"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(3, 176)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(63, 13)
        Me.lblDescription.TabIndex = 5
        Me.lblDescription.Text = "Description:"
        '
        'butSave
        '
        Me.butSave.Enabled = False
        Me.butSave.Location = New System.Drawing.Point(334, 199)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(75, 23)
        Me.butSave.TabIndex = 7
        Me.butSave.Text = "Save"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butClose.Location = New System.Drawing.Point(561, 310)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 1
        Me.butClose.Text = "&Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'lblHomeLabel
        '
        Me.lblHomeLabel.AutoSize = True
        Me.lblHomeLabel.Location = New System.Drawing.Point(3, 124)
        Me.lblHomeLabel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblHomeLabel.Name = "lblHomeLabel"
        Me.lblHomeLabel.Size = New System.Drawing.Size(38, 13)
        Me.lblHomeLabel.TabIndex = 6
        Me.lblHomeLabel.Text = "Home:"
        '
        'cmbHome
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbHome, 2)
        Me.cmbHome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbHome.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHome.FormattingEnabled = True
        Me.cmbHome.Items.AddRange(New Object() {"Rotations", "RotationsBench", "Matchups", "TimeOnGround", "Menu"})
        Me.cmbHome.Location = New System.Drawing.Point(103, 121)
        Me.cmbHome.Name = "cmbHome"
        Me.cmbHome.Size = New System.Drawing.Size(306, 21)
        Me.cmbHome.TabIndex = 2
        '
        'frmWebUserManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 345)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.scContainer)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebUserManager"
        Me.Text = "Web User Manager"
        Me.scContainer.Panel1.ResumeLayout(False)
        Me.scContainer.Panel2.ResumeLayout(False)
        CType(Me.scContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scContainer.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents scContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUserNameLabel As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents butNew As System.Windows.Forms.Button
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents lstUsers As System.Windows.Forms.ListBox
    Friend WithEvents lblHomeLabel As System.Windows.Forms.Label
    Friend WithEvents cmbHome As System.Windows.Forms.ComboBox
End Class
