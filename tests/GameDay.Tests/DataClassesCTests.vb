''' <summary>
''' Data classes on the SQL Server stand-in, for rules no screen test reaches: the database time the
''' time-on-ground rows carry and stamp, and which game day's time-on-ground and rotation rows the
''' setup, rotation and bench screens read, delete and bench.
''' </summary>
Public Class DataClassesCTests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixture As SqlServerFixture)
	End Sub

	Private Shared Function InsertTimeOnGround(ByVal guidClubID As Guid, ByVal guidPlayerID As Guid, ByVal guidGameDayID As Guid, ByVal dteStamp As DateTime) As Guid
		Return clsDbtTimeOnGround.Insert(guidClubID, guidPlayerID, guidGameDayID, dteStamp, dteStamp, 60000L, 0L, 60000L, 0L, 45000L, Nothing, Nothing, 2, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0L, 0L, False, 0, 0, 0, 0, False)
	End Function

	''' <summary>The bench tile runs the stored times forward from the update stamp to this time.</summary>
	<Fact>
	Public Sub TimeOnGround_GetEntryCarriesTheDatabaseTime()
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, Guid.NewGuid, Guid.NewGuid, Now.AddHours(-1))

		Assert.InRange(CDate(clsDbtTimeOnGround.GetEntry(guidID)("TimeOnGroundCurrentTimestamp")), Now.AddMinutes(-1), Now.AddMinutes(1))
	End Sub

	<Fact>
	Public Sub TimeOnGround_GetEntryByPlayerPicksThatGameDay()
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidGameDayID As Guid = Guid.NewGuid
		InsertTimeOnGround(Guid.NewGuid, guidPlayerID, Guid.NewGuid, Now)
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, guidPlayerID, guidGameDayID, Now)

		Assert.Equal(guidID, CType(clsDbtTimeOnGround.GetEntryByPlayer(guidGameDayID, guidPlayerID)("TimeOnGroundID"), Guid))
	End Sub

	''' <summary>The server splits the second of a bench switch at the bench stamp.</summary>
	<Fact>
	Public Sub TimeOnGround_UpdateWithTimestampStampsOnlyTheNamedColumn()
		Dim dteOld As DateTime = Now.AddDays(-1)
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, Guid.NewGuid, Guid.NewGuid, dteOld)

		clsDbtTimeOnGround.UpdateWithTimestamp(guidID, "TimeOnGroundBenchUpdateTimestamp", New SqlParameter("@TimeOnGroundCurrentlyOnBench", True))

		Dim drEntry As DataRow = clsDbtTimeOnGround.GetEntry(guidID)
		Assert.InRange(CDate(drEntry("TimeOnGroundBenchUpdateTimestamp")), Now.AddMinutes(-1), Now.AddMinutes(1))
		Assert.Equal(dteOld, CDate(drEntry("TimeOnGroundClockUpdateTimestamp")), TimeSpan.FromSeconds(1))
	End Sub

	<Fact>
	Public Sub TimeOnGround_DeleteEntryKeepsThePlayersOtherGameDays()
		Dim guidClubID As Guid = Guid.NewGuid
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidDroppedID As Guid = InsertTimeOnGround(guidClubID, guidPlayerID, guidGameDayID, Now)
		Dim guidKeptID As Guid = InsertTimeOnGround(guidClubID, guidPlayerID, Guid.NewGuid, Now)

		clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(guidGameDayID, guidClubID, guidPlayerID)

		Assert.Null(clsDbtTimeOnGround.GetEntry(guidDroppedID))
		Assert.NotNull(clsDbtTimeOnGround.GetEntry(guidKeptID))
	End Sub

	''' <summary>Clear Game reads the game day's rows in every quarter and deletes them one by one.</summary>
	<Fact>
	Public Sub RotationSetup_GetActivePlayersOfTheDayThenDeleteOne()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidQ1ID As Guid = clsDbpRotationSetup.Insert(guidGameDayID, 1, Guid.NewGuid, 2, 3, Nothing, False)
		Dim guidQ2ID As Guid = clsDbpRotationSetup.Insert(guidGameDayID, 2, Guid.NewGuid, 0, 1, "Note", True)
		clsDbpRotationSetup.Insert(Guid.NewGuid, 1, Guid.NewGuid, 0, 0, Nothing, False)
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
	Public Sub RotationSetup_SetPlayerBenchChangesOnlyThatPlayerOnThatDay()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidOtherDayID As Guid = Guid.NewGuid
		Dim guidPlayerID As Guid = Guid.NewGuid
		clsDbpRotationSetup.Insert(guidGameDayID, 2, guidPlayerID, 4, 5, Nothing, True)
		clsDbpRotationSetup.Insert(guidGameDayID, 2, Guid.NewGuid, 0, 5, Nothing, True)
		clsDbpRotationSetup.Insert(guidOtherDayID, 2, guidPlayerID, 4, 5, Nothing, True)

		clsDbpRotationSetup.SetPlayerBenchByPlayerIDGameDayID(guidPlayerID, guidGameDayID, False)

		Dim fnBench As Func(Of Guid, Boolean()) = Function(guidDay) clsDbpRotationSetup.GetActivePlayers(guidDay).Rows.Cast(Of DataRow)().OrderBy(Function(dr) CInt(dr("RotationSetupRow"))).Select(Function(dr) CBool(dr("RotationPlayerBench"))).ToArray()
		Assert.Equal({True, False}, fnBench(guidGameDayID))
		Assert.Equal({True}, fnBench(guidOtherDayID))
	End Sub

End Class
