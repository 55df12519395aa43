' Draws an oval playing field with a 12-by-18 grid of player tiles into an off-screen buffer, and
' re-renders that buffer only when a dirty flag is set. Property setters, the indexed Position
' property and the shared flash dispatcher's event all set the flag and request a repaint. OnPaint
' then calls DrawControl, which draws the field through DrawField and then each occupied grid cell
' through CalculatePlayerPosition and DrawPlayerTile, before flipping the buffer to the screen.
' The buffer is created on Load, on resize or on the first paint, whichever comes first, follows
' the client size, and is released when the control is disposed. Tiles are drawn only at run time,
' never in the designer.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Public Class ucMatchUpField

    'Control field aspect ratio.
    Private Const MATCHUP_FIELD_ASPECT_RATIO As Single = 1.3333334
    ''' <summary>
    ''' Fraction of one cell width added to a tile on the side where the neighbouring cell is empty.
    ''' For example, with cells 40 pixels wide, a widened tile is 50 pixels wide.
    ''' </summary>
    Private Const MATCHUP_FIELD_EXPAND As Single = 1 / 4

    'Public Properties
    Private m_amupPositions(0 To 11, 0 To 17) As MatchUpPosition
    ''' <summary>
    ''' Passed as the final argument to DrawBevelBox for every tile.
    ''' </summary>
    Private m_intPropBorderBrightness As Integer = 64
    ''' <summary>
    ''' ForeColor is kept in this field rather than in the base control, and only the field labels
    ''' drawn by DrawField use it.
    ''' </summary>
    Private m_cPropForeColor As Color = Drawing.Color.White
    Private m_cPropForeColorOutline As Color = Drawing.Color.Transparent
    ''' <summary>
    ''' Outline width in pixels. Besides the text outline, twice this value pads the measured
    ''' bench-count width so the outline of the count is not clipped.
    ''' </summary>
    Private m_intPropForeOutlineWidth As Integer = 3

    'Control repaint state.
    Private m_blnInvalidated As Boolean = False

    'Double buffering objects.
    Private m_dbBackBuffer As clsDoubleBuffer

    'Flash phase dispatcher.
    Private WithEvents m_fpdFlash As clsFlashPhaseDispatcher = g_fpdFlashPhase

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Each setter in this group stores the value, sets the dirty flag and calls Invalidate.
    ''' Without the flag, OnPaint would only flip the stale buffer again.
    ''' </summary>
    <DefaultValue(3), Browsable(True), Category("Appearance"), Description("Width of text outline in pixels."), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ForeOutlineWidth As Integer
        Get
            Return m_intPropForeOutlineWidth
        End Get
        Set(value As Integer)
            m_intPropForeOutlineWidth = value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(GetType(Color), "Transparent"), Browsable(True), Category("Appearance"), Description("The foreground outline color of this component, which is used to display text."), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ForeColorOutline As Color
        Get
            Return m_cPropForeColorOutline
        End Get
        Set(value As Color)
            m_cPropForeColorOutline = value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(GetType(Color), "White"), Browsable(True), Category("Appearance"), Description("The foreground color of this component, which is used to display text."), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property ForeColor As Color
        Get
            Return m_cPropForeColor
        End Get
        Set(value As Color)
            m_cPropForeColor = value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(64), Browsable(True), Category("Appearance"), Description("The brightness modifier for border highlights/shadows."), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property BorderBrightness As Integer
        Get
            Return m_intPropBorderBrightness
        End Get
        Set(value As Integer)
            m_intPropBorderBrightness = value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    Private Sub ucMatchUpPlayer_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' UserPaint and AllPaintingInWmPaint send all drawing through OnPaint, which pairs with
        ' the empty OnPaintBackground. ResizeRedraw repaints the whole control on every resize.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint, True)

        'Prepare the back buffer.
        If m_dbBackBuffer Is Nothing Then m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
    End Sub

    'SUB:   OnResize
    'DESC:  Called when the control is first resized.  May reinitialize various resources to
    '       make use of the newly available control area.
    'PARMS: e       - Control event parameters from event monitor.
    'RETS:  NONE
    Protected Overrides Sub OnResize(e As EventArgs)
        'INHERIT BASE EVENT.
        MyBase.OnResize(e)

        ' Resize can fire before Load, so the buffer is created here if it does not exist yet.
        If m_dbBackBuffer Is Nothing Then
            m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)
        Else
            ' The buffer follows the client size. The dirty flag set below makes the next paint
            ' redraw the contents at the new size rather than flipping old pixels.
            m_dbBackBuffer.Resize(ClientSize.Width, ClientSize.Height)
        End If

        'Invalidate the control.
        m_blnInvalidated = True
    End Sub

    'SUB:   OnPaint
    'DESC:  Called when control requires repainting.  May not actually occur every time the
    '       OnPaint() method is called.
    'PARMS: e       - Paint event parameters from event monitor.
    'RETS:  NONE
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        'Instantiate objects.
        If m_dbBackBuffer Is Nothing Then m_dbBackBuffer = New clsDoubleBuffer(ClientSize.Width, ClientSize.Height)

        'If bitmap is non-null and invalidated, redraw it.
        If (m_blnInvalidated AndAlso m_dbBackBuffer.BufferValid) Then
            ' Re-renders only when dirty and when the buffer reports itself valid; otherwise the
            ' previous image is flipped unchanged.
            DrawControl(m_dbBackBuffer.Canvas)
            ' Cleared only after a successful render, so a paint that skipped rendering leaves the
            ' request pending.
            m_blnInvalidated = False
        End If

        'Draw bitmap from back buffer.
        m_dbBackBuffer.Flip(e.Graphics)
    End Sub

    'SUB:   OnPaintBackground()
    'DESC:  Prevents OS background painting that can cause flicker.
    'PARMS: e       - Paint event parameters from event monitor.
    'RETS:  NONE
    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        'Do nothing (prevent background paint).
    End Sub

    ''' <summary>
    ''' Every phase change from the shared dispatcher forces a full re-render, even when no tile is
    ''' flashing. This is what alternates the colours of tiles in FlashingState 1 or 2.
    ''' </summary>
    Private Sub m_fpdFlash_FlashPhaseUpdated() Handles m_fpdFlash.FlashPhaseUpdated
        'Invalidate control to force update to rendering.
        m_blnInvalidated = True
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Default indexed property. Indexes outside 0-11 or 0-17 throw IndexOutOfRangeException.
    ''' Assigning Nothing empties a cell.
    ''' </summary>
    <Browsable(False)>
    Default Public Property Position(x As Integer, y As Integer) As MatchUpPosition
        Get
            Return m_amupPositions(x, y)
        End Get
        Set(value As MatchUpPosition)
            m_amupPositions(x, y) = value
            m_blnInvalidated = True
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Lays out the grid from the client size, draws the field, then overlays each occupied cell's
    ''' tile.
    ''' </summary>
    Private Sub DrawControl(gCanvas As Graphics)
        'Draw control.

        'Do nothing if control has no height or width.
        If Me.ClientRectangle.Height <= 0 OrElse ClientRectangle.Width <= 0 Then Exit Sub

        'Calculate dimensions and draw control.
        Dim sCondensedSize As New Size(Me.ClientRectangle.Width, Me.ClientRectangle.Height)
        ' The width is divided by 12.5, so the 12 columns use 96% of it and leave a quarter cell
        ' on each side. That margin equals MATCHUP_FIELD_EXPAND, so widened edge tiles stay inside
        ' the control. For example, at width 500 the cell is 40 and the margin is 10, so a widened
        ' column 0 tile starts at x = 0.
        Dim sCellSize As New SizeF(sCondensedSize.Width / 12.5, sCondensedSize.Height / 18)
        ' The vertical offset is always zero, because the condensed height equals the client
        ' height. In the width-500 example the grid rectangle is x 10, width 480.
        Dim rLargePicRec As New Rectangle((Me.ClientRectangle.Width - sCellSize.Width * 12) / 2, (Me.ClientRectangle.Height - sCondensedSize.Height) / 2, sCellSize.Width * 12, sCondensedSize.Height)

        ' The field is drawn first so the tiles paint over it.
        Call DrawField(gCanvas, rLargePicRec)

        'Draw players.
        If (Me.DesignMode = False) Then
            ' One font from Settings serves every tile in this pass and is disposed when the pass
            ' ends.
            Using fLargeFont As New Font(Settings.MatchupFontFamily, Settings.MatchupFontSize, Settings.MatchupFontStyle)
                For x = 0 To 11
                    For y = 0 To 17
                        Dim mupPosition As MatchUpPosition = m_amupPositions(x, y)
                        If (mupPosition IsNot Nothing) Then
                            Dim blnSpaceOnLeft As Boolean = (x = 0 OrElse m_amupPositions(x - 1, y) IsNot Nothing)
                            Dim blnSpaceOnRight As Boolean = (x = 11 OrElse m_amupPositions(x + 1, y) IsNot Nothing)
                            Dim rPlayerRec As RectangleF = CalculatePlayerPosition(x, y, rLargePicRec, sCellSize)
                            DrawPlayerTile(gCanvas, mupPosition, rPlayerRec, fLargeFont)
                        End If
                    Next
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Returns the tile rectangle for a cell: one cell in size, or widened by a quarter cell into
    ''' at most one empty neighbour. Here blnSpaceOnLeft/Right are True when that neighbour is
    ''' occupied. Off-grid neighbours count as empty, so Not blnSpaceOnLeft allows widening to the
    ''' left.
    ''' </summary>
    Private Function CalculatePlayerPosition(intXPos As Integer, intYPos As Integer, rFullSize As Rectangle, sCellSize As SizeF) As RectangleF
        'Calculate region.
        Dim blnSpaceOnLeft As Boolean = (intXPos >= 1 AndAlso m_amupPositions(intXPos - 1, intYPos) IsNot Nothing)
        Dim blnSpaceOnRight As Boolean = (intXPos < 11 AndAlso m_amupPositions(intXPos + 1, intYPos) IsNot Nothing)

        ' Columns 0 and 10 in rows 0-1 and 16-17 (the corner label areas) may widen only to the
        ' left. For example, column 10 with cell width 40 starts 10 pixels left of its cell and is
        ' 50 wide.
        If ((intXPos = 0 Or intXPos = 10) And ((intYPos >= 0 And intYPos <= 1) Or (intYPos >= 16 And intYPos <= 17))) Then
            If Not blnSpaceOnLeft Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos - sCellSize.Width * MATCHUP_FIELD_EXPAND, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            Else
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width, sCellSize.Height)
            End If
        ElseIf ((intXPos = 1 Or intXPos = 11) And ((intYPos >= 0 And intYPos <= 1) Or (intYPos >= 16 And intYPos <= 17))) Then
            ' Columns 1 and 11 in the same corner rows may widen only to the right. Column 11
            ' widens into the right margin.
            If Not blnSpaceOnRight Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            Else
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width, sCellSize.Height)
            End If
        ElseIf (intXPos >= 4 And intYPos >= 6 And intXPos <= 5 And intYPos <= 11) Then
            ' Columns 4-5 in rows 6-11 prefer widening right, then left. They stay one cell wide
            ' only when both neighbours are occupied.
            If Not blnSpaceOnRight Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            ElseIf Not blnSpaceOnLeft Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos - sCellSize.Width * MATCHUP_FIELD_EXPAND, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            Else
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width, sCellSize.Height)
            End If
        ElseIf (intXPos >= 6 And intYPos >= 6 And intXPos <= 7 And intYPos <= 11) Then
            ' Columns 6-7 in rows 6-11 mirror the previous case and prefer widening left, then
            ' right.
            If Not blnSpaceOnLeft Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos - sCellSize.Width * MATCHUP_FIELD_EXPAND, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            ElseIf Not blnSpaceOnRight Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            Else
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width, sCellSize.Height)
            End If
        ElseIf (intXPos <= 5) Then
            ' All other cells in the left half prefer widening right, then left. Together with the
            ' next branch this covers every remaining column, so a rectangle is always returned.
            If Not blnSpaceOnRight Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            ElseIf Not blnSpaceOnLeft Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos - sCellSize.Width * MATCHUP_FIELD_EXPAND, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            Else
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width, sCellSize.Height)
            End If
        ElseIf (intXPos >= 6) Then
            ' All other cells in the right half prefer widening left, then right.
            If Not blnSpaceOnLeft Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos - sCellSize.Width * MATCHUP_FIELD_EXPAND, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            ElseIf Not blnSpaceOnRight Then
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width + sCellSize.Width * MATCHUP_FIELD_EXPAND, sCellSize.Height)
            Else
                Return New RectangleF(rFullSize.X + sCellSize.Width * intXPos, rFullSize.Y + sCellSize.Height * intYPos, sCellSize.Width, sCellSize.Height)
            End If
        End If
    End Function

    ''' <summary>
    ''' Draws one tile: a bevelled box whose colours depend on the flashing state, left-aligned
    ''' player text, and an optional bench count right-aligned in its own box.
    ''' </summary>
    Private Sub DrawPlayerTile(gCanvas As Graphics, mupPosition As MatchUpPosition, rRect As RectangleF, fLargeFont As Font)
        'Build text.
        Dim strText As String
        ' The text is the jersey number and name joined by a space (e.g. "7 Smith"), either one
        ' alone, or empty. The "N0" format adds culture group separators for numbers of 1000 or
        ' more.
        If (mupPosition.ShowJerseyNumber And Not String.IsNullOrEmpty(mupPosition.PlayerName)) Then
            strText = mupPosition.JerseyNumber.ToString("N0") & " " & mupPosition.PlayerName
        ElseIf (mupPosition.ShowJerseyNumber And String.IsNullOrEmpty(mupPosition.PlayerName)) Then
            strText = mupPosition.JerseyNumber.ToString("N0")
        ElseIf (Not mupPosition.ShowJerseyNumber And Not String.IsNullOrEmpty(mupPosition.PlayerName)) Then
            strText = mupPosition.PlayerName
        Else
            strText = ""
        End If
        ' The count is measured only when shown. Its width plus outline padding is later taken off
        ' the main text area so the two do not overlap.
        Dim strBenchCount As String = mupPosition.BenchCount.ToString("N0")
        Dim nCountWidth As Single = 0
        If (mupPosition.ShowBenchCount) Then
            With gCanvas.MeasureString(strBenchCount, fLargeFont)
                nCountWidth = .Width + m_intPropForeOutlineWidth * 2
            End With
        End If

        'Calculate colors.
        Dim cCond1 As Color
        Dim cCond2 As Color
        Dim cCond3 As Color
        Dim cCond4 As Color
        ' State 0 lightens and darkens the tile's own background and border colours by 32 to get
        ' highlight and shadow. States 1 and 2 switch between lime or red and gray according to
        ' the current flash phase.
        Select Case mupPosition.FlashingState
            Case 0
                cCond1 = AdjustColorBrightness(mupPosition.Colors.Background, 32)
                cCond2 = AdjustColorBrightness(mupPosition.Colors.Background, -32)
                cCond3 = AdjustColorBrightness(mupPosition.Colors.Border, 32)
                cCond4 = AdjustColorBrightness(mupPosition.Colors.Border, -32)

            Case 1 'No Response - Flash Green.
                'Determine phase and calculate colors.
                If m_fpdFlash.FlashPhase Then
                    'ON - Green highlight and shadow.
                    cCond1 = AdjustColorBrightness(Color.Lime, 32)
                    cCond2 = AdjustColorBrightness(Color.Lime, -32)
                    cCond3 = AdjustColorBrightness(Color.Lime, 32)
                    cCond4 = AdjustColorBrightness(Color.Lime, -32)
                Else
                    'OFF - Gray highlight and shadow.
                    cCond1 = AdjustColorBrightness(Color.Gray, 32)
                    cCond2 = AdjustColorBrightness(Color.Gray, -32)
                    cCond3 = AdjustColorBrightness(Color.Gray, 32)
                    cCond4 = AdjustColorBrightness(Color.Gray, -32)
                End If

            Case 2 'Yes Response - Flash Red.
                'Determine phase and calculate colors.
                If m_fpdFlash.FlashPhase Then
                    'ON - Red highlight and shadow.
                    cCond1 = AdjustColorBrightness(Color.Red, 32)
                    cCond2 = AdjustColorBrightness(Color.Red, -32)
                    cCond3 = AdjustColorBrightness(Color.Red, 32)
                    cCond4 = AdjustColorBrightness(Color.Red, -32)
                Else
                    'OFF - Gray highlight and shadow.
                    cCond1 = AdjustColorBrightness(Color.Gray, 32)
                    cCond2 = AdjustColorBrightness(Color.Gray, -32)
                    cCond3 = AdjustColorBrightness(Color.Gray, 32)
                    cCond4 = AdjustColorBrightness(Color.Gray, -32)
                End If

            ' For any other state the four colours keep the default Color value before going
            ' through MakeOpaque.
            Case Else
                'Error:  Do nothing.

        End Select

        'Create new rectangle with integer data types.
        Dim rRectI As New Rectangle(rRect.X, rRect.Y, rRect.Width, rRect.Height)

        'Draw box.
        DrawBevelBox(gCanvas, rRectI, Settings.MatchupBorderWidth, MakeOpaque(cCond1), MakeOpaque(cCond2), MakeOpaque(cCond3), MakeOpaque(cCond4), m_intPropBorderBrightness)

        'Draw main text.
        rRectI = New Rectangle(rRect.X + Settings.MatchupBorderWidth, rRect.Y + Settings.MatchupBorderWidth, rRect.Width - nCountWidth - Settings.MatchupBorderWidth * 2, rRect.Height - Settings.MatchupBorderWidth * 2)
        ' The main text area is inset by the border width on every side and narrowed by the count
        ' width.
        DrawOutlinedText(gCanvas, rRectI, strText, Drawing.StringAlignment.Near, StringAlignment.Center, fLargeFont, MakeOpaque(mupPosition.Colors.Text), MakeOpaque(mupPosition.Colors.TextOutline), m_intPropForeOutlineWidth)

        'Draw count.
        If (mupPosition.ShowBenchCount) Then
            ' The count box sits against the inner right edge and is exactly as wide as the padded
            ' measured count.
            rRectI = New Rectangle(rRect.X + rRect.Width - nCountWidth - Settings.MatchupBorderWidth, rRect.Y + Settings.MatchupBorderWidth, nCountWidth, rRect.Height - Settings.MatchupBorderWidth * 2)
            DrawOutlinedText(gCanvas, rRectI, strBenchCount, Drawing.StringAlignment.Center, StringAlignment.Center, fLargeFont, MakeOpaque(mupPosition.Colors.Text), MakeOpaque(mupPosition.Colors.TextOutline), m_intPropForeOutlineWidth)
        End If
    End Sub

    ''' <summary>
    ''' Draws the field in abstract units of 12 by 18 through a world transform, masks everything
    ''' outside the oval, then resets to pixels for the corner labels.
    ''' </summary>
    Private Sub DrawField(gCanvas As Graphics, rRect As RectangleF)
        'Set display parameters.
        gCanvas.InterpolationMode = InterpolationMode.Low
        gCanvas.SmoothingMode = SmoothingMode.HighQuality
        gCanvas.CompositingMode = CompositingMode.SourceOver
        gCanvas.CompositingQuality = CompositingQuality.HighSpeed

        'Draw field.
        Dim nWidthScale As Single = (rRect.Width - 1) / 12
        ' Scales by the size less one pixel, so the right and bottom of the outline ellipse land
        ' inside the rectangle. For example, width 480 gives a scale of about 39.92 pixels per
        ' unit.
        Dim nHeightScale As Single = (rRect.Height - 1) / 18
        ' After this, all field shapes use grid units: x 0-12, y 0-18.
        gCanvas.Transform = New Matrix(nWidthScale, 0, 0, nHeightScale, rRect.X, rRect.Y)
        ' These brushes and the pen are disposed before the image and text steps that follow.
        Using brBackground As New SolidBrush(Color.Black),
                brGrass As New SolidBrush(Color.Green),
                penLines As New Pen(Color.White, 3)

            'Account for transform when drawing border (do not apply transform).
            penLines.ScaleTransform(12 / rRect.Width, 18 / rRect.Height)

            'Fill background with white.
            gCanvas.Clear(Color.White)

            'Draw grass.
            gCanvas.FillEllipse(brGrass, 0, 0, 12, 18)

            'Draw drop zones.
            gCanvas.DrawEllipse(penLines, 5.5F, 8, 1, 2)
            gCanvas.DrawEllipse(penLines, 5.75F, 8.5F, 0.5F, 1)
            gCanvas.DrawLine(penLines, 6, 8, 6, 10)
            ' The centre rectangle spans x 4-8 and y 6-12, which is the exact area of grid columns
            ' 4-7 and rows 6-11 that gets its own widening rules.
            gCanvas.DrawRectangle(penLines, 4, 6, 4, 6)
            gCanvas.DrawRectangle(penLines, 0, 8, 1, 2)
            ' The side ellipses at x -3 and x 9 extend past the field oval; the mask below removes
            ' those overhangs.
            gCanvas.DrawEllipse(penLines, -3, 1.5F, 6, 15)
            gCanvas.DrawRectangle(penLines, 11, 8, 1, 2)
            gCanvas.DrawEllipse(penLines, 9, 1.5F, 6, 15)

            'Cover up parts drawn outside the ellipse.
            Using rgnMask As New Region()

                ' An infinite region minus the field ellipse is filled black. This covers the
                ' white clear and the line overhangs outside the oval.
                Using pathErase As New GraphicsPath()
                    pathErase.AddEllipse(0, 0, 12, 18)
                    rgnMask.MakeInfinite()
                    rgnMask.Exclude(pathErase)
                    gCanvas.FillRegion(brBackground, rgnMask)
                End Using
            End Using

            'Draw outline.
            gCanvas.DrawEllipse(penLines, 0, 0, 12, 18)
        End Using

        'Draw eagles.
        Using imgEagle As Image = My.Resources.DORSAZA_Eagle
            ' Image rectangles are in field units because the world transform is still active.
            gCanvas.DrawImage(imgEagle, New RectangleF(10.2, 2.2, 1, 0.6))
            gCanvas.DrawImage(imgEagle, New RectangleF(9.1, 8.2, 2.8, 1.6))
            gCanvas.DrawImage(imgEagle, New RectangleF(10.2, 15.2, 1, 0.6))
        End Using

        'Draw text.
        gCanvas.Transform = New Matrix(1, 0, 0, 1, 0, 0)
        ' With the transform back to identity, the label boxes are computed in pixels from the
        ' same scale factors.
        Dim rTextBox As Rectangle
        ' Left labels span columns 0-1 in rows 2 and 15, left-aligned. Right labels occupy column
        ' 11 in the same rows, right-aligned.
        rTextBox = New Rectangle(rRect.X, rRect.Y + nHeightScale * 2, nWidthScale * 2, nHeightScale * 1)
        DrawOutlinedText(gCanvas, rTextBox, "OPPO BENCH", StringAlignment.Near, StringAlignment.Center, Me.Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)

        rTextBox = New Rectangle(rRect.X, rRect.Y + nHeightScale * 15, nWidthScale * 2, nHeightScale * 1)
        DrawOutlinedText(gCanvas, rTextBox, "OPPO SUBS", StringAlignment.Near, StringAlignment.Center, Me.Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)

        rTextBox = New Rectangle(rRect.X + nWidthScale * 11, rRect.Y + nHeightScale * 2, nWidthScale * 1, nHeightScale * 1)
        DrawOutlinedText(gCanvas, rTextBox, "BENCH", StringAlignment.Far, StringAlignment.Center, Me.Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)

        rTextBox = New Rectangle(rRect.X + nWidthScale * 11, rRect.Y + nHeightScale * 15, nWidthScale * 1, nHeightScale * 1)
        DrawOutlinedText(gCanvas, rTextBox, "SUBS", StringAlignment.Far, StringAlignment.Center, Me.Font, m_cPropForeColor, m_cPropForeColorOutline, m_intPropForeOutlineWidth)
    End Sub

    ''' <summary>
    ''' Data for one tile: what text to show, an optional bench count, a flashing state and a colour
    ''' set.
    ''' </summary>
    Public Class MatchUpPosition

        Public Property JerseyNumber As Integer
        Public Property ShowJerseyNumber As Boolean
        Public Property PlayerName As String
        Public Property BenchCount As Integer
        Public Property ShowBenchCount As Boolean
        ''' <summary>
        ''' 0 draws steady colours from Colors; 1 and 2 flash as handled in DrawPlayerTile.
        ''' </summary>
        Public Property FlashingState As Integer
        Public Property Colors As MatchupColors

        ''' <summary>
        ''' Full constructor. It always sets ShowJerseyNumber to True.
        ''' </summary>
        Public Sub New(JerseyNumber As Integer, PlayerName As String, BenchCount As Integer, ShowBenchCount As Boolean, FlashingState As Integer, Colors As MatchupColors)
            Me.JerseyNumber = JerseyNumber
            Me.ShowJerseyNumber = True
            Me.PlayerName = PlayerName
            Me.BenchCount = BenchCount
            Me.ShowBenchCount = ShowBenchCount
            Me.FlashingState = FlashingState
            Me.Colors = Colors
        End Sub

        ''' <summary>
        ''' Shows jersey and name, with no bench count and no flashing.
        ''' </summary>
        Public Sub New(JerseyNumber As Integer, PlayerName As String, Colors As MatchupColors)
            Me.JerseyNumber = JerseyNumber
            Me.ShowJerseyNumber = True
            Me.PlayerName = PlayerName
            Me.BenchCount = 0
            Me.ShowBenchCount = False
            Me.FlashingState = 0
            Me.Colors = Colors
        End Sub

        ''' <summary>
        ''' Hides the jersey number, so the tile text is the name alone, or empty if the name is
        ''' empty.
        ''' </summary>
        Public Sub New(PlayerName As String, Colors As MatchupColors)
            Me.JerseyNumber = 0
            Me.ShowJerseyNumber = False
            Me.PlayerName = PlayerName
            Me.BenchCount = 0
            Me.ShowBenchCount = False
            Me.FlashingState = 0
            Me.Colors = Colors
        End Sub

    End Class

    ''' <summary>
    ''' Disposes the back buffer and drops the reference to it.
    ''' </summary>
    Private Sub ucMatchUpField_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the back buffer
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        m_dbBackBuffer = Nothing
    End Sub

End Class
