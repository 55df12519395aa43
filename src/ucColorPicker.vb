' A combo box of named colours, with an optional "Unspecified" entry first and a "Custom..." entry
' last, drawn with a colour swatch beside each name. The chosen colour lives in m_cPropValue,
' where Nothing means unspecified. The Value and ValueARGB setters write that field and call
' SelectChosenColor, which moves the combo selection to match. SelectChosenColor sets
' m_blnIgnoreEvents while it does so, so SelectedIndexChanged does not treat the move as a user
' choice. User choices flow the other way: SelectedIndexChanged writes the field and raises Click.
' The list is filled only in Load. The control's height is always forced to the combo's height.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.Design.Behavior

''' <summary>
''' The designer limits resizing to the horizontal, and DefaultEvent makes Click the handler the
''' designer creates on double-click.
''' </summary>
<Designer(GetType(ucColorPickerDesigner)), DefaultEvent("Click")> _
Public Class ucColorPicker

#Region " Properties "

    ''' <summary>
    ''' Raised only from cmbColors_SelectedIndexChanged after the user picks an entry, never when
    ''' Value or ValueARGB is set in code.
    ''' </summary>
    Public Event Click As EventHandler

    ' Chosen color
    Private m_cPropValue As Color? = Nothing
    <Category("Data"), _
        DefaultValue(GetType(Color?), Nothing), _
        Description("The chosen color."), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
        EditorBrowsable(EditorBrowsableState.Always), _
        Browsable(True)> _
    Public Property Value() As Color?
        Get
            Return Me.m_cPropValue
        End Get
        Set(ByVal value As Color?)
            Me.m_cPropValue = value
            Me.SelectChosenColor()
        End Set
    End Property

    ' Flag to block events
    Private m_blnIgnoreEvents As Boolean = False

    ' Allow unspecified flag
    Private m_blnAllowUnspecified As Boolean = True
    <Category("Behaviour"), _
        Description("Allow user to select the ""Unspecified"" option."), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
        EditorBrowsable(EditorBrowsableState.Always), _
        DefaultValue(True), _
        Browsable(True)> _
    Public Property AllowUnspecified() As Boolean
        Get
            Return Me.m_blnAllowUnspecified
        End Get
        Set(ByVal value As Boolean)
            Me.m_blnAllowUnspecified = value
            ' Before Load the list is empty, so only the flag is stored and PopulateKnownColors
            ' reads it later.
            If Me.cmbColors.Items.Count > 0 Then
                If Me.m_blnAllowUnspecified Then
                    ' Checking index 0 first stops repeated True assignments from inserting the
                    ' entry twice.
                    If Not (TypeOf (Me.cmbColors.Items(0)) Is String) OrElse CStr(Me.cmbColors.Items(0)) <> "Unspecified" Then
                        Me.cmbColors.Items.Insert(0, "Unspecified")
                    End If
                Else
                    ' With no "Unspecified" entry a Nothing value has nothing to show, so it
                    ' becomes black, whose ARGB matches the Black entry in the list.
                    If Not Me.m_cPropValue.HasValue Then
                        Me.m_cPropValue = Color.Black
                    End If
                    If TypeOf (Me.cmbColors.Items(0)) Is String AndAlso CStr(Me.cmbColors.Items(0)) = "Unspecified" Then
                        Me.cmbColors.Items.RemoveAt(0)
                    End If
                End If
                ' Inserting or removing index 0 shifts every index by one, so the selection must
                ' be found again.
                Me.SelectChosenColor()
            End If
        End Set
    End Property

    ' Value, read/write as ARGB int
    <Category("Data"), _
        Description("The chosen color."), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
        EditorBrowsable(EditorBrowsableState.Always), _
        DefaultValue(GetType(Int32?), Nothing), _
        Browsable(True)> _
    Public Property ValueARGB() As Int32?
        Get
            If Me.m_cPropValue.HasValue Then
                Return Me.m_cPropValue.Value.ToArgb
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal aIntValue As Int32?)
            If aIntValue.HasValue Then
                ' The resulting colour is not a named colour, but SelectChosenColor compares ARGB
                ' values. For example, &HFFFF0000 still selects the Red entry.
                Me.m_cPropValue = Color.FromArgb(aIntValue)
            Else
                Me.m_cPropValue = Nothing
            End If
            Me.SelectChosenColor()
        End Set
    End Property

#End Region

#Region " Initialisation "

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setters that run before this, including designer-generated ones, only store values, because
    ''' the list is still empty.
    ''' </summary>
    Private Sub ucColorPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Populate available colors with enum values
        Me.PopulateKnownColors()

        ' Select current color
        Me.SelectChosenColor()

        ' Set 'base' height of control
        Me.Height = Me.cmbColors.Height

    End Sub

    ''' <summary>
    ''' Items are KnownColor enum values, shown by name, between two string entries. It runs only
    ''' from Load; a second call would duplicate every entry.
    ''' </summary>
    Private Sub PopulateKnownColors()

        ' Possibly add "unspecified" option
        If Me.m_blnAllowUnspecified Then
            Me.cmbColors.Items.Add("Unspecified")
        End If

        ' Add available colors
        For Each cColor As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim cTestColor As Color = Color.FromKnownColor(cColor)
            ' System colours such as the theme-dependent control colours are left out.
            If Not cTestColor.IsSystemColor Then
                Me.cmbColors.Items.Add(cColor)
            End If
        Next

        ' Add 'Custom' option
        Me.cmbColors.Items.Add("Custom...")

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Moves the combo selection to match m_cPropValue with events suppressed, so no Click is
    ''' raised and no colour dialog opens.
    ''' </summary>
    Private Sub SelectChosenColor()

        ' Keep track of recursive event firings
        Me.m_blnIgnoreEvents = True

        If Not Me.m_cPropValue.HasValue Then
            ' no colour set - show "unspecified", or nothing when that entry is not in the list
            If Me.m_blnAllowUnspecified AndAlso Me.cmbColors.Items.Count > 0 Then
                Me.cmbColors.SelectedIndex = 0
            Else
                ' When "Unspecified" is not offered, or the list is still empty, a null value
                ' shows no selection.
                Me.cmbColors.SelectedIndex = -1
            End If
        Else

            ' Select matching value from list
            Me.cmbColors.SelectedIndex = -1
            ' If the list is empty the loop is skipped and the fallback index Count - 1 is -1,
            ' which leaves no selection.
            Dim intLoop As Integer
            For intLoop = 0 To Me.cmbColors.Items.Count - 1
                If CStr(Me.cmbColors.Items(intLoop)) <> "Custom..." And _
                    CStr(Me.cmbColors.Items(intLoop)) <> "Unspecified" Then
                    ' Comparing ARGB lets unnamed colours match. Known colours sharing a value,
                    ' such as Aqua and Cyan, resolve to the first one in enum order.
                    If Color.FromKnownColor(CType(Me.cmbColors.Items(intLoop), KnownColor)).ToArgb = Me.m_cPropValue.Value.ToArgb Then
                        Me.cmbColors.SelectedIndex = intLoop
                        ' The flag must be cleared before this early exit, or every later user
                        ' selection would be ignored.
                        Me.m_blnIgnoreEvents = False
                        Exit Sub
                    End If
                End If
            Next

            ' none found, must be custom, highlight "Custom..."
            Me.cmbColors.SelectedIndex = Me.cmbColors.Items.Count - 1

        End If

        ' Don't block future events
        Me.m_blnIgnoreEvents = False

    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Width of the swatch column: the text starts this many pixels from the item's left edge.
    ''' </summary>
    Private Const COLOR_BOX_WIDTH As Integer = 20 + 4 + 2

    Private Const COLOR_BOX_MARGIN As Integer = 2

    Private Const BOX_TEXT_MARGIN As Integer = 0

    Private Sub cmbColors_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbColors.DrawItem

        If e.Index <> -1 Then

            ' Clear background
            e.DrawBackground()

            ' Draw color box
            If CStr(Me.cmbColors.Items(e.Index)) <> "Unspecified" Then

                ' Is colour known or custom
                Dim cItemColor As Color
                ' The Custom entry previews the current colour. When unspecified, this is the
                ' empty colour with zero alpha, so the box looks unfilled.
                If CStr(Me.cmbColors.Items(e.Index)) = "Custom..." Then
                    cItemColor = Me.m_cPropValue.GetValueOrDefault()
                Else
                    cItemColor = Color.FromKnownColor(CType(Me.cmbColors.Items(e.Index), KnownColor))
                End If

                ' Draw color sample
                Using cPen As New Pen(Color.Black)
                    Using cBrush As New SolidBrush(cItemColor)
                        ' The fill is inset one pixel inside the border. With the constants the
                        ' fill is 20 pixels wide from X+3, and the border is 21 wide from X+2, and
                        ' DrawRectangle covers X+2 to X+23.
                        e.Graphics.FillRectangle(cBrush, New Rectangle(e.Bounds.X + COLOR_BOX_MARGIN + 1, e.Bounds.Y + COLOR_BOX_MARGIN + 1, _
                                                                       COLOR_BOX_WIDTH - (COLOR_BOX_MARGIN * 2) - 2, e.Bounds.Height - (COLOR_BOX_MARGIN * 2) - 2))
                        e.Graphics.DrawRectangle(cPen, New Rectangle(e.Bounds.X + COLOR_BOX_MARGIN, e.Bounds.Y + COLOR_BOX_MARGIN, _
                            COLOR_BOX_WIDTH - (COLOR_BOX_MARGIN * 2) - 1, e.Bounds.Height - (COLOR_BOX_MARGIN * 2) - 1))
                    End Using
                End Using

            End If

            ' Draw text
            Using cStringFormat As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit)
                cStringFormat.Alignment = StringAlignment.Near
                cStringFormat.LineAlignment = StringAlignment.Center
                cStringFormat.Trimming = StringTrimming.EllipsisCharacter
                Using cBrush As New SolidBrush(e.ForeColor)
                    ' Text fills the rest of the row after the swatch column and is trimmed with
                    ' an ellipsis instead of wrapping.
                    e.Graphics.DrawString(Me.cmbColors.Items(e.Index).ToString, e.Font, cBrush, _
                                          New RectangleF(CSng(e.Bounds.X + COLOR_BOX_WIDTH + BOX_TEXT_MARGIN), _
                                                         CSng(e.Bounds.Y), CSng(e.Bounds.Width - COLOR_BOX_WIDTH - BOX_TEXT_MARGIN), CSng(e.Bounds.Height)), cStringFormat)
                End Using
            End Using

            ' Draw selection rectangle
            e.DrawFocusRectangle()

        End If

    End Sub

    Private Sub cmbColors_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbColors.SelectedIndexChanged
        ' Selections made by SelectChosenColor are skipped through the flag, and index -1 means
        ' nothing is selected.
        If Me.cmbColors.SelectedIndex >= 0 And Not Me.m_blnIgnoreEvents Then
            If CStr(Me.cmbColors.SelectedItem) = "Custom..." Then
                ' Start custom selection process
                Using cDialog As New ColorDialog
                    ' The dialog opens on the current colour. Cancelling leaves the value
                    ' unchanged and raises no Click.
                    cDialog.Color = Me.m_cPropValue.GetValueOrDefault()
                    If cDialog.ShowDialog = DialogResult.OK Then
                        Me.m_cPropValue = cDialog.Color
                        RaiseEvent Click(Me, EventArgs.Empty)
                    End If
                End Using
            ElseIf CStr(Me.cmbColors.SelectedItem) = "Unspecified" Then
                Me.m_cPropValue = Nothing
                RaiseEvent Click(Me, EventArgs.Empty)
            Else
                ' Select predefined value
                Me.m_cPropValue = Color.FromKnownColor(CType(Me.cmbColors.SelectedItem, KnownColor))
                RaiseEvent Click(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        Me.Height = Me.cmbColors.Height
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        Me.Height = Me.cmbColors.Height
    End Sub

    ''' <summary>
    ''' Every requested height is replaced by the combo's height, so only position and width can
    ''' change. This matches the designer's SelectionRules.
    ''' </summary>
    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
        MyBase.SetBoundsCore(x, y, width, Me.cmbColors.Height, specified)
    End Sub

#End Region

End Class
