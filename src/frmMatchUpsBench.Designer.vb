<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMatchUpsBench
    Inherits GameDay.clsScreenSuperClass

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
        Me.mufField = New GameDay.ucMatchUpField()
        Me.timInitialize = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'timUpdate
        '
        Me.timUpdate.Interval = 25
        '
        'mufField
        '
        Me.mufField.BackColor = System.Drawing.Color.Blue
        Me.mufField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mufField.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mufField.ForeColorOutline = System.Drawing.Color.Black
        Me.mufField.ForeOutlineWidth = 2
        Me.mufField.Location = New System.Drawing.Point(0, 0)
        Me.mufField.Margin = New System.Windows.Forms.Padding(4)
        Me.mufField.Name = "mufField"
        Me.mufField.Size = New System.Drawing.Size(1345, 727)
        Me.mufField.TabIndex = 141
        '
        'timInitialize
        '
        Me.timInitialize.Interval = 500
        '
        'frmMatchUpsBench
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1345, 727)
        Me.ControlBox = False
        Me.Controls.Add(Me.mufField)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMatchUpsBench"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Match Ups"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents timUpdate As System.Windows.Forms.Timer
    Friend WithEvents mufField As GameDay.ucMatchUpField
    Friend WithEvents timInitialize As System.Windows.Forms.Timer
End Class
