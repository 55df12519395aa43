''' <summary>
''' Data classes on the SQL Server stand-in, for rules no screen test reaches: the time since the
''' server wrote the clock, which a client runs a running clock forward by; the rotation screen's
''' player list of one club and game day by guernsey number; the database time the time-on-ground
''' rows carry and stamp; and the rotation rows Clear Game deletes and a bench tile click benches.
''' </summary>
Public Class DataClassesTests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixture As SqlServerFixture)
	End Sub

	Private Shared Function InsertTimeOnGround(ByVal guidClubID As Guid, ByVal guidPlayerID As Guid, ByVal guidGameDayID As Guid, ByVal dteStamp As DateTime) As Guid
		Return clsDbtTimeOnGround.Insert(guidClubID, guidPlayerID, guidGameDayID, dteStamp, dteStamp, 60000L, 0L, 60000L, 0L, 45000L, Nothing, Nothing, 2, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0L, 0L, False, 0, 0, 0, 0, False)
	End Function

	<Fact>
	Public Sub TimeClock_GetTimeclockDataGivesTheTimeSinceTheClockWasWritten()
		clsDbgTimeClock.SetTimeclockData(TimeSpan.Zero, TimeSpan.Zero, TimeSpan.Zero, GameState.Running, True, "Internal")
		Threading.Thread.Sleep(1100)

		Dim dtUpdate, dtCurrent As Date
		clsDbgTimeClock.GetTimeclockData(dtUpdate, dtCurrent, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

		Assert.InRange(dtCurrent - dtUpdate, TimeSpan.FromSeconds(1), TimeSpan.FromMinutes(1))
	End Sub

	<Fact>
	Public Sub GameDayPlayers_SortedListHoldsOnlyThatClubAndDayByGuernsey()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidClubID As Guid = Guid.NewGuid
		clsDbpGameDayPlayers.Insert(guidGameDayID, guidClubID, Guid.NewGuid, "Thirty", 30)
		clsDbpGameDayPlayers.Insert(guidGameDayID, guidClubID, Guid.NewGuid, "Four", 4)
		clsDbpGameDayPlayers.Insert(guidGameDayID, guidClubID, Guid.NewGuid, "Twelve", 12)
		clsDbpGameDayPlayers.Insert(guidGameDayID, Guid.NewGuid, Guid.NewGuid, "Other club", 1)
		clsDbpGameDayPlayers.Insert(Guid.NewGuid, guidClubID, Guid.NewGuid, "Other day", 2)

		Using dtPlayers As DataTable = clsDbpGameDayPlayers.GetDataTableByGameDayIDClubIDSorted(guidGameDayID, guidClubID)
			Assert.Equal({4, 12, 30}, dtPlayers.Rows.Cast(Of DataRow)().Select(Function(dr) CInt(dr("PlayerGuernseyNum"))).ToArray())
		End Using
	End Sub

	''' <summary>A filter of Nothing, which the game day reads on a connection allow, reads every row.</summary>
	<Fact>
	Public Sub GameDay_ReadsOnAConnectionWithANothingFilterReturnEveryRow()
		Dim guidID As Guid = clsDbpGameDay.Insert(Guid.NewGuid, Guid.NewGuid, Date.Today, 1, False)

		Using scConnection As New SqlConnection(g_strConnectionString)
			scConnection.Open()
			Assert.Contains(clsDbpGameDay.GetDataTable(scConnection, Nothing, DirectCast(Nothing, SqlParameter())).Rows.Cast(Of DataRow)(), Function(drRow) CType(drRow("GameDayID"), Guid) = guidID)
			Assert.Contains(clsDbpGameDay.GetDataTableLike(scConnection, Nothing, DirectCast(Nothing, SqlParameter())).Rows.Cast(Of DataRow)(), Function(drRow) CType(drRow("GameDayID"), Guid) = guidID)
		End Using
	End Sub

	''' <summary>The bench tile runs the stored times forward from the update stamp to this time.</summary>
	<Fact>
	Public Sub TimeOnGround_GetEntryCarriesTheDatabaseTime()
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, Guid.NewGuid, Guid.NewGuid, Now.AddHours(-1))

		Assert.InRange(CDate(clsDbtTimeOnGround.GetEntry(guidID)("TimeOnGroundCurrentTimestamp")), Now.AddMinutes(-1), Now.AddMinutes(1))
	End Sub

	''' <summary>An empty sort text, which the sort check lets through, leaves the rows unsorted.</summary>
	<Fact>
	Public Sub TimeOnGround_SortWithoutSortTextReturnsTheRows()
		Dim guidID As Guid = InsertTimeOnGround(Guid.NewGuid, Guid.NewGuid, Guid.NewGuid, Now)

		Using dtRows As DataTable = clsDbtTimeOnGround.GetDataTableSort("")
			Assert.Contains(dtRows.Rows.Cast(Of DataRow)(), Function(drRow) CType(drRow("TimeOnGroundID"), Guid) = guidID)
		End Using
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
