''' <summary>
''' Data classes on the SQL Server stand-in: the time-on-ground rows the bench and rotation screens
''' read with the database time, the rotation setup rows of the setup and rotation screens, and the
''' player reads built from clsDatPlayers.
''' </summary>
Public Class DataClassesCTests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixture As SqlServerFixture)
	End Sub

	Private Shared Function InsertTimeOnGround(ByVal guidClubID As Guid, ByVal guidPlayerID As Guid, ByVal guidGameDayID As Guid, ByVal dteStamp As DateTime) As Guid
		Return clsDbtTimeOnGround.Insert(guidClubID, guidPlayerID, guidGameDayID, dteStamp, dteStamp, 60000L, 0L, 60000L, 0L, 45000L, Nothing, Nothing, 2, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0L, 0L, False, 0, 0, 0, 0, False)
	End Function

	<Fact>
	Public Sub TimeOnGround_GetEntryCarriesRowAndDatabaseTime()
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, guidPlayerID, Guid.NewGuid, Now.AddHours(-1))

		Dim drEntry As DataRow = clsDbtTimeOnGround.GetEntry(guidID)
		Assert.Equal(guidPlayerID, CType(drEntry("PlayerID"), Guid))
		Assert.Equal(60000L, CLng(drEntry("TimeOnGroundGameTimeOnField")))
		Assert.InRange(CDate(drEntry("TimeOnGroundCurrentTimestamp")), Now.AddMinutes(-1), Now.AddMinutes(1))
		Assert.Null(clsDbtTimeOnGround.GetEntry(Guid.NewGuid))
	End Sub

	<Fact>
	Public Sub TimeOnGround_GetEntryByPlayerPicksThatGameDay()
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidGameDayID As Guid = Guid.NewGuid
		InsertTimeOnGround(Guid.NewGuid, guidPlayerID, Guid.NewGuid, Now)
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, guidPlayerID, guidGameDayID, Now)

		Dim drEntry As DataRow = clsDbtTimeOnGround.GetEntryByPlayer(guidGameDayID, guidPlayerID)
		Assert.Equal(guidID, CType(drEntry("TimeOnGroundID"), Guid))
		Assert.IsType(Of DateTime)(drEntry("TimeOnGroundCurrentTimestamp"))
	End Sub

	<Fact>
	Public Sub TimeOnGround_UpdateWithTimestampStampsColumnAndSetsValues()
		Dim dteOld As DateTime = Now.AddDays(-1)
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, Guid.NewGuid, Guid.NewGuid, dteOld)

		clsDbtTimeOnGround.UpdateWithTimestamp(guidID, "TimeOnGroundBenchUpdateTimestamp", New SqlParameter("@TimeOnGroundCurrentlyOnBench", True), New SqlParameter("@TimeOnGroundLastTimeOnBench", 150000L))

		Dim drEntry As DataRow = clsDbtTimeOnGround.GetEntry(guidID)
		Assert.True(CBool(drEntry("TimeOnGroundCurrentlyOnBench")))
		Assert.Equal(150000L, CLng(drEntry("TimeOnGroundLastTimeOnBench")))
		Assert.InRange(CDate(drEntry("TimeOnGroundBenchUpdateTimestamp")), Now.AddMinutes(-1), Now.AddMinutes(1))
		Assert.Equal(dteOld, CDate(drEntry("TimeOnGroundClockUpdateTimestamp")), TimeSpan.FromSeconds(1))
	End Sub

	<Fact>
	Public Sub TimeOnGround_DeleteEntryKeepsOtherClubAndTypedTableReadsNullables()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidClubID As Guid = Guid.NewGuid
		InsertTimeOnGround(guidClubID, guidPlayerID, guidGameDayID, Now)
		Dim guidKeptID As Guid = InsertTimeOnGround(Guid.NewGuid, guidPlayerID, guidGameDayID, Now)

		clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(guidGameDayID, guidClubID, guidPlayerID)

		Using dttTimeOnGround As clsDbtTimeOnGround.clsDttTimeOnGround = clsDbtTimeOnGround.GetDataTable(New SqlParameter("@GameDayID", guidGameDayID))
			Assert.Equal(1, dttTimeOnGround.Count)
			Dim drtEntry As clsDbtTimeOnGround.clsDrtTimeOnGround = dttTimeOnGround(0)
			Assert.Equal(guidKeptID, drtEntry.TimeOnGroundID)
			Assert.Equal(45000L, drtEntry.TimeOnGroundQuarter1TimeOnField)
			Assert.Equal(2, drtEntry.TimeOnGroundQuarter1Interchange)
			Assert.True(drtEntry.IsTimeOnGroundQuarter1TimeOnBenchNull())
			Assert.True(drtEntry.IsTimeOnGroundQuarter4InterchangeNull())
		End Using
	End Sub

	<Fact>
	Public Sub RotationSetup_GetActivePlayersByDayAndQuarterThenDelete()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidQ1ID As Guid = clsDbpRotationSetup.Insert(guidGameDayID, 1, Guid.NewGuid, 2, 3, Nothing, False)
		Dim guidQ2ID As Guid = clsDbpRotationSetup.Insert(guidGameDayID, 2, Guid.NewGuid, 0, 1, "Note", True)
		clsDbpRotationSetup.Insert(Guid.NewGuid, 1, Guid.NewGuid, 0, 0, Nothing, False)

		Using dtQuarter As DataTable = clsDbpRotationSetup.GetActivePlayers(guidGameDayID, 1)
			Assert.Equal(guidQ1ID, CType(dtQuarter.Rows.Cast(Of DataRow)().Single()("RotationSetupID"), Guid))
		End Using
		Assert.Equal(2, clsDbpRotationSetup.GetActivePlayers(guidGameDayID).Rows.Count)

		clsDbpRotationSetup.Delete(guidQ1ID)

		Assert.Equal(guidQ2ID, CType(clsDbpRotationSetup.GetActivePlayers(guidGameDayID).Rows.Cast(Of DataRow)().Single()("RotationSetupID"), Guid))
	End Sub

	<Fact>
	Public Sub RotationSetup_DeleteByGameDayPlayerIDRemovesAllQuartersOfThatDayOnly()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidPlayerID As Guid = Guid.NewGuid
		clsDbpRotationSetup.Insert(guidGameDayID, 1, guidPlayerID, 0, 0, Nothing, False)
		clsDbpRotationSetup.Insert(guidGameDayID, 3, guidPlayerID, 1, 0, Nothing, False)
		Dim guidKeptID As Guid = clsDbpRotationSetup.Insert(guidGameDayID, 1, Guid.NewGuid, 1, 0, Nothing, False)
		Dim guidOtherDayID As Guid = Guid.NewGuid
		clsDbpRotationSetup.Insert(guidOtherDayID, 1, guidPlayerID, 0, 0, Nothing, False)

		clsDbpRotationSetup.DeleteByGameDayPlayerID(guidGameDayID, guidPlayerID)

		Assert.Equal(guidKeptID, CType(clsDbpRotationSetup.GetActivePlayers(guidGameDayID).Rows.Cast(Of DataRow)().Single()("RotationSetupID"), Guid))
		Assert.Equal(1, clsDbpRotationSetup.GetActivePlayers(guidOtherDayID).Rows.Count)
	End Sub

	<Fact>
	Public Sub RotationSetup_SetPlayerBenchAndTypedRowsReadBack()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidID As Guid = clsDbpRotationSetup.Insert(guidGameDayID, 2, guidPlayerID, 4, 5, Nothing, True)
		Dim guidOtherID As Guid = clsDbpRotationSetup.Insert(guidGameDayID, 2, Guid.NewGuid, 0, 5, "Keep", True)

		clsDbpRotationSetup.SetPlayerBenchByPlayerIDGameDayID(guidPlayerID, guidGameDayID, False)

		Using dtpRotation As clsDbpRotationSetup.clsDtpRotationSetup = clsDbpRotationSetup.GetDataTable(New SqlParameter("@GameDayID", guidGameDayID))
			Dim drpPlayer As clsDbpRotationSetup.clsDrpRotationSetup = (From dr As clsDbpRotationSetup.clsDrpRotationSetup In dtpRotation.Rows Where dr.RotationSetupID = guidID).Single()
			Dim drpOther As clsDbpRotationSetup.clsDrpRotationSetup = (From dr As clsDbpRotationSetup.clsDrpRotationSetup In dtpRotation.Rows Where dr.RotationSetupID = guidOtherID).Single()
			Assert.False(drpPlayer.RotationPlayerBench)
			Assert.Equal(4, drpPlayer.RotationSetupRow)
			Assert.Equal(5, drpPlayer.RotationSetupColumn)
			Assert.True(drpPlayer.IsRotationNoteNull())
			Assert.True(drpOther.RotationPlayerBench)
			Assert.Equal("Keep", drpOther.RotationNote)
		End Using
	End Sub

	<Fact>
	Public Sub Players_ReadThroughColumnConstantsOnCallersConnection()
		Dim guidPlayerID As Guid = clsDbpPlayers.Insert("Full Name", "F. Name", Guid.NewGuid, 23, True, "", Nothing, False, 60, 90, 30, 60, "Forward", Nothing, Nothing, False)

		Using scConnection As New SqlConnection(g_strConnectionString)
			scConnection.Open()
			Using dtpPlayers As clsDbpPlayers.clsDtpPlayers = clsDbpPlayers.GetDataTable(scConnection, guidPlayerID)
				Dim drpPlayer As clsDbpPlayers.clsDrpPlayers = DirectCast(dtpPlayers.Rows.Cast(Of DataRow)().Single(), clsDbpPlayers.clsDrpPlayers)
				Assert.Equal("F. Name", drpPlayer.PlayerAbbrName)
				Assert.Equal(23, drpPlayer.PlayerGuernseyNum)
				Assert.True(drpPlayer.IsPlayerColourNull())
			End Using
		End Using
	End Sub

End Class
