' Button drawn entirely by its own code in the current visual style. Mouse and enabled changes go
' through UpdateButtonState, which picks one PushButtonState and invalidates. Each paint then
' draws the parent background, the themed button face for that state, an image cropped and placed
' by ImageAlign, and the text. With UserPaint set, both OnPaint and OnPaintBackground route to
' DrawControl.
Option Explicit On
Option Strict On

Imports PushButtonState = System.Windows.Forms.VisualStyles.PushButtonState

Imports GameDay.modGraphics

Public Class ucButton
    Inherits Button

    Private m_pbsButtonState As PushButtonState = PushButtonState.Normal
    Private m_blnMouseInside As Boolean
    Private m_blnMousePressed As Boolean

    Public Sub New()
        MyBase.New()

        Me.SetStyle(ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        DrawControl(pevent.Graphics)
    End Sub

    ''' <summary>
    ''' Background painting also calls DrawControl rather than the base implementation, so the
    ''' control's area is covered by the themed face in both passes.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
        DrawControl(pevent.Graphics)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        ' Base handlers run first so the usual events and click behaviour still happen before the
        ' look changes.
        MyBase.OnMouseEnter(e)
        m_blnMouseInside = True
        UpdateButtonState()
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        m_blnMouseInside = False
        UpdateButtonState()
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)
        MyBase.OnMouseDown(mevent)
        ' Only the left button changes the pressed look; right or middle presses leave it alone.
        If (mevent.Button And Windows.Forms.MouseButtons.Left) <> 0 Then
            m_blnMousePressed = True
            UpdateButtonState()
        End If
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal mevent As MouseEventArgs)
        MyBase.OnMouseUp(mevent)
        If (mevent.Button And Windows.Forms.MouseButtons.Left) <> 0 Then
            m_blnMousePressed = False
            UpdateButtonState()
        End If
    End Sub
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        UpdateButtonState()
    End Sub

    ''' <summary>
    ''' Resolves the state in the order Disabled, Pressed, Hot, Default, Normal. For example, a
    ''' press while the pointer is inside shows Pressed, and a disabled button ignores both mouse
    ''' flags.
    ''' </summary>
    Private Sub UpdateButtonState()
        If Me.Enabled Then
            If m_blnMousePressed Then
                ' MousePressed takes precedence over hot
                m_pbsButtonState = PushButtonState.Pressed
            ElseIf m_blnMouseInside Then
                ' Inside takes precedence over default
                m_pbsButtonState = PushButtonState.Hot
            ElseIf Me.IsDefault Then
                m_pbsButtonState = PushButtonState.Default
            Else
                m_pbsButtonState = PushButtonState.Normal
            End If
        Else
            m_pbsButtonState = PushButtonState.Disabled
        End If

        ' Invalidate queues a repaint so the new state is drawn by OnPaint.
        Invalidate()
    End Sub
    Private Sub DrawControl(ByVal gCanvas As Graphics)
        Dim rClientRect As Rectangle = ClientRectangle
        ' Painting the parent first fills the corners that a themed button leaves uncovered.
        ButtonRenderer.DrawParentBackground(gCanvas, ClientRectangle, Me)
        ButtonRenderer.DrawButton(gCanvas, ClientRectangle, m_pbsButtonState)

        ' The content area keeps a 2-pixel margin inside the button frame.
        rClientRect.Inflate(-2, -2)

        If Not Image Is Nothing Then
            ' The image is clipped to the content area; the source rectangle crops it and the
            ' destination places it, both following the same alignment.
            Dim iiWidth As Integer = Math.Min(rClientRect.Width, Image.Width)
            Dim iiHeight As Integer = Math.Min(rClientRect.Height, Image.Height)
            Dim rDestRect, rSourceRect As Rectangle

            Select Case ImageAlign
                Case ContentAlignment.TopLeft
                    rSourceRect = New Rectangle(0, 0, iiWidth, iiHeight)
                    rDestRect = New Rectangle(0, 0, iiWidth, iiHeight)
                Case ContentAlignment.TopCenter
                    ' Centring example: a 40-pixel image in a 30-pixel area crops source X to 5
                    ' and places it at 0, while a 20-pixel image uses source X 0 and destination X
                    ' 5. CInt rounds halves to even, so 5.5 becomes 6 and 4.5 becomes 4.
                    rSourceRect = New Rectangle(CInt((Image.Width - iiWidth) / 2), 0, iiWidth, iiHeight)
                    rDestRect = New Rectangle(CInt((rClientRect.Width - iiWidth) / 2), 0, iiWidth, iiHeight)
                Case ContentAlignment.TopRight
                    rSourceRect = New Rectangle(Image.Width - iiWidth, 0, iiWidth, iiHeight)
                    rDestRect = New Rectangle(rClientRect.Width - iiWidth, 0, iiWidth, iiHeight)

                Case ContentAlignment.MiddleLeft
                    rSourceRect = New Rectangle(0, CInt((Image.Height - iiHeight) / 2), iiWidth, iiHeight)
                    rDestRect = New Rectangle(0, CInt((rClientRect.Height - iiHeight) / 2), iiWidth, iiHeight)
                Case ContentAlignment.MiddleCenter
                    rSourceRect = New Rectangle(CInt((Image.Width - iiWidth) / 2), CInt((Image.Height - iiHeight) / 2), iiWidth, iiHeight)
                    rDestRect = New Rectangle(CInt((rClientRect.Width - iiWidth) / 2), CInt((rClientRect.Height - iiHeight) / 2), iiWidth, iiHeight)
                Case ContentAlignment.MiddleRight
                    rSourceRect = New Rectangle(Image.Width - iiWidth, CInt((Image.Height - iiHeight) / 2), iiWidth, iiHeight)
                    rDestRect = New Rectangle(rClientRect.Width - iiWidth, CInt((rClientRect.Height - iiHeight) / 2), iiWidth, iiHeight)

                Case ContentAlignment.BottomLeft
                    rSourceRect = New Rectangle(0, Image.Height - iiHeight, iiWidth, iiHeight)
                    rDestRect = New Rectangle(0, rClientRect.Height - iiHeight, iiWidth, iiHeight)
                Case ContentAlignment.BottomCenter
                    rSourceRect = New Rectangle(CInt((Image.Width - iiWidth) / 2), Image.Height - iiHeight, iiWidth, iiHeight)
                    rDestRect = New Rectangle(CInt((rClientRect.Width - iiWidth) / 2), rClientRect.Height - iiHeight, iiWidth, iiHeight)
                Case ContentAlignment.BottomRight
                    rSourceRect = New Rectangle(Image.Width - iiWidth, Image.Height - iiHeight, iiWidth, iiHeight)
                    rDestRect = New Rectangle(rClientRect.Width - iiWidth, rClientRect.Height - iiHeight, iiWidth, iiHeight)
            End Select
            ' Destination coordinates were computed relative to the content area, so they are
            ' shifted by its 2-pixel margin.
            rDestRect.Offset(2, 2)
            gCanvas.DrawImage(Image, rDestRect, rSourceRect, GraphicsUnit.Pixel)
        End If

        Using brText As New SolidBrush(ForeColor), sfText As New StringFormat
            sfText.Alignment = StringAlignment.Center
            sfText.Trimming = StringTrimming.EllipsisCharacter
            sfText.LineAlignment = StringAlignment.Center
            ' Show underlines the character after an ampersand instead of printing the ampersand.
            sfText.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
            If Enabled Then
                gCanvas.DrawString(Text, Font, brText, rClientRect, sfText)
            Else
                ' Disabled text uses ControlPaint's disabled style instead of ForeColor.
                ControlPaint.DrawStringDisabled(gCanvas, Text, Font, Color.Transparent, rClientRect, sfText)
            End If
        End Using
    End Sub

End Class
