' Stands in for Infragistics.Win.UltraWinGrid.UltraGridLayout, UltraGridOverride and the group-by
' box settings: the grid's DisplayLayout. Override's click, add, update, delete and header-click
' settings act on the grid; the look settings (appearances, borders, scrolling) are kept only.

Namespace Infragistics.Win.UltraWinGrid

	''' <summary>
	''' The grid's display layout: its band (Bands(0)), its rows and its behaviour settings.
	''' </summary>
	Public Class UltraGridLayout
		Private ReadOnly m_grdGrid As UltraGrid
		Private ReadOnly m_colBands As BandsCollection
		Private ReadOnly m_ovrOverride As UltraGridOverride
		Private ReadOnly m_gbbGroupByBox As New GroupByBox()

		Friend Sub New(ByVal grdGrid As UltraGrid)
			m_grdGrid = grdGrid
			m_colBands = New BandsCollection(grdGrid)
			m_ovrOverride = New UltraGridOverride(grdGrid)
		End Sub

		Public ReadOnly Property Bands As BandsCollection
			Get
				Return m_colBands
			End Get
		End Property

		''' <summary>Designer-serialised bands; adding one makes it the grid's band.</summary>
		Public ReadOnly Property BandsSerializer As BandsCollection
			Get
				Return m_colBands
			End Get
		End Property

		Public ReadOnly Property Rows As RowsCollection
			Get
				Return m_grdGrid.Rows
			End Get
		End Property

		Public ReadOnly Property Override As UltraGridOverride
			Get
				Return m_ovrOverride
			End Get
		End Property

		Public ReadOnly Property GroupByBox As GroupByBox
			Get
				Return m_gbbGroupByBox
			End Get
		End Property

		Public Property Appearance As Appearance
		Public Property BorderStyle As UIElementBorderStyle
		Public Property CaptionVisible As DefaultableBoolean
		Public Property MaxColScrollRegions As Integer
		Public Property MaxRowScrollRegions As Integer
		Public Property ScrollBounds As ScrollBounds
		Public Property ScrollStyle As ScrollStyle
		Public Property ViewStyle As ViewStyle
		Public Property ViewStyleBand As ViewStyleBand
	End Class

	''' <summary>
	''' The grid's one band; Bands(0) always exists, BandsSerializer.Add replaces it.
	''' </summary>
	Public Class BandsCollection
		Implements IEnumerable(Of UltraGridBand)

		Private ReadOnly m_grdGrid As UltraGrid
		Private m_bndBand As UltraGridBand

		Friend Sub New(ByVal grdGrid As UltraGrid)
			m_grdGrid = grdGrid
			m_bndBand = New UltraGridBand("Band 0", -1)
			m_bndBand.Grid = grdGrid
		End Sub

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As UltraGridBand
			Get
				If intIndex <> 0 Then Throw New ArgumentOutOfRangeException("intIndex")
				Return m_bndBand
			End Get
		End Property

		Public ReadOnly Property Count As Integer
			Get
				Return 1
			End Get
		End Property

		Public Sub Add(ByVal bndBand As UltraGridBand)
			bndBand.Grid = m_grdGrid
			m_bndBand = bndBand
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of UltraGridBand) Implements IEnumerable(Of UltraGridBand).GetEnumerator
			Return New List(Of UltraGridBand) From {m_bndBand}.GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return GetEnumerator()
		End Function
	End Class

	''' <summary>
	''' Behaviour and look settings for the grid's rows and cells.
	''' </summary>
	Public Class UltraGridOverride
		Private ReadOnly m_grdGrid As UltraGrid
		Private m_ccaCellClickAction As CellClickAction
		Private m_aanAllowAddNew As AllowAddNew
		Private m_dbAllowDelete As DefaultableBoolean
		Private m_dbAllowUpdate As DefaultableBoolean
		Private m_hcaHeaderClickAction As HeaderClickAction
		Private m_dbRowSelectors As DefaultableBoolean

		Friend Sub New(ByVal grdGrid As UltraGrid)
			m_grdGrid = grdGrid
		End Sub

		''' <summary>RowSelect selects whole rows (read-only); the edit actions edit cells.</summary>
		Public Property CellClickAction As CellClickAction
			Get
				Return m_ccaCellClickAction
			End Get
			Set(ByVal value As CellClickAction)
				m_ccaCellClickAction = value
				m_grdGrid.ApplyOverride()
			End Set
		End Property

		''' <summary>No stops Bands(0).AddNew.</summary>
		Public Property AllowAddNew As AllowAddNew
			Get
				Return m_aanAllowAddNew
			End Get
			Set(ByVal value As AllowAddNew)
				m_aanAllowAddNew = value
			End Set
		End Property

		''' <summary>False stops the user deleting rows.</summary>
		Public Property AllowDelete As DefaultableBoolean
			Get
				Return m_dbAllowDelete
			End Get
			Set(ByVal value As DefaultableBoolean)
				m_dbAllowDelete = value
				m_grdGrid.ApplyOverride()
			End Set
		End Property

		''' <summary>False makes the cells read-only.</summary>
		Public Property AllowUpdate As DefaultableBoolean
			Get
				Return m_dbAllowUpdate
			End Get
			Set(ByVal value As DefaultableBoolean)
				m_dbAllowUpdate = value
				m_grdGrid.ApplyOverride()
			End Set
		End Property

		''' <summary>SortSingle/SortMulti let a header click sort the rows.</summary>
		Public Property HeaderClickAction As HeaderClickAction
			Get
				Return m_hcaHeaderClickAction
			End Get
			Set(ByVal value As HeaderClickAction)
				m_hcaHeaderClickAction = value
				m_grdGrid.ApplyOverride()
			End Set
		End Property

		''' <summary>False hides the row selector column at the left.</summary>
		Public Property RowSelectors As DefaultableBoolean
			Get
				Return m_dbRowSelectors
			End Get
			Set(ByVal value As DefaultableBoolean)
				m_dbRowSelectors = value
				m_grdGrid.ApplyOverride()
			End Set
		End Property

		Public Property SelectTypeCol As SelectType
		Public Property ActiveCellAppearance As Appearance
		Public Property ActiveRowAppearance As Appearance
		Public Property CardAreaAppearance As Appearance
		Public Property CellAppearance As Appearance
		Public Property GroupByRowAppearance As Appearance
		Public Property HeaderAppearance As Appearance
		Public Property RowAppearance As Appearance
		Public Property TemplateAddRowAppearance As Appearance
		Public Property BorderStyleCell As UIElementBorderStyle
		Public Property BorderStyleRow As UIElementBorderStyle
		Public Property CellPadding As Integer
		Public Property HeaderStyle As HeaderStyle
	End Class

	''' <summary>Look settings of the group-by box (not shown by the stand-in).</summary>
	Public Class GroupByBox
		Public Property Appearance As Appearance
		Public Property BandLabelAppearance As Appearance
		Public Property PromptAppearance As Appearance
		Public Property BorderStyle As UIElementBorderStyle
		Public Property Hidden As Boolean
	End Class

End Namespace
