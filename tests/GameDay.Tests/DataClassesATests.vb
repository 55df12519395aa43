''' <summary>
''' Data classes on the SQL Server stand-in, for rules no screen test reaches: the time since the
''' server wrote the clock, which a client runs a running clock forward by, and a template's Hide
''' items on the server.
''' </summary>
Public Class DataClassesATests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixture As SqlServerFixture)
	End Sub

	<Fact>
	Public Sub TimeClock_GetTimeclockDataGivesTheTimeSinceTheClockWasWritten()
		clsDbgTimeClock.SetTimeclockData(TimeSpan.Zero, TimeSpan.Zero, TimeSpan.Zero, GameState.Running, True, "Internal")
		Threading.Thread.Sleep(1100)

		Dim dtUpdate, dtCurrent As Date
		clsDbgTimeClock.GetTimeclockData(dtUpdate, dtCurrent, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

		Assert.InRange(dtCurrent - dtUpdate, TimeSpan.FromSeconds(1), TimeSpan.FromMinutes(1))
	End Sub

	''' <summary>
	''' The server's Hide button reads a template's items with Hidden = True: not its show items,
	''' nor another template's.
	''' </summary>
	<Fact>
	Public Sub ScreenHideItems_TemplateHideItemsAreOnlyThatTemplatesHiddenOnes()
		Dim guidTemplateID As Guid = Guid.NewGuid
		clsDbScreenHideItems.Insert(guidTemplateID, "Bench1", True)
		clsDbScreenHideItems.Insert(guidTemplateID, "Bench2", False)
		clsDbScreenHideItems.Insert(Guid.NewGuid, "Bench3", True)

		Using dtItems As clsDbScreenHideItems.clsDtScreenHideItems = clsDbScreenHideItems.GetDataTable(New SqlParameter("@TemplateID", guidTemplateID), New SqlParameter("@Hidden", True))
			Assert.Equal("Bench1", dtItems.Rows.Cast(Of clsDbScreenHideItems.clsDrScreenHideItems)().Single().EndPoint)
		End Using
	End Sub

End Class
