' Stands in for Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup, UltraExplorerBarItem,
' their collections and the group/item settings objects: groups of keyed items (Key, Text, Tag)
' that the explorer bar lists.

Namespace Infragistics.Win.UltraWinExplorerBar

	''' <summary>
	''' One entry of a group.
	''' </summary>
	Public Class UltraExplorerBarItem
		''' <summary>
		''' The Key is set only through the constructor in this stub, unlike Infragistics, where an
		''' item's Key can also be assigned afterwards.
		''' </summary>
		Private ReadOnly m_strKey As String
		Private m_strText As String = ""
		Friend Group As UltraExplorerBarGroup

		Public Sub New()
			Me.New("")
		End Sub

		Public Sub New(ByVal strKey As String)
			m_strKey = strKey
		End Sub

		Public ReadOnly Property Key As String
			Get
				Return m_strKey
			End Get
		End Property

		Public Property Text As String
			Get
				Return m_strText
			End Get
			Set(ByVal value As String)
				m_strText = value
				If Group IsNot Nothing Then Group.Changed()
			End Set
		End Property

		Public Property Tag As Object
	End Class

	''' <summary>
	''' A titled group of items.
	''' </summary>
	Public Class UltraExplorerBarGroup
		Private ReadOnly m_colItems As UltraExplorerBarItemsCollection
		Private ReadOnly m_setSettings As New GroupSettings()
		Private m_strText As String = ""
		Friend Bar As UltraExplorerBar

		Public Sub New()
			m_colItems = New UltraExplorerBarItemsCollection(Me)
		End Sub

		Public Property Key As String = ""

		Public Property Text As String
			Get
				Return m_strText
			End Get
			Set(ByVal value As String)
				m_strText = value
				Changed()
			End Set
		End Property

		Public ReadOnly Property Items As UltraExplorerBarItemsCollection
			Get
				Return m_colItems
			End Get
		End Property

		''' <summary>
		''' These Settings can be read and set, but this stub's bar never draws with a group's own
		''' Settings (style, header button style or appearances), unlike Infragistics, which applies
		''' them to that group.
		''' </summary>
		Public ReadOnly Property Settings As GroupSettings
			Get
				Return m_setSettings
			End Get
		End Property

		Friend Sub Changed()
			If Bar IsNot Nothing Then Bar.ItemsChanged()
		End Sub
	End Class

	''' <summary>
	''' The items of a group, by position or key.
	''' </summary>
	Public Class UltraExplorerBarItemsCollection
		Implements IEnumerable(Of UltraExplorerBarItem)

		Private ReadOnly m_grpGroup As UltraExplorerBarGroup
		Private ReadOnly m_lstItems As New List(Of UltraExplorerBarItem)

		Friend Sub New(ByVal grpGroup As UltraExplorerBarGroup)
			m_grpGroup = grpGroup
		End Sub

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As UltraExplorerBarItem
			Get
				Return m_lstItems(intIndex)
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal strKey As String) As UltraExplorerBarItem
			Get
				Dim itmItem As UltraExplorerBarItem = m_lstItems.FirstOrDefault(Function(i) i.Key = strKey)
				If itmItem Is Nothing Then Throw New ArgumentException("Key not found: " & strKey, "strKey")
				Return itmItem
			End Get
		End Property

		Public ReadOnly Property Count As Integer
			Get
				Return m_lstItems.Count
			End Get
		End Property

		''' <summary>
		''' Add here accepts an item whose non-empty Key is already in the collection, unlike
		''' Infragistics, which throws on a duplicate key; the string indexer then returns only the
		''' first item with that key.
		''' </summary>
		Public Function Add(ByVal itmItem As UltraExplorerBarItem) As UltraExplorerBarItem
			itmItem.Group = m_grpGroup
			m_lstItems.Add(itmItem)
			m_grpGroup.Changed()
			Return itmItem
		End Function

		Public Sub AddRange(ByVal arrItems() As UltraExplorerBarItem)
			For Each itmItem As UltraExplorerBarItem In arrItems
				Add(itmItem)
			Next
		End Sub

		Public Sub Clear()
			For Each itmItem As UltraExplorerBarItem In m_lstItems
				itmItem.Group = Nothing
			Next
			m_lstItems.Clear()
			m_grpGroup.Changed()
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of UltraExplorerBarItem) Implements IEnumerable(Of UltraExplorerBarItem).GetEnumerator
			Return m_lstItems.GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return GetEnumerator()
		End Function
	End Class

	''' <summary>
	''' The groups of an explorer bar.
	''' </summary>
	Public Class UltraExplorerBarGroupsCollection
		Implements IEnumerable(Of UltraExplorerBarGroup)

		Private ReadOnly m_ebBar As UltraExplorerBar
		Private ReadOnly m_lstGroups As New List(Of UltraExplorerBarGroup)

		Friend Sub New(ByVal ebBar As UltraExplorerBar)
			m_ebBar = ebBar
		End Sub

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As UltraExplorerBarGroup
			Get
				Return m_lstGroups(intIndex)
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal strKey As String) As UltraExplorerBarGroup
			Get
				Return m_lstGroups.First(Function(g) g.Key = strKey)
			End Get
		End Property

		Public ReadOnly Property Count As Integer
			Get
				Return m_lstGroups.Count
			End Get
		End Property

		Public Sub AddRange(ByVal arrGroups() As UltraExplorerBarGroup)
			For Each grpGroup As UltraExplorerBarGroup In arrGroups
				grpGroup.Bar = m_ebBar
				m_lstGroups.Add(grpGroup)
			Next
			m_ebBar.ItemsChanged()
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of UltraExplorerBarGroup) Implements IEnumerable(Of UltraExplorerBarGroup).GetEnumerator
			Return m_lstGroups.GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return GetEnumerator()
		End Function
	End Class

	''' <summary>Normal and active look of items or group headers.</summary>
	Public Class AppearancesLarge
		Public Property Appearance As New Infragistics.Win.Appearance()
		Public Property ActiveAppearance As New Infragistics.Win.Appearance()
	End Class

	''' <summary>Look settings of a group (or of all groups, as the bar's GroupSettings).</summary>
	Public Class GroupSettings
		Private ReadOnly m_aplAppearancesLarge As New AppearancesLarge()

		Public ReadOnly Property AppearancesLarge As AppearancesLarge
			Get
				Return m_aplAppearancesLarge
			End Get
		End Property

		Public Property HeaderButtonStyle As Infragistics.Win.UIElementButtonStyle
		Public Property Style As GroupStyle
	End Class

	''' <summary>Look settings of all items.</summary>
	Public Class ItemSettings
		Private ReadOnly m_aplAppearancesLarge As New AppearancesLarge()

		Public ReadOnly Property AppearancesLarge As AppearancesLarge
			Get
				Return m_aplAppearancesLarge
			End Get
		End Property
	End Class

End Namespace
