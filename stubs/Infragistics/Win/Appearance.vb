' Stands in for Infragistics.Win.Appearance and the shared Infragistics.Win enumerations: a bag of
' look settings (colours, gradient, image, text alignment) that the controls here accept. Only the
' image and colours are read by the stand-in's own painting; the rest is kept and does nothing.

Namespace Infragistics.Win

	''' <summary>
	''' Look settings assigned to grid parts, explorer-bar items and labels.
	''' </summary>
	Public Class Appearance
		Public Property BackColor As Color = Color.Empty
		Public Property BackColor2 As Color = Color.Empty
		Public Property BackGradientStyle As GradientStyle
		Public Property BackGradientAlignment As GradientAlignment
		Public Property BorderColor As Color = Color.Empty
		Public Property ForeColor As Color = Color.Empty
		Public Property ForeColorDisabled As Color = Color.Empty
		''' <summary>An Image (other values are kept and not drawn).</summary>
		Public Property Image As Object
		Public Property TextHAlignAsString As String = ""
		Public Property TextVAlignAsString As String = ""
		Public Property TextTrimming As TextTrimming
	End Class

	''' <summary>True/False with a third state meaning "use the control's default".</summary>
	Public Enum DefaultableBoolean
		[Default] = 0
		[True] = 1
		[False] = 2
	End Enum

	Public Enum GradientAlignment
		[Default] = 0
		Element = 1
		Client = 2
		Form = 3
	End Enum

	Public Enum GradientStyle
		[Default] = 0
		None = 1
		Vertical = 2
		Horizontal = 3
	End Enum

	Public Enum HeaderStyle
		[Default] = 0
		Standard = 1
		WindowsXPCommand = 2
	End Enum

	Public Enum TextTrimming
		[Default] = 0
		None = 1
		EllipsisCharacter = 2
	End Enum

	Public Enum UIElementBorderStyle
		[Default] = 0
		None = 1
		Solid = 2
		Dotted = 3
		Rounded4 = 4
	End Enum

	Public Enum UIElementButtonStyle
		[Default] = 0
		Flat = 1
		Button3D = 2
	End Enum

	''' <summary>Arguments of a control's PropertyChanged event.</summary>
	Public Class PropertyChangedEventArgs
		Inherits EventArgs
	End Class

End Namespace
