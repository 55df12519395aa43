''' <summary>
''' Starts the program by loading settings, making sure a configuration exists and checking that the
''' database is reachable. It then runs one window chosen by ApplicationMode. Each mode that runs a
''' window creates the timeclock and matchup clients first and disposes them when the window closes.
''' The three bench modes also need a current game day, whose ID is passed to their form. Cancelling
''' a configuration prompt ends the program, and an unexpected exception tears down the clients and
''' shows its type and message.
''' </summary>
Module modMain
	Dim m_guidGameDayID As System.Guid

	<STAThread()> _
	Public Sub Main()
		Application.EnableVisualStyles()

		Try
			Settings = clsSettings.LoadSettings

			If Not Settings.ApplicationConfigured Then
				Using dlg As New frmConfigurationPopup
					If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
					Else
						Exit Sub
					End If
				End Using
			End If

			g_strConnectionString = Settings.ConnectionString
			' TestConnection returns the failure as an exception rather than throwing it. The loop
			' therefore repeats until a test succeeds, re-reading Settings.ConnectionString after
			' each accepted configuration dialog, and declining or cancelling exits Main. Anything
			' thrown here is ignored, and startup continues to the mode choice.
			Try
				Dim ex As Exception = clsDatabase.TestConnection(g_strConnectionString)

				While Not ex Is Nothing
					If MsgBox("Could not connect to database: " & ex.Message & vbNewLine & vbNewLine & _
						   "Do you want to reconfigure the database connection now?", _
						   MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, _
						   Application.ProductName) = MsgBoxResult.Yes Then
						Using dlg As New frmConfigurationPopup
							If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
							Else
								Exit Sub
							End If
						End Using
					Else
						Exit Sub
					End If

					g_strConnectionString = Settings.ConnectionString
					ex = clsDatabase.TestConnection(g_strConnectionString)
				End While
			Catch ex As Exception
			End Try

			Select Case Settings.ApplicationMode
				Case clsSettings.ApplicationModeEnum.Client
					LoadInterfaces()
					Using dlg As New frmParent
						System.Windows.Forms.Application.Run(dlg)
					End Using
					DestroyInterfaces()
				Case clsSettings.ApplicationModeEnum.Server
					LoadInterfaces()
					Using dlg As New frmServerForm
						System.Windows.Forms.Application.Run(dlg)
					End Using
					DestroyInterfaces()
				Case clsSettings.ApplicationModeEnum.TimeOnGroundBench
					' Without a current game day no clients are created; the user may open the
					' configuration dialog, but Main then ends rather than retrying.
					If LoadGameDay() Then
						LoadInterfaces()
						Using frm As New frmFullscreenParent(New frmTimeOnGround(m_guidGameDayID), "BenchTimeOnGround")
							System.Windows.Forms.Application.Run(frm)
						End Using
						DestroyInterfaces()
					Else
						If MsgBox("No current game day configured. Do you want to open the application config?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "No Game Configured") = MsgBoxResult.Yes Then
							Using dlg As New frmConfigurationPopup
								dlg.ShowDialog()
							End Using
						End If
					End If
				Case clsSettings.ApplicationModeEnum.RotationsBench
					If LoadGameDay() Then
						LoadInterfaces()
						Using frm As New frmFullscreenParent(New frmRotationsBench(m_guidGameDayID), "BenchRotations")
							System.Windows.Forms.Application.Run(frm)
						End Using
						DestroyInterfaces()
					Else
						If MsgBox("No current game day configured. Do you want to open the application config?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "No Game Configured") = MsgBoxResult.Yes Then
							Using dlg As New frmConfigurationPopup
								dlg.ShowDialog()
							End Using
						End If
					End If
				Case clsSettings.ApplicationModeEnum.MatchUpsBench
					If LoadGameDay() Then
						LoadInterfaces()
						Using frm As New frmFullscreenParent(New frmMatchUpsBench(m_guidGameDayID), "BenchMatchups")
							System.Windows.Forms.Application.Run(frm)
						End Using
						DestroyInterfaces()
					Else
						If MsgBox("No current game day configured. Do you want to open the application config?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "No Game Configured") = MsgBoxResult.Yes Then
							Using dlg As New frmConfigurationPopup
								dlg.ShowDialog()
							End Using
						End If
					End If
			End Select

		Catch ex As Exception
			DestroyInterfaces()
			MsgBox("Unhandled exception """ & ex.GetType.ToString & """" & _
				   vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
		End Try
	End Sub


	Private Sub LoadInterfaces()
		g_tiTimeclock = New clsTimeclockClient
		g_mbiMatchup = New clsMatchupBoardClient
	End Sub


	''' <summary>
	''' Each global is checked for Nothing before it is disposed and cleared afterwards. This means
	''' the call from the outer catch does nothing when the clients were never created or were
	''' already destroyed.
	''' </summary>
	Private Sub DestroyInterfaces()
		If Not g_tiTimeclock Is Nothing Then
			g_tiTimeclock.Dispose()
			g_tiTimeclock = Nothing
		End If
		If Not g_mbiMatchup Is Nothing Then
			g_mbiMatchup.Dispose()
			g_mbiMatchup = Nothing
		End If
	End Sub

	''' <summary>
	''' Returns False when no current game day row exists; otherwise the row's GameDayID is stored
	''' in m_guidGameDayID for the bench form constructors.
	''' </summary>
	Private Function LoadGameDay() As Boolean
		Dim rowGameDay As DataRow = clsDbpGameDay.GetCurrentGameDay

		If Not rowGameDay Is Nothing Then
			m_guidGameDayID = rowGameDay.Item("GameDayID")
			Return True
		Else
			Return False
		End If

	End Function
End Module
