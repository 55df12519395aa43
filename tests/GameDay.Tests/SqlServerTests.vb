''' <summary>The program's own database code against the SQL Server stand-in.</summary>
Public Class SqlServerTests
	Implements IClassFixture(Of SqlServerFixture)

	Public Sub New(ByVal fixServer As SqlServerFixture)
		GameDay.modGlobals.g_strConnectionString = fixServer.ConnectionString
	End Sub

	<Fact>
	Public Sub TestConnectionSucceeds()
		Assert.Null(clsDatabase.TestConnection(GameDay.modGlobals.g_strConnectionString))
	End Sub

	<Fact>
	Public Sub InjuryRoundTripsWithSqlServerTypes()
		Dim dtStart As New DateTime(2024, 5, 1, 13, 14, 15)
		Dim guidInjury As Guid = clsDbpInjury.Insert(Guid.NewGuid(), dtStart, dtStart.AddDays(30), Nothing, "Hamstring", True)

		Dim drInjury As DataRow = clsDbpInjury.GetDataTable(New SqlParameter("@InjuryID", guidInjury)).Rows(0)

		Assert.Equal(guidInjury, drInjury("InjuryID"))
		Assert.Equal(dtStart, drInjury("InjuryDateStart"))
		Assert.IsType(Of DBNull)(drInjury("InjuryDateActualRecovery"))
		Assert.Equal("Hamstring", drInjury("InjuryNote"))
		Assert.Equal(True, drInjury("InjuryIsActive"))
	End Sub

	<Fact>
	Public Sub MatchupSetDataUpdatesTheRowThroughTheCommandBuilder()
		clsDbmMatchup.SetData(7, "TAG0000001")
		clsDbmMatchup.SetData(7, "TAG0000002")

		Using cnCheck As New SqlConnection(GameDay.modGlobals.g_strConnectionString)
			cnCheck.Open()
			Using cmdCheck As New SqlCommand("SELECT [MatchupTag] FROM [mMatchup] WHERE [MatchupPosition] = @MatchupPosition", cnCheck)
				cmdCheck.Parameters.AddWithValue("@MatchupPosition", 7)
				Using rdrCheck As SqlDataReader = cmdCheck.ExecuteReader()
					Assert.True(rdrCheck.Read())
					Assert.Equal("TAG0000002", rdrCheck.GetString(0))
					Assert.False(rdrCheck.Read())
				End Using
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub DuplicateConfigurationKeyComesBackAsSqlException()
		Dim exInsert As ApplicationException = Assert.Throws(Of ApplicationException)(Sub() clsDbpConfigurations.Insert("GameModeChangeFlashTime", "9", "again"))

		Assert.Equal(2627, Assert.IsType(Of SqlException)(exInsert.InnerException).Number)
	End Sub

End Class
