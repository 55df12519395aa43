' Stands in for Infragistics.Win.UltraWinGrid.UltraGridBand, UltraGridColumn, ColumnsCollection
' and ColumnHeader: the grid's columns. Bound columns follow the data source's columns and keep
' settings made before binding (designer); Columns.Add makes an unbound column whose values the
' program's handlers fill. Hidden, caption and width show in the grid; SortIndicator sorts the
' rows; a ValueList makes the column a drop-down that shows the text and stores the value.

Namespace Infragistics.Win.UltraWinGrid

	''' <summary>
	''' A band: the set of columns of the grid's rows.
	''' </summary>
	Public Class UltraGridBand
		Private ReadOnly m_strKey As String
		Private ReadOnly m_colColumns As ColumnsCollection
		Friend Grid As UltraGrid

		Public Sub New(ByVal strKey As String, ByVal intParentIndex As Integer)
			m_strKey = strKey
			m_colColumns = New ColumnsCollection(Me)
		End Sub

		Public ReadOnly Property Key As String
			Get
				Return m_strKey
			End Get
		End Property

		Public ReadOnly Property Columns As ColumnsCollection
			Get
				Return m_colColumns
			End Get
		End Property

		''' <summary>
		''' Adds a row to the data source and makes it the active row (raises AfterRowInsert).
		''' </summary>
		Public Function AddNew() As UltraGridRow
			Return Grid.AddNewRow()
		End Function
	End Class

	''' <summary>
	''' The columns of a band, found by key.
	''' </summary>
	Public Class ColumnsCollection
		Implements IEnumerable(Of UltraGridColumn)

		Private ReadOnly m_bndBand As UltraGridBand
		Private ReadOnly m_lstColumns As New List(Of UltraGridColumn)

		Friend Sub New(ByVal bndBand As UltraGridBand)
			m_bndBand = bndBand
		End Sub

		Default Public ReadOnly Property Item(ByVal strKey As String) As UltraGridColumn
			Get
				For Each colColumn As UltraGridColumn In m_lstColumns
					If String.Equals(colColumn.Key, strKey, StringComparison.OrdinalIgnoreCase) Then Return colColumn
				Next
				Throw New ArgumentException("Key not found: " & strKey, "strKey")
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As UltraGridColumn
			Get
				Return m_lstColumns(intIndex)
			End Get
		End Property

		Public ReadOnly Property Count As Integer
			Get
				Return m_lstColumns.Count
			End Get
		End Property

		Public Function Exists(ByVal strKey As String) As Boolean
			Return m_lstColumns.Any(Function(c) String.Equals(c.Key, strKey, StringComparison.OrdinalIgnoreCase))
		End Function

		''' <summary>Adds an unbound column with a header caption.</summary>
		Public Function Add(ByVal strKey As String, ByVal strCaption As String) As UltraGridColumn
			Dim colColumn As New UltraGridColumn(strKey)
			colColumn.IsBound = False
			colColumn.Header.Caption = strCaption
			AddColumn(colColumn)
			Return colColumn
		End Function

		''' <summary>Designer: the band's columns (UltraGridColumn objects).</summary>
		Public Sub AddRange(ByVal arrColumns() As Object)
			For Each objColumn As Object In arrColumns
				AddColumn(DirectCast(objColumn, UltraGridColumn))
			Next
		End Sub

		Private Sub AddColumn(ByVal colColumn As UltraGridColumn)
			colColumn.Band = m_bndBand
			m_lstColumns.Add(colColumn)
			If m_bndBand.Grid IsNot Nothing Then m_bndBand.Grid.RefreshColumns()
		End Sub

		''' <summary>
		''' Matches the columns to a newly bound table: one bound column per data column (keeping a
		''' same-keyed column's settings), then the unbound columns.
		''' </summary>
		Friend Sub BindTo(ByVal dtTable As DataTable)
			Dim lstNew As New List(Of UltraGridColumn)
			If dtTable IsNot Nothing Then
				For Each dcColumn As DataColumn In dtTable.Columns
					Dim colColumn As UltraGridColumn = m_lstColumns.FirstOrDefault(Function(c) c.IsBound AndAlso String.Equals(c.Key, dcColumn.ColumnName, StringComparison.OrdinalIgnoreCase))
					If colColumn Is Nothing Then
						colColumn = New UltraGridColumn(dcColumn.ColumnName)
						colColumn.Band = m_bndBand
					End If
					colColumn.DataColumn = dcColumn
					lstNew.Add(colColumn)
				Next
			End If
			lstNew.AddRange(m_lstColumns.Where(Function(c) Not c.IsBound))
			m_lstColumns.Clear()
			m_lstColumns.AddRange(lstNew)
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of UltraGridColumn) Implements IEnumerable(Of UltraGridColumn).GetEnumerator
			Return m_lstColumns.GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return GetEnumerator()
		End Function
	End Class

	''' <summary>
	''' One column of the grid.
	''' </summary>
	Public Class UltraGridColumn
		Private ReadOnly m_strKey As String
		Private ReadOnly m_hdrHeader As ColumnHeader
		Private m_blnHidden As Boolean
		Private m_intWidth As Integer
		Private m_sinSortIndicator As SortIndicator
		Private m_vlValueList As Infragistics.Win.ValueList
		Private m_cstStyle As ColumnStyle
		Friend Band As UltraGridBand
		Friend IsBound As Boolean = True
		Friend DataColumn As DataColumn
		Friend GridColumn As DataGridViewColumn

		Public Sub New(ByVal strKey As String)
			m_strKey = strKey
			m_hdrHeader = New ColumnHeader(Me)
		End Sub

		''' <summary>Designer: key, position, value list, sort position, sort direction, hidden.</summary>
		Public Sub New(ByVal strKey As String, ByVal intIndex As Integer, ByVal objValueList As Object, ByVal intSortIndex As Integer, ByVal sinSortIndicator As SortIndicator, ByVal blnHidden As Boolean)
			Me.New(strKey)
			m_vlValueList = TryCast(objValueList, Infragistics.Win.ValueList)
			m_sinSortIndicator = sinSortIndicator
			m_blnHidden = blnHidden
		End Sub

		Public ReadOnly Property Key As String
			Get
				Return m_strKey
			End Get
		End Property

		Public ReadOnly Property Header As ColumnHeader
			Get
				Return m_hdrHeader
			End Get
		End Property

		Public Property Hidden As Boolean
			Get
				Return m_blnHidden
			End Get
			Set(ByVal value As Boolean)
				m_blnHidden = value
				If GridColumn IsNot Nothing Then GridColumn.Visible = Not value
			End Set
		End Property

		Public Property Width As Integer
			Get
				If GridColumn IsNot Nothing Then Return GridColumn.Width
				Return m_intWidth
			End Get
			Set(ByVal value As Integer)
				m_intWidth = value
				If GridColumn IsNot Nothing AndAlso value > 0 Then GridColumn.Width = value
			End Set
		End Property

		''' <summary>Ascending/Descending sorts the grid's rows on this column.</summary>
		Public Property SortIndicator As SortIndicator
			Get
				Return m_sinSortIndicator
			End Get
			Set(ByVal value As SortIndicator)
				m_sinSortIndicator = value
				If Band IsNot Nothing AndAlso Band.Grid IsNot Nothing Then Band.Grid.ApplySort()
			End Set
		End Property

		''' <summary>Makes the column a drop-down of the list's items.</summary>
		Public Property ValueList As Infragistics.Win.ValueList
			Get
				Return m_vlValueList
			End Get
			Set(ByVal value As Infragistics.Win.ValueList)
				m_vlValueList = value
				If Band IsNot Nothing AndAlso Band.Grid IsNot Nothing Then Band.Grid.RefreshColumns()
			End Set
		End Property

		Public Property Style As ColumnStyle
			Get
				Return m_cstStyle
			End Get
			Set(ByVal value As ColumnStyle)
				m_cstStyle = value
				If Band IsNot Nothing AndAlso Band.Grid IsNot Nothing Then Band.Grid.RefreshColumns()
			End Set
		End Property

		''' <summary>The header text: the caption if set, else the data column's caption.</summary>
		Friend ReadOnly Property CaptionText As String
			Get
				If m_hdrHeader.CaptionSet <> "" Then Return m_hdrHeader.CaptionSet
				If DataColumn IsNot Nothing Then Return DataColumn.Caption
				Return m_strKey
			End Get
		End Property
	End Class

	''' <summary>A column's header: caption and position.</summary>
	Public Class ColumnHeader
		Private ReadOnly m_colColumn As UltraGridColumn
		Friend CaptionSet As String = ""

		Friend Sub New(ByVal colColumn As UltraGridColumn)
			m_colColumn = colColumn
		End Sub

		Public Property Caption As String
			Get
				Return m_colColumn.CaptionText
			End Get
			Set(ByVal value As String)
				CaptionSet = If(value, "")
				If m_colColumn.GridColumn IsNot Nothing Then m_colColumn.GridColumn.HeaderText = m_colColumn.CaptionText
			End Set
		End Property

		Public Property VisiblePosition As Integer
	End Class

End Namespace
