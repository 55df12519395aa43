' Draws a player tile as a bevelled colored box with a large centered jersey number and the player
' name in a strip along the bottom, rendered through an off-screen double buffer. Each appearance
' or data setter stores its value in a private field, sets the invalidated flag and calls
' Invalidate. OnPaint redraws the buffer through DrawControl only while that flag is set, and it
' flips the buffer to the screen on every paint. DrawControl hands the actual drawing to
' DrawBevelBox, AdjustColorBrightness and DrawText. The two default fonts are created for each
' tile and are disposed along with it.
Imports System.ComponentModel

''' <summary>
''' DefaultEvent makes Click the event the designer wires up when the tile is double-clicked.
''' </summary>
<DefaultEvent("Click")> _
Public Class ucPlayerTile

#Region "Constructor..."

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Private Constants..."

    ''' <summary>
    ''' Brightness offset applied in both directions to BackColor to derive the two gradient colors
    ''' of the tile body.
    ''' </summary>
    Private Const GRADIENT_STRENGTH As Integer = 32
    ''' <summary>
    ''' Brightness value passed to DrawBevelBox for the border.
    ''' </summary>
    Private Const BORDER_BRIGHTNESS As Integer = 64
    ''' <summary>
    ''' Border thickness in pixels, also used as the inset that keeps text inside the border.
    ''' </summary>
    Private Const BORDER_WIDTH As Integer = 2

#End Region

#Region "Public Properties..."

    ''' <summary>
    ''' The DefaultValue must match the field initializer (Black), so that the designer only
    ''' serializes a color that differs from it.
    ''' </summary>
    <Description("The foreground color of this component, which is used to display text.")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(System.Drawing.Color), "Black")> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return m_cPropForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' The equality check skips the repaint when the same color is assigned again.
            If Not m_cPropForeColor.Equals(value) Then
                m_cPropForeColor = value

                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter and setter use a private field instead of the base BackColor, so DrawControl
    ''' reads m_cPropBackColor; the Lime default matches its initializer.
    ''' </summary>
    <Description("The background color of the component.")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(System.Drawing.Color), "Lime")> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return m_cPropBackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            If Not m_cPropBackColor.Equals(value) Then
                m_cPropBackColor = value

                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The DefaultValue string must describe the same font as m_fDefaultFontPlayer, so that the
    ''' designer skips serializing an unchanged font.
    ''' </summary>
    <Description("Font to use to draw player name.")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(System.Drawing.Font), "Microsoft Sans Serif, 8.25pt")> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    Public Property FontPlayer() As System.Drawing.Font
        Get
            Return m_fPropFontPlayer
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' Unlike the color and text setters, the font setters always request a repaint, even
            ' when the same font is assigned.
            m_fPropFontPlayer = value

            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    <Description("Font to use to draw player jersey.")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(System.Drawing.Font), "Microsoft Sans Serif, 26.25pt")> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    Public Property FontJersey() As System.Drawing.Font
        Get
            Return m_fPropFontJersey
        End Get
        Set(ByVal value As System.Drawing.Font)
            m_fPropFontJersey = value

            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' An empty-string default matches the field initializer, so tiles without a name are not
    ''' serialized.
    ''' </summary>
    <Description("Player name to display.")> _
    <Category("Data")> _
    <DefaultValue("")> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    Public Property PlayerName() As String
        Get
            Return m_strPropPlayerName
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and an empty string as equal, so assigning
            ' Nothing over an empty name causes no repaint.
            If m_strPropPlayerName <> value Then
                m_strPropPlayerName = value

                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

    <Description("Number on the back of the player jersey.")> _
    <Category("Data")> _
    <DefaultValue("")> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    <Browsable(True)> _
    Public Property JerseyNumber() As String
        Get
            Return m_strPropJerseyNumber
        End Get
        Set(ByVal value As String)
            ' Same change check as PlayerName; the value is a string, so any text can be shown,
            ' not only digits.
            If m_strPropJerseyNumber <> value Then
                m_strPropJerseyNumber = value

                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

#Region "Private attributes..."

    Dim m_strPropJerseyNumber As String = ""
    Dim m_strPropPlayerName As String = ""
    Dim m_cPropBackColor As Color = Color.Lime
    Dim m_cPropForeColor As Color = Color.Black
    ''' <summary>
    ''' The tile owns these default fonts and disposes them in ucPlayerTile_Disposed, even when
    ''' other fonts have been assigned through FontPlayer or FontJersey.
    ''' </summary>
    Dim m_fDefaultFontPlayer As New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
    Dim m_fDefaultFontJersey As New Font("Microsoft Sans Serif", 26.25, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
    ''' <summary>
    ''' Both start out pointing at the owned default fonts; the setters replace the reference
    ''' without disposing the previous font.
    ''' </summary>
    Dim m_fPropFontPlayer As Font = m_fDefaultFontPlayer
    Dim m_fPropFontJersey As Font = m_fDefaultFontJersey
    ''' <summary>
    ''' Set by every setter and by OnResize, and cleared by OnPaint once the buffer has been
    ''' redrawn.
    ''' </summary>
    Dim m_blnInvalidated As Boolean = False
    Dim m_dbBackBuffer As clsDoubleBuffer

#End Region

#Region "Control overrides..."

    ''' <summary>
    ''' The styles route all painting through OnPaint; the buffer is created here only if OnResize
    ''' or OnPaint has not already made one.
    ''' </summary>
    Private Sub ucPlayerTile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Manually set the usercontrol style to ensure a clean repaint
        SetStyle(ControlStyles.UserPaint Or _
                     ControlStyles.ResizeRedraw Or _
                         ControlStyles.AllPaintingInWmPaint, _
                  True)

        'Setup buffer with the correct control size
        If (m_dbBackBuffer Is Nothing) Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        End If
    End Sub

    Private Sub ucPlayerTile_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the fonts this tile created and the back buffer
        m_fDefaultFontPlayer.Dispose()
        m_fDefaultFontJersey.Dispose()
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        m_dbBackBuffer = Nothing
    End Sub

    ''' <summary>
    ''' Keeps the buffer sized to the client area and flags a redraw; ResizeRedraw makes the
    ''' framework queue the paint.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)

        'Setup buffer with the new control size
        If (m_dbBackBuffer Is Nothing) Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        Else
            m_dbBackBuffer.Resize(Me.ClientSize.Width, Me.ClientSize.Height)
        End If

        'Make sure all the buffer is redrawn
        Me.m_blnInvalidated = True

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        'If the screen hasn't been setup yet, do so now
        If (m_dbBackBuffer Is Nothing) Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        End If

        ' Redraws only when a change is pending and the buffer reports itself valid; otherwise the
        ' flag stays set for a later paint.
        If Me.m_blnInvalidated = True AndAlso m_dbBackBuffer.BufferValid Then
            'Draw the control if invalidated
            DrawControl(m_dbBackBuffer.Canvas)

            'Only draw it once
            Me.m_blnInvalidated = False
        End If

        ' Flip runs on every paint, so an unchanged tile shows the last buffered image.
        m_dbBackBuffer.Flip(e.Graphics)

    End Sub

    ''' <summary>
    ''' Skipping the background erase avoids flicker; DrawControl starts by drawing the body over
    ''' the full client rectangle.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'Don't paint the background.  It's handled in DrawControl
    End Sub

#End Region

#Region "Private methods..."

    Private Sub DrawControl(ByVal gCanvas As Graphics)
        'function --------------------------------------------------------------------------------------------
        'date:     2/20/10
        'purpose.  Draws the tile body as a bevelled box, then writes the jersey number and the player name
        '          in their own fonts and positions
        'inputs:   gCanvas - Graphics class to draw on
        '----------------------------------------------------------------------------------------------------

        'Declarations
        Dim rcBounds As Rectangle
        Dim rcText As Rectangle

        'Get the control's bounds
        rcBounds = Me.ClientRectangle

        'Create the body
        DrawBevelBox(gCanvas, _
                     rcBounds, _
                     BORDER_WIDTH, _
                     AdjustColorBrightness(m_cPropBackColor, GRADIENT_STRENGTH), _
                     AdjustColorBrightness(m_cPropBackColor, -GRADIENT_STRENGTH), _
                     BORDER_BRIGHTNESS)

        'Adjust the client area bounds so that drawn text doesn't overwrite the border
        rcBounds.Inflate(-BORDER_WIDTH, -BORDER_WIDTH)


        'Draw the jersey number first
        rcText = New Rectangle(rcBounds.X, _
                               rcBounds.Y, _
                               rcBounds.Width, _
                               rcBounds.Height - Me.FontHeight)

        ' The jersey area is the inset bounds minus a bottom strip of the control's FontHeight.
        ' For example, a 100 by 120 client with the 2 pixel border gives inner bounds (2, 2, 96,
        ' 116), and with a FontHeight of 13 the number is centered in (2, 2, 96, 103).
        DrawText(gCanvas, _
                 rcText, _
                 m_strPropJerseyNumber, _
                 StringAlignment.Center, _
                 StringAlignment.Center, _
                 m_fPropFontJersey, _
                 m_cPropForeColor)

        'Draw the player name last
        rcText = New Rectangle(rcBounds.X, _
                               rcBounds.Y + rcBounds.Height - Me.FontHeight, _
                               rcBounds.Width, _
                               Me.FontHeight)

        ' In the same example the name strip is (2, 105, 96, 13), drawn with Near and Far
        ' alignment; its height comes from the control's own Font through FontHeight, not from
        ' FontPlayer.
        DrawText(gCanvas, _
                 rcText, _
                 m_strPropPlayerName, _
                 StringAlignment.Near, _
                 StringAlignment.Far, _
                 m_fPropFontPlayer, _
                 m_cPropForeColor)

    End Sub

#End Region

End Class
