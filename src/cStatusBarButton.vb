Option Explicit On
Option Strict On

Imports System.Windows.Forms.Design

''' <summary>
''' Lets the designer offer this item in menu strips, context menus and status strips.
''' </summary>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.MenuStrip Or ToolStripItemDesignerAvailability.ContextMenuStrip Or ToolStripItemDesignerAvailability.StatusStrip)> _
    Public Class cStatusBarButton
    Inherits ToolStripControlHost

    Private m_butButton As Button

    Public Sub New()
        ' The hosted Button is created here, and the base Control property returns that same
        ' instance.
        MyBase.New(New Button)
        m_butButton = CType(Control, Button)
    End Sub

End Class
