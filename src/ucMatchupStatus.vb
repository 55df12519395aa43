' Draws a live status map of a matchup board, with one colored cell per board position, painted
' through an off-screen double buffer. Assigning MatchupBoard copies each position's location into
' a local array. Board events for tag placed, tag removed and position timeout, and
' heartbeat-watchdog state changes, only set the invalidated flag and call Invalidate. OnPaint
' redraws the buffer through DrawControl only while that flag is set, and flips the buffer to the
' screen on every paint. Every PositionReported event feeds the watchdog, and when its TimedOut
' flag is set the whole board is greyed out.
#Region "Imports..."

Imports System.Drawing.Drawing2D
Imports System.ComponentModel

#End Region

Public Class ucMatchupStatus

#Region "Constructor..."

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region "Private attributes..."

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to whichever board is assigned through
    ''' MatchupBoard; reassigning the field detaches the previous board's handlers.
    ''' </summary>
    Private WithEvents m_mbiMatchup As clsMatchupBoardInterface
    ''' <summary>
    ''' Snapshot of each position's location, taken when the board is assigned; DrawControl iterates
    ''' this array rather than querying the board for locations.
    ''' </summary>
    Private m_amlLocations() As clsMatchupBoardInterface.ModuleLocation
    ''' <summary>
    ''' Set by any change that needs a redraw and cleared by OnPaint after DrawControl runs, so
    ''' paints with no change reuse the buffered image.
    ''' </summary>
    Private m_blnInvalidated As Boolean = False
    Private m_dbBackBuffer As clsDoubleBuffer

    ''' <summary>
    ''' Watchdog fed by PositionReported; its StateUpdated event triggers a repaint, and its
    ''' TimedOut flag overrides every cell color in DrawControl.
    ''' </summary>
    Private WithEvents m_htTimeout As New clsHeartbeatTimeout(MATCHUP_REPORTING_TIMEOUT)

#End Region

#Region "Public interface..."

    Public Property MatchupBoard() As clsMatchupBoardInterface
        Get
            Return m_mbiMatchup
        End Get

        Set(ByVal mbiMatchup As clsMatchupBoardInterface)
            ' Reference comparison: assigning the same board again does nothing, so no copy or
            ' repaint happens.
            If Not m_mbiMatchup Is mbiMatchup Then
                m_mbiMatchup = mbiMatchup

                If Not (m_mbiMatchup Is Nothing) Then
                    ' Sizes the array to exactly PositionCount entries, e.g. 12 positions gives
                    ' indices 0 to 11, and the loop then overwrites every entry; a count of zero
                    ' gives an empty array and no cells are drawn.
                    ReDim Preserve m_amlLocations(0 To m_mbiMatchup.PositionCount - 1)

                    For iIndex As Integer = 0 To m_mbiMatchup.PositionCount - 1
                        m_amlLocations(iIndex) = m_mbiMatchup.PositionLocation(iIndex)
                    Next
                End If

                'update display
                m_blnInvalidated = True
                ' Invalidate only queues a paint; the flag set just above is what makes OnPaint
                ' redraw the buffer instead of flipping the old image.
                Me.Invalidate()
            End If

        End Set
    End Property

#End Region

#Region "Control overrides..."

    ''' <summary>
    ''' The styles route all painting through OnPaint; the buffer is created here only if OnResize
    ''' or OnPaint has not already made one.
    ''' </summary>
    Private Sub ucMatchupStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    ''' <summary>
    ''' Keeps the back buffer the same size as the client area, creating it if a resize arrives
    ''' before Load; ResizeRedraw makes the framework queue the paint that uses the flag set below.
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
        m_blnInvalidated = True

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        'If the screen hasn't been setup yet, do so now
        If (m_dbBackBuffer Is Nothing) Then
            m_dbBackBuffer = New clsDoubleBuffer(Me.ClientSize.Width, Me.ClientSize.Height)
        End If

        ' DrawControl runs only when a change is pending and the buffer reports itself valid;
        ' otherwise the flag stays set, so a later paint with a valid buffer still draws.
        If m_blnInvalidated = True AndAlso m_dbBackBuffer.BufferValid Then
            'Draw the control if invalidated
            DrawControl(m_dbBackBuffer.Canvas)

            'Only draw it once
            m_blnInvalidated = False
        End If

        ' Flip runs on every paint, so an unchanged control shows the last image drawn into the
        ' buffer.
        m_dbBackBuffer.Flip(e.Graphics)

    End Sub

#End Region

#Region "Matchup events..."

    ''' <summary>
    ''' A report by itself never triggers a repaint; only a resulting watchdog state change does.
    ''' </summary>
    Private Sub m_mbiMatchup_PositionReported(ByVal uintPosition As UInteger, ByVal strTagID As String) Handles m_mbiMatchup.PositionReported
        'Pet the watchdog
        m_htTimeout.Heartbeat()

    End Sub

    ''' <summary>
    ''' Timeouts, tag placement and tag removal all change a cell's color in DrawControl, so each
    ''' handler just requests a full redraw and ignores the position and tag arguments.
    ''' </summary>
    Private Sub m_mbiMatchup_PositionTimeout(ByVal uintPosition As UInteger) Handles m_mbiMatchup.PositionTimeout
        'Flag screen for repaint
        If Not (m_mbiMatchup Is Nothing) Then
            m_blnInvalidated = True
            Me.Invalidate()
        End If

    End Sub

    Private Sub m_mbiMatchup_TagPlaced(ByVal uintPosition As UInteger, ByVal strTagID As String) Handles m_mbiMatchup.TagPlaced
        'Flag screen for repaint
        If Not (m_mbiMatchup Is Nothing) Then
            m_blnInvalidated = True
            Me.Invalidate()
        End If

    End Sub

    Private Sub m_mbiMatchup_TagRemoved(ByVal uintPosition As UInteger, ByVal strTagID As String) Handles m_mbiMatchup.TagRemoved
        'Flag screen for repaint
        If Not (m_mbiMatchup Is Nothing) Then
            m_blnInvalidated = True
            Me.Invalidate()
        End If

    End Sub

#End Region

#Region "Timeout watchdog events..."

    ''' <summary>
    ''' DrawControl reads TimedOut itself, so the state arguments are not used here.
    ''' </summary>
    Private Sub m_htTimeout_StateUpdated(ByVal blnEnabled As Boolean, ByVal blnTimedOut As Boolean) Handles m_htTimeout.StateUpdated
        'Flag screen for repaint
        If Not (m_mbiMatchup Is Nothing) Then
            m_blnInvalidated = True
            Me.Invalidate()
        End If

    End Sub

#End Region

#Region "Private methods..."

    ''' <summary>
    ''' Skipping the framework's background erase avoids flicker, since DrawControl clears the
    ''' buffer with BackColor before every draw.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'Don't paint the background.  It's handled in DrawControl
    End Sub

    Private Sub DrawControl(ByVal gCanvas As Graphics)
        'function--------------------------------------------------------------------------------
        'date      : 09/05/07
        'purpose   : Draws the status control
        'parameters: gCanvas - Where to draw...
        'returns   : none
        'errors    : none
        '----------------------------------------------------------------------------------------

        'Declarations
        Dim sbBrush As SolidBrush
        Dim pPen As Pen
        Dim rcBounds As Rectangle
        Dim clrColor As Color

        'Setup some containers
        rcBounds = Me.ClientRectangle

        'Clear the background
        gCanvas.Clear(Me.BackColor)

        ' Without a board only the cleared background is drawn.
        If Not (m_mbiMatchup Is Nothing) Then

            'Draw the matchup board
            Dim fWidthScale As Single = CSng(rcBounds.Width / m_mbiMatchup.Width)
            ' Scale factors map board units to pixels, e.g. a 200 by 100 client area over a board
            ' 10 wide and 5 high gives 20 pixels per unit in both directions.
            Dim fHeightScale As Single = CSng(rcBounds.Height / m_mbiMatchup.Height)

            ' Color priority per cell: dark gray when the watchdog has timed out overrides
            ' everything, then red for a timed-out position, blue when the position's tag is null
            ' or empty, and lime when a tag is present.
            For Each mlLocation As clsMatchupBoardInterface.ModuleLocation In m_amlLocations
                'What color should the board section be?
                If (m_htTimeout.TimedOut) Then
                    clrColor = Color.DarkGray
                ElseIf (m_mbiMatchup.PositionTimedout(mlLocation.Position)) Then
                    clrColor = Color.Red
                ElseIf (String.IsNullOrEmpty(m_mbiMatchup(mlLocation.Position))) Then
                    clrColor = Color.Blue
                Else
                    clrColor = Color.Lime
                End If

                'Draw a look at this...
                sbBrush = New SolidBrush(clrColor)
                Try
                    ' With the scales above, a location of (3, 2) gives a 20 by 20 cell at pixel
                    ' (60, 40); the Single values are converted to the Integer Rectangle
                    ' arguments.
                    gCanvas.FillRectangle(sbBrush, New Rectangle(CSng(mlLocation.LocationX * fWidthScale), _
                                                                 CSng(mlLocation.LocationY * fHeightScale), _
                                                                 fWidthScale, _
                                                                 fHeightScale))

                Finally
                    If Not (sbBrush Is Nothing) Then
                        sbBrush.Dispose()
                    End If
                End Try

                'Draw outline
                pPen = New Pen(Me.ForeColor)
                Try
                    ' The outline uses the same cell rectangle in the control's ForeColor and is
                    ' drawn after the fill, so it stays visible.
                    gCanvas.DrawRectangle(pPen, New Rectangle(CSng(mlLocation.LocationX * fWidthScale), _
                                                                CSng(mlLocation.LocationY * fHeightScale), _
                                                                fWidthScale, _
                                                                fHeightScale))

                Finally
                    If Not (pPen Is Nothing) Then
                        pPen.Dispose()
                    End If
                End Try
            Next
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Clearing the field after disposal means any later Nothing check sees no buffer rather than a
    ''' disposed one.
    ''' </summary>
    Private Sub ucMatchupStatus_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'Release the back buffer
        If m_dbBackBuffer IsNot Nothing Then m_dbBackBuffer.Dispose()
        m_dbBackBuffer = Nothing
    End Sub

End Class
