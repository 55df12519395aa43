' Wraps an ordinary Button so it can sit inside menu, context-menu and status strips as a
' ToolStrip item, and the attribute makes the designer offer it on those three strip types.
Option Explicit On
Option Strict On

Imports System.Windows.Forms.Design

<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.MenuStrip Or ToolStripItemDesignerAvailability.ContextMenuStrip Or ToolStripItemDesignerAvailability.StatusStrip)> _
    Public Class cStatusBarButton
    Inherits ToolStripControlHost

    Private m_butButton As Button

    Public Sub New()
        MyBase.New(New Button)
        m_butButton = CType(Control, Button)
        ' Mono's ToolStripControlHost, unlike .NET's, does not raise its Click for the hosted control's.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler m_butButton.Click, Sub(sender As Object, e As EventArgs) OnClick(e)
    End Sub

End Class
