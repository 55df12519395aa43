' Draws a fixed 16 by 48 pixel control with red, yellow and green lights stacked in 16-pixel
' squares, and raises a separate click event for each band. Setting a light or BackColor marks the
' picture stale and invalidates the control. OnPaint redraws into a clsDoubleBuffer back buffer
' only when that flag is set, and it passes e.Graphics to the buffer's Flip on every paint. The
' back buffer is created by whichever of Load, OnResize or OnPaint runs first, resized in
' OnResize, and disposed when the control is disposed.
Imports System.ComponentModel

''' <summary>
''' SetBoundsCore fixes the size to match the three rectangles DrawControl uses.
''' </summary>
<System.ComponentModel.Designer(GetType(FixedHeightWidthDesigner))> _
<System.ComponentModel.DefaultEvent("ClickGreen")> _
Public Class ucTrafficLights

    ''' <summary>
    ''' These are raised only by mouse clicks; setting ValueRed and the other light properties
    ''' raises nothing.
    ''' </summary>
    Event ClickRed As EventHandler
    Event ClickYellow As EventHandler
    Event ClickGreen As EventHandler

    Private m_blnPropValueRed As Boolean = False
    Private m_blnPropValueYellow As Boolean = False
    Private m_blnPropValueGreen As Boolean = False
    ''' <summary>
    ''' This field is kept apart from the base BackColor, which is never set here; DrawControl
    ''' clears with this field.
    ''' </summary>
    Private m_cPropBackColor As Color = Color.Black

    ''' <summary>
    ''' Starts False, so the back buffer is drawn only after a property change or a resize has set
    ''' it.
    ''' </summary>
    Private m_blnInvalidated As Boolean = False
    Private m_dbBackBuffer As clsDoubleBuffer

#Region "Properties"

    <Description("Background color.")> _
    <Category("Appearance")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    <EditorBrowsable(EditorBrowsableState.Always)> _
    <DefaultValue(GetType(Color), "Black")> _
    Public Overrides Property BackColor() As Color
        Get
            Return m_cPropBackColor
        End Get
        Set(ByVal Value As Color)
            ' Color equality compares names as well as ARGB, so assigning an unnamed colour with
            ' the same ARGB as Black still counts as a change and redraws.
            If Not m_cPropBackColor = Value Then
                m_cPropBackColor = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    <Description("State of the red light.")> _
    <Category("Data")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    <EditorBrowsable(EditorBrowsableState.Always)> _
    <DefaultValue(False)> _
    Public Property ValueRed() As Boolean
        Get
            Return m_blnPropValueRed
        End Get
        Set(ByVal Value As Boolean)
            ' Unchanged values skip the redraw; the yellow and green setters follow the same
            ' pattern.
            If m_blnPropValueRed <> Value Then
                m_blnPropValueRed = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    <Description("State of the yellow light.")> _
    <Category("Data")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    <EditorBrowsable(EditorBrowsableState.Always)> _
    <DefaultValue(False)> _
    Public Property ValueYellow() As Boolean
        Get
            Return m_blnPropValueYellow
        End Get
        Set(ByVal Value As Boolean)
            If m_blnPropValueYellow <> Value Then
                m_blnPropValueYellow = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    <Description("State of the green light.")> _
    <Category("Data")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    <EditorBrowsable(EditorBrowsableState.Always)> _
    <DefaultValue(False)> _
    Public Property ValueGreen() As Boolean
        Get
            Return m_blnPropValueGreen
        End Get
        Set(ByVal Value As Boolean)
            If m_blnPropValueGreen <> Value Then
                m_blnPropValueGreen = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

#Region "Event Handlers"

    Private Sub ucTrafficLights_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)

        ' Skipped if OnResize already created the buffer.
        If m_dbBackBuffer Is Nothing Then m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
    End Sub

    ''' <summary>
    ''' The flag set at the end makes the next paint redraw the back buffer at the new size.
    ''' ResizeRedraw schedules that paint once Load has set it.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)

        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        Else
            ' Resize keeps the same buffer object and hands it the new client size.
            m_dbBackBuffer.Resize(Me.ClientSize.Width, Me.ClientSize.Height)
        End If

        'invalidate the control when it is resized
        m_blnInvalidated = True
    End Sub

    ''' <summary>
    ''' Repaints from the back buffer. DrawControl runs only while the flag is set and BufferValid
    ''' is true; otherwise the flag stays set and a later paint retries.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        'ensure backbuffer has been created
        If m_dbBackBuffer Is Nothing Then m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)

        'if the contents need to be re-drawn on the back buffer
        If m_blnInvalidated AndAlso m_dbBackBuffer.BufferValid Then
            DrawControl(m_dbBackBuffer.Canvas)

            'control is now valid
            m_blnInvalidated = False
        End If

        'blit the back buffer onto the front buffer
        m_dbBackBuffer.Flip(e.Graphics)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'no background to paint
    End Sub


#End Region

    ''' <summary>
    ''' Coordinates are fixed and ignore the control size, which SetBoundsCore holds at 16 by 48.
    ''' Each light passes DrawLight its rectangle, a 1, the colour adjusted by +15 and by -15, and
    ''' black. Unlit lights use darker base colours, and the unlit red and green use different bases
    ''' for the two adjustments.
    ''' </summary>
    Private Sub DrawControl(ByVal gCanvas As System.Drawing.Graphics)
        Dim rectRed, rectYellow, rectGreen As Rectangle

        'define rectangles for each light
        rectRed = New Rectangle(0, 0, 16, 16)
        rectYellow = New Rectangle(0, 16, 16, 16)
        rectGreen = New Rectangle(0, 32, 16, 16)

        'clear the background with the backcolour
        gCanvas.Clear(m_cPropBackColor)

        'draw the red light as on or off, adjusted for control width
        If m_blnPropValueRed Then
            modGraphics.DrawLight(gCanvas, rectRed, 1, AdjustColorBrightness(Color.Red, 15), AdjustColorBrightness(Color.Red, -15), Color.Black)
        Else
            modGraphics.DrawLight(gCanvas, rectRed, 1, AdjustColorBrightness(Color.DarkRed, 15), AdjustColorBrightness(Color.Maroon, -15), Color.Black)
        End If

        'draw the yellow light as on or off, adjusted for control width
        If m_blnPropValueYellow Then
            modGraphics.DrawLight(gCanvas, rectYellow, 1, AdjustColorBrightness(Color.Yellow, 15), AdjustColorBrightness(Color.Yellow, -15), Color.Black)
        Else
            modGraphics.DrawLight(gCanvas, rectYellow, 1, AdjustColorBrightness(Color.Olive, 15), AdjustColorBrightness(Color.Olive, -15), Color.Black)
        End If

        'draw the green light as on or off, adjusted for control width
        If m_blnPropValueGreen Then
            modGraphics.DrawLight(gCanvas, rectGreen, 1, AdjustColorBrightness(Color.Lime, 15), AdjustColorBrightness(Color.Lime, -15), Color.Black)
        Else
            modGraphics.DrawLight(gCanvas, rectGreen, 1, AdjustColorBrightness(Color.DarkGreen, 15), AdjustColorBrightness(Color.Green, -15), Color.Black)
        End If
    End Sub

    'constrain the control to the correct size
    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As System.Windows.Forms.BoundsSpecified)
        ' Width and height requests are discarded; only the position and the specified flags pass
        ' through, so 16 by 48 holds in the designer and at run time.
        MyBase.SetBoundsCore(x, y, 16, 48, specified)
    End Sub

    Private Sub ucTrafficLights_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' The bands follow DrawControl's rectangles: Y 0-15 is red, 16-31 is yellow, and 32 and
        ' above is green. Every Y falls in exactly one band; for example, Y = 20 raises
        ' ClickYellow.
        If e.Y < 16 Then
            'if click is in the red light area, raise the red clicke event
            RaiseEvent ClickRed(Me, EventArgs.Empty)
        ElseIf e.Y >= 16 And e.Y < 32 Then
            'if click is in the yellow light area, raise the yellow clicke event
            RaiseEvent ClickYellow(Me, EventArgs.Empty)
        ElseIf e.Y >= 32 Then
            'if click is in the green light area, raise the green clicke event
            RaiseEvent ClickGreen(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub ucTrafficLights_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the back buffer
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        ' Cleared so the Nothing checks in Load, OnResize and OnPaint treat the buffer as absent.
        m_dbBackBuffer = Nothing
    End Sub

End Class
