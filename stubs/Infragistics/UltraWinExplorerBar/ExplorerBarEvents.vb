' Stands in for the Infragistics.Win.UltraWinExplorerBar enumerations and event argument classes.
' ItemEventArgs and CancelableItemEventArgs carry the item (ActiveItemChanged/Changing, ItemClick);
' the group, drag, edit-mode and navigation-pane argument classes exist because handlers name
' them, and the stand-in never raises those events.

Namespace Infragistics.Win.UltraWinExplorerBar

	Public Enum UltraExplorerBarStyle
		[Default] = 0
		ExplorerBar = 1
		Listbar = 2
	End Enum

	Public Enum GroupStyle
		[Default] = 0
		SmallImagesWithText = 1
		LargeImagesWithText = 2
	End Enum

	''' <summary>Arguments naming an item.</summary>
	Public Class ItemEventArgs
		Inherits EventArgs

		Private ReadOnly m_itmItem As UltraExplorerBarItem

		Public Sub New(ByVal itmItem As UltraExplorerBarItem)
			m_itmItem = itmItem
		End Sub

		Public ReadOnly Property Item As UltraExplorerBarItem
			Get
				Return m_itmItem
			End Get
		End Property
	End Class

	''' <summary>Arguments naming an item, with Cancel to stop the change.</summary>
	Public Class CancelableItemEventArgs
		Inherits System.ComponentModel.CancelEventArgs

		Private ReadOnly m_itmItem As UltraExplorerBarItem

		Public Sub New(ByVal itmItem As UltraExplorerBarItem)
			m_itmItem = itmItem
		End Sub

		Public ReadOnly Property Item As UltraExplorerBarItem
			Get
				Return m_itmItem
			End Get
		End Property
	End Class

	''' <summary>
	''' This stub's GroupEventArgs carries no group, unlike Infragistics, where it exposes the Group
	''' the event concerns.
	''' </summary>
	Public Class GroupEventArgs
		Inherits EventArgs
	End Class

	Public Class CancelableGroupEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class CancelableGroupExitingEditModeEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class GroupDragOverEventArgs
		Inherits EventArgs
	End Class

	Public Class GroupDroppedEventArgs
		Inherits EventArgs
	End Class

	Public Class CancelableItemExitingEditModeEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class ItemDragOverEventArgs
		Inherits EventArgs
	End Class

	Public Class ItemDroppedEventArgs
		Inherits EventArgs
	End Class

	Public Class CancelableContextMenuInitializingEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class CancelableNavigationContextMenuInitializingEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class CancelableNavigationOptionsDialogDisplayingEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class NavigationPaneCollapsingEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class NavigationPaneExpandingEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class NavigationPaneFlyoutClosedEventArgs
		Inherits EventArgs
	End Class

	Public Class NavigationPaneFlyoutDisplayingEventArgs
		Inherits System.ComponentModel.CancelEventArgs
	End Class

	Public Class OpenInNewWindowEventArgs
		Inherits EventArgs
	End Class

End Namespace
