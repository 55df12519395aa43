''' <summary>
''' Holds process-wide state shared across the program: the loaded Settings, the connection string,
''' and the timeclock, matchup and flash-phase objects. It also holds fixed sizes and the
''' serializable colour and state types used by the settings and forms. Settings is empty until Main
''' loads it. modMain fills the two interface globals in LoadInterfaces and clears them in
''' DestroyInterfaces.
''' </summary>
Public Module modGlobals
	Public Settings As clsSettings

	Public Const NUM_MATCHUP_POSITIONS As Integer = 208
	Public Const MATCHUP_WIDTH As Integer = 12
	Public Const MATCHUP_HEIGHT As Integer = 18

	Public Const DEFAULT_HOME_TEAM As String = "Riverside Falcons"
	Public Const MATCHUP_REPORTING_TIMEOUT As Integer = 5000
	Public Const MATCHUP_MODULE_TIMEOUT_COUNT As Integer = 22


	<Serializable()> _
	Public Class MatchupColors
		''' <summary>
		''' The Color fields are skipped by the serializer and written through the Ser properties as
		''' ARGB integers, so white becomes -1 and black becomes -16777216.
		''' </summary>
		<Xml.Serialization.XmlIgnore()> Public Background As Color
		<Xml.Serialization.XmlIgnore()> Public Text As Color
		<Xml.Serialization.XmlIgnore()> Public Border As Color
		<Xml.Serialization.XmlIgnore()> Public TextOutline As Color

		<Xml.Serialization.XmlElement("Background")> _
		Public Property SerBackground() As Integer
			Get
				Return Background.ToArgb
			End Get
			Set(ByVal value As Integer)
				' FromArgb yields an unnamed colour, so a reloaded Color.White has the same ARGB
				' value but does not compare equal to Color.White.
				Background = Color.FromArgb(value)
			End Set
		End Property

		<Xml.Serialization.XmlElement("Text")> _
		Public Property SerText() As Integer
			Get
				Return Text.ToArgb
			End Get
			Set(ByVal value As Integer)
				Text = Color.FromArgb(value)
			End Set
		End Property

		<Xml.Serialization.XmlElement("Border")> _
		Public Property SerBorder() As Integer
			Get
				Return Border.ToArgb
			End Get
			Set(ByVal value As Integer)
				Border = Color.FromArgb(value)
			End Set
		End Property

		<Xml.Serialization.XmlElement("TextOutline")> _
		Public Property SerTextOutline() As Integer
			Get
				Return TextOutline.ToArgb
			End Get
			Set(ByVal value As Integer)
				TextOutline = Color.FromArgb(value)
			End Set
		End Property

		''' <summary>
		''' XmlSerializer needs this parameterless constructor to rebuild instances, after which the
		''' Ser setters fill in the colours.
		''' </summary>
		Public Sub New()

		End Sub

		Public Sub New(ByVal Background As Color, ByVal Text As Color, ByVal Border As Color, ByVal TextOutline As Color)
			Me.Background = Background
			Me.Text = Text
			Me.Border = Border
			Me.TextOutline = TextOutline
		End Sub
	End Class


	Public Enum PlayerHealthState
		Green
		Yellow
		Red
	End Enum

	Public Enum GameState
		Idle
		Running
		Timeout
		EndQuarter
	End Enum

	Public g_strConnectionString As String
	Public g_tiTimeclock As clsTimeclockInterface
	Public g_mbiMatchup As clsMatchupBoardInterface
	Public g_fpdFlashPhase As New clsFlashPhaseDispatcher

End Module
