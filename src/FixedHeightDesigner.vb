' Design-time designer that lets a control be moved and stretched only sideways, because its
' selection rules offer left and right size handles but none for height.
Option Explicit On
Option Strict On

Imports System.Windows.Forms.Design
Public Class FixedHeightDesigner
    Inherits ControlDesigner

    Public Sub New()
        MyBase.New()
        Me.AutoResizeHandles = True
    End Sub

    Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
        Get
            Return SelectionRules.Moveable Or SelectionRules.Visible Or SelectionRules.LeftSizeable Or SelectionRules.RightSizeable
        End Get
    End Property

End Class
