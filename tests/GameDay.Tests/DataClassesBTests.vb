''' <summary>
''' Data classes on the SQL Server stand-in: the end-of-quarter clock log, the clubs table and the
''' game day player list the setup and rotation screens use.
''' </summary>
Public Class DataClassesBTests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixture As SqlServerFixture)
	End Sub

	<Fact>
	Public Sub TimeClockLog_InsertByGameDayThenQuarterUpdateReadsBackTyped()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidLogID As Guid = clsDblTimeClockLog.Insert(guidGameDayID)
		clsDblTimeClockLog.Update(guidLogID, New SqlParameter("@Quarter2Total", 754500), New SqlParameter("@Quarter2Timeout", 9000))

		Dim drlLog As clsDblTimeClockLog.clsDrlTimeClockLog = clsDblTimeClockLog.GetDataRow(New SqlParameter("@GameDayID", guidGameDayID))
		Assert.Equal(guidLogID, drlLog.GameDayClockID)
		Assert.Equal(754500, drlLog.Quarter2Total)
		Assert.Equal(9000, drlLog.Quarter2Timeout)
		Assert.True(drlLog.IsQuarter1TotalNull())
		Assert.True(drlLog.IsQuarter4TimeoutNull())
	End Sub

	<Fact>
	Public Sub Clubs_GetDataTableGivesTypedRowsWithNullableColumns()
		Dim strName As String = "Club " & Guid.NewGuid.ToString("N").Substring(0, 20)
		Dim guidClubID As Guid = clsDbpClubs.Insert(strName, "Nick", "Town", -16776961, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

		Using dtpClubs As clsDbpClubs.clsDtpClubs = clsDbpClubs.GetDataTable(New SqlParameter("@ClubID", guidClubID))
			Dim drpClub As clsDbpClubs.clsDrpClubs = DirectCast(dtpClubs.Rows.Cast(Of DataRow)().Single(), clsDbpClubs.clsDrpClubs)
			Assert.Equal(strName, drpClub.ClubName)
			Assert.Equal(-16776961, drpClub.ClubColor1)
			Assert.True(drpClub.IsClubColor2Null())
			Assert.True(drpClub.IsClubLogoNull())
			Assert.True(drpClub.ClubActive)
		End Using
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

	<Fact>
	Public Sub GameDayPlayers_DeleteByGamePlayerIDRemovesOnlyThatPlayerFromThatDay()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidClubID As Guid = Guid.NewGuid
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidKeptID As Guid = Guid.NewGuid
		Dim guidOtherDayID As Guid = Guid.NewGuid
		clsDbpGameDayPlayers.Insert(guidGameDayID, guidClubID, guidPlayerID, "Dropped", 7)
		clsDbpGameDayPlayers.Insert(guidGameDayID, guidClubID, guidKeptID, "Kept", 8)
		clsDbpGameDayPlayers.Insert(guidOtherDayID, guidClubID, guidPlayerID, "Dropped, other day", 7)

		clsDbpGameDayPlayers.DeleteByGamePlayerID(guidGameDayID, guidPlayerID)

		Using dtPlayers As DataTable = clsDbpGameDayPlayers.GetDataTable(New SqlParameter("@GameDayID", guidGameDayID))
			Assert.Equal(guidKeptID, CType(dtPlayers.Rows.Cast(Of DataRow)().Single()("PlayerID"), Guid))
		End Using
		Assert.NotNull(clsDbpGameDayPlayers.GetDataRow(New SqlParameter("@GameDayID", guidOtherDayID), New SqlParameter("@PlayerID", guidPlayerID)))
	End Sub

End Class
