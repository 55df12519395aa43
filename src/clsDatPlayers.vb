''' <summary>
''' Names of the pPlayers table and its columns, as clsDbpPlayers builds its SQL from them.
''' </summary>
Friend NotInheritable Class clsDatPlayers

	''' <summary>
	''' Each value must match the database name character for character; a misspelling shows up only
	''' when the SQL runs, since the compiler cannot check it.
	''' </summary>
	Friend Const strTableName As String = "pPlayers"

	Friend Const strColNamPlayerID As String = "PlayerID"
	Friend Const strColNamPlayerFullName As String = "PlayerFullName"
	Friend Const strColNamPlayerAbbrName As String = "PlayerAbbrName"
	Friend Const strColNamClubID As String = "ClubID"
	Friend Const strColNamPlayerGuernseyNum As String = "PlayerGuernseyNum"
	Friend Const strColNamPlayerActive As String = "PlayerActive"
	Friend Const strColNamPlayerNote As String = "PlayerNote"
	Friend Const strColNamPlayerColour As String = "PlayerColour"
	Friend Const strColNamPlayerIsInjured As String = "PlayerIsInjured"
	''' <summary>
	''' The ground pair is Yellow and Red while the bench pair is Yellow and Green; the names are
	''' not parallel, so copying one pair's constant to build the other gives the wrong column.
	''' </summary>
	Friend Const strColNamPlayerGroundThresholdYellow As String = "PlayerGroundThresholdYellow"
	Friend Const strColNamPlayerGroundThresholdRed As String = "PlayerGroundThresholdRed"
	Friend Const strColNamPlayerBenchThresholdYellow As String = "PlayerBenchThresholdYellow"
	Friend Const strColNamPlayerBenchThresholdGreen As String = "PlayerBenchThresholdGreen"
	Friend Const strColNamPlayerPosition As String = "PlayerPosition"
	Friend Const strColNamPlayerProfile As String = "PlayerProfile"
	Friend Const strColNamPlayerTag As String = "PlayerTag"
	Friend Const strColNamPlayerDeleted As String = "PlayerDeleted"

End Class
