' Stands in for Infragistics.Win.UltraWinGrid.UltraGridRow, UltraGridCell, RowsCollection and
' Selected: a grid row over one DataRow of the bound data. Cells(key).Value reads and writes the
' bound data (unbound columns keep their values in the row); writing a bound cell leaves the row
' with changes that are committed (BeforeRowUpdate/AfterRowUpdate) when the active row changes.

Namespace Infragistics.Win.UltraWinGrid

	''' <summary>
	''' One row of the grid.
	''' </summary>
	Public Class UltraGridRow
		Private ReadOnly m_grdGrid As UltraGrid
		Private ReadOnly m_drRow As DataRow
		Private ReadOnly m_colCells As CellsCollection
		Private ReadOnly m_dictUnbound As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
		Friend IsAdding As Boolean
		Friend AddRowView As DataRowView

		Friend Sub New(ByVal grdGrid As UltraGrid, ByVal drRow As DataRow)
			m_grdGrid = grdGrid
			m_drRow = drRow
			m_colCells = New CellsCollection(Me)
		End Sub

		Public ReadOnly Property Cells As CellsCollection
			Get
				Return m_colCells
			End Get
		End Property

		''' <summary>True from Bands(0).AddNew until the new row is committed.</summary>
		Public ReadOnly Property IsAddRow As Boolean
			Get
				Return IsAdding
			End Get
		End Property

		''' <summary>Position of the row in the grid (-1 once it is gone).</summary>
		Public ReadOnly Property Index As Integer
			Get
				Return m_grdGrid.IndexOfRow(Me)
			End Get
		End Property

		''' <summary>Whether the row is among the grid's selected rows.</summary>
		Public Property Selected As Boolean
			Get
				Dim dgvrRow As DataGridViewRow = m_grdGrid.GridRowOf(Me)
				Return dgvrRow IsNot Nothing AndAlso dgvrRow.Selected
			End Get
			Set(ByVal value As Boolean)
				Dim dgvrRow As DataGridViewRow = m_grdGrid.GridRowOf(Me)
				If dgvrRow IsNot Nothing Then dgvrRow.Selected = value
			End Set
		End Property

		Friend ReadOnly Property DataRow As DataRow
			Get
				Return m_drRow
			End Get
		End Property

		Friend ReadOnly Property Grid As UltraGrid
			Get
				Return m_grdGrid
			End Get
		End Property

		Friend Function GetValue(ByVal colColumn As UltraGridColumn) As Object
			If colColumn.IsBound Then Return m_drRow(colColumn.Key)
			Dim objValue As Object = Nothing
			m_dictUnbound.TryGetValue(colColumn.Key, objValue)
			Return objValue
		End Function

		Friend Sub SetValue(ByVal colColumn As UltraGridColumn, ByVal objValue As Object)
			If colColumn.IsBound Then
				m_drRow(colColumn.Key) = If(objValue, DBNull.Value)
				m_grdGrid.CellWritten(Me, colColumn)
			Else
				m_dictUnbound(colColumn.Key) = objValue
				m_grdGrid.InvalidateRow(Me)
			End If
		End Sub

		''' <summary>Commits the row's changes.</summary>
		Friend Sub EndEdit()
			If AddRowView IsNot Nothing Then AddRowView.EndEdit()
			AddRowView = Nothing
			If m_drRow.RowState <> DataRowState.Detached AndAlso m_drRow.RowState <> DataRowState.Deleted Then m_drRow.EndEdit()
		End Sub
	End Class

	''' <summary>The cells of a row, by column key.</summary>
	Public Class CellsCollection
		Private ReadOnly m_rowRow As UltraGridRow

		Friend Sub New(ByVal rowRow As UltraGridRow)
			m_rowRow = rowRow
		End Sub

		Default Public ReadOnly Property Item(ByVal strKey As String) As UltraGridCell
			Get
				Return New UltraGridCell(m_rowRow, m_rowRow.Grid.DisplayLayout.Bands(0).Columns(strKey))
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As UltraGridCell
			Get
				Return New UltraGridCell(m_rowRow, m_rowRow.Grid.DisplayLayout.Bands(0).Columns(intIndex))
			End Get
		End Property
	End Class

	''' <summary>
	''' One cell: a row and a column.
	''' </summary>
	Public Class UltraGridCell
		Private ReadOnly m_rowRow As UltraGridRow
		Private ReadOnly m_colColumn As UltraGridColumn

		Friend Sub New(ByVal rowRow As UltraGridRow, ByVal colColumn As UltraGridColumn)
			m_rowRow = rowRow
			m_colColumn = colColumn
		End Sub

		Public ReadOnly Property Row As UltraGridRow
			Get
				Return m_rowRow
			End Get
		End Property

		Public ReadOnly Property Column As UltraGridColumn
			Get
				Return m_colColumn
			End Get
		End Property

		Public Property Value As Object
			Get
				Return m_rowRow.GetValue(m_colColumn)
			End Get
			Set(ByVal value As Object)
				m_rowRow.SetValue(m_colColumn, value)
			End Set
		End Property
	End Class

	''' <summary>
	''' The grid's data rows in display order.
	''' </summary>
	Public Class RowsCollection
		Implements IEnumerable(Of UltraGridRow)

		Private ReadOnly m_grdGrid As UltraGrid

		Friend Sub New(ByVal grdGrid As UltraGrid)
			m_grdGrid = grdGrid
		End Sub

		Public ReadOnly Property Count As Integer
			Get
				Return m_grdGrid.RowCount
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As UltraGridRow
			Get
				Return m_grdGrid.RowAt(intIndex)
			End Get
		End Property

		Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
			Dim lstRows As New List(Of UltraGridRow)
			For intIndex As Integer = 0 To Count - 1
				lstRows.Add(m_grdGrid.RowAt(intIndex))
			Next
			Return lstRows.GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return GetEnumerator()
		End Function
	End Class

	''' <summary>
	''' The grid's current selection: whole rows, or single cells.
	''' </summary>
	Public Class Selected
		Private ReadOnly m_grdGrid As UltraGrid

		Friend Sub New(ByVal grdGrid As UltraGrid)
			m_grdGrid = grdGrid
		End Sub

		Public ReadOnly Property Rows As List(Of UltraGridRow)
			Get
				Return m_grdGrid.SelectedRows()
			End Get
		End Property

		Public ReadOnly Property Cells As List(Of UltraGridCell)
			Get
				Return m_grdGrid.SelectedCells()
			End Get
		End Property
	End Class

End Namespace
