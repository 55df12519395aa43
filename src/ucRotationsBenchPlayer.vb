' A user control that paints one bench player as a box built from two background colors, a border
' width and a brightness, then the jersey number and name as text, plus an optional note icon at
' the right edge. Each property setter stores its value, sets m_blnInvalidated and calls
' Invalidate. OnPaint redraws onto the Canvas of the clsDoubleBuffer in m_dbBackBuffer only when
' that flag is set and BufferValid is true, then calls Flip with the screen Graphics. A paint with
' no changes therefore skips DrawControl and only flips. The buffer is created on first need from
' Load, OnResize or OnPaint, resized along with the control, and disposed when the control is
' disposed.
Imports System.ComponentModel

<DefaultEvent("Click")> _
Public Class ucRotationsBenchPlayer

#Region "Property Variable"
    ''' <summary>
    ''' Each initial value here matches the DefaultValue attribute on its property, so the designer
    ''' leaves unchanged properties out of the generated code.
    ''' </summary>
    Dim m_cPropForeColor As Color = Color.White
    Dim m_cPropForeColorOutline As Color = Color.Transparent
    Dim m_cPropBackColor As Color = Color.Blue
    Dim m_cPropBackColor2 As Color = Color.DarkBlue
    Dim m_intPropBorderBrightness As Integer = 64
    Dim m_intPropBorderWidth As Integer = 3
    Dim m_intPropForeOutlineWidth As Integer = 3

    Dim m_intPropJerseyNumber As Integer = 0
    Dim m_strPropPlayerName As String = ""
    Dim m_blnPropHasNote As Boolean = False
#End Region

#Region "Private Variables"
    'Property storage

    Dim m_blnInvalidated As Boolean = False
    ''' <summary>
    ''' Sized to ClientSize when it is created and kept in step by OnResize. It is released in the
    ''' Disposed handler.
    ''' </summary>
    Dim m_dbBackBuffer As clsDoubleBuffer

#End Region

#Region "Constructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' There is no change check and no range check, so assigning the same width still forces a full
    ''' redraw. The value goes unchanged to DrawOutlinedText.
    ''' </summary>
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(3), Category("Appearance"), Description("Width of text outline in pixels.")> _
    Public Property ForeOutlineWidth() As Integer
        Get
            Return m_intPropForeOutlineWidth
        End Get
        Set(ByVal value As Integer)
            m_intPropForeOutlineWidth = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(GetType(Color), "White"), Category("Appearance"), Description("The foreground color of this component, which is used to display text.")> _
    Public Overrides Property ForeColor() As Color
        Get
            Return m_cPropForeColor
        End Get
        Set(ByVal value As Color)
            ' Assigning the current color returns without marking the buffer dirty, so no redraw
            ' happens.
            If m_cPropForeColor <> value Then
                m_cPropForeColor = value
                m_blnInvalidated = True
                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(GetType(Color), "Transparent"), Category("Appearance"), Description("The foreground outline color of this component, which is used to display text.")> _
    Public Property ForeColorOutline() As Color
        Get
            Return m_cPropForeColorOutline
        End Get
        Set(ByVal value As Color)
            If m_cPropForeColorOutline <> value Then
                m_cPropForeColorOutline = value
                m_blnInvalidated = True
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The background color of this component.
    ''' </summary>
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(GetType(Color), "Blue"), Category("Appearance"), Description("The background color of the component.")> _
    Public Overrides Property BackColor() As Color
        Get
            Return m_cPropBackColor
        End Get
        Set(ByVal value As Color)
            If m_cPropBackColor <> value Then
                m_cPropBackColor = value
                m_blnInvalidated = True
                Invalidate()
            End If
        End Set
    End Property
    ''' <summary>
    ''' The background color of this component.
    ''' </summary>
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(GetType(Color), "DarkBlue"), Category("Appearance"), Description("The background color of the component.")> _
    Public Property BackColor2() As Color
        Get
            Return m_cPropBackColor2
        End Get
        Set(ByVal value As Color)
            ' Unlike BackColor, this setter redraws even when the value is unchanged.
            m_cPropBackColor2 = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Width of the bevel width in pixels.
    ''' </summary>
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(3), Category("Appearance"), Description("Width of border in pixels.")> _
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

    ''' <summary>
    ''' The brightness modifier for border highlights/shadows.
    ''' </summary>
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(64), Category("Appearance"), Description("The brightness modifier for border highlights/shadows.")> _
    Public Property BorderBrightness() As Integer
        Get
            Return m_intPropBorderBrightness
        End Get
        Set(ByVal value As Integer)
            ' No range check is made; the value goes unchanged to DrawBevelBox along with both
            ' background colors.
            m_intPropBorderBrightness = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Overridden only so that a font change marks the buffer dirty. The font itself stays stored
    ''' in the base control.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            m_blnInvalidated = True
            Invalidate()
        End Set
    End Property

    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(0), Category("Data"), Description("Number on the back of the player jersey.")> _
    Public Property JerseyNumber() As Integer
        Get
            Return m_intPropJerseyNumber
        End Get
        Set(ByVal value As Integer)
            If m_intPropJerseyNumber <> value Then
                m_intPropJerseyNumber = value
                m_blnInvalidated = True
                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(""), Category("Data"), Description("Player name to display.")> _
    Public Property PlayerName() As String
        Get
            Return m_strPropPlayerName
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and "" as equal, so switching between them does
            ' not redraw.
            If m_strPropPlayerName <> value Then
                m_strPropPlayerName = value
                m_blnInvalidated = True
                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(False), Category("Data"), Description("Show the note icon.")> _
    Public Property HasNote() As Boolean
        Get
            Return m_blnPropHasNote
        End Get
        Set(ByVal value As Boolean)
            If m_blnPropHasNote <> value Then
                m_blnPropHasNote = value
                m_blnInvalidated = True
                Invalidate()
            End If
        End Set
    End Property

#End Region

#Region "Event Handlers"

    Private Sub ucMatchUpPlayer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' UserPaint lets the control draw itself. ResizeRedraw repaints it after each resize.
        ' AllPaintingInWmPaint keeps background painting inside the paint message, which works
        ' with the empty OnPaintBackground below.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)

        ' OnResize can run before Load, so the buffer may already exist here.
        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)

        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
        Else
            m_dbBackBuffer.Resize(ClientSize.Width, ClientSize.Height)
        End If

        ' This only marks the buffer dirty. The repaint itself comes from ResizeRedraw once Load
        ' has set that style.
        m_blnInvalidated = True
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' A zero-sized client area skips painting altogether, so no buffer is ever created with a
        ' zero width or height.
        If ClientSize.Width > 0 And ClientSize.Height > 0 Then
            If m_dbBackBuffer Is Nothing Then
                m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
            End If

            ' If the buffer is not valid, the flag stays set and the next paint tries again. Flip
            ' still runs and shows whatever the buffer already holds.
            If m_blnInvalidated AndAlso m_dbBackBuffer.BufferValid Then
                DrawControl(m_dbBackBuffer.Canvas)
                m_blnInvalidated = False
            End If

            m_dbBackBuffer.Flip(e.Graphics)
        End If
    End Sub

    ''' <summary>
    ''' Leaving this empty stops the control from erasing its background before the buffer is copied
    ''' over it.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        'Do nothing here because we'll handle this in the OnPaint event
    End Sub

#End Region

#Region "Private Methods"
    Private Sub DrawControl(ByVal gCanvas As Graphics)
        Dim rClient As Rectangle = ClientRectangle
        ' For example, number 12 and name "Smith" give "12 Smith". The default number 0 with an
        ' empty name gives "0 ".
        Dim strText As String = m_intPropJerseyNumber & " " & m_strPropPlayerName
        Dim sngNoteWidth As Single

        ' The width of the first image in ilNoteImage is reserved at the right edge only when the
        ' note is shown. Otherwise the text gets the full width.
        If m_blnPropHasNote Then
            Using imgNoteSize As Image = ilNoteImage.Images(0)
                sngNoteWidth = imgNoteSize.Width
            End Using
        Else
            sngNoteWidth = 0
        End If

        ' The rectangle starts at the origin because drawing goes onto the buffer canvas, not into
        ' the control's own coordinates.
        Dim rCanvas = New Rectangle(0, 0, rClient.Width, rClient.Height)
        Call DrawBevelBox(gCanvas, rCanvas, m_intPropBorderWidth, m_cPropBackColor, m_cPropBackColor2, m_intPropBorderBrightness)

        'Draw the text
        Dim rNameText = New Rectangle(rCanvas.X, rCanvas.Y, rCanvas.Width - sngNoteWidth, rCanvas.Height)
        ' The text is placed at the left and centered vertically inside a rectangle narrowed by
        ' the note width. For example, a 150-pixel control with a 16-pixel icon leaves 134 pixels
        ' for the text.
        Call DrawOutlinedText(gCanvas, rNameText, strText, StringAlignment.Near, StringAlignment.Center, Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)

        'Draw the note if necessary
        If m_blnPropHasNote Then
            Using imgNote As Image = ilNoteImage.Images(0)
                ' The icon is drawn at its natural size, top-aligned, with its left edge at Width
                ' minus its width, so 134 in the example above. This puts it just past the end of
                ' the text area.
                gCanvas.DrawImageUnscaled(imgNote, rCanvas.X + rCanvas.Width - sngNoteWidth, rCanvas.Y)
            End Using
        End If
    End Sub
#End Region

    Private Sub ucRotationsBenchPlayer_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the back buffer
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        ' Clearing the field means a later OnResize or OnPaint builds a new buffer instead of
        ' touching the disposed one.
        m_dbBackBuffer = Nothing
    End Sub

End Class
