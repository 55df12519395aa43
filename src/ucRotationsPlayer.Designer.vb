<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRotationsPlayer
    Inherits System.Windows.Forms.UserControl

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

    Private WithEvents ilNoteImage As System.Windows.Forms.ImageList
    Private components As System.ComponentModel.IContainer

#Region "--- designer generated ---"
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucRotationsPlayer))
        Me.ilNoteImage = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ilNoteImage
        '
        Me.ilNoteImage.ImageStream = CType(resources.GetObject("ilNoteImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilNoteImage.TransparentColor = System.Drawing.Color.Transparent
        Me.ilNoteImage.Images.SetKeyName(0, "Text")
        '
        'ucRotationsPlayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Blue
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "ucRotationsPlayer"
        Me.Size = New System.Drawing.Size(144, 45)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
