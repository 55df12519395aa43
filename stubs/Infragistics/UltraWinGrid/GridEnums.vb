' Stands in for the Infragistics.Win.UltraWinGrid enumerations and event argument classes the
' program names (click action, add/sort/scroll settings, column style, row events).

Namespace Infragistics.Win.UltraWinGrid

	''' <summary>What a click on a cell does: select the whole row, or edit the cell.</summary>
	Public Enum CellClickAction
		[Default] = 0
		Edit = 1
		EditAndSelectText = 2
		RowSelect = 3
	End Enum

	''' <summary>Whether rows may be added to a band.</summary>
	Public Enum AllowAddNew
		[Default] = 0
		Yes = 1
		No = 2
	End Enum

	''' <summary>What a click on a column header does.</summary>
	Public Enum HeaderClickAction
		[Default] = 0
		[Select] = 1
		SortSingle = 2
		SortMulti = 3
	End Enum

	''' <summary>How a column's cells are edited.</summary>
	Public Enum ColumnStyle
		[Default] = 0
		Edit = 1
		DropDown = 2
		DropDownList = 3
	End Enum

	''' <summary>Sort direction of a column.</summary>
	Public Enum SortIndicator
		[Default] = 0
		None = 1
		Ascending = 2
		Descending = 3
	End Enum

	Public Enum ScrollBounds
		ScrollToLastItem = 0
		ScrollToFill = 1
	End Enum

	Public Enum ScrollStyle
		Deferred = 0
		Immediate = 1
	End Enum

	Public Enum SelectType
		[Default] = 0
		None = 1
		[Single] = 2
		Extended = 3
	End Enum

	Public Enum ViewStyle
		SingleBand = 0
		MultiBand = 1
	End Enum

	Public Enum ViewStyleBand
		Vertical = 0
		Horizontal = 1
		OutlookGroupBy = 2
	End Enum

	''' <summary>Arguments of InitializeLayout: the grid's layout.</summary>
	Public Class InitializeLayoutEventArgs
		Inherits EventArgs

		Private ReadOnly m_objLayout As UltraGridLayout

		Public Sub New(ByVal objLayout As UltraGridLayout)
			m_objLayout = objLayout
		End Sub

		Public ReadOnly Property Layout As UltraGridLayout
			Get
				Return m_objLayout
			End Get
		End Property
	End Class

	''' <summary>Arguments of the row events: the row concerned.</summary>
	Public Class RowEventArgs
		Inherits EventArgs

		Private ReadOnly m_rowRow As UltraGridRow

		Public Sub New(ByVal rowRow As UltraGridRow)
			m_rowRow = rowRow
		End Sub

		Public ReadOnly Property Row As UltraGridRow
			Get
				Return m_rowRow
			End Get
		End Property
	End Class

	''' <summary>Arguments of InitializeRow: the row to initialise.</summary>
	Public Class InitializeRowEventArgs
		Inherits RowEventArgs

		Public Sub New(ByVal rowRow As UltraGridRow)
			MyBase.New(rowRow)
		End Sub
	End Class

	''' <summary>Arguments of BeforeRowUpdate: the row, and Cancel to keep it uncommitted.</summary>
	Public Class CancelableRowEventArgs
		Inherits System.ComponentModel.CancelEventArgs

		Private ReadOnly m_rowRow As UltraGridRow

		Public Sub New(ByVal rowRow As UltraGridRow)
			m_rowRow = rowRow
		End Sub

		Public ReadOnly Property Row As UltraGridRow
			Get
				Return m_rowRow
			End Get
		End Property
	End Class

End Namespace
