''' <summary>
''' Edits a TimeSpan as a minutes box and a seconds box with a painted colon between them. Assigning
''' Value writes both boxes, and any text change in either box is parsed back into the stored span
''' and raises ValueChanged. SetBoundsCore pins the height to the minutes box plus the border,
''' OnResize splits the width, and DrawControl paints the border, face and colon. The designer class
''' offers only side handles and adds a baseline snap line.
''' </summary>
<System.ComponentModel.Designer(GetType(ucTimeSpanEditorDesigner))> _
<System.ComponentModel.DefaultEvent("ValueChanged")> _
Public Class ucTimeSpanEditor

    Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Const SEPARATOR_WIDTH = 16
    ''' <summary>
    ''' The designer class declares its own BORDER_SIZE, so changing one leaves the other unchanged.
    ''' </summary>
    Const BORDER_SIZE = 3

    ''' <summary>
    ''' The setter of Value stores the full span, while Input_TextChanged replaces it with whole
    ''' seconds parsed from the boxes.
    ''' </summary>
    Private m_tsPropValue As TimeSpan = TimeSpan.Zero

#Region "Properties"

    ''' <summary>
    ''' Both boxes follow the font, and the Height assignment goes through SetBoundsCore, which sets
    ''' the same figure: a 20-pixel box gives 20 + 6 + 1 = 27.
    ''' </summary>
    Public Overloads Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            'set the font property of the user control and constituent controls
            MyBase.Font = Value
            txtMinutes.Font = Value
            txtSeconds.Font = Value

            'snap control height to minimal value
            Me.Height = txtMinutes.Height + (BORDER_SIZE * 2) + 1
        End Set
    End Property

    Public Overloads Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Value As Color)
            MyBase.ForeColor = Value
            txtMinutes.ForeColor = Value
            txtSeconds.ForeColor = Value
        End Set
    End Property

    Public Overloads Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            MyBase.BackColor = Value
            txtMinutes.BackColor = Value
            txtSeconds.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Seconds are written first, so if that text changes, its TextChanged parses them with the old
    ''' minutes text. Each box whose text changes re-derives the stored span in whole seconds.
    ''' </summary>
    Public Property Value() As TimeSpan
        Get
            Return m_tsPropValue
        End Get
        Set(ByVal Value As TimeSpan)
            m_tsPropValue = Value
            txtSeconds.Text = m_tsPropValue.Seconds.ToString("D2")
            ' Int floors TotalMinutes, so hours fold into minutes: 1 h 2 m 3 s shows 62 and 03.
            ' Beyond Integer.MaxValue minutes, CInt throws OverflowException.
            txtMinutes.Text = CInt(Int(Value.TotalMinutes)).ToString("D2")
        End Set
    End Property

#End Region

#Region "Event Handlers"

    Private Sub ucTimeSpanEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' UserPaint hands the whole face to OnPaint, and ResizeRedraw repaints after each size
        ' change.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        DrawControl(e.Graphics)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'no background to paint
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        Dim intSubControlsWidth As Integer

        'adjust sub-control bounds
        intSubControlsWidth = (Me.Width - SEPARATOR_WIDTH) / 2
        ' The division yields a Double that converts to Integer by rounding half to even. At width
        ' 101, (101 - 16) / 2 = 42.5 gives 42, so seconds starts at 58 and is 43 wide.
        txtMinutes.Width = intSubControlsWidth
        txtSeconds.Left = intSubControlsWidth + SEPARATOR_WIDTH
        txtSeconds.Width = Me.Width - txtSeconds.Left

        MyBase.OnResize(e)
    End Sub

#End Region

    ''' <summary>
    ''' The border lines omit the four corner pixels, which take the parent's BackColor when there
    ''' is a parent.
    ''' </summary>
    Private Sub DrawControl(ByVal gCanvas As System.Drawing.Graphics)
        Dim rcClient As Rectangle = Me.ClientRectangle

        'outline border
        gCanvas.DrawLine(SystemPens.ButtonShadow, New Point(1, 0), New Point(rcClient.Width - 2, 0))
        gCanvas.DrawLine(SystemPens.ButtonShadow, New Point(0, 1), New Point(0, rcClient.Height - 2))
        gCanvas.DrawLine(SystemPens.ButtonHighlight, New Point(1, rcClient.Height - 1), New Point(rcClient.Width - 2, rcClient.Height - 1))
        gCanvas.DrawLine(SystemPens.ButtonHighlight, New Point(rcClient.Width - 1, 1), New Point(rcClient.Width - 1, rcClient.Height - 2))

        'draw background (1 pixel in each corner must be the colour of the parent form)
        If Not Me.Parent Is Nothing Then
            Using bshForeground As New SolidBrush(Me.Parent.BackColor)
                gCanvas.FillRectangle(bshForeground, 0, 0, 1, 1)
                gCanvas.FillRectangle(bshForeground, 0, rcClient.Height - 1, 1, 1)
                gCanvas.FillRectangle(bshForeground, rcClient.Width - 1, 0, 1, 1)
                gCanvas.FillRectangle(bshForeground, rcClient.Width - 1, rcClient.Height - 1, 1, 1)
            End Using
        End If
        Using bshForeground As New SolidBrush(Me.BackColor)
            ' Inset one pixel so the fill leaves the border intact; rcClient stays shrunk for the
            ' colon step.
            rcClient.Inflate(-1, -1)
            gCanvas.FillRectangle(bshForeground, rcClient)
        End Using

        'flush the drawing graphics through to the form
        gCanvas.Flush()

        'draw the ":" between the two sub-controls
        Using bshForeground As New SolidBrush(Me.ForeColor)
            Using fmtText As New StringFormat
                rcClient.Inflate(-2, -2)
                fmtText.Alignment = StringAlignment.Center
                ' rcClient is now the client height minus 6. At width 100 the left edge is (100 -
                ' 3 - 16) / 2 = 40.5, which is rounded to 40.
                gCanvas.DrawString(":", Me.Font, bshForeground, New Rectangle((Me.Width - BORDER_SIZE - SEPARATOR_WIDTH) / 2, BORDER_SIZE, SEPARATOR_WIDTH, rcClient.Height), fmtText)
            End Using
        End Using
    End Sub

    Private Sub Input_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMinutes.TextChanged, txtSeconds.TextChanged
        Dim intValueSeconds, intValueMinutes As Integer

        ' Text that fails these checks keeps the last valid value and raises nothing. "60" seconds
        ' counts as a whole minute, so 1:60 gives 120 seconds. Minutes times 60 is Long
        ' arithmetic, so any Integer minute count fits.
        If Int32.TryParse(txtSeconds.Text, intValueSeconds) = True AndAlso Int32.TryParse(txtMinutes.Text, intValueMinutes) = True AndAlso intValueSeconds >= 0 AndAlso intValueSeconds <= 60 AndAlso intValueMinutes >= 0 Then
            m_tsPropValue = TimeSpan.FromSeconds(intValueSeconds + (CLng(intValueMinutes) * 60))

            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' The requested height is always replaced, so the control stays one box tall plus the border.
    ''' </summary>
    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As System.Windows.Forms.BoundsSpecified)
        MyBase.SetBoundsCore(x, y, width, txtMinutes.Height + (BORDER_SIZE * 2) + 1, specified)
    End Sub

End Class

#Region "Designer"

Public Class ucTimeSpanEditorDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner

    Const BORDER_SIZE = 3

    Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
        Get
            ' There are no top or bottom handles, since SetBoundsCore ignores any requested
            ' height.
            Return Windows.Forms.Design.SelectionRules.LeftSizeable Or Windows.Forms.Design.SelectionRules.RightSizeable Or Windows.Forms.Design.SelectionRules.Visible Or Windows.Forms.Design.SelectionRules.Moveable
        End Get
    End Property

    Public Sub New()
        Me.AutoResizeHandles = True
    End Sub
    Public Overrides ReadOnly Property SnapLines() As System.Collections.IList
        Get
            Dim ctlEditor As ucTimeSpanEditor
            Dim ilstData As IList

            'cast the host control to the proper type
            If TypeOf Control Is ucTimeSpanEditor Then
                ctlEditor = Control
                ' Size is a Single in the font's own unit and is rounded here: 8.25 gives 8, so
                ' the baseline snap line sits at 3 + 8 + 4 = 15.
                Dim intFontSize As Integer = ctlEditor.Font.Size

                'display the height as small as possible
                Dim intHeight As Integer = BORDER_SIZE + intFontSize + 4

                'reduce height of additions list
                ilstData = MyBase.SnapLines
                ilstData.Add(New System.Windows.Forms.Design.Behavior.SnapLine(System.Windows.Forms.Design.Behavior.SnapLineType.Baseline, intHeight))

                Return ilstData
            Else
                Return MyBase.SnapLines
            End If
        End Get
    End Property
End Class

#End Region
