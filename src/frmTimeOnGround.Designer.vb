<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeOnGround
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
        Me.components = New System.ComponentModel.Container
        Me.flpOnField = New System.Windows.Forms.FlowLayoutPanel
        Me.togOnField1 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField2 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField3 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField4 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField5 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField6 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField7 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField8 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField9 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField10 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField11 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField12 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField13 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField14 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField15 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField16 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField17 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField18 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField19 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField20 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField21 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField22 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField23 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField24 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField25 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField26 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField27 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField28 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField29 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField30 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField31 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField32 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField33 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField34 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField35 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField36 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField37 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField38 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField39 = New GameDay.ucTimeOnGroundPlayer
        Me.togOnField40 = New GameDay.ucTimeOnGroundPlayer
        Me.tlpSplit = New System.Windows.Forms.TableLayoutPanel
        Me.pnlOnOffLine = New System.Windows.Forms.Panel
        Me.flpOffField = New System.Windows.Forms.FlowLayoutPanel
        Me.togOffField1 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField2 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField3 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField4 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField5 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField6 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField7 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField8 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField9 = New GameDay.ucTimeOnGroundPlayer
        Me.togOffField10 = New GameDay.ucTimeOnGroundPlayer
        Me.timUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.timInitialize = New System.Windows.Forms.Timer(Me.components)
        Me.flpOnField.SuspendLayout()
        Me.tlpSplit.SuspendLayout()
        Me.flpOffField.SuspendLayout()
        Me.SuspendLayout()
        '
        'flpOnField
        '
        Me.flpOnField.AutoScroll = True
        Me.flpOnField.Controls.Add(Me.togOnField1)
        Me.flpOnField.Controls.Add(Me.togOnField2)
        Me.flpOnField.Controls.Add(Me.togOnField3)
        Me.flpOnField.Controls.Add(Me.togOnField4)
        Me.flpOnField.Controls.Add(Me.togOnField5)
        Me.flpOnField.Controls.Add(Me.togOnField6)
        Me.flpOnField.Controls.Add(Me.togOnField7)
        Me.flpOnField.Controls.Add(Me.togOnField8)
        Me.flpOnField.Controls.Add(Me.togOnField9)
        Me.flpOnField.Controls.Add(Me.togOnField10)
        Me.flpOnField.Controls.Add(Me.togOnField11)
        Me.flpOnField.Controls.Add(Me.togOnField12)
        Me.flpOnField.Controls.Add(Me.togOnField13)
        Me.flpOnField.Controls.Add(Me.togOnField14)
        Me.flpOnField.Controls.Add(Me.togOnField15)
        Me.flpOnField.Controls.Add(Me.togOnField16)
        Me.flpOnField.Controls.Add(Me.togOnField17)
        Me.flpOnField.Controls.Add(Me.togOnField18)
        Me.flpOnField.Controls.Add(Me.togOnField19)
        Me.flpOnField.Controls.Add(Me.togOnField20)
        Me.flpOnField.Controls.Add(Me.togOnField21)
        Me.flpOnField.Controls.Add(Me.togOnField22)
        Me.flpOnField.Controls.Add(Me.togOnField23)
        Me.flpOnField.Controls.Add(Me.togOnField24)
        Me.flpOnField.Controls.Add(Me.togOnField25)
        Me.flpOnField.Controls.Add(Me.togOnField26)
        Me.flpOnField.Controls.Add(Me.togOnField27)
        Me.flpOnField.Controls.Add(Me.togOnField28)
        Me.flpOnField.Controls.Add(Me.togOnField29)
        Me.flpOnField.Controls.Add(Me.togOnField30)
        Me.flpOnField.Controls.Add(Me.togOnField31)
        Me.flpOnField.Controls.Add(Me.togOnField32)
        Me.flpOnField.Controls.Add(Me.togOnField33)
        Me.flpOnField.Controls.Add(Me.togOnField34)
        Me.flpOnField.Controls.Add(Me.togOnField35)
        Me.flpOnField.Controls.Add(Me.togOnField36)
        Me.flpOnField.Controls.Add(Me.togOnField37)
        Me.flpOnField.Controls.Add(Me.togOnField38)
        Me.flpOnField.Controls.Add(Me.togOnField39)
        Me.flpOnField.Controls.Add(Me.togOnField40)
        Me.flpOnField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpOnField.Location = New System.Drawing.Point(0, 0)
        Me.flpOnField.Margin = New System.Windows.Forms.Padding(0)
        Me.flpOnField.Name = "flpOnField"
        Me.flpOnField.Size = New System.Drawing.Size(1345, 610)
        Me.flpOnField.TabIndex = 0
        '
        'togOnField1
        '
        Me.togOnField1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField1.ForeColor = System.Drawing.Color.White
        Me.togOnField1.Location = New System.Drawing.Point(3, 3)
        Me.togOnField1.Name = "togOnField1"
        Me.togOnField1.Size = New System.Drawing.Size(125, 129)
        Me.togOnField1.TabIndex = 0
        Me.togOnField1.Visible = False
        '
        'togOnField2
        '
        Me.togOnField2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField2.ForeColor = System.Drawing.Color.White
        Me.togOnField2.Location = New System.Drawing.Point(134, 3)
        Me.togOnField2.Name = "togOnField2"
        Me.togOnField2.Size = New System.Drawing.Size(125, 129)
        Me.togOnField2.TabIndex = 1
        Me.togOnField2.Visible = False
        '
        'togOnField3
        '
        Me.togOnField3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField3.ForeColor = System.Drawing.Color.White
        Me.togOnField3.Location = New System.Drawing.Point(265, 3)
        Me.togOnField3.Name = "togOnField3"
        Me.togOnField3.Size = New System.Drawing.Size(125, 129)
        Me.togOnField3.TabIndex = 2
        Me.togOnField3.Visible = False
        '
        'togOnField4
        '
        Me.togOnField4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField4.ForeColor = System.Drawing.Color.White
        Me.togOnField4.Location = New System.Drawing.Point(396, 3)
        Me.togOnField4.Name = "togOnField4"
        Me.togOnField4.Size = New System.Drawing.Size(125, 129)
        Me.togOnField4.TabIndex = 3
        Me.togOnField4.Visible = False
        '
        'togOnField5
        '
        Me.togOnField5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField5.ForeColor = System.Drawing.Color.White
        Me.togOnField5.Location = New System.Drawing.Point(527, 3)
        Me.togOnField5.Name = "togOnField5"
        Me.togOnField5.Size = New System.Drawing.Size(125, 129)
        Me.togOnField5.TabIndex = 4
        Me.togOnField5.Visible = False
        '
        'togOnField6
        '
        Me.togOnField6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField6.ForeColor = System.Drawing.Color.White
        Me.togOnField6.Location = New System.Drawing.Point(658, 3)
        Me.togOnField6.Name = "togOnField6"
        Me.togOnField6.Size = New System.Drawing.Size(125, 129)
        Me.togOnField6.TabIndex = 5
        Me.togOnField6.Visible = False
        '
        'togOnField7
        '
        Me.togOnField7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField7.ForeColor = System.Drawing.Color.White
        Me.togOnField7.Location = New System.Drawing.Point(789, 3)
        Me.togOnField7.Name = "togOnField7"
        Me.togOnField7.Size = New System.Drawing.Size(125, 129)
        Me.togOnField7.TabIndex = 6
        Me.togOnField7.Visible = False
        '
        'togOnField8
        '
        Me.togOnField8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField8.ForeColor = System.Drawing.Color.White
        Me.togOnField8.Location = New System.Drawing.Point(920, 3)
        Me.togOnField8.Name = "togOnField8"
        Me.togOnField8.Size = New System.Drawing.Size(125, 129)
        Me.togOnField8.TabIndex = 7
        Me.togOnField8.Visible = False
        '
        'togOnField9
        '
        Me.togOnField9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField9.ForeColor = System.Drawing.Color.White
        Me.togOnField9.Location = New System.Drawing.Point(1051, 3)
        Me.togOnField9.Name = "togOnField9"
        Me.togOnField9.Size = New System.Drawing.Size(125, 129)
        Me.togOnField9.TabIndex = 8
        Me.togOnField9.Visible = False
        '
        'togOnField10
        '
        Me.togOnField10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField10.ForeColor = System.Drawing.Color.White
        Me.togOnField10.Location = New System.Drawing.Point(1182, 3)
        Me.togOnField10.Name = "togOnField10"
        Me.togOnField10.Size = New System.Drawing.Size(125, 129)
        Me.togOnField10.TabIndex = 9
        Me.togOnField10.Visible = False
        '
        'togOnField11
        '
        Me.togOnField11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField11.ForeColor = System.Drawing.Color.White
        Me.togOnField11.Location = New System.Drawing.Point(3, 138)
        Me.togOnField11.Name = "togOnField11"
        Me.togOnField11.Size = New System.Drawing.Size(125, 129)
        Me.togOnField11.TabIndex = 10
        Me.togOnField11.Visible = False
        '
        'togOnField12
        '
        Me.togOnField12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField12.ForeColor = System.Drawing.Color.White
        Me.togOnField12.Location = New System.Drawing.Point(134, 138)
        Me.togOnField12.Name = "togOnField12"
        Me.togOnField12.Size = New System.Drawing.Size(125, 129)
        Me.togOnField12.TabIndex = 11
        Me.togOnField12.Visible = False
        '
        'togOnField13
        '
        Me.togOnField13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField13.ForeColor = System.Drawing.Color.White
        Me.togOnField13.Location = New System.Drawing.Point(265, 138)
        Me.togOnField13.Name = "togOnField13"
        Me.togOnField13.Size = New System.Drawing.Size(125, 129)
        Me.togOnField13.TabIndex = 12
        Me.togOnField13.Visible = False
        '
        'togOnField14
        '
        Me.togOnField14.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField14.ForeColor = System.Drawing.Color.White
        Me.togOnField14.Location = New System.Drawing.Point(396, 138)
        Me.togOnField14.Name = "togOnField14"
        Me.togOnField14.Size = New System.Drawing.Size(125, 129)
        Me.togOnField14.TabIndex = 13
        Me.togOnField14.Visible = False
        '
        'togOnField15
        '
        Me.togOnField15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField15.ForeColor = System.Drawing.Color.White
        Me.togOnField15.Location = New System.Drawing.Point(527, 138)
        Me.togOnField15.Name = "togOnField15"
        Me.togOnField15.Size = New System.Drawing.Size(125, 129)
        Me.togOnField15.TabIndex = 14
        Me.togOnField15.Visible = False
        '
        'togOnField16
        '
        Me.togOnField16.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField16.ForeColor = System.Drawing.Color.White
        Me.togOnField16.Location = New System.Drawing.Point(658, 138)
        Me.togOnField16.Name = "togOnField16"
        Me.togOnField16.Size = New System.Drawing.Size(125, 129)
        Me.togOnField16.TabIndex = 15
        Me.togOnField16.Visible = False
        '
        'togOnField17
        '
        Me.togOnField17.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField17.ForeColor = System.Drawing.Color.White
        Me.togOnField17.Location = New System.Drawing.Point(789, 138)
        Me.togOnField17.Name = "togOnField17"
        Me.togOnField17.Size = New System.Drawing.Size(125, 129)
        Me.togOnField17.TabIndex = 16
        Me.togOnField17.Visible = False
        '
        'togOnField18
        '
        Me.togOnField18.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField18.ForeColor = System.Drawing.Color.White
        Me.togOnField18.Location = New System.Drawing.Point(920, 138)
        Me.togOnField18.Name = "togOnField18"
        Me.togOnField18.Size = New System.Drawing.Size(125, 129)
        Me.togOnField18.TabIndex = 17
        Me.togOnField18.Visible = False
        '
        'togOnField19
        '
        Me.togOnField19.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField19.ForeColor = System.Drawing.Color.White
        Me.togOnField19.Location = New System.Drawing.Point(1051, 138)
        Me.togOnField19.Name = "togOnField19"
        Me.togOnField19.Size = New System.Drawing.Size(125, 129)
        Me.togOnField19.TabIndex = 18
        Me.togOnField19.Visible = False
        '
        'togOnField20
        '
        Me.togOnField20.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField20.ForeColor = System.Drawing.Color.White
        Me.togOnField20.Location = New System.Drawing.Point(1182, 138)
        Me.togOnField20.Name = "togOnField20"
        Me.togOnField20.Size = New System.Drawing.Size(125, 129)
        Me.togOnField20.TabIndex = 19
        Me.togOnField20.Visible = False
        '
        'togOnField21
        '
        Me.togOnField21.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField21.ForeColor = System.Drawing.Color.White
        Me.togOnField21.Location = New System.Drawing.Point(3, 273)
        Me.togOnField21.Name = "togOnField21"
        Me.togOnField21.Size = New System.Drawing.Size(125, 129)
        Me.togOnField21.TabIndex = 20
        Me.togOnField21.Visible = False
        '
        'togOnField22
        '
        Me.togOnField22.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField22.ForeColor = System.Drawing.Color.White
        Me.togOnField22.Location = New System.Drawing.Point(134, 273)
        Me.togOnField22.Name = "togOnField22"
        Me.togOnField22.Size = New System.Drawing.Size(125, 129)
        Me.togOnField22.TabIndex = 21
        Me.togOnField22.Visible = False
        '
        'togOnField23
        '
        Me.togOnField23.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField23.ForeColor = System.Drawing.Color.White
        Me.togOnField23.Location = New System.Drawing.Point(265, 273)
        Me.togOnField23.Name = "togOnField23"
        Me.togOnField23.Size = New System.Drawing.Size(125, 129)
        Me.togOnField23.TabIndex = 22
        Me.togOnField23.Visible = False
        '
        'togOnField24
        '
        Me.togOnField24.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField24.ForeColor = System.Drawing.Color.White
        Me.togOnField24.Location = New System.Drawing.Point(396, 273)
        Me.togOnField24.Name = "togOnField24"
        Me.togOnField24.Size = New System.Drawing.Size(125, 129)
        Me.togOnField24.TabIndex = 23
        Me.togOnField24.Visible = False
        '
        'togOnField25
        '
        Me.togOnField25.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField25.ForeColor = System.Drawing.Color.White
        Me.togOnField25.Location = New System.Drawing.Point(527, 273)
        Me.togOnField25.Name = "togOnField25"
        Me.togOnField25.Size = New System.Drawing.Size(125, 129)
        Me.togOnField25.TabIndex = 24
        Me.togOnField25.Visible = False
        '
        'togOnField26
        '
        Me.togOnField26.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField26.ForeColor = System.Drawing.Color.White
        Me.togOnField26.Location = New System.Drawing.Point(658, 273)
        Me.togOnField26.Name = "togOnField26"
        Me.togOnField26.Size = New System.Drawing.Size(125, 129)
        Me.togOnField26.TabIndex = 25
        Me.togOnField26.Visible = False
        '
        'togOnField27
        '
        Me.togOnField27.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField27.ForeColor = System.Drawing.Color.White
        Me.togOnField27.Location = New System.Drawing.Point(789, 273)
        Me.togOnField27.Name = "togOnField27"
        Me.togOnField27.Size = New System.Drawing.Size(125, 129)
        Me.togOnField27.TabIndex = 26
        Me.togOnField27.Visible = False
        '
        'togOnField28
        '
        Me.togOnField28.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField28.ForeColor = System.Drawing.Color.White
        Me.togOnField28.Location = New System.Drawing.Point(920, 273)
        Me.togOnField28.Name = "togOnField28"
        Me.togOnField28.Size = New System.Drawing.Size(125, 129)
        Me.togOnField28.TabIndex = 27
        Me.togOnField28.Visible = False
        '
        'togOnField29
        '
        Me.togOnField29.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField29.ForeColor = System.Drawing.Color.White
        Me.togOnField29.Location = New System.Drawing.Point(1051, 273)
        Me.togOnField29.Name = "togOnField29"
        Me.togOnField29.Size = New System.Drawing.Size(125, 129)
        Me.togOnField29.TabIndex = 28
        Me.togOnField29.Visible = False
        '
        'togOnField30
        '
        Me.togOnField30.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField30.ForeColor = System.Drawing.Color.White
        Me.togOnField30.Location = New System.Drawing.Point(1182, 273)
        Me.togOnField30.Name = "togOnField30"
        Me.togOnField30.Size = New System.Drawing.Size(125, 129)
        Me.togOnField30.TabIndex = 29
        Me.togOnField30.Visible = False
        '
        'togOnField31
        '
        Me.togOnField31.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField31.ForeColor = System.Drawing.Color.White
        Me.togOnField31.Location = New System.Drawing.Point(3, 408)
        Me.togOnField31.Name = "togOnField31"
        Me.togOnField31.Size = New System.Drawing.Size(125, 129)
        Me.togOnField31.TabIndex = 30
        Me.togOnField31.Visible = False
        '
        'togOnField32
        '
        Me.togOnField32.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField32.ForeColor = System.Drawing.Color.White
        Me.togOnField32.Location = New System.Drawing.Point(134, 408)
        Me.togOnField32.Name = "togOnField32"
        Me.togOnField32.Size = New System.Drawing.Size(125, 129)
        Me.togOnField32.TabIndex = 31
        Me.togOnField32.Visible = False
        '
        'togOnField33
        '
        Me.togOnField33.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField33.ForeColor = System.Drawing.Color.White
        Me.togOnField33.Location = New System.Drawing.Point(265, 408)
        Me.togOnField33.Name = "togOnField33"
        Me.togOnField33.Size = New System.Drawing.Size(125, 129)
        Me.togOnField33.TabIndex = 32
        Me.togOnField33.Visible = False
        '
        'togOnField34
        '
        Me.togOnField34.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField34.ForeColor = System.Drawing.Color.White
        Me.togOnField34.Location = New System.Drawing.Point(396, 408)
        Me.togOnField34.Name = "togOnField34"
        Me.togOnField34.Size = New System.Drawing.Size(125, 129)
        Me.togOnField34.TabIndex = 33
        Me.togOnField34.Visible = False
        '
        'togOnField35
        '
        Me.togOnField35.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField35.ForeColor = System.Drawing.Color.White
        Me.togOnField35.Location = New System.Drawing.Point(527, 408)
        Me.togOnField35.Name = "togOnField35"
        Me.togOnField35.Size = New System.Drawing.Size(125, 129)
        Me.togOnField35.TabIndex = 34
        Me.togOnField35.Visible = False
        '
        'togOnField36
        '
        Me.togOnField36.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField36.ForeColor = System.Drawing.Color.White
        Me.togOnField36.Location = New System.Drawing.Point(658, 408)
        Me.togOnField36.Name = "togOnField36"
        Me.togOnField36.Size = New System.Drawing.Size(125, 129)
        Me.togOnField36.TabIndex = 35
        Me.togOnField36.Visible = False
        '
        'togOnField37
        '
        Me.togOnField37.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField37.ForeColor = System.Drawing.Color.White
        Me.togOnField37.Location = New System.Drawing.Point(789, 408)
        Me.togOnField37.Name = "togOnField37"
        Me.togOnField37.Size = New System.Drawing.Size(125, 129)
        Me.togOnField37.TabIndex = 36
        Me.togOnField37.Visible = False
        '
        'togOnField38
        '
        Me.togOnField38.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField38.ForeColor = System.Drawing.Color.White
        Me.togOnField38.Location = New System.Drawing.Point(920, 408)
        Me.togOnField38.Name = "togOnField38"
        Me.togOnField38.Size = New System.Drawing.Size(125, 129)
        Me.togOnField38.TabIndex = 37
        Me.togOnField38.Visible = False
        '
        'togOnField39
        '
        Me.togOnField39.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField39.ForeColor = System.Drawing.Color.White
        Me.togOnField39.Location = New System.Drawing.Point(1051, 408)
        Me.togOnField39.Name = "togOnField39"
        Me.togOnField39.Size = New System.Drawing.Size(125, 129)
        Me.togOnField39.TabIndex = 38
        Me.togOnField39.Visible = False
        '
        'togOnField40
        '
        Me.togOnField40.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOnField40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOnField40.ForeColor = System.Drawing.Color.White
        Me.togOnField40.Location = New System.Drawing.Point(1182, 408)
        Me.togOnField40.Name = "togOnField40"
        Me.togOnField40.Size = New System.Drawing.Size(125, 129)
        Me.togOnField40.TabIndex = 39
        Me.togOnField40.Visible = False
        '
        'tlpSplit
        '
        Me.tlpSplit.ColumnCount = 1
        Me.tlpSplit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSplit.Controls.Add(Me.pnlOnOffLine, 0, 1)
        Me.tlpSplit.Controls.Add(Me.flpOnField, 0, 0)
        Me.tlpSplit.Controls.Add(Me.flpOffField, 0, 2)
        Me.tlpSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSplit.Location = New System.Drawing.Point(0, 0)
        Me.tlpSplit.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpSplit.Name = "tlpSplit"
        Me.tlpSplit.RowCount = 3
        Me.tlpSplit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSplit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.tlpSplit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.tlpSplit.Size = New System.Drawing.Size(1345, 747)
        Me.tlpSplit.TabIndex = 0
        '
        'pnlOnOffLine
        '
        Me.pnlOnOffLine.BackColor = System.Drawing.Color.Silver
        Me.pnlOnOffLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOnOffLine.Location = New System.Drawing.Point(0, 610)
        Me.pnlOnOffLine.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOnOffLine.Name = "pnlOnOffLine"
        Me.pnlOnOffLine.Size = New System.Drawing.Size(1345, 2)
        Me.pnlOnOffLine.TabIndex = 2
        '
        'flpOffField
        '
        Me.flpOffField.AutoScroll = True
        Me.flpOffField.Controls.Add(Me.togOffField1)
        Me.flpOffField.Controls.Add(Me.togOffField2)
        Me.flpOffField.Controls.Add(Me.togOffField3)
        Me.flpOffField.Controls.Add(Me.togOffField4)
        Me.flpOffField.Controls.Add(Me.togOffField5)
        Me.flpOffField.Controls.Add(Me.togOffField6)
        Me.flpOffField.Controls.Add(Me.togOffField7)
        Me.flpOffField.Controls.Add(Me.togOffField8)
        Me.flpOffField.Controls.Add(Me.togOffField9)
        Me.flpOffField.Controls.Add(Me.togOffField10)
        Me.flpOffField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpOffField.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpOffField.Location = New System.Drawing.Point(0, 612)
        Me.flpOffField.Margin = New System.Windows.Forms.Padding(0)
        Me.flpOffField.Name = "flpOffField"
        Me.flpOffField.Size = New System.Drawing.Size(1345, 135)
        Me.flpOffField.TabIndex = 1
        Me.flpOffField.WrapContents = False
        '
        'togOffField1
        '
        Me.togOffField1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField1.ForeColor = System.Drawing.Color.White
        Me.togOffField1.Location = New System.Drawing.Point(1217, 3)
        Me.togOffField1.Name = "togOffField1"
        Me.togOffField1.Size = New System.Drawing.Size(125, 129)
        Me.togOffField1.TabIndex = 9
        Me.togOffField1.Visible = False
        '
        'togOffField2
        '
        Me.togOffField2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField2.ForeColor = System.Drawing.Color.White
        Me.togOffField2.Location = New System.Drawing.Point(1086, 3)
        Me.togOffField2.Name = "togOffField2"
        Me.togOffField2.Size = New System.Drawing.Size(125, 129)
        Me.togOffField2.TabIndex = 8
        Me.togOffField2.Visible = False
        '
        'togOffField3
        '
        Me.togOffField3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField3.ForeColor = System.Drawing.Color.White
        Me.togOffField3.Location = New System.Drawing.Point(955, 3)
        Me.togOffField3.Name = "togOffField3"
        Me.togOffField3.Size = New System.Drawing.Size(125, 129)
        Me.togOffField3.TabIndex = 7
        Me.togOffField3.Visible = False
        '
        'togOffField4
        '
        Me.togOffField4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField4.ForeColor = System.Drawing.Color.White
        Me.togOffField4.Location = New System.Drawing.Point(824, 3)
        Me.togOffField4.Name = "togOffField4"
        Me.togOffField4.Size = New System.Drawing.Size(125, 129)
        Me.togOffField4.TabIndex = 6
        Me.togOffField4.Visible = False
        '
        'togOffField5
        '
        Me.togOffField5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField5.ForeColor = System.Drawing.Color.White
        Me.togOffField5.Location = New System.Drawing.Point(693, 3)
        Me.togOffField5.Name = "togOffField5"
        Me.togOffField5.Size = New System.Drawing.Size(125, 129)
        Me.togOffField5.TabIndex = 5
        Me.togOffField5.Visible = False
        '
        'togOffField6
        '
        Me.togOffField6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField6.ForeColor = System.Drawing.Color.White
        Me.togOffField6.Location = New System.Drawing.Point(562, 3)
        Me.togOffField6.Name = "togOffField6"
        Me.togOffField6.Size = New System.Drawing.Size(125, 129)
        Me.togOffField6.TabIndex = 4
        Me.togOffField6.Visible = False
        '
        'togOffField7
        '
        Me.togOffField7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField7.ForeColor = System.Drawing.Color.White
        Me.togOffField7.Location = New System.Drawing.Point(431, 3)
        Me.togOffField7.Name = "togOffField7"
        Me.togOffField7.Size = New System.Drawing.Size(125, 129)
        Me.togOffField7.TabIndex = 3
        Me.togOffField7.Visible = False
        '
        'togOffField8
        '
        Me.togOffField8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField8.ForeColor = System.Drawing.Color.White
        Me.togOffField8.Location = New System.Drawing.Point(300, 3)
        Me.togOffField8.Name = "togOffField8"
        Me.togOffField8.Size = New System.Drawing.Size(125, 129)
        Me.togOffField8.TabIndex = 2
        Me.togOffField8.Visible = False
        '
        'togOffField9
        '
        Me.togOffField9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField9.ForeColor = System.Drawing.Color.White
        Me.togOffField9.Location = New System.Drawing.Point(169, 3)
        Me.togOffField9.Name = "togOffField9"
        Me.togOffField9.Size = New System.Drawing.Size(125, 129)
        Me.togOffField9.TabIndex = 1
        Me.togOffField9.Visible = False
        '
        'togOffField10
        '
        Me.togOffField10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.togOffField10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.togOffField10.ForeColor = System.Drawing.Color.White
        Me.togOffField10.Location = New System.Drawing.Point(38, 3)
        Me.togOffField10.Name = "togOffField10"
        Me.togOffField10.Size = New System.Drawing.Size(125, 129)
        Me.togOffField10.TabIndex = 0
        Me.togOffField10.Visible = False
        '
        'timUpdateTimer
        '
        Me.timUpdateTimer.Enabled = True
        Me.timUpdateTimer.Interval = 200
        '
        'timInitialize
        '
        Me.timInitialize.Interval = 500
        '
        'frmTimeOnGround
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1345, 747)
        Me.ControlBox = False
        Me.Controls.Add(Me.tlpSplit)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeOnGround"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Time On Ground"
        Me.flpOnField.ResumeLayout(False)
        Me.tlpSplit.ResumeLayout(False)
        Me.flpOffField.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents togOnField1 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField2 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField3 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField4 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField5 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField6 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField7 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents flpOnField As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents togOnField8 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField9 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField10 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField11 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField12 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField13 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField14 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField15 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField16 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField17 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField18 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField19 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField20 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField21 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents tlpSplit As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpOffField As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents togOffField1 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField2 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField3 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField4 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField5 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField6 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField7 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents timUpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents pnlOnOffLine As System.Windows.Forms.Panel
    Friend WithEvents togOnField22 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField23 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField24 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField25 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField26 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField27 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField28 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField29 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField30 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField31 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField32 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField33 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField34 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField35 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField36 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField37 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField38 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField39 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOnField40 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField8 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField9 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents togOffField10 As GameDay.ucTimeOnGroundPlayer
    Friend WithEvents timInitialize As System.Windows.Forms.Timer
End Class
