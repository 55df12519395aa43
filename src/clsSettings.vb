' Holds the user settings as public fields and persists them as XML with XmlSerializer, either in
' settings.xml under the local application data folder or at a given path. Saving rewrites the
' whole file. Loading falls back to a new default instance when the file is absent or unreadable.
' Errors in either direction are swallowed rather than passed to the caller. A time span and the
' matchup colour groups are stored through numeric proxy members, as whole seconds and ARGB
' integers.
Imports System.IO
Imports System.Xml.Serialization

<Serializable()> _
<XmlRoot("Settings")> _
Public Class clsSettings
	Public ApplicationConfigured As Boolean

	'App Mode
	Public ConnectionString As String
	Public TimeclockPort As String = "Disabled"
	Public MatchupPort As String = "Disabled"
	Public RfidReaderPort As String = "Disabled"

	'App Specific
	Public ApplicationMode As ApplicationModeEnum
	Public ClientFullScreen As Boolean

	'Timeclock
	<XmlIgnore()> Public QuarterTime As TimeSpan
	''' <summary>
	''' QuarterTime is left out of the XML and stored through this whole-second proxy; Int
	''' truncates, so 90.7 seconds is saved as 90 and reloads as 1:30.
	''' </summary>
	Public Property QuarterTimeSeconds() As Long
		Get
			Return Int(QuarterTime.TotalSeconds)
		End Get
		Set(ByVal lngValue As Long)
			QuarterTime = TimeSpan.FromSeconds(lngValue)
		End Set
	End Property

	'Matchup Colors
	Public MatchupColorsOppoBench As New MatchupColors(Color.Yellow, Color.Black, Color.Black, Color.White)
	''' <summary>
	''' The six colour groups start with defaults that a loaded file replaces; the Oppo groups
	''' differ from the Home groups only in their background colour.
	''' </summary>
	Public MatchupColorsOppoField As New MatchupColors(Color.Yellow, Color.Black, Color.Black, Color.White)
	Public MatchupColorsOppoSub As New MatchupColors(Color.Yellow, Color.Black, Color.Black, Color.White)
	Public MatchupColorsHomeBench As New MatchupColors(Color.White, Color.Black, Color.Black, Color.White)
	Public MatchupColorsHomeField As New MatchupColors(Color.White, Color.Black, Color.Black, Color.White)
	Public MatchupColorsHomeSub As New MatchupColors(Color.White, Color.Black, Color.Black, Color.White)
	Public MatchupBorderWidth As Integer

	Public MatchupFontFamily As String = "Microsoft Sans Serif"
	Public MatchupFontSize As Single = 8.25
	Public MatchupFontStyle As FontStyle

	Public RotationBenchColors As Boolean
	Public RotationNoteFontFamily As String = "Microsoft Sans Serif"
	Public RotationNoteFontSize As Single = 8.25
	Public RotationNoteFontStyle As FontStyle

	''' <summary>
	''' FileMode.Create truncates any existing file and every exception is swallowed, so a failed
	''' save is silent and the file may hold only part of the XML.
	''' </summary>
	Public Sub SaveSettings()
		Try
			Dim fi As New IO.FileInfo(SettingsFile)
			If Not fi.Directory.Exists Then
				fi.Directory.Create()
			End If

			Using fs As New FileStream(fi.FullName, FileMode.Create)
				Dim xs As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
				xs.Serialize(fs, Me)
				fs.Flush()
				fs.Close()
			End Using
		Catch
		End Try
	End Sub

	''' <summary>
	''' The four overloads differ only in what is written and where: instance versions write Me,
	''' shared versions write the passed object, and the path versions replace SettingsFile.
	''' </summary>
	Public Shared Sub SaveSettings(ByVal objSettings As clsSettings)
		Try
			Dim fi As New IO.FileInfo(SettingsFile)
			If Not fi.Directory.Exists Then
				fi.Directory.Create()
			End If

			Using fs As New FileStream(fi.FullName, FileMode.Create)
				Dim xs As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
				xs.Serialize(fs, objSettings)
				fs.Flush()
				fs.Close()
			End Using
		Catch
		End Try
	End Sub

	Public Sub SaveSettings(ByVal strPath As String)
		Try
			Dim fi As New IO.FileInfo(strPath)
			If Not fi.Directory.Exists Then
				fi.Directory.Create()
			End If

			Using fs As New FileStream(fi.FullName, FileMode.Create)
				Dim xs As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
				xs.Serialize(fs, Me)
				fs.Flush()
				fs.Close()
			End Using
		Catch
		End Try
	End Sub

	Public Shared Sub SaveSettings(ByVal objSettings As clsSettings, ByVal strPath As String)
		Try
			Dim fi As New IO.FileInfo(strPath)
			If Not fi.Directory.Exists Then
				fi.Directory.Create()
			End If

			Using fs As New FileStream(fi.FullName, FileMode.Create)
				Dim xs As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
				xs.Serialize(fs, objSettings)
				fs.Flush()
				fs.Close()
			End Using
		Catch
		End Try
	End Sub

	''' <summary>
	''' The folder is created even when only reading. A missing file or any IO or deserialization
	''' error yields a fresh instance with field defaults, including ApplicationConfigured set to
	''' False.
	''' </summary>
	Public Shared Function LoadSettings() As clsSettings
		Try
			Dim fi As New IO.FileInfo(SettingsFile)
			If Not fi.Directory.Exists Then
				fi.Directory.Create()
			End If
			If fi.Exists Then
				Using fs As New FileStream(fi.FullName, FileMode.Open)
					Dim xs As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
					LoadSettings = DirectCast(xs.Deserialize(fs), clsSettings)
					fs.Close()
				End Using
			Else
				LoadSettings = New clsSettings
			End If
		Catch ex As Exception
			LoadSettings = New clsSettings
		End Try
	End Function

	Public Shared Function LoadSettings(ByVal strPath As String) As clsSettings
		Try
			Dim fi As New IO.FileInfo(strPath)
			If Not fi.Directory.Exists Then
				fi.Directory.Create()
			End If
			If fi.Exists Then
				Using fs As New FileStream(fi.FullName, FileMode.Open)
					Dim xs As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
					LoadSettings = DirectCast(xs.Deserialize(fs), clsSettings)
					fs.Close()
				End Using
			Else
				LoadSettings = New clsSettings
			End If
		Catch
			LoadSettings = New clsSettings
		End Try
	End Function

	Public Shared ReadOnly Property SettingsFolder() As String
		Get
			Return IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Valtatia\Game Day")
		End Get
	End Property

	Public Shared ReadOnly Property SettingsFile() As String
		Get
			Return IO.Path.Combine(SettingsFolder, "settings.xml")
		End Get
	End Property


	''' <summary>
	''' XmlEnum stores each mode as its number, so the file holds 0 to 4 and renaming a member does
	''' not change what is read back.
	''' </summary>
	Public Enum ApplicationModeEnum
		<XmlEnum("0")> Client = 0
		<XmlEnum("1")> Server = 1
		<XmlEnum("2")> TimeOnGroundBench = 2
		<XmlEnum("3")> RotationsBench = 3
		<XmlEnum("4")> MatchUpsBench = 4
	End Enum
End Class
