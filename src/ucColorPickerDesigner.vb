' Design-time support for ucColorPicker. It allows moving and left/right resizing only, matching
' the fixed height the control enforces, and adds a text baseline snap line so the picker aligns
' with labels.
Imports System
Imports System.Collections
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.Design.Behavior
Imports System.ComponentModel
Imports System.ComponentModel.Design

Public Class ucColorPickerDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner

    Public Sub New()
        ' Handles are shown only for the sizing directions that SelectionRules allows.
        Me.AutoResizeHandles = True
    End Sub

    Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
        Get
            Return System.Windows.Forms.Design.SelectionRules.LeftSizeable Or _
                    System.Windows.Forms.Design.SelectionRules.RightSizeable Or _
                    System.Windows.Forms.Design.SelectionRules.Moveable Or _
                    System.Windows.Forms.Design.SelectionRules.Visible
        End Get
    End Property

    Public Overrides ReadOnly Property SnapLines() As System.Collections.IList
        Get
            ' Only if the control is the ucColorPicker
            If TypeOf (Me.Control) Is ucColorPicker Then

                ' Convert to user control
                Dim ucPicker As ucColorPicker = CType(Me.Control, ucColorPicker)

                ' Get font size
                Dim intFontHeight As Integer = CInt(ucPicker.Font.Size)
                ' Estimates the baseline as the centred font plus one pixel. With a combo height
                ' of 21 and font size 8.25, CInt gives 8, and 6.5 + 8 + 1 = 15.5, which CInt
                ' rounds to 16.
                Dim intBaseLineOffset As Integer = CInt(((ucPicker.cmbColors.Height - intFontHeight) / 2) + intFontHeight + 1)

                ' Create text snap line
                Dim aSnapLines As IList = MyBase.SnapLines
                ' Appended to the base snap lines, so the usual edge lines stay available.
                aSnapLines.Add(New SnapLine(SnapLineType.Baseline, intBaseLineOffset))
                Return aSnapLines

            Else
                Return MyBase.SnapLines
            End If
        End Get
    End Property

End Class
