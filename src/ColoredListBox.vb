' Draws each list entry in the list box's own handler. An entry that is a wrapper item carrying a
' colour has its text painted in that colour; any other entry uses the list's normal foreground
' colour. The wrapper pairs any object with an optional colour and displays the wrapped object's
' text.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

Public Class ColoredListBox
    Inherits ListBox

    ''' <summary>
    ''' DrawItem is raised only when DrawMode is an owner-draw mode, so items are painted this way
    ''' only under that setting.
    ''' </summary>
    Private Sub ColoredListBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        ' The index can be -1, for example when the list is empty, so it is range-checked before
        ' any item is read.
        If ((Me.Items.Count > e.Index) And (e.Index >= 0)) Then
            ' AndAlso keeps the cast from running on plain items, which take the Else branch
            ' instead.
            If ((TypeOf Me.Items.Item(e.Index) Is ColoredListBoxItem) AndAlso CBool(DirectCast(Me.Items.Item(e.Index), ColoredListBoxItem).ColorSpecified)) Then
                Using brsB As New SolidBrush(DirectCast(Me.Items.Item(e.Index), ColoredListBoxItem).Color)
                    ' The background is drawn first, then the text, then the focus outline, so
                    ' neither the text nor the outline is painted over.
                    e.DrawBackground()
                    e.Graphics.DrawString(Me.Items.Item(e.Index).ToString, e.Font, brsB, e.Bounds, StringFormat.GenericDefault)
                    e.DrawFocusRectangle()
                End Using
            Else
                Using brsB As New SolidBrush(e.ForeColor)
                    e.DrawBackground()
                    e.Graphics.DrawString(Me.Items.Item(e.Index).ToString, e.Font, brsB, e.Bounds, StringFormat.GenericDefault)
                    e.DrawFocusRectangle()
                End Using
            End If
        End If
    End Sub

    Public Class ColoredListBoxItem
        Private m_objItem As Object
        Private m_blnColorSpecified As Boolean
        Private m_cColor As Color

        Public Sub New(ByVal objItem As Object)
            Me.m_objItem = objItem
            Me.m_blnColorSpecified = False
        End Sub

        Public Sub New(ByVal objItem As Object, ByVal cColor As Color)
            Me.m_objItem = objItem
            Me.m_blnColorSpecified = True
            Me.m_cColor = cColor
        End Sub

        Public Property Item() As Object
            Get
                Return Me.m_objItem
            End Get
            Set(ByVal objItem As Object)
                Me.m_objItem = objItem
            End Set
        End Property

        Public Property ColorSpecified() As Boolean
            Get
                Return Me.m_blnColorSpecified
            End Get
            Set(ByVal blnColorSpecified As Boolean)
                Me.m_blnColorSpecified = blnColorSpecified
            End Set
        End Property

        Public Property Color() As Color
            Get
                Return Me.m_cColor
            End Get
            Set(ByVal cColor As Color)
                Me.m_cColor = cColor
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Me.m_objItem.ToString
        End Function
    End Class
End Class
