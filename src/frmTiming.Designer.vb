<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTiming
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
        Me.lvTiming = New System.Windows.Forms.ListView()
        Me.Section = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Percentage = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.timUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.butReset = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvTiming
        '
        Me.lvTiming.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Section, Me.Time, Me.Percentage})
        Me.lvTiming.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvTiming.Location = New System.Drawing.Point(0, 0)
        Me.lvTiming.Name = "lvTiming"
        Me.lvTiming.Size = New System.Drawing.Size(400, 346)
        Me.lvTiming.TabIndex = 0
        Me.lvTiming.UseCompatibleStateImageBehavior = False
        Me.lvTiming.View = System.Windows.Forms.View.Details
        '
        'Section
        '
        Me.Section.Text = "Section"
        Me.Section.Width = 220
        '
        'Time
        '
        Me.Time.Text = "Time"
        Me.Time.Width = 80
        '
        'Percentage
        '
        Me.Percentage.Text = "%"
        '
        'timUpdate
        '
        Me.timUpdate.Enabled = True
        Me.timUpdate.Interval = 1000
        '
        'butReset
        '
        Me.butReset.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.butReset.Location = New System.Drawing.Point(0, 346)
        Me.butReset.Name = "butReset"
        Me.butReset.Size = New System.Drawing.Size(400, 23)
        Me.butReset.TabIndex = 1
        Me.butReset.Text = "Reset"
        Me.butReset.UseVisualStyleBackColor = True
        '
        'frmTiming
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 369)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvTiming)
        Me.Controls.Add(Me.butReset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTiming"
        Me.Text = "Timing Summary"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvTiming As System.Windows.Forms.ListView
    Friend WithEvents Section As System.Windows.Forms.ColumnHeader
    Friend WithEvents Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents Percentage As System.Windows.Forms.ColumnHeader
    Friend WithEvents timUpdate As System.Windows.Forms.Timer
    Friend WithEvents butReset As System.Windows.Forms.Button
End Class
