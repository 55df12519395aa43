' Stands in for Infragistics.Win.ValueList: a list of (stored value, shown text) pairs that a grid
' column uses as its drop-down; the grid shows the text and stores the value.

Namespace Infragistics.Win

	''' <summary>
	''' Pairs of data value and display text for a drop-down grid column.
	''' </summary>
	Public Class ValueList
		Private ReadOnly m_colItems As New ValueListItemsCollection()

		Public ReadOnly Property ValueListItems As ValueListItemsCollection
			Get
				Return m_colItems
			End Get
		End Property
	End Class

	''' <summary>One entry of a ValueList.</summary>
	Public Class ValueListItem
		Private ReadOnly m_objDataValue As Object
		Private ReadOnly m_strDisplayText As String

		Public Sub New(ByVal objDataValue As Object, ByVal strDisplayText As String)
			m_objDataValue = objDataValue
			m_strDisplayText = strDisplayText
		End Sub

		Public ReadOnly Property DataValue As Object
			Get
				Return m_objDataValue
			End Get
		End Property

		Public ReadOnly Property DisplayText As String
			Get
				Return m_strDisplayText
			End Get
		End Property
	End Class

	''' <summary>The items of a ValueList, in the order added.</summary>
	Public Class ValueListItemsCollection
		Inherits System.Collections.ObjectModel.Collection(Of ValueListItem)

		Public Overloads Function Add(ByVal objDataValue As Object, ByVal strDisplayText As String) As ValueListItem
			Dim vliItem As New ValueListItem(objDataValue, strDisplayText)
			Add(vliItem)
			Return vliItem
		End Function
	End Class

End Namespace
