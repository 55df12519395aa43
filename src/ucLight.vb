' Draws a 16 by 16 indicator light shown in ColorOn when Value is true and ColorOff when it is
' false. Each property setter acts only on a real change: it marks the picture stale and calls
' Invalidate. OnPaint redraws into an off-screen clsDoubleBuffer only when the picture is stale
' and the buffer reports valid, then passes the screen Graphics to the buffer's Flip on every
' paint. The buffer is created by whichever of Load, OnResize or OnPaint runs first, resized with
' the control, and disposed with it.
Imports System.ComponentModel
Imports GameDay.clsDoubleBuffer
Imports GameDay.modGraphics

<DefaultEvent("Click"), _
    Designer(GetType(FixedHeightWidthDesigner))> _
Public Class ucLight

    ''' <summary>
    ''' Only the Value setter changes this, and DrawControl reads it to choose between ColorOn and
    ''' ColorOff.
    ''' </summary>
    Private m_blnPropValue As Boolean = False
    Private m_cPropBackColor As Color = Color.Black
    Private m_cPropColorOn As Color = Color.Red
    Private m_cPropColorOff As Color = Color.Maroon
    ''' <summary>
    ''' Set by every setter and by OnResize, cleared in OnPaint after a redraw, so paints with
    ''' nothing changed skip DrawControl.
    ''' </summary>
    Private m_blnInvalidated As Boolean = False
    Private m_dbBackBuffer As clsDoubleBuffer


    <Description("Background color."), _
    Browsable(True), _
    DefaultValue(GetType(Color), "Black"), _
    Category("Appearance"), _
    EditorBrowsable(EditorBrowsableState.Always), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property BackColor As Color
        Set(value As Color)
            ' BackColor lives only in this field, and DrawControl clears the buffer with it; an
            ' unchanged value causes no redraw.
            If m_cPropBackColor <> value Then
                m_cPropBackColor = value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
        Get
            Return m_cPropBackColor
        End Get
    End Property


    <Description("Color to display when light turned on."), _
    Browsable(True), _
    DefaultValue(GetType(Color), "Red"), _
    Category("Appearance"), _
     EditorBrowsable(EditorBrowsableState.Always), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ColorOn As Color
        Set(value As Color)
            If m_cPropColorOn <> value Then
                m_cPropColorOn = value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
        Get
            Return m_cPropColorOn
        End Get
    End Property

    <Description("Color to display when light turned off."), _
    Browsable(True), _
    DefaultValue(GetType(Color), "Maroon"), _
    Category("Appearance"), _
     EditorBrowsable(EditorBrowsableState.Always), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ColorOff As Color
        Set(value As Color)
            If m_cPropColorOff <> value Then
                m_cPropColorOff = value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
        Get
            Return m_cPropColorOff
        End Get
    End Property

     <Description("State of the light."), _
     Browsable(True), _
    DefaultValue(False), _
    Category("Data"), _
     EditorBrowsable(EditorBrowsableState.Always), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property Value As Boolean
        Set(value As Boolean)
            ' Setting the same state again neither marks the buffer stale nor invalidates the
            ' control.
            If m_blnPropValue <> value Then
                m_blnPropValue = value
                m_blnInvalidated = True
                Me.Invalidate()
            End If
        End Set
        Get
            Return m_blnPropValue
        End Get
    End Property


    Private Sub ucLight_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        ' The guard keeps a buffer that OnResize may already have created.
        If m_dbBackBuffer Is Nothing Then m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)

    End Sub

    Protected Overrides Sub OnResize(e As System.EventArgs)
        MyBase.OnResize(e)
        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        Else
            m_dbBackBuffer.Resize(Me.ClientSize.Width, Me.ClientSize.Height)
        End If
        ' No Invalidate here; the repaint on resize comes from the ResizeRedraw style set at Load.
        m_blnInvalidated = True
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        If m_dbBackBuffer Is Nothing Then m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        ' If BufferValid is false the stale flag stays set, so the redraw is tried again at the
        ' next paint.
        If m_blnInvalidated AndAlso m_dbBackBuffer.BufferValid Then
            Call DrawControl(m_dbBackBuffer.Canvas)
            m_blnInvalidated = False
        End If
        ' Runs even when nothing was redrawn, so a repaint of an uncovered area shows the last
        ' drawn picture.
        m_dbBackBuffer.Flip(e.Graphics)
    End Sub

    ''' <summary>
    ''' Not calling the base keeps the default background fill from being painted before the buffer
    ''' is flipped.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(e As System.Windows.Forms.PaintEventArgs)
        'do nothing, but don't call the base class
    End Sub

    Private Sub DrawControl(gCanvas As Graphics)
        Dim rSize As New Rectangle(ClientRectangle.X, ClientRectangle.Y, ClientRectangle.Width, ClientRectangle.Height)
        With gCanvas
            .Clear(m_cPropBackColor)

            If m_blnPropValue Then
                ' Both states use the same drawing; only the base color differs, passed once
                ' raised by 15 and once lowered by 45 through AdjustColorBrightness.
                Call modGraphics.DrawLight(gCanvas, rSize, 1, AdjustColorBrightness(m_cPropColorOn, 15), AdjustColorBrightness(m_cPropColorOn, -45), Color.Black)
            Else
                Call modGraphics.DrawLight(gCanvas, rSize, 1, AdjustColorBrightness(m_cPropColorOff, 15), AdjustColorBrightness(m_cPropColorOff, -45), Color.Black)
            End If

        End With
    End Sub

    Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As System.Windows.Forms.BoundsSpecified)
        ' Requested width and height are discarded, so SetBounds(10, 10, 40, 40) gives bounds 10,
        ' 10, 16, 16.
        Call MyBase.SetBoundsCore(x, y, 16, 16, specified)
    End Sub

    Private Sub ucLight_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the back buffer
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        ' With the field cleared, a later resize or paint would create a new buffer instead of
        ' using the disposed one.
        m_dbBackBuffer = Nothing
    End Sub
End Class
