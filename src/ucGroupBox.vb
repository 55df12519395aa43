' Replaces the standard group box painting with user painting that clears the client area to
' BackColor and draws the frame and caption through GroupBoxRenderer, always in the Normal state.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class ucGroupBox
    Inherits GroupBox

    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        Call DrawControl(pevent.Graphics)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        Call DrawControl(pevent.Graphics)
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
    End Sub

    Private Sub DrawControl(gCanvas As Graphics)
        Dim rSize As New Rectangle(ClientRectangle.X, ClientRectangle.Y, ClientRectangle.Width, ClientRectangle.Height)
        With gCanvas
            .Clear(BackColor)
            GroupBoxRenderer.DrawGroupBox(gCanvas, rSize, Text, Font, ForeColor, Windows.Forms.VisualStyles.GroupBoxState.Normal)

        End With
    End Sub

    Public Sub New()

        ' With UserPaint set the control paints itself, and both paint overrides route to
        ' DrawControl, so each paint clears and redraws the whole box.
        Call SetStyle(ControlStyles.UserPaint, True)
    End Sub



End Class
