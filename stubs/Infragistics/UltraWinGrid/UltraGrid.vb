' Stands in for Infragistics.Win.UltraWinGrid.UltraGrid: a data grid control, here a DataGridView
' hosted in a Control. It binds a DataTable or DataView, shows and sorts its rows, selects rows or
' edits cells as DisplayLayout.Override says, shows drop-down value lists, and raises the events
' the program handles: InitializeLayout on binding, InitializeRow for each row (on binding,
' DataBind, and when a row is added or changed), AfterRowInsert after AddNew, and
' BeforeRowUpdate/AfterRowUpdate when a changed row is left (the active row changes, UpdateData,
' or the grid loses focus).

Namespace Infragistics.Win.UltraWinGrid

	''' <summary>
	''' A grid over a DataTable or DataView.
	''' </summary>
	Public Class UltraGrid
		Inherits Control
		Implements System.ComponentModel.ISupportInitialize

		Private WithEvents m_dgvGrid As New DataGridView()
		Private WithEvents m_dvView As DataView
		Private ReadOnly m_objLayout As UltraGridLayout
		Private ReadOnly m_colRows As RowsCollection
		Private ReadOnly m_selSelected As Selected
		Private m_objDataSource As Object
		Private m_dictRows As New Dictionary(Of DataRow, UltraGridRow)
		Private m_rowActive As UltraGridRow
		Private m_rowPending As UltraGridRow
		Private m_blnBinding As Boolean
		Private m_blnEndingEdit As Boolean
		Private m_objEditStartValue As Object

		Public Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
		Public Event InitializeRow(ByVal sender As Object, ByVal e As InitializeRowEventArgs)
		Public Event AfterRowInsert(ByVal sender As Object, ByVal e As RowEventArgs)
		Public Event BeforeRowUpdate(ByVal sender As Object, ByVal e As CancelableRowEventArgs)
		Public Event AfterRowUpdate(ByVal sender As Object, ByVal e As RowEventArgs)

		Public Sub New()
			m_objLayout = New UltraGridLayout(Me)
			m_colRows = New RowsCollection(Me)
			m_selSelected = New Selected(Me)
			m_dgvGrid.Dock = DockStyle.Fill
			m_dgvGrid.AutoGenerateColumns = False
			m_dgvGrid.AllowUserToAddRows = False
			m_dgvGrid.BackgroundColor = SystemColors.Window
			Controls.Add(m_dgvGrid)
			ApplyOverride()
		End Sub

		Public ReadOnly Property DisplayLayout As UltraGridLayout
			Get
				Return m_objLayout
			End Get
		End Property

		''' <summary>The rows shown (data rows only).</summary>
		Public ReadOnly Property Rows As RowsCollection
			Get
				Return m_colRows
			End Get
		End Property

		Public ReadOnly Property Selected As Selected
			Get
				Return m_selSelected
			End Get
		End Property

		''' <summary>A DataTable or DataView; setting it binds the grid.</summary>
		Public Property DataSource As Object
			Get
				Return m_objDataSource
			End Get
			Set(ByVal value As Object)
				m_objDataSource = value
				BindData()
			End Set
		End Property

		''' <summary>Binds the data source again: layout, rows and counts are rebuilt.</summary>
		Public Sub DataBind()
			BindData()
		End Sub

		''' <summary>Commits the active row's changes.</summary>
		Public Sub UpdateData()
			CommitPendingRow()
		End Sub

		''' <summary>The row with the focus; Nothing after binding until a row is clicked or set.</summary>
		Public Property ActiveRow As UltraGridRow
			Get
				Return m_rowActive
			End Get
			Set(ByVal value As UltraGridRow)
				SetActiveRow(value)
			End Set
		End Property

		''' <summary>The cell with the focus when cells are edited (Nothing when rows are selected).</summary>
		Public ReadOnly Property ActiveCell As UltraGridCell
			Get
				If m_objLayout.Override.CellClickAction = CellClickAction.RowSelect Then Return Nothing
				If m_rowActive Is Nothing OrElse m_dgvGrid.CurrentCell Is Nothing Then Return Nothing
				Dim colColumn As UltraGridColumn = ColumnOf(m_dgvGrid.Columns(m_dgvGrid.CurrentCell.ColumnIndex))
				If colColumn Is Nothing Then Return Nothing
				Return New UltraGridCell(m_rowActive, colColumn)
			End Get
		End Property

		Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
		End Sub

#Region "Binding"

		Private Sub BindData()
			m_blnBinding = True
			Try
				m_rowPending = Nothing
				m_rowActive = Nothing
				m_dictRows = New Dictionary(Of DataRow, UltraGridRow)
				If TypeOf m_objDataSource Is DataView Then
					m_dvView = DirectCast(m_objDataSource, DataView)
				ElseIf TypeOf m_objDataSource Is DataTable Then
					m_dvView = DirectCast(m_objDataSource, DataTable).DefaultView
				Else
					m_dvView = Nothing
				End If
				m_dgvGrid.DataSource = Nothing
				m_objLayout.Bands(0).Columns.BindTo(If(m_dvView Is Nothing, Nothing, m_dvView.Table))
				RefreshColumns()
				ApplySort()
				m_dgvGrid.DataSource = m_dvView
				If m_dvView IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(m_objLayout))
				For Each rowRow As UltraGridRow In m_colRows
					RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(rowRow))
				Next
				ClearGridCurrent()
			Finally
				m_blnBinding = False
			End Try
		End Sub

		''' <summary>Rebuilds the DataGridView's columns from the band's columns.</summary>
		Friend Sub RefreshColumns()
			If m_dvView Is Nothing Then Return
			m_dgvGrid.Columns.Clear()
			Dim blnSortable As Boolean = m_objLayout.Override.HeaderClickAction = HeaderClickAction.SortMulti OrElse m_objLayout.Override.HeaderClickAction = HeaderClickAction.SortSingle
			For Each colColumn As UltraGridColumn In m_objLayout.Bands(0).Columns
				Dim dgvcColumn As DataGridViewColumn
				If colColumn.ValueList IsNot Nothing Then
					Dim dgvcCombo As New DataGridViewComboBoxColumn()
					dgvcCombo.Items.AddRange(colColumn.ValueList.ValueListItems.Select(Function(i) i.DisplayText).ToArray())
					dgvcCombo.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
					dgvcColumn = dgvcCombo
				ElseIf colColumn.DataColumn IsNot Nothing AndAlso colColumn.DataColumn.DataType Is GetType(Boolean) Then
					dgvcColumn = New DataGridViewCheckBoxColumn()
				Else
					dgvcColumn = New DataGridViewTextBoxColumn()
				End If
				dgvcColumn.Name = colColumn.Key
				If colColumn.IsBound Then
					dgvcColumn.DataPropertyName = colColumn.Key
				Else
					dgvcColumn.ReadOnly = True
				End If
				If colColumn.DataColumn IsNot Nothing AndAlso colColumn.DataColumn.ReadOnly Then dgvcColumn.ReadOnly = True
				dgvcColumn.HeaderText = colColumn.CaptionText
				dgvcColumn.Visible = Not colColumn.Hidden
				If colColumn.Width > 0 Then dgvcColumn.Width = colColumn.Width
				dgvcColumn.SortMode = If(blnSortable AndAlso colColumn.IsBound, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
				colColumn.GridColumn = dgvcColumn
				m_dgvGrid.Columns.Add(dgvcColumn)
			Next
		End Sub

		''' <summary>Sorts the rows on the bound columns that carry a sort indicator.</summary>
		Friend Sub ApplySort()
			If m_dvView Is Nothing Then Return
			Dim lstSort As New List(Of String)
			For Each colColumn As UltraGridColumn In m_objLayout.Bands(0).Columns
				If colColumn.IsBound AndAlso colColumn.DataColumn IsNot Nothing Then
					If colColumn.SortIndicator = SortIndicator.Ascending Then lstSort.Add("[" & colColumn.Key & "] ASC")
					If colColumn.SortIndicator = SortIndicator.Descending Then lstSort.Add("[" & colColumn.Key & "] DESC")
				End If
			Next
			If lstSort.Count > 0 Then m_dvView.Sort = String.Join(", ", lstSort)
		End Sub

		''' <summary>Applies the Override's behaviour settings to the DataGridView.</summary>
		Friend Sub ApplyOverride()
			If m_objLayout Is Nothing Then Return
			Dim ovrOverride As UltraGridOverride = m_objLayout.Override
			If ovrOverride.CellClickAction = CellClickAction.RowSelect Then
				m_dgvGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
				m_dgvGrid.ReadOnly = True
			Else
				m_dgvGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
				m_dgvGrid.ReadOnly = ovrOverride.AllowUpdate = DefaultableBoolean.False
				m_dgvGrid.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
			End If
			m_dgvGrid.MultiSelect = True
			m_dgvGrid.AllowUserToDeleteRows = ovrOverride.AllowDelete <> DefaultableBoolean.False
			m_dgvGrid.RowHeadersVisible = ovrOverride.RowSelectors <> DefaultableBoolean.False
			Dim blnSortable As Boolean = ovrOverride.HeaderClickAction = HeaderClickAction.SortMulti OrElse ovrOverride.HeaderClickAction = HeaderClickAction.SortSingle
			For Each dgvcColumn As DataGridViewColumn In m_dgvGrid.Columns
				If dgvcColumn.DataPropertyName <> "" Then dgvcColumn.SortMode = If(blnSortable, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
			Next
		End Sub

		Private Sub m_dvView_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles m_dvView.ListChanged
			If m_blnBinding Then Return
			Select Case e.ListChangedType
				Case System.ComponentModel.ListChangedType.ItemAdded, System.ComponentModel.ListChangedType.ItemChanged
					If e.NewIndex >= 0 AndAlso e.NewIndex < m_dvView.Count Then
						RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(RowAt(e.NewIndex)))
					End If
				Case System.ComponentModel.ListChangedType.ItemDeleted, System.ComponentModel.ListChangedType.Reset
					If m_rowActive IsNot Nothing AndAlso IndexOfRow(m_rowActive) < 0 Then m_rowActive = Nothing
					If m_rowPending IsNot Nothing AndAlso IndexOfRow(m_rowPending) < 0 Then m_rowPending = Nothing
			End Select
		End Sub

#End Region

#Region "Rows"

		Friend ReadOnly Property RowCount As Integer
			Get
				If m_dvView Is Nothing Then Return 0
				Return m_dvView.Count
			End Get
		End Property

		''' <summary>The grid row for the data row at a display position.</summary>
		Friend Function RowAt(ByVal intIndex As Integer) As UltraGridRow
			Return RowFor(m_dvView(intIndex).Row)
		End Function

		Private Function RowFor(ByVal drRow As DataRow) As UltraGridRow
			Dim rowRow As UltraGridRow = Nothing
			If Not m_dictRows.TryGetValue(drRow, rowRow) Then
				rowRow = New UltraGridRow(Me, drRow)
				m_dictRows.Add(drRow, rowRow)
			End If
			Return rowRow
		End Function

		Friend Function IndexOfRow(ByVal rowRow As UltraGridRow) As Integer
			If m_dvView Is Nothing Then Return -1
			For intIndex As Integer = 0 To m_dvView.Count - 1
				If m_dvView(intIndex).Row Is rowRow.DataRow Then Return intIndex
			Next
			Return -1
		End Function

		Friend Function GridRowOf(ByVal rowRow As UltraGridRow) As DataGridViewRow
			Dim intIndex As Integer = IndexOfRow(rowRow)
			If intIndex < 0 OrElse intIndex >= m_dgvGrid.Rows.Count Then Return Nothing
			Return m_dgvGrid.Rows(intIndex)
		End Function

		Private Function ColumnOf(ByVal dgvcColumn As DataGridViewColumn) As UltraGridColumn
			Return m_objLayout.Bands(0).Columns.FirstOrDefault(Function(c) c.GridColumn Is dgvcColumn)
		End Function

		Friend Function AddNewRow() As UltraGridRow
			If m_objLayout.Override.AllowAddNew = AllowAddNew.No Then Throw New InvalidOperationException("Rows cannot be added to this grid.")
			CommitPendingRow()
			' The new row stands in the view as the add row until committed, when its columns'
			' rules (such as AllowDBNull) are checked, as with AddNew on any bound list.
			Dim drvNew As DataRowView = m_dvView.AddNew()
			Dim rowNew As UltraGridRow = RowFor(drvNew.Row)
			rowNew.IsAdding = True
			rowNew.AddRowView = drvNew
			m_rowPending = rowNew
			SetActiveRow(rowNew)
			RaiseEvent AfterRowInsert(Me, New RowEventArgs(rowNew))
			Return rowNew
		End Function

		''' <summary>The program wrote a bound cell: an open editor on it shows the new value.</summary>
		Friend Sub CellWritten(ByVal rowRow As UltraGridRow, ByVal colColumn As UltraGridColumn)
			If m_dgvGrid.IsCurrentCellInEditMode AndAlso m_dgvGrid.CurrentCell.RowIndex = IndexOfRow(rowRow) AndAlso m_dgvGrid.Columns(m_dgvGrid.CurrentCell.ColumnIndex) Is colColumn.GridColumn Then m_dgvGrid.RefreshEdit()
			RowChanged(rowRow)
		End Sub

		''' <summary>A bound cell of the row was written: the row now has changes to commit.</summary>
		Friend Sub RowChanged(ByVal rowRow As UltraGridRow)
			If m_rowPending Is rowRow Then Return
			If m_rowPending IsNot Nothing AndAlso Not m_blnEndingEdit Then CommitPendingRow()
			If m_rowPending Is Nothing Then m_rowPending = rowRow
		End Sub

		''' <summary>Raises BeforeRowUpdate, commits the changed row, raises AfterRowUpdate.</summary>
		Private Sub CommitPendingRow()
			If m_blnEndingEdit Then Return
			m_blnEndingEdit = True
			Try
				If m_dgvGrid.IsCurrentCellInEditMode Then m_dgvGrid.EndEdit()
			Finally
				m_blnEndingEdit = False
			End Try
			Dim rowPending As UltraGridRow = m_rowPending
			If rowPending Is Nothing Then Return
			m_rowPending = Nothing
			Dim eBefore As New CancelableRowEventArgs(rowPending)
			RaiseEvent BeforeRowUpdate(Me, eBefore)
			If eBefore.Cancel Then
				m_rowPending = rowPending
				Return
			End If
			rowPending.EndEdit()
			If rowPending.IsAdding AndAlso IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf ResetGridRows))
			rowPending.IsAdding = False
			RaiseEvent AfterRowUpdate(Me, New RowEventArgs(rowPending))
		End Sub

		''' <summary>
		''' Mono's DataView announces a committed new row a second time, which leaves a blank row in
		''' the DataGridView: its rows are read again, keeping the current cell (after the change
		''' of cell that committed the row has finished).
		''' </summary>
		Private Sub ResetGridRows()
			If m_dvView Is Nothing OrElse m_dgvGrid.Rows.Count = RowCount Then Return
			Dim blnBinding As Boolean = m_blnBinding
			Dim intRow As Integer = If(m_dgvGrid.CurrentCell Is Nothing, -1, m_dgvGrid.CurrentCell.RowIndex)
			Dim intColumn As Integer = If(m_dgvGrid.CurrentCell Is Nothing, -1, m_dgvGrid.CurrentCell.ColumnIndex)
			Dim blnEditing As Boolean = m_dgvGrid.IsCurrentCellInEditMode
			m_blnBinding = True
			Try
				DirectCast(m_dgvGrid.BindingContext(m_dvView), CurrencyManager).Refresh()
				If intRow >= 0 AndAlso intRow < m_dgvGrid.Rows.Count Then m_dgvGrid.CurrentCell = m_dgvGrid.Rows(intRow).Cells(intColumn)
				If blnEditing AndAlso m_dgvGrid.CurrentCell IsNot Nothing Then m_dgvGrid.BeginEdit(True)
			Finally
				m_blnBinding = blnBinding
			End Try
		End Sub

		Friend Sub InvalidateRow(ByVal rowRow As UltraGridRow)
			Dim dgvrRow As DataGridViewRow = GridRowOf(rowRow)
			If dgvrRow IsNot Nothing Then m_dgvGrid.InvalidateRow(dgvrRow.Index)
		End Sub

		Friend Function SelectedRows() As List(Of UltraGridRow)
			Dim lstRows As New List(Of UltraGridRow)
			For Each dgvrRow As DataGridViewRow In m_dgvGrid.SelectedRows
				If dgvrRow.Index >= 0 AndAlso dgvrRow.Index < RowCount Then lstRows.Add(RowAt(dgvrRow.Index))
			Next
			Return lstRows.OrderBy(Function(r) r.Index).ToList()
		End Function

		Friend Function SelectedCells() As List(Of UltraGridCell)
			Dim lstCells As New List(Of UltraGridCell)
			If m_dgvGrid.SelectionMode <> DataGridViewSelectionMode.CellSelect Then Return lstCells
			For Each dgvcCell As DataGridViewCell In m_dgvGrid.SelectedCells
				Dim colColumn As UltraGridColumn = ColumnOf(m_dgvGrid.Columns(dgvcCell.ColumnIndex))
				If colColumn IsNot Nothing AndAlso dgvcCell.RowIndex >= 0 AndAlso dgvcCell.RowIndex < RowCount Then lstCells.Add(New UltraGridCell(RowAt(dgvcCell.RowIndex), colColumn))
			Next
			Return lstCells
		End Function

		Private Sub SetActiveRow(ByVal rowRow As UltraGridRow)
			If rowRow IsNot m_rowPending Then CommitPendingRow()
			m_rowActive = rowRow
			If rowRow Is Nothing Then
				ClearGridCurrent()
			Else
				Dim dgvrRow As DataGridViewRow = GridRowOf(rowRow)
				Dim dgvcFirst As DataGridViewColumn = m_dgvGrid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
				If dgvrRow IsNot Nothing AndAlso dgvcFirst IsNot Nothing Then m_dgvGrid.CurrentCell = dgvrRow.Cells(dgvcFirst.Index)
			End If
		End Sub

		Private Sub ClearGridCurrent()
			Dim blnBinding As Boolean = m_blnBinding
			m_blnBinding = True
			Try
				m_dgvGrid.CurrentCell = Nothing
				m_dgvGrid.ClearSelection()
			Finally
				m_blnBinding = blnBinding
			End Try
		End Sub

#End Region

#Region "DataGridView events"

		Private Sub m_dgvGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgvGrid.CurrentCellChanged
			If m_blnBinding Then Return
			Dim rowNew As UltraGridRow = Nothing
			If m_dgvGrid.CurrentCell IsNot Nothing AndAlso m_dgvGrid.CurrentCell.RowIndex < RowCount Then rowNew = RowAt(m_dgvGrid.CurrentCell.RowIndex)
			If rowNew IsNot m_rowPending Then CommitPendingRow()
			m_rowActive = rowNew
		End Sub

		Private Sub m_dgvGrid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_dgvGrid.CellClick
			' A click on a cell edits it with its text selected, unless clicks select rows.
			If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Not m_dgvGrid.ReadOnly Then m_dgvGrid.BeginEdit(True)
		End Sub

		Private Sub m_dgvGrid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles m_dgvGrid.CellBeginEdit
			m_objEditStartValue = m_dgvGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
		End Sub

		Private Sub m_dgvGrid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_dgvGrid.CellValueChanged
			If m_blnBinding OrElse e.RowIndex < 0 OrElse e.RowIndex >= RowCount Then Return
			' Leaving an edited cell without changing it does not count as a change.
			If Object.Equals(m_dgvGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, m_objEditStartValue) Then Return
			RowChanged(RowAt(e.RowIndex))
		End Sub

		Private Sub m_dgvGrid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles m_dgvGrid.CellFormatting
			If e.RowIndex < 0 OrElse e.RowIndex >= RowCount OrElse e.ColumnIndex < 0 Then Return
			Dim colColumn As UltraGridColumn = ColumnOf(m_dgvGrid.Columns(e.ColumnIndex))
			If colColumn Is Nothing Then Return
			If Not colColumn.IsBound Then
				e.Value = RowAt(e.RowIndex).GetValue(colColumn)
				e.FormattingApplied = True
			ElseIf colColumn.ValueList IsNot Nothing Then
				' A value-list cell shows the text of the item whose value it holds.
				Dim vliItem As Infragistics.Win.ValueListItem = colColumn.ValueList.ValueListItems.FirstOrDefault(Function(i) Object.Equals(i.DataValue, e.Value))
				e.Value = If(vliItem Is Nothing, "", vliItem.DisplayText)
				e.FormattingApplied = True
			End If
		End Sub

		Private Sub m_dgvGrid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles m_dgvGrid.EditingControlShowing
			Dim cboEditor As ComboBox = TryCast(e.Control, ComboBox)
			If cboEditor Is Nothing Then Return
			RemoveHandler cboEditor.SelectedIndexChanged, AddressOf ComboEditor_SelectedIndexChanged
			AddHandler cboEditor.SelectedIndexChanged, AddressOf ComboEditor_SelectedIndexChanged
		End Sub

		Private Sub ComboEditor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
			' A pick in the drop-down stores its item's value in the row at once.
			Dim cboEditor As ComboBox = DirectCast(sender, ComboBox)
			If Not m_dgvGrid.IsCurrentCellInEditMode OrElse cboEditor.SelectedIndex < 0 Then Return
			Dim dgvcCell As DataGridViewCell = m_dgvGrid.CurrentCell
			Dim colColumn As UltraGridColumn = ColumnOf(m_dgvGrid.Columns(dgvcCell.ColumnIndex))
			If colColumn Is Nothing OrElse colColumn.ValueList Is Nothing OrElse dgvcCell.RowIndex >= RowCount Then Return
			Dim objValue As Object = colColumn.ValueList.ValueListItems(cboEditor.SelectedIndex).DataValue
			Dim rowRow As UltraGridRow = RowAt(dgvcCell.RowIndex)
			If Not Object.Equals(rowRow.GetValue(colColumn), objValue) Then rowRow.SetValue(colColumn, objValue)
		End Sub

		Private Sub m_dgvGrid_CellParsing(ByVal sender As Object, ByVal e As DataGridViewCellParsingEventArgs) Handles m_dgvGrid.CellParsing
			If e.ColumnIndex < 0 Then Return
			Dim colColumn As UltraGridColumn = ColumnOf(m_dgvGrid.Columns(e.ColumnIndex))
			If colColumn Is Nothing OrElse colColumn.ValueList Is Nothing Then Return
			' The chosen text is stored as its item's value.
			Dim vliItem As Infragistics.Win.ValueListItem = colColumn.ValueList.ValueListItems.FirstOrDefault(Function(i) i.DisplayText = CStr(e.Value))
			If vliItem Is Nothing Then Return
			e.Value = vliItem.DataValue
			e.ParsingApplied = True
		End Sub

		Private Sub m_dgvGrid_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgvGrid.Leave
			CommitPendingRow()
		End Sub

		Private Sub m_dgvGrid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles m_dgvGrid.DataError
			' A value the data column refuses stays in the editor, as a typing slip would.
			e.ThrowException = False
		End Sub

#End Region

	End Class

End Namespace
