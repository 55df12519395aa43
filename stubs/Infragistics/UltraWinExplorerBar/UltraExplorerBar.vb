' Stands in for Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar: a scrolling Windows Forms
' control that draws its groups (a header with the group's Text) and their items (the items'
' image and Text), makes an item active when it is clicked (ActiveItemChanging/ActiveItemChanged,
' ItemClick), finds the item under a point (ItemFromPoint), and takes part in drag and drop as any
' Control does. The other explorer-bar events are declared for handlers and never raised.

Namespace Infragistics.Win.UltraWinExplorerBar

	''' <summary>
	''' A list of groups of items.
	''' </summary>
	Public Class UltraExplorerBar
		Inherits ScrollableControl
		Implements System.ComponentModel.ISupportInitialize

		Private ReadOnly m_colGroups As UltraExplorerBarGroupsCollection
		Private ReadOnly m_setGroupSettings As New GroupSettings()
		Private ReadOnly m_setItemSettings As New ItemSettings()
		Private m_itmActive As UltraExplorerBarItem
		Private m_appAppearance As Infragistics.Win.Appearance

		Public Event ActiveItemChanged(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ActiveItemChanging(ByVal sender As Object, ByVal e As CancelableItemEventArgs)
		Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ItemAdded(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ItemCheckStateChanged(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ItemDoubleClick(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ItemEnteredEditMode(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ItemExitedEditMode(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ItemRemoved(ByVal sender As Object, ByVal e As ItemEventArgs)
		Public Event ItemAdding(ByVal sender As Object, ByVal e As CancelableItemEventArgs)
		Public Event ItemCheckStateChanging(ByVal sender As Object, ByVal e As CancelableItemEventArgs)
		Public Event ItemDragging(ByVal sender As Object, ByVal e As CancelableItemEventArgs)
		Public Event ItemEnteringEditMode(ByVal sender As Object, ByVal e As CancelableItemEventArgs)
		Public Event ItemRemoving(ByVal sender As Object, ByVal e As CancelableItemEventArgs)
		Public Event ItemExitingEditMode(ByVal sender As Object, ByVal e As CancelableItemExitingEditModeEventArgs)
		Public Event ItemDragOver(ByVal sender As Object, ByVal e As ItemDragOverEventArgs)
		Public Event ItemDropped(ByVal sender As Object, ByVal e As ItemDroppedEventArgs)
		Public Event ActiveGroupChanged(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event GroupAdded(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event GroupClick(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event GroupCollapsed(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event GroupEnteredEditMode(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event GroupExitedEditMode(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event GroupExpanded(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event GroupRemoved(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event SelectedGroupChanged(ByVal sender As Object, ByVal e As GroupEventArgs)
		Public Event ActiveGroupChanging(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event GroupAdding(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event GroupCollapsing(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event GroupDragging(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event GroupEnteringEditMode(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event GroupExpanding(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event GroupRemoving(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event SelectedGroupChanging(ByVal sender As Object, ByVal e As CancelableGroupEventArgs)
		Public Event GroupExitingEditMode(ByVal sender As Object, ByVal e As CancelableGroupExitingEditModeEventArgs)
		Public Event GroupDragOver(ByVal sender As Object, ByVal e As GroupDragOverEventArgs)
		Public Event GroupDropped(ByVal sender As Object, ByVal e As GroupDroppedEventArgs)
		Public Event ContextMenuInitializing(ByVal sender As Object, ByVal e As CancelableContextMenuInitializingEventArgs)
		Public Event NavigationContextMenuInitializing(ByVal sender As Object, ByVal e As CancelableNavigationContextMenuInitializingEventArgs)
		Public Event NavigationOptionsDialogDisplaying(ByVal sender As Object, ByVal e As CancelableNavigationOptionsDialogDisplayingEventArgs)
		Public Event NavigationPaneCollapsing(ByVal sender As Object, ByVal e As NavigationPaneCollapsingEventArgs)
		Public Event NavigationPaneExpanding(ByVal sender As Object, ByVal e As NavigationPaneExpandingEventArgs)
		Public Event NavigationPaneFlyoutClosed(ByVal sender As Object, ByVal e As NavigationPaneFlyoutClosedEventArgs)
		Public Event NavigationPaneFlyoutDisplaying(ByVal sender As Object, ByVal e As NavigationPaneFlyoutDisplayingEventArgs)
		Public Event OpenInNewWindow(ByVal sender As Object, ByVal e As OpenInNewWindowEventArgs)
		Public Event PropertyChanged(ByVal sender As Object, ByVal e As Infragistics.Win.PropertyChangedEventArgs)
		Public Event NavigationPaneCollapsed(ByVal sender As Object, ByVal e As EventArgs)
		Public Event NavigationPaneExpanded(ByVal sender As Object, ByVal e As EventArgs)
		Public Event NavigationPaneFlyoutDisplayed(ByVal sender As Object, ByVal e As EventArgs)

		Public Sub New()
			m_colGroups = New UltraExplorerBarGroupsCollection(Me)
			SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
			AutoScroll = True
			BackColor = SystemColors.Window
		End Sub

		Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection
			Get
				Return m_colGroups
			End Get
		End Property

		''' <summary>
		''' The bar-wide GroupSettings are never used in painting: this stub always draws headers
		''' bold on SystemColors.ActiveCaption, unlike Infragistics, which draws headers with these
		''' settings and appearances.
		''' </summary>
		Public ReadOnly Property GroupSettings As GroupSettings
			Get
				Return m_setGroupSettings
			End Get
		End Property

		Public ReadOnly Property ItemSettings As ItemSettings
			Get
				Return m_setItemSettings
			End Get
		End Property

		''' <summary>Size items' images are drawn at.</summary>
		Public Property ImageSizeLarge As Size = New Size(32, 32)
		''' <summary>The bar's look: its back and fore colours colour the control.</summary>
		Public Property Appearance As Infragistics.Win.Appearance
			Get
				Return m_appAppearance
			End Get
			Set(ByVal value As Infragistics.Win.Appearance)
				' This stub copies the back and fore colours only when an Appearance is assigned,
				' so later changes to the same object's ForeColor never reach the control's
				' ForeColor, unlike Infragistics, where changes to an appearance are applied as
				' they happen.
				m_appAppearance = value
				If value IsNot Nothing AndAlso Not value.BackColor.IsEmpty Then BackColor = value.BackColor
				If value IsNot Nothing AndAlso Not value.ForeColor.IsEmpty Then ForeColor = value.ForeColor
			End Set
		End Property
		''' <summary>
		''' BorderStyle and Style are stored and never read: this stub draws no border and always
		''' uses the same stacked layout, unlike Infragistics, where the Listbar style shows a
		''' different layout.
		''' </summary>
		Public Property BorderStyle As Infragistics.Win.UIElementBorderStyle
		Public Property Style As UltraExplorerBarStyle

		''' <summary>The highlighted item; setting it raises ActiveItemChanging and ActiveItemChanged.</summary>
		Public Property ActiveItem As UltraExplorerBarItem
			Get
				Return m_itmActive
			End Get
			Set(ByVal value As UltraExplorerBarItem)
				If value Is m_itmActive Then Return
				Dim eChanging As New CancelableItemEventArgs(value)
				RaiseEvent ActiveItemChanging(Me, eChanging)
				If eChanging.Cancel Then Return
				m_itmActive = value
				Invalidate()
				RaiseEvent ActiveItemChanged(Me, New ItemEventArgs(value))
			End Set
		End Property

		''' <summary>The item under a point of the control's client area, or Nothing.</summary>
		Public Function ItemFromPoint(ByVal intX As Integer, ByVal intY As Integer) As UltraExplorerBarItem
			Dim ptPoint As New Point(intX - AutoScrollPosition.X, intY - AutoScrollPosition.Y)
			For Each kvpItem As KeyValuePair(Of Object, Rectangle) In GetLayout()
				If TypeOf kvpItem.Key Is UltraExplorerBarItem AndAlso kvpItem.Value.Contains(ptPoint) Then Return DirectCast(kvpItem.Key, UltraExplorerBarItem)
			Next
			Return Nothing
		End Function

		Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
			ItemsChanged()
		End Sub

		''' <summary>Groups or items changed: drop a removed active item, resize and redraw.</summary>
		Friend Sub ItemsChanged()
			If m_itmActive IsNot Nothing AndAlso m_itmActive.Group Is Nothing Then m_itmActive = Nothing
			Dim intHeight As Integer = 0
			For Each kvpItem As KeyValuePair(Of Object, Rectangle) In GetLayout()
				intHeight = Math.Max(intHeight, kvpItem.Value.Bottom)
			Next
			AutoScrollMinSize = New Size(0, intHeight)
			Invalidate()
		End Sub

		''' <summary>Group headers and items with their rectangles (unscrolled), top to bottom.</summary>
		Private Function GetLayout() As List(Of KeyValuePair(Of Object, Rectangle))
			Dim lstLayout As New List(Of KeyValuePair(Of Object, Rectangle))
			Dim intWidth As Integer = Math.Max(ClientSize.Width - 8, 1)
			Dim intHeaderHeight As Integer = Font.Height + 10
			Dim intItemHeight As Integer = Math.Max(ImageSizeLarge.Height, Font.Height) + 6
			Dim intY As Integer = 4
			' Every group is laid out expanded with all its items, and this stub has no way to
			' collapse or expand a group, unlike Infragistics, where a group can be collapsed from
			' its header.
			For Each grpGroup As UltraExplorerBarGroup In m_colGroups
				lstLayout.Add(New KeyValuePair(Of Object, Rectangle)(grpGroup, New Rectangle(4, intY, intWidth, intHeaderHeight)))
				intY += intHeaderHeight
				For Each itmItem As UltraExplorerBarItem In grpGroup.Items
					lstLayout.Add(New KeyValuePair(Of Object, Rectangle)(itmItem, New Rectangle(4, intY, intWidth, intItemHeight)))
					intY += intItemHeight
				Next
				intY += 6
			Next
			Return lstLayout
		End Function

		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
			MyBase.OnPaint(e)
			Dim grGraphics As Graphics = e.Graphics
			' The bar's own Appearance gives its background, under items drawn in the control's ForeColor.
			If Appearance IsNot Nothing AndAlso Not Appearance.BackColor.IsEmpty Then grGraphics.Clear(Appearance.BackColor)
			Dim appItem As Infragistics.Win.Appearance = m_setItemSettings.AppearancesLarge.Appearance
			Dim appActive As Infragistics.Win.Appearance = m_setItemSettings.AppearancesLarge.ActiveAppearance
			' Every item is drawn with the one image of ItemSettings.AppearancesLarge.Appearance,
			' because this stub's items have no settings of their own; in Infragistics an item can
			' carry its own image and appearance.
			Dim imgItem As Image = TryCast(appItem.Image, Image)
			Using fntHeader As New Font(Font, FontStyle.Bold)
				For Each kvpItem As KeyValuePair(Of Object, Rectangle) In GetLayout()
					Dim rctItem As Rectangle = kvpItem.Value
					rctItem.Offset(AutoScrollPosition)
					If TypeOf kvpItem.Key Is UltraExplorerBarGroup Then
						Using brBack As New SolidBrush(SystemColors.ActiveCaption)
							grGraphics.FillRectangle(brBack, rctItem)
						End Using
						TextRenderer.DrawText(grGraphics, DirectCast(kvpItem.Key, UltraExplorerBarGroup).Text, fntHeader, rctItem, SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
					Else
						Dim itmItem As UltraExplorerBarItem = DirectCast(kvpItem.Key, UltraExplorerBarItem)
						Dim clrFore As Color = If(appItem.ForeColor.IsEmpty, ForeColor, appItem.ForeColor)
						If itmItem Is m_itmActive Then
							Using brActive As New SolidBrush(If(appActive.BackColor.IsEmpty, SystemColors.Highlight, appActive.BackColor))
								grGraphics.FillRectangle(brActive, rctItem)
							End Using
							clrFore = If(appActive.ForeColor.IsEmpty, SystemColors.HighlightText, appActive.ForeColor)
						End If
						Dim intTextLeft As Integer = rctItem.Left + 4
						If imgItem IsNot Nothing Then
							grGraphics.DrawImage(imgItem, New Rectangle(rctItem.Left + 3, rctItem.Top + 3, ImageSizeLarge.Width, ImageSizeLarge.Height))
							intTextLeft += ImageSizeLarge.Width + 4
						End If
						Dim rctText As New Rectangle(intTextLeft, rctItem.Top, rctItem.Right - intTextLeft, rctItem.Height)
						TextRenderer.DrawText(grGraphics, itmItem.Text, Font, rctText, clrFore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
					End If
				Next
			End Using
		End Sub

		Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
			If e.Button = MouseButtons.Left Then
				Dim itmItem As UltraExplorerBarItem = ItemFromPoint(e.X, e.Y)
				If itmItem IsNot Nothing Then ActiveItem = itmItem
			End If
			MyBase.OnMouseDown(e)
		End Sub

		Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
			MyBase.OnMouseClick(e)
			Dim itmItem As UltraExplorerBarItem = ItemFromPoint(e.X, e.Y)
			If itmItem IsNot Nothing Then RaiseEvent ItemClick(Me, New ItemEventArgs(itmItem))
		End Sub

		Protected Overrides Sub OnResize(ByVal e As EventArgs)
			MyBase.OnResize(e)
			ItemsChanged()
		End Sub

	End Class

End Namespace
