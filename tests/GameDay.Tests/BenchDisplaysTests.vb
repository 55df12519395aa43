Imports System.Reflection

''' <summary>
''' The bench displays on the SQL Server stand-in: frmFullscreenParent hosting frmTimeOnGround,
''' frmRotationsBench and frmMatchUpsBench for a seeded game day in quarter 1, and the matchup
''' board's client reading the tags they show. Needs DISPLAY.
''' </summary>
Public Class BenchDisplaysTests
	Implements IClassFixture(Of SqlServerFixture), IDisposable

	''' <summary>
	''' AddGameDay is called with 1, so every test here starts in quarter 1 and works only on rows
	''' scoped to this game day.
	''' </summary>
	Private ReadOnly m_guidGameDayID As Guid
	''' <summary>
	''' The upper bound 2 gives three slots, so index n holds player n + 1; for example,
	''' m_aguidHomePlayers(0) is jersey 1 with tag H1.
	''' </summary>
	Private ReadOnly m_aguidHomePlayers(2) As Guid

	''' <summary>
	''' Home players 1 to 3 (tags H1 to H3) on the game day; 1 and 2 on the field, 3 on the bench; in
	''' quarter 1 player 1 is on rotation column 0 row 0 and in quarter 2 player 2 is.
	''' </summary>
	Public Sub New(ByVal fixture As SqlServerFixture)
		' The constructor runs again for each test, so each test gets a fresh clsSettings,
		' timeclock client and matchup client in the globals. The matchup test checks those
		' settings' colours by reference.
		modGlobals.Settings = New clsSettings
		g_tiTimeclock = New clsTimeclockClient
		g_mbiMatchup = New clsMatchupBoardClient
		Dim guidHomeID As Guid
		m_guidGameDayID = AddGameDay(1, guidHomeID)
		For intPlayer As Integer = 1 To 3
			' "P" & n is the short name the bench tiles show, and "H" & n is the tag the matchup
			' board resolves back to this player.
			m_aguidHomePlayers(intPlayer - 1) = clsDbpPlayers.Insert("Player " & intPlayer, "P" & intPlayer, guidHomeID, intPlayer, True, "", Nothing, False, 60, 90, 30, 10, "Mid", Nothing, "H" & intPlayer, False)
			clsDbpGameDayPlayers.Insert(m_guidGameDayID, guidHomeID, m_aguidHomePlayers(intPlayer - 1), "Player " & intPlayer, intPlayer)
			' intPlayer = 3 is passed for both flags, so only player 3's entry starts on the bench
			' and players 1 and 2 start on the field.
			clsDbtTimeOnGround.Insert(guidHomeID, m_aguidHomePlayers(intPlayer - 1), m_guidGameDayID, Now, Now, 0L, 0L, 0L, 0L, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0L, 0L, intPlayer = 3, 0, 0, 0, 0, intPlayer = 3)
		Next
		' The trailing False stores the rotation entry off the bench. The tile-click test later
		' expects quarter 1's row to have turned True.
		clsDbpRotationSetup.Insert(m_guidGameDayID, 1, m_aguidHomePlayers(0), 0, 0, "", False)
		clsDbpRotationSetup.Insert(m_guidGameDayID, 2, m_aguidHomePlayers(1), 0, 0, "", False)
	End Sub

	''' <summary>
	''' Disposing the clients and then clearing the globals leaves the next test nothing that a
	''' finished test disposed.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		g_tiTimeclock.Dispose()
		g_tiTimeclock = Nothing
		g_mbiMatchup.Dispose()
		g_mbiMatchup = Nothing
	End Sub

	<Fact>
	Public Sub TimeOnGround_ShowsFieldAndBenchAndATileClickBenchesThePlayer()
		' Using disposes its resources in reverse order, so the fullscreen parent is disposed
		' before the form it hosts.
		Using frmTimeOnGround As New frmTimeOnGround(m_guidGameDayID), frm As New frmFullscreenParent(frmTimeOnGround, "BenchTimeOnGround")
			frm.Show()
			' The tiles are checked through WaitFor rather than at once after Show; its Boolean
			' result is what Assert.True tests.
			Assert.True(WaitFor(Function() frmTimeOnGround.togOnField2.Visible AndAlso frmTimeOnGround.togOffField1.Visible))
			' Three players fill two field slots and one bench slot, in jersey order.
			Assert.Equal({"1", "2", "3"}, {frmTimeOnGround.togOnField1.PlayerNumber, frmTimeOnGround.togOnField2.PlayerNumber, frmTimeOnGround.togOffField1.PlayerNumber})
			' With only two players on the field, the third field slot stays hidden.
			Assert.False(frmTimeOnGround.togOnField3.Visible)

			' A click on the tile's player panel, as the mouse gives it.
			Dim ctlTile As Control = frmTimeOnGround.togOnField1.Controls.OfType(Of ucPlayerTile)().Single()
			' Raise is given the name of the protected OnClick, so the tile reacts as it would to
			' a mouse click.
			Raise(ctlTile, "OnClick", EventArgs.Empty)
			Assert.Equal("1", frmTimeOnGround.togOffField1.PlayerNumber)
			' One click updates three stores: this time-on-ground entry's bench flag, quarter 1's
			' single rotation row, and exactly one log row.
			Assert.True(CBool(clsDbtTimeOnGround.GetEntryByPlayer(m_guidGameDayID, m_aguidHomePlayers(0)).Item("TimeOnGroundCurrentlyOnBench")))
			Assert.True(CBool(clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, 1).Rows.Cast(Of DataRow)().Single()("RotationPlayerBench")))
			Assert.Equal(1, clsDblLogTimeOnGround.GetDataSet(New SqlParameter("@GameDayID", m_guidGameDayID)).Tables(0).Rows.Count)
		End Using
	End Sub

	<Fact>
	Public Sub TimeOnGround_TheRedFlashLightInsideTheTileSetsHealthAndFlashingState()
		Using frmTimeOnGround As New frmTimeOnGround(m_guidGameDayID), frm As New frmFullscreenParent(frmTimeOnGround, "BenchTimeOnGround")
			frm.Show()
			Assert.True(WaitFor(Function() frmTimeOnGround.togOnField1.Visible))
			' The tile keeps its fixed size, so the light must lie inside it to be clicked at all.
			Dim lFlashRed As ucLight = frmTimeOnGround.togOnField1.Controls.OfType(Of ucLight)().Single(Function(l) l.ColorOff = Color.DarkRed)
			' Bounds are in the tile's client coordinates, so full containment means no part of
			' the light is clipped.
			Assert.True(frmTimeOnGround.togOnField1.ClientRectangle.Contains(lFlashRed.Bounds))

			Raise(lFlashRed, "OnClick", EventArgs.Empty)
			Dim drEntry As DataRow = clsDbtTimeOnGround.GetEntryByPlayer(m_guidGameDayID, m_aguidHomePlayers(0))
			' One click sets both the health state and the flashing state to 2 on player 1's
			' entry.
			Assert.Equal(2, CInt(drEntry.Item("TimeOnGroundHealthState")))
			Assert.Equal(2, CInt(drEntry.Item("TimeOnGroundFlashingState")))
		End Using
	End Sub

	<Fact>
	Public Sub FullscreenParent_HideButtonWritesScreenHideAndTheServersRowShowsItAgain()
		Using frm As New frmFullscreenParent(New frmRotationsBench(m_guidGameDayID), "BenchRotations")
			frm.Show()
			' sbbHide wraps the button in its Control property, so the cast is needed before
			' PerformClick.
			CType(frm.sbbHide.Control, Button).PerformClick()
			Assert.True(frm.ScreenBlank)
			' The hidden flag is stored under the screen name given to the parent's constructor.
			Assert.True(clsDbScreenHide.GetDataRow("BenchRotations").Hidden)

			' Writing the row directly, as another client would, must unblank the form. The form
			' therefore follows the stored row, not only its own button.
			clsDbScreenHide.Update("BenchRotations", False)
			Assert.True(WaitFor(Function() Not frm.ScreenBlank))
		End Using
	End Sub

	<Fact>
	Public Sub FullscreenParent_AChangedPlayCallSetsTheHeaderFlashAndAnUnchangedOneDoesNot()
		' The flash counter is private, so it is read and reset through reflection; renaming the
		' field breaks this test.
		Dim fiFlashCount As FieldInfo = GetType(frmFullscreenParent).GetField("m_intGameModeFlashCount", BindingFlags.NonPublic Or BindingFlags.Instance)
		Using frm As New frmFullscreenParent(New frmRotationsBench(m_guidGameDayID), "BenchRotations")
			clsDbpPlayCall.SetActiveCall(clsDbpPlayCall.Insert("Press", True, False))
			frm.LoadGameMode()
			' The counter is zeroed after the first load, so a second load of the same call must
			' leave it at 0.
			fiFlashCount.SetValue(frm, 0)
			frm.LoadGameMode()
			Assert.Equal(0, CInt(fiFlashCount.GetValue(frm)))

			' A new call with a different name makes the next LoadGameMode see a change.
			clsDbpPlayCall.SetActiveCall(clsDbpPlayCall.Insert("Zone", True, False))
			frm.LoadGameMode()
			' GameModeChangeFlashTime is 5 seconds, four 250 ms ticks each.
			Assert.Equal(20, CInt(fiFlashCount.GetValue(frm)))
		End Using
	End Sub

	<Fact>
	Public Sub RotationsBench_ShowsTheQuarterAndFollowsTheServersNextQuarter()
		Using frmRotations As New frmRotationsBench(m_guidGameDayID), frm As New frmFullscreenParent(frmRotations, "BenchRotations")
			frm.Show()
			Assert.True(WaitFor(Function() frmRotations.rpBench1.Visible AndAlso frmRotations.rpBench1.PlayerName = "P1"))

			' Only the stored quarter changes; the screen must then show quarter 2's rotation
			' player and put Q2 in the parent's title.
			clsDbpGameDay.Update(m_guidGameDayID, New SqlParameter("@GameDayCurrentQuarter", 2))
			Assert.True(WaitFor(Function() frmRotations.rpBench1.PlayerName = "P2"))
			Assert.Contains("[Rotations View - Q2]", frm.Text)
		End Using
	End Sub

	<Fact>
	Public Sub MatchUpsBench_DrawsTaggedPlayersWithTheBenchColours()
		Using frmMatchUps As New frmMatchUpsBench(m_guidGameDayID), frm As New frmFullscreenParent(frmMatchUps, "BenchMatchups")
			frm.Show()
			clsDbmMatchup.SetData(7, "H2")
			' PositionLocation maps board position 7 to the grid cell used to index mufField.
			Dim mlCell As clsMatchupBoardInterface.ModuleLocation = g_mbiMatchup.PositionLocation(7)
			Assert.True(WaitFor(Function() frmMatchUps.mufField(mlCell.LocationX, mlCell.LocationY) IsNot Nothing))
			' Tag H2 resolves to player 2, so the tile shows the name P2 and jersey 2.
			Assert.Equal("P2", frmMatchUps.mufField(mlCell.LocationX, mlCell.LocationY).PlayerName)
			Assert.Equal(2, frmMatchUps.mufField(mlCell.LocationX, mlCell.LocationY).JerseyNumber)
			' A fresh clsSettings's colours, made opaque as the tile is drawn: text never the background's colour.
			Dim mcCell As MatchupColors = frmMatchUps.mufField(mlCell.LocationX, mlCell.LocationY).Colors
			' Assert.Same proves the tile holds the settings' own MatchupColors object, not an
			' equal one.
			Assert.Same(modGlobals.Settings.MatchupColorsHomeBench, mcCell)
			Assert.NotEqual(MakeOpaque(mcCell.Background), MakeOpaque(mcCell.Text))

			clsDbmMatchup.SetData(7, Nothing)
			Assert.True(WaitFor(Function() frmMatchUps.mufField(mlCell.LocationX, mlCell.LocationY) Is Nothing))
		End Using
	End Sub

	<Fact>
	Public Sub MatchupBoard_ATagMovedToAnotherSlotIsRemovedFromItsOldSlotOnly()
		' The board is cleared first, so tags left by other tests raise no events here.
		clsDbmMatchup.Clear()
		clsDbmMatchup.SetData(5, "X000000000")
		clsDbmMatchup.SetData(7, "T000000001")
		Dim cqRemoved As New Concurrent.ConcurrentQueue(Of UInteger)
		' A separate client, not the global one, so its handler sees only this test's changes.
		Using mbcBoard As New clsMatchupBoardClient
			' The handler records only positions, into a ConcurrentQueue that the test thread
			' reads after the wait.
			AddHandler mbcBoard.TagRemoved, Sub(uintPosition, strTag) cqRemoved.Enqueue(uintPosition)
			Assert.True(WaitFor(Function() mbcBoard(5) = "X000000000" AndAlso mbcBoard(7) = "T000000001"))

			clsDbmMatchup.SetData(5, "T000000001")
			clsDbmMatchup.SetData(7, Nothing)
			' A fixed sleep is used instead of WaitFor because the check is that no second removal
			' arrives; WaitFor would return at the first event.
			Threading.Thread.Sleep(2500)
			' Overwriting X000000000 at position 5 raises no TagRemoved; only the emptied position
			' 7 does.
			Assert.Equal({7UI}, cqRemoved.ToArray())
			Assert.Equal({"T000000001", Nothing}, {mbcBoard(5), mbcBoard(7)})
		End Using
	End Sub

End Class
