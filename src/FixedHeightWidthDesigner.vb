' Design-time designer that lets a control be moved but never resized, since its selection rules
' contain only Moveable and Visible and no sizing handles.
Option Explicit On
Option Strict On

Imports System.Windows.Forms.Design
Public Class FixedHeightWidthDesigner
    Inherits ControlDesigner

    Public Sub New()
        MyBase.New()
        Me.AutoResizeHandles = True
    End Sub

    Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
        Get
            Return SelectionRules.Moveable Or SelectionRules.Visible
        End Get
    End Property

End Class
