''' <summary>
''' Draws one player row for a match-up display: a bevelled box with the jersey number and player
''' name, and optionally a separate box on the right with the bench count. Each designer-visible
''' property setter stores its value, marks the cached image stale and requests a repaint. OnPaint
''' redraws into an off-screen clsDoubleBuffer only when that stale flag is set and the buffer
''' reports itself valid, then copies the buffer to the screen. Otherwise the previous image is
''' shown again. Load, OnResize and OnPaint each create the buffer if it does not exist yet, and the
''' Disposed handler releases it.
''' </summary>
Public Class ucMatchUpPlayer

    ''' <summary>
    ''' These initial values match the DefaultValue attributes on the matching properties, so the
    ''' designer treats them as defaults and does not serialize them. If one changes, its attribute
    ''' must change too.
    ''' </summary>
    Private m_strPropJerseyNumber As String = "00"
    Private m_intPropBenchCount As Integer = 0
    Private m_strPropPlayerName As String = ""
    Private m_blnPropDisplayBenchCount As Boolean = True

    Private m_cPropBackColor As System.Drawing.Color = System.Drawing.Color.Blue
    Private m_cPropBackColor2 As System.Drawing.Color = System.Drawing.Color.DarkBlue
    Private m_intPropBorderBrightness As Integer = 64
    Private m_intPropBorderWidth As Integer = 3

    Private m_cPropForeColor As System.Drawing.Color = Color.White
    Private m_cPropForeColorOutline As System.Drawing.Color = Color.Transparent
    Private m_intPropForeOutlineWidth As Integer = 3

    ''' <summary>
    ''' Set whenever a displayed value or the size changes and cleared only after DrawControl has
    ''' rebuilt the buffer. While it is False, OnPaint just flips the existing image.
    ''' </summary>
    Private m_blnInvalidated As Boolean = False
    ''' <summary>
    ''' Off-screen image that DrawControl renders into and OnPaint copies to the screen. It is
    ''' created lazily and released in the Disposed handler.
    ''' </summary>
    Private m_dbBackBuffer As clsDoubleBuffer

    ''' <summary>
    ''' The component-model attributes make each property show in the designer's property grid under
    ''' the named category with its description.
    ''' </summary>
    <System.ComponentModel.DefaultValue(3)> _
    <System.ComponentModel.Description("Width of text outline in pixels.")> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property ForeOutlineWidth() As Integer
        Get
            Return m_intPropForeOutlineWidth
        End Get
        Set(ByVal value As Integer)
            ' Every setter follows the same two steps. It sets the stale flag so the next OnPaint
            ' redraws, then calls Invalidate to schedule that paint. Setting only the field would
            ' leave the old image on screen.
            m_intPropForeOutlineWidth = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), "Transparent")> _
    <System.ComponentModel.Description("The foreground outline color of this component, which is used to display text.")> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property ForeColorOutline() As Color
        Get
            Return m_cPropForeColorOutline
        End Get
        Set(ByVal value As Color)
            m_cPropForeColorOutline = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), "White")> _
    <System.ComponentModel.Description("The foreground color of this component, which is used to display text.")> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property ForeColor() As Color
        Get
            Return m_cPropForeColor
        End Get
        Set(ByVal value As Color)
            ' The colour is kept in this class's own field, not in the base control. DrawControl
            ' reads the field directly.
            m_cPropForeColor = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(3)> _
    <System.ComponentModel.Description("Width of border in pixels.")> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property BorderWidth() As Integer
        Get
            Return m_intPropBorderWidth
        End Get
        Set(ByVal value As Integer)
            m_intPropBorderWidth = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property


    <System.ComponentModel.DefaultValue(GetType(Color), "Blue")> _
    <System.ComponentModel.Description("The background color of the component.")> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property BackColor() As Color
        Get
            Return m_cPropBackColor
        End Get
        Set(ByVal value As Color)
            ' As with ForeColor, the value lives only in the private field. Because
            ' OnPaintBackground draws nothing, the base control's background colour is never
            ' painted.
            m_cPropBackColor = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(64)> _
    <System.ComponentModel.Description("The brightness modifier for border highlights/shadows.")> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property BorderBrightness() As Integer
        Get
            Return m_intPropBorderBrightness
        End Get
        Set(ByVal value As Integer)
            m_intPropBorderBrightness = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), "DarkBlue")> _
    <System.ComponentModel.Description("The background color of the component.")> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property BackColor2() As Color
        Get
            Return m_cPropBackColor2
        End Get
        Set(ByVal value As Color)
            m_cPropBackColor2 = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Player name to display.")> _
    <System.ComponentModel.Category("Data")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property PlayerName() As String
        Get
            Return m_strPropPlayerName
        End Get
        Set(ByVal value As String)
            m_strPropPlayerName = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    <System.ComponentModel.Description("Number of times player has been on bench.")> _
    <System.ComponentModel.Category("Data")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property BenchCount() As Integer
        Get
            Return m_intPropBenchCount
        End Get
        Set(ByVal value As Integer)
            m_intPropBenchCount = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue("00")> _
    <System.ComponentModel.Description("Number on the back of the player jersey.")> _
    <System.ComponentModel.Category("Data")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property JerseyNumber() As String
        Get
            Return m_strPropJerseyNumber
        End Get
        Set(ByVal value As String)
            m_strPropJerseyNumber = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
        <System.ComponentModel.Description("Whether or not to display the bench counter.")> _
        <System.ComponentModel.Category("Appearance")> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
        Public Property DisplayBenchCount() As Boolean
        Get
            Return m_blnPropDisplayBenchCount
        End Get
        Set(ByVal value As Boolean)
            m_blnPropDisplayBenchCount = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property


    Private Sub ucMatchUpPlayer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' UserPaint and AllPaintingInWmPaint route all drawing through OnPaint. ResizeRedraw makes
        ' a resize trigger a repaint, which OnResize depends on because it sets the stale flag
        ' without calling Invalidate.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)

        ' OnResize can run before Load and may already have created the buffer, so one is created
        ' here only if it is missing.
        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
        End If

    End Sub


    Protected Overrides Sub OnResize(e As System.EventArgs)
        MyBase.OnResize(e)
        ' Resizes the existing buffer instead of replacing it, then marks the image stale because
        ' the layout depends on the client size.
        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
        Else
            m_dbBackBuffer.Resize(ClientSize.Width, ClientSize.Height)
        End If
        m_blnInvalidated = True
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)

        ' Creates the buffer here as well, in case a paint arrives before Load or OnResize has
        ' made one.
        If (m_dbBackBuffer Is Nothing) Then
            m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
        End If

        ' Redraws only when something changed and the buffer is usable. If the buffer is not
        ' valid, for example at a zero size, the stale flag stays set so the next paint tries
        ' again.
        If (m_blnInvalidated AndAlso m_dbBackBuffer.BufferValid) Then
            Call Me.DrawControl(m_dbBackBuffer.Canvas)
            m_blnInvalidated = False
        End If

        ' Copies the cached image to the screen on every paint, including paints caused only by
        ' uncovering the control.
        m_dbBackBuffer.Flip(e.Graphics)

    End Sub

    ''' <summary>
    ''' Left empty so the background is not erased before OnPaint, which would flicker. The flipped
    ''' buffer covers the whole client area.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        'do nothing
    End Sub

    Private Sub DrawControl(ByVal gCanvas As Graphics)

        Dim rcClient As Rectangle = ClientRectangle
        Dim rcDraw As Rectangle
        Dim rcText As Rectangle
        ' Converts the font size to whole pixels and uses it as the column unit. A 12-point font
        ' at 96 DPI gives 12 / 72 × 96 = 16.
        Dim intFontOffset As Single = Int(Me.Font.SizeInPoints / 72.0F * gCanvas.DpiX)

        'Draw Box, need to carve out bench counter box if displaying
        If m_blnPropDisplayBenchCount Then
            ' Leaves room on the right for the bench box: two font units plus two border widths.
            ' With width 200, unit 16 and border 3, the main box is 200 − 32 − 6 = 162 pixels
            ' wide.
            rcDraw = New Rectangle(0, 0, rcClient.Width - intFontOffset * 2 - m_intPropBorderWidth * 2, rcClient.Height)
        Else
            rcDraw = New Rectangle(0, 0, rcClient.Width, rcClient.Height)
        End If
        DrawBevelBox(gCanvas, rcDraw, m_intPropBorderWidth, m_cPropBackColor, m_cPropBackColor2, m_intPropBorderBrightness)

        'Draw Jersey Number
        rcDraw.Y = (rcDraw.Height - intFontOffset) / 2
        ' The text top is moved down by half the spare height. With height 40 and unit 16, Y = (40
        ' − 16) / 2 = 12. The number column is two units wide, here 32 pixels from x = 0.
        rcText = New Rectangle(rcDraw.X, rcDraw.Y, intFontOffset * 2, rcDraw.Height)

        DrawOutlinedText(gCanvas, rcText, m_strPropJerseyNumber, StringAlignment.Far, StringAlignment.Near, Me.Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)

        'Draw player name
        rcText = New Rectangle(rcDraw.X + intFontOffset * 2, rcDraw.Y, rcDraw.Width - intFontOffset * 2, rcDraw.Height)
        ' The name starts after the number column and takes the rest of the main box, here x = 32
        ' and width 162 − 32 = 130.
        DrawOutlinedText(gCanvas, rcText, m_strPropPlayerName, StringAlignment.Near, StringAlignment.Near, Me.Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)

        'Draw bench counter
        If m_blnPropDisplayBenchCount Then
            ' The bench box starts where the main box ends and has the width that was carved out
            ' of it, here x = 162 and width 38, over the full height.
            rcDraw = New Rectangle(rcClient.Width - intFontOffset * 2 - m_intPropBorderWidth * 2, 0, intFontOffset * 2 + m_intPropBorderWidth * 2, rcClient.Height)
            DrawBevelBox(gCanvas, rcDraw, m_intPropBorderWidth, m_cPropBackColor, m_cPropBackColor2, m_intPropBorderBrightness)

            rcText = rcDraw
            ' "N0" formats the count with no decimals and the current culture's group separator,
            ' for example 1234 as "1,234" in an English culture.
            DrawOutlinedText(gCanvas, rcText, m_intPropBenchCount.ToString("N0"), StringAlignment.Center, StringAlignment.Near, Me.Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)
        End If

    End Sub

    Private Sub ucMatchUpPlayer_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the back buffer
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        ' The field is cleared after disposal so that a later resize or paint would create a new
        ' buffer rather than use the released one.
        m_dbBackBuffer = Nothing
    End Sub

End Class
