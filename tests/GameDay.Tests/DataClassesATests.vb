''' <summary>
''' Data classes on the SQL Server stand-in: the clock a client runs forward from the database time,
''' the matchup board's tag log, and the screen hide items behind the server's template buttons.
''' </summary>
Public Class DataClassesATests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixture As SqlServerFixture)
	End Sub

	<Fact>
	Public Sub TimeClock_GetTimeclockDataGivesStoredClockAndTheTimeSinceItWasWritten()
		clsDbgTimeClock.SetTimeclockData(TimeSpan.FromMilliseconds(754500), TimeSpan.FromSeconds(90), TimeSpan.FromMinutes(5), GameState.Timeout, False, "Stadium")
		Threading.Thread.Sleep(1100)

		Dim dtUpdate, dtCurrent As Date
		Dim tsTotal, tsTimeout, tsQuarter As TimeSpan
		Dim gsState As GameState
		Dim blnConnected As Boolean = True
		Dim strSource As String = Nothing
		clsDbgTimeClock.GetTimeclockData(dtUpdate, dtCurrent, tsTotal, tsTimeout, tsQuarter, gsState, blnConnected, strSource)

		Assert.Equal(TimeSpan.FromMilliseconds(754500), tsTotal)
		Assert.Equal(TimeSpan.FromSeconds(90), tsTimeout)
		Assert.Equal(TimeSpan.FromMinutes(5), tsQuarter)
		Assert.Equal(GameState.Timeout, gsState)
		Assert.False(blnConnected)
		Assert.Equal("Stadium", strSource)
		Assert.InRange(dtCurrent - dtUpdate, TimeSpan.FromSeconds(1), TimeSpan.FromMinutes(1))
	End Sub

	<Fact>
	Public Sub LogMatchUps_InsertedTagEventsReadBackAsTypedRows()
		Dim guidGameDayID As Guid = Guid.NewGuid
		Dim guidPlayerID As Guid = Guid.NewGuid
		Dim guidPlaceID As Guid = clsDblLogMatchUps.Insert(guidGameDayID, 754500, 300000, 9000, 2, guidPlayerID, 4, 11, "PLACE")
		clsDblLogMatchUps.Insert(guidGameDayID, 760000, 305500, 9000, 2, guidPlayerID, 4, 11, "REMOVE")

		Using dtlLog As clsDblLogMatchUps.clsDtlLogMatchUps = clsDblLogMatchUps.GetDataTable(New SqlParameter("@GameDayID", guidGameDayID))
			Dim adrlLog() As clsDblLogMatchUps.clsDrlLogMatchUps = dtlLog.Rows.Cast(Of clsDblLogMatchUps.clsDrlLogMatchUps)().OrderBy(Function(drl) drl.LogClockTotal).ToArray()
			Assert.Equal({"PLACE", "REMOVE"}, adrlLog.Select(Function(drl) drl.LogAction).ToArray())
			Assert.Equal(guidPlaceID, adrlLog(0).LogID)
			Assert.Equal(guidPlayerID, adrlLog(0).PlayerID)
			Assert.Equal(300000, adrlLog(0).LogClockQuarter)
			Assert.Equal(9000, adrlLog(0).LogClockTimeout)
			Assert.Equal(2, adrlLog(0).LogCurrentQuarter)
			Assert.Equal(4, adrlLog(0).LogRow)
			Assert.Equal(11, adrlLog(0).LogCol)
			Assert.InRange(adrlLog(0).LogTimestamp, Now.AddMinutes(-1), Now.AddMinutes(1))
		End Using
	End Sub

	''' <summary>
	''' The server's Hide button reads a template's items with Hidden = True, as here; an item
	''' changed through its typed row and written back moves to the other set.
	''' </summary>
	<Fact>
	Public Sub ScreenHideItems_TemplateItemsReadTypedAndWriteBackThroughTheRow()
		Dim guidTemplateID As Guid = Guid.NewGuid
		Dim guidItemID As Guid = clsDbScreenHideItems.Insert(guidTemplateID, "Bench1", True)
		clsDbScreenHideItems.Insert(guidTemplateID, "Bench2", False)
		clsDbScreenHideItems.Insert(Guid.NewGuid, "Bench3", True)

		Using dtItems As clsDbScreenHideItems.clsDtScreenHideItems = clsDbScreenHideItems.GetDataTable(New SqlParameter("@TemplateID", guidTemplateID), New SqlParameter("@Hidden", True))
			Dim drItem As clsDbScreenHideItems.clsDrScreenHideItems = dtItems.Rows.Cast(Of clsDbScreenHideItems.clsDrScreenHideItems)().Single()
			Assert.Equal(guidItemID, drItem.ItemID)
			Assert.Equal(guidTemplateID, drItem.TemplateID)
			Assert.Equal("Bench1", drItem.EndPoint)
			drItem.Hidden = False
			clsDbScreenHideItems.Update(drItem.ItemID, drItem.TemplateID, drItem.EndPoint, drItem.Hidden)
		End Using

		Using dtItems As clsDbScreenHideItems.clsDtScreenHideItems = clsDbScreenHideItems.GetDataTable(New SqlParameter("@TemplateID", guidTemplateID), New SqlParameter("@Hidden", False))
			Assert.Equal({"Bench1", "Bench2"}, dtItems.Rows.Cast(Of clsDbScreenHideItems.clsDrScreenHideItems)().Select(Function(dr) dr.EndPoint).OrderBy(Function(str) str).ToArray())
		End Using
	End Sub

End Class
