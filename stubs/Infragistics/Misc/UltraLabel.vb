' Stands in for Infragistics.Win.Misc.UltraLabel: a Windows Forms Label that also takes an
' Appearance (its vertical/horizontal text alignment is applied; colours are left to the Label).

Namespace Infragistics.Win.Misc

	''' <summary>
	''' A label showing its Text.
	''' </summary>
	Public Class UltraLabel
		Inherits Label

		Private m_appAppearance As New Infragistics.Win.Appearance()

		Public Property Appearance As Infragistics.Win.Appearance
			Get
				Return m_appAppearance
			End Get
			Set(ByVal value As Infragistics.Win.Appearance)
				m_appAppearance = value
				If value Is Nothing Then Return
				Dim strV As String = If(value.TextVAlignAsString = "", "Top", value.TextVAlignAsString)
				Dim strH As String = If(value.TextHAlignAsString = "", "Left", value.TextHAlignAsString)
				Dim alnAlign As ContentAlignment
				If [Enum].TryParse(strV & strH, True, alnAlign) Then TextAlign = alnAlign
			End Set
		End Property
	End Class

End Namespace
