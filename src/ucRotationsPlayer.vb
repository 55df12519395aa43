' A user control that draws one player's rotation summary: jersey number, name, current on/off
' time, an optional note icon, quarter times on ground and on bench, game percentage on ground and
' bench count. Every visual or data property setter sets m_blnInvalidated and calls Invalidate,
' and OnPaint redraws into the clsDoubleBuffer back buffer only while that flag is set, then flips
' the buffer to the screen. The back buffer is created lazily by Load, OnResize or OnPaint,
' whichever runs first, and is resized on every resize. A shared flash dispatcher raises
' FlashPhaseUpdated, which forces a redraw so a flashing player alternates between its own colours
' and grey.
Imports System.ComponentModel

<DefaultEvent("Click")> _
Public Class ucRotationsPlayer


#Region "--- properties ---"
#Region "--- properties forecolors ---"
    ''' <summary>
    ''' Backing field for ForeColor; its initial value must stay in step with the DefaultValue
    ''' attribute below, because the designer compares against that attribute to decide whether the
    ''' property needs serializing.
    ''' </summary>
    Private m_cPropForeColor As Color = System.Drawing.Color.White

    <Category("Appearance"), _
     Description("The foreground color of this component, which is used to display text."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(Color), "White"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Overrides Property ForeColor() As Color
        Get
            Return m_cPropForeColor
        End Get

        Set(ByVal Value As Color)
            ' The equality check skips the redraw when the same colour is assigned again, so
            ' repeated assignments from a timer do not repaint needlessly.
            If Me.m_cPropForeColor <> Value Then
                Me.m_cPropForeColor = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Outline colour passed to every DrawOutlinedText call alongside ForeColor and
    ''' ForeOutlineWidth; the default is Transparent.
    ''' </summary>
    Private m_cPropForeColorOutline As Color = System.Drawing.Color.Transparent

    <Category("Appearance"), _
     Description("The foreground outline color of this component, which is used to display text."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(Color), "Transparent"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property ForeColorOutline() As Color
        Get
            Return m_cPropForeColorOutline
        End Get

        Set(ByVal Value As Color)
            If Me.m_cPropForeColorOutline <> Value Then
                Me.m_cPropForeColorOutline = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Backing field is m_intPropForeOutlineWidth, declared with the border fields further down;
    ''' its initial value of 3 matches DefaultValue(3).
    ''' </summary>
    <Category("Appearance"), _
     Description("Width of text outline in pixels."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(3), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property ForeOutlineWidth() As Integer
        Get
            Return m_intPropForeOutlineWidth

        End Get
        Set(ByVal Value As Integer)
            ' Unlike the colour and data setters, this setter has no equality check, so every
            ' assignment marks the buffer dirty and repaints.
            m_intPropForeOutlineWidth = Value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property
#End Region
    '-------------------------------------------------------------------------------


#Region "--- properties backcolors ---"
    ''' <summary>
    ''' Used as the first fill colour of the bevel box, and replaced by grey during the off phase of
    ''' a flash.
    ''' </summary>
    Private m_cPropBackColor As Color = System.Drawing.Color.Blue

    <Category("Appearance"), _
     Description("The background color of the component."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(Color), "Blue"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Overrides Property BackColor() As Color
        Get
            Return m_cPropBackColor
        End Get

        Set(ByVal Value As Color)
            If Me.m_cPropBackColor <> Value Then
                Me.m_cPropBackColor = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second colour handed to DrawBevelBox together with BackColor; during the off phase of a
    ''' flash both are replaced by grey.
    ''' </summary>
    Private m_cPropBackColor2 As Color = System.Drawing.Color.DarkBlue

    <Category("Appearance"), _
     Description("The background color of the component."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(Color), "DarkBlue"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property BackColor2() As Color
        Get
            Return m_cPropBackColor2
        End Get

        Set(ByVal Value As Color)
            ' Assigned without an equality check, so setting the same colour still forces a full
            ' redraw of the back buffer.
            m_cPropBackColor2 = Value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property
#End Region
    '-------------------------------------------------------------------------------


#Region "--- properties borders ---"
    ''' <summary>
    ''' Passed straight to modGraphics.DrawBevelBox as its brightness argument for the border
    ''' highlights and shadows; the control does no range checking of its own.
    ''' </summary>
    Private m_intPropBorderBrightness As Integer = 64

    <Category("Appearance"), _
     Description("The brightness modifier for border highlights/shadows."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(64), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property BorderBrightness() As Integer
        Get
            Return m_intPropBorderBrightness
        End Get

        Set(ByVal Value As Integer)
            m_intPropBorderBrightness = Value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Border width in pixels given to DrawBevelBox; the text rectangles start at the client edge
    ''' and are not inset by this width.
    ''' </summary>
    Private m_intPropBorderWidth As Integer = 3
    ''' <summary>
    ''' Outline width for all text, read by ForeOutlineWidth and used in every DrawOutlinedText
    ''' call.
    ''' </summary>
    Private m_intPropForeOutlineWidth As Integer = 3

    <Category("Appearance"), _
       Description("Width of border in pixels."), _
       Browsable(True), _
       EditorBrowsableAttribute(EditorBrowsableState.Always), _
       DefaultValue(3), _
       DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property BorderWidth() As Integer
        Get
            Return m_intPropBorderWidth
        End Get

        Set(ByVal Value As Integer)
            m_intPropBorderWidth = Value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property
#End Region
    '-------------------------------------------------------------------------------


#Region "--- properties fonts ---"
    ''' <summary>
    ''' The control creates this font itself and disposes it in the Disposed handler, so it is owned
    ''' here and not shared with other controls.
    ''' </summary>
    Private m_fDefaultFontPlayer As New System.Drawing.Font("Microsoft Sans Serif", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    ''' <summary>
    ''' Starts as the same Font object as m_fDefaultFontPlayer, not a copy; a font assigned through
    ''' FontPlayer replaces only this reference.
    ''' </summary>
    Private m_fPropFontPlayer As Font = m_fDefaultFontPlayer

    ''' <summary>
    ''' The control's ordinary Font draws the time, percentage and bench-count fields and is what
    ''' their column widths are measured with, so a change here must trigger a full redraw.
    ''' </summary>
    Overrides Property Font() As Font
        Get
            ' get the font from the base control
            Font = MyBase.Font
        End Get
        Set(ByVal Value As Font)
            ' set the font in the base control
            MyBase.Font = Value
            ' set values that affect the display
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Used for the jersey number and player name only; the jersey column width is measured from
    ''' "00" in this font.
    ''' </summary>
    <Category("Appearance"), _
     Description("Font used to draw player name/number."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(Font), "Microsoft Sans Serif, 12pt"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property FontPlayer() As System.Drawing.Font
        Get
            Return m_fPropFontPlayer
        End Get
        Set(ByVal Value As System.Drawing.Font)
            m_fPropFontPlayer = Value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property
#End Region
    '-------------------------------------------------------------------------------


    Private m_strPropJerseyNumber As String = "0"
    ''' <summary>
    ''' Kept as a string and drawn as given, in a column sized for two characters of FontPlayer, so
    ''' longer values may overflow into the name area.
    ''' </summary>
    <Category("Data"), _
     Description("Number on the back of the player jersey."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue("0"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property JerseyNumber() As String
        Get
            Return m_strPropJerseyNumber
        End Get
        Set(ByVal Value As String)
            ' Redraw happens only on a real change; string equality here is the VB comparison, so
            ' Nothing and an empty string count as equal.
            If Not (m_strPropJerseyNumber = Value) Then
                m_strPropJerseyNumber = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Drawn between the jersey column and the current-time column; that area also shrinks by the
    ''' note icon width when HasNote is True.
    ''' </summary>
    Private m_strPropPlayerName As String = ""
    <Category("Data"), _
     Description("Player name to display."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(""), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property PlayerName() As String
        Get
            Return m_strPropPlayerName
        End Get
        Set(ByVal Value As String)
            If Not (m_strPropPlayerName = Value) Then
                m_strPropPlayerName = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Shown in the top-right time field as total whole minutes and seconds, with minutes not
    ''' wrapped at 60.
    ''' </summary>
    Private m_tsPropCurrentTime As TimeSpan = TimeSpan.Zero
    <Category("Data"), _
     Description("Current on/off field time."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(TimeSpan), "00:00:00"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property CurrentTime() As TimeSpan
        Get
            Return m_tsPropCurrentTime
        End Get
        Set(ByVal Value As TimeSpan)
            If Not (m_tsPropCurrentTime = Value) Then
                m_tsPropCurrentTime = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Shown in the left column of the lower fields using the same minutes:seconds formatting as
    ''' CurrentTime.
    ''' </summary>
    Private m_tsPropQuarterTimeOnGround As TimeSpan = TimeSpan.Zero
    <Category("Data"), _
     Description("Time on ground for this quarter."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(TimeSpan), "00:00:00"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property QuarterTimeOnGround() As TimeSpan
        Get
            Return m_tsPropQuarterTimeOnGround
        End Get
        Set(ByVal Value As TimeSpan)
            If Not (m_tsPropQuarterTimeOnGround = Value) Then
                m_tsPropQuarterTimeOnGround = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Stored as a fraction, not a percentage: DrawControl multiplies it by 100 before formatting,
    ''' so 0.5 is shown as 50%.
    ''' </summary>
    Private m_decPropGamePercentageOnGround As Single = 0
    <Category("Data"), _
     Description("Percentage of time on ground for entire game."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(0.0F), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property GamePercentageOnGround() As Single
        Get
            Return m_decPropGamePercentageOnGround
        End Get
        Set(ByVal Value As Single)
            If Not (m_decPropGamePercentageOnGround = Value) Then
                m_decPropGamePercentageOnGround = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Drawn in the third lower field, whose width is the computed column width intRemainder.
    ''' </summary>
    Private m_tsPropQuarterTimeOnBench As TimeSpan = TimeSpan.Zero
    <Category("Data"), _
     Description("Time on bench for this quarter."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(GetType(TimeSpan), "00:00:00"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property QuarterTimeOnBench() As TimeSpan
        Get
            Return m_tsPropQuarterTimeOnBench
        End Get
        Set(ByVal Value As TimeSpan)
            If Not (m_tsPropQuarterTimeOnBench = Value) Then
                m_tsPropQuarterTimeOnBench = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Drawn in the narrow last field, whose width is measured from "00" in Font.
    ''' </summary>
    Private m_intPropBenchCount As Integer = 0
    <Category("Data"), _
     Description("Number of times player has been on bench."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(0), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property BenchCount() As Integer
        Get
            Return m_intPropBenchCount
        End Get
        Set(ByVal Value As Integer)
            If Not (m_intPropBenchCount = Value) Then
                m_intPropBenchCount = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Besides drawing the icon, this flag reserves the icon's width at the right edge, pushing the
    ''' current time to the left and narrowing the name.
    ''' </summary>
    Private m_blnPropHasNote As Boolean = False
    <Category("Data"), _
    Description("Show the note icon."), _
    Browsable(True), _
    EditorBrowsableAttribute(EditorBrowsableState.Always), _
    DefaultValue(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
   Property HasNote() As Boolean
        Get
            Return m_blnPropHasNote
        End Get
        Set(ByVal Value As Boolean)
            If Not m_blnPropHasNote = Value Then
                m_blnPropHasNote = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only decides whether the flash phase is consulted; the phase itself comes from the shared
    ''' dispatcher in m_fpdFlash.
    ''' </summary>
    Private m_blnPropFlashing As Boolean = False
    <Category("Data"), _
     Description("True when player is flashing."), _
     Browsable(True), _
     EditorBrowsableAttribute(EditorBrowsableState.Always), _
     DefaultValue(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Property FlashingState() As Boolean
        Get
            Return m_blnPropFlashing
        End Get
        Set(ByVal Value As Boolean)
            If Not m_blnPropFlashing = Value Then
                m_blnPropFlashing = Value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property
#End Region


#Region "--- constructor ---"
    ''' <summary>
    ''' InitializeComponent builds the designer-declared parts such as ilNoteImage, which
    ''' DrawControl reads the note icon from.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Dirty flag shared by all setters, OnResize, the flash handler and OnPaint; while False,
    ''' OnPaint only copies the existing back buffer to the screen.
    ''' </summary>
    Dim m_blnInvalidated As Boolean = False
    ''' <summary>
    ''' Off-screen buffer that DrawControl renders into; it is created lazily because the client
    ''' size is not final at construction time.
    ''' </summary>
    Dim m_dbBackBuffer As clsDoubleBuffer

    Private Sub ucMatchUpPlayer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ResizeRedraw makes a size change repaint the whole control, which OnResize relies on
        ' because it sets the dirty flag without calling Invalidate; the other two styles route
        ' all drawing through OnPaint.
        Me.SetStyle(ControlStyles.ResizeRedraw Or _
         ControlStyles.AllPaintingInWmPaint Or _
         ControlStyles.UserPaint, True)
        ' OnResize may already have created the buffer before Load runs, so it is created here
        ' only if it is still missing.
        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        End If
    End Sub

    ''' <summary>
    ''' The buffer must match the client size before the next paint, otherwise the flip would copy a
    ''' buffer of the old size.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        Else
            m_dbBackBuffer.Resize(Me.ClientSize.Width, Me.ClientSize.Height)
        End If
        ' Marks the content stale so the next OnPaint redraws into the resized buffer rather than
        ' flipping its previous contents.
        m_blnInvalidated = True
    End Sub

    ''' <summary>
    ''' Renders the control only when needed and always flips, so a repaint caused by another window
    ''' uncovering the control just recopies the buffer.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' A zero-sized client area, for example a minimized or collapsed parent, skips both buffer
        ' creation and drawing.
        If (Me.ClientSize.Width > 0) And (Me.ClientSize.Height > 0) Then
            ' Create the back buffer if necessary
            If m_dbBackBuffer Is Nothing Then
                m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
            End If
            ' Drawing is skipped while the buffer reports itself invalid, and the dirty flag then
            ' stays set so the next paint tries again.
            If m_blnInvalidated AndAlso m_dbBackBuffer.BufferValid Then
                ' Draw the control into the back buffer
                DrawControl(m_dbBackBuffer.Canvas)
                ' Clear the invalidation flag so we know we don't need to render
                m_blnInvalidated = False
            End If
            ' Flip the back buffer to the screen
            m_dbBackBuffer.Flip(e.Graphics)
        End If
    End Sub

    ''' <summary>
    ''' Left empty because the flipped buffer covers the whole client area; erasing the background
    ''' first would only cause flicker.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Background is buffered
    End Sub
    '-------------------------------------------------------------------------------


    Private WithEvents m_fpdFlash As clsFlashPhaseDispatcher = g_fpdFlashPhase
    ''' <summary>
    ''' Runs on every phase change of the shared dispatcher, whether or not this player is flashing,
    ''' and forces a redraw so the bevel box picks up the new phase.
    ''' </summary>
    Private Sub m_fpdFlash_FlashPhaseUpdated() Handles m_fpdFlash.FlashPhaseUpdated
        m_blnInvalidated = True
        Me.Invalidate()
    End Sub


    ''' <summary>
    ''' Paints the whole control into the back buffer in a fixed order: bevel background, then the
    ''' top fields (jersey, name, current time, note icon), then the lower fields (quarter on
    ''' ground, game percentage, quarter on bench, bench count). Column widths come from measuring
    ''' sample strings ("00", "00:00", "100%") in the relevant font, plus one pixel, so the layout
    ''' scales with the fonts rather than using fixed pixels.
    ''' </summary>
    Private Shadows Sub DrawControl(ByVal gCanvas As Graphics)
        Dim intJerseyWidth As Single
        Dim intTimeWidth As Single
        Dim intPercentageWidth As Single
        Dim intRemainder As Single
        Dim intCategoryHeight As Single
        Dim intSectionWidth As Single
        Dim decPlayerImageWidth As Single
        Dim strText As String
        Dim intSeconds As Integer
        Dim rTot As Rectangle
        Dim rText As Rectangle
        Dim decPercentage As Single

        With Me.ClientRectangle
            intCategoryHeight = Int((Font.SizeInPoints / 72) * gCanvas.DpiX)
            intJerseyWidth = gCanvas.MeasureString("00", m_fPropFontPlayer).Width + 1
            intTimeWidth = gCanvas.MeasureString("00:00", Font).Width + 1
            intPercentageWidth = gCanvas.MeasureString("100%", Font).Width + 1
            intSectionWidth = gCanvas.MeasureString("00", Font).Width + 1

            'player image
            If m_blnPropHasNote Then
                ' Only the image width is needed here, to reserve space at the right edge before
                ' any text is laid out.
                Using imgNoteSize As Image = ilNoteImage.Images(0)
                    decPlayerImageWidth = imgNoteSize.Width
                End Using
            Else
                ' Without a note no space is reserved, so the current time sits flush against the
                ' right edge.
                decPlayerImageWidth = 0
            End If

            ' The bevel box covers the full client area and is drawn first, so every text field
            ' lands on top of it.
            rTot = New Drawing.Rectangle(0, 0, .Width, .Height)
            If m_blnPropFlashing Then
                ' While flashing, the phase read from the shared dispatcher alternates the box
                ' between the configured back colours and a flat grey.
                If m_fpdFlash.FlashPhase Then
                    modGraphics.DrawBevelBox(gCanvas, rTot, m_intPropBorderWidth, m_cPropBackColor, m_cPropBackColor2, m_intPropBorderBrightness)
                Else
                    modGraphics.DrawBevelBox(gCanvas, rTot, m_intPropBorderWidth, Drawing.Color.Gray, Drawing.Color.Gray, m_intPropBorderBrightness)
                End If
            Else
                modGraphics.DrawBevelBox(gCanvas, rTot, m_intPropBorderWidth, m_cPropBackColor, m_cPropBackColor2, m_intPropBorderBrightness)
            End If

            'jersey number
            intRemainder = System.Math.Max(((rTot.Width - intSectionWidth - intTimeWidth) / 2), intTimeWidth)
            ' Single widths are rounded to whole pixels when the Rectangle is built. Each field
            ' gets the full client height, and the alignment arguments decide where in that height
            ' the text lands.
            rText = New Drawing.Rectangle(rTot.X, rTot.Y, intJerseyWidth, rTot.Height)
            modGraphics.DrawOutlinedText(gCanvas, rText, _
                    m_strPropJerseyNumber, _
                    Drawing.StringAlignment.Far, _
                    Drawing.StringAlignment.Near, _
                    m_fPropFontPlayer, _
                    m_cPropForeColor, _
                    m_cPropForeColorOutline, _
                    m_intPropForeOutlineWidth)

            'player name
            rText = New Drawing.Rectangle(rTot.X + intJerseyWidth, rTot.Y, rTot.Width - intJerseyWidth - intTimeWidth - decPlayerImageWidth, rTot.Height)
            modGraphics.DrawOutlinedText(gCanvas, rText, _
                        m_strPropPlayerName, _
                        Drawing.StringAlignment.Near, _
                        Drawing.StringAlignment.Near, _
                        m_fPropFontPlayer, _
                        m_cPropForeColor, _
                        m_cPropForeColorOutline, _
                        m_intPropForeOutlineWidth)

            'time
            intSeconds = Int(m_tsPropCurrentTime.TotalMinutes)
            ' Minutes come from TotalMinutes truncated by Int, so they are not limited to 59: a
            ' time of 1 hour 5 minutes 7 seconds gives 65.12 minutes and displays as 65:07.
            strText = intSeconds.ToString("D2") & ":" & m_tsPropCurrentTime.Seconds.ToString("D2")
            ' Right-most top field; subtracting decPlayerImageWidth keeps the time just left of
            ' the note icon when one is shown.
            rText = New Drawing.Rectangle(rTot.X + rTot.Width - intTimeWidth - decPlayerImageWidth, rTot.Y, intTimeWidth, rTot.Height)
            modGraphics.DrawOutlinedText(gCanvas, rText, _
                strText, _
                Drawing.StringAlignment.Near, _
                Drawing.StringAlignment.Near, _
                Font, _
                m_cPropForeColor, _
                m_cPropForeColorOutline, _
                m_intPropForeOutlineWidth)

            'draw the player image if the player has a note
            If m_blnPropHasNote Then
                'doing it this way avoids resizing icon because it's too big
                Using imgNote As Image = ilNoteImage.Images(0)
                    ' DrawImageUnscaled places the icon at its own pixel size in the top-right
                    ' corner, matching the width reserved earlier.
                    gCanvas.DrawImageUnscaled(imgNote, rTot.X + rTot.Width - decPlayerImageWidth, rTot.Y)
                End Using
            End If

            'on ground time
            intSeconds = Int(m_tsPropQuarterTimeOnGround.TotalMinutes)
            strText = intSeconds.ToString("D2") & ":" & m_tsPropQuarterTimeOnGround.Seconds.ToString("D2")
            ' First lower field starts at the left edge like the jersey number; the two share x
            ' positions and differ only in the alignment arguments passed, so changing those
            ' alignments can make them overlap.
            rText = New Drawing.Rectangle(rTot.X, rTot.Y, intTimeWidth, rTot.Height)
            modGraphics.DrawOutlinedText(gCanvas, rText, _
                strText, _
                Drawing.StringAlignment.Near, _
                Drawing.StringAlignment.Far, _
                Font, _
                m_cPropForeColor, _
                m_cPropForeColorOutline, _
                m_intPropForeOutlineWidth)


            'game % on ground
            decPercentage = m_decPropGamePercentageOnGround * 100
            ' F0 rounds to a whole number, so a stored fraction of 0.756 becomes 75.6 and is shown
            ' as 76%.
            strText = decPercentage.ToString("F0") & "%"

            ' intRemainder splits what is left after the time and bench-count columns into two
            ' equal fields but never goes below the time column width: for a 200 pixel width with
            ' 20 pixel section and 40 pixel time columns it is (200-20-40)/2 = 70, giving fields
            ' at 0, 40, 110 and 180; at 80 pixels wide the minimum of 40 applies and the last
            ' field runs past the right edge.
            rText = New Drawing.Rectangle(rTot.X + intTimeWidth, rTot.Y, intRemainder, rTot.Height)
            modGraphics.DrawOutlinedText(gCanvas, rText, _
                    strText, _
                    Drawing.StringAlignment.Center, _
                    Drawing.StringAlignment.Far, _
                    Font, _
                    m_cPropForeColor, _
                    m_cPropForeColorOutline, _
                    m_intPropForeOutlineWidth)

            'time on bench
            intSeconds = Int(m_tsPropQuarterTimeOnBench.TotalMinutes)
            strText = intSeconds.ToString("D2") & ":" & m_tsPropQuarterTimeOnBench.Seconds.ToString("D2")
            ' Starts one intRemainder after the percentage field, so the two middle fields always
            ' have the same width.
            rText = New Drawing.Rectangle(rTot.X + intTimeWidth + intRemainder, rTot.Y, intRemainder, rTot.Height)
            modGraphics.DrawOutlinedText(gCanvas, rText, _
                strText, _
                Drawing.StringAlignment.Center, _
                Drawing.StringAlignment.Far, _
                Font, _
                m_cPropForeColor, _
                m_cPropForeColorOutline, _
                m_intPropForeOutlineWidth)

            'time through two complete benches
            strText = m_intPropBenchCount.ToString("F0")
            ' Starts after both middle fields; the integer is formatted with F0, which prints it
            ' without decimals.
            rText = New Drawing.Rectangle(rTot.X + intTimeWidth + (intRemainder * 2), rTot.Y, intSectionWidth, rTot.Height)
            modGraphics.DrawOutlinedText(gCanvas, rText, _
                    strText, _
                    Drawing.StringAlignment.Far, _
                    Drawing.StringAlignment.Far, _
                    Font, _
                    m_cPropForeColor, _
                    m_cPropForeColorOutline, _
                    m_intPropForeOutlineWidth)
        End With
    End Sub
    '-------------------------------------------------------------------------------

    Private Sub ucRotationsPlayer_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the font this control created and the back buffer
        m_fDefaultFontPlayer.Dispose()
        ' The buffer may never have been created if the control was disposed before it was loaded,
        ' resized or painted, hence the Nothing check.
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        m_dbBackBuffer = Nothing
    End Sub

End Class
