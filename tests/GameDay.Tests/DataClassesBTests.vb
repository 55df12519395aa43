''' <summary>
''' Data classes on the SQL Server stand-in, for rules no screen test reaches: the rotation screen's
''' player list of one club and game day by guernsey number, and taking a player off one game day.
''' </summary>
Public Class DataClassesBTests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixture As SqlServerFixture)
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
