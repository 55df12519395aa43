''' <summary>
''' Client mode on the SQL Server stand-in: frmParent opening client screens, choosing the
''' current play call, game day setup and rotations setup. Needs DISPLAY.
''' </summary>
Public Class ClientTests
    Implements IClassFixture(Of SqlServerFixture), IDisposable

    Private ReadOnly m_guidHomeClubID As Guid
    Private ReadOnly m_guidGameDayID As Guid

    ''' <summary>
    ''' Each test gets a new current game day in quarter 2, home against an opposition club.
    ''' </summary>
    Public Sub New(ByVal fixture As SqlServerFixture)
        modGlobals.Settings = New clsSettings With {.RfidReaderPort = "Disabled"}
        g_tiTimeclock = New clsTimeclockClient
        g_mbiMatchup = New clsMatchupBoardClient
        m_guidGameDayID = AddGameDay(2, m_guidHomeClubID)
        clsDbpGameDay.SetCurrentGameDay(m_guidGameDayID)
    End Sub

    ''' <summary>
    ''' ToolStripItemCollection.Find does not look into drop-downs under Mono.
    ''' </summary>
    Private Shared Function FindItem(ByVal tsicItems As ToolStripItemCollection, ByVal strName As String) As ToolStripMenuItem
        For Each mnu As ToolStripMenuItem In tsicItems.OfType(Of ToolStripMenuItem)()
            Dim mnuFound As ToolStripMenuItem = If(mnu.Name = strName, mnu, FindItem(mnu.DropDownItems, strName))
            If mnuFound IsNot Nothing Then Return mnuFound
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        g_tiTimeclock.Dispose()
        g_tiTimeclock = Nothing
        g_mbiMatchup.Dispose()
        g_mbiMatchup = Nothing
    End Sub

    <Fact>
    Public Sub MenuEntry_OpensItsScreenDockedAndClosesItWithTheWindow()
        Dim frmScreen As clsScreenSuperClass
        Using frm As New frmParent
            frm.Show()
            FindItem(frm.msMenu.Items, "mnuMatchUps").PerformClick()
            Application.DoEvents()
            frmScreen = frm.pnlParent.Controls.OfType(Of clsScreenSuperClass)().Single()
            Assert.IsType(Of frmMatchUps)(frmScreen)
            Assert.True(frmScreen.Visible)
            Assert.Equal(DockStyle.Fill, frmScreen.Dock)
            Assert.Contains("[" & frmScreen.Text & "]", frm.Text)
            frm.Close()
        End Using
        Assert.True(frmScreen.IsDisposed)
    End Sub

    <Fact>
    Public Sub PlayCallMenu_OffersActiveCallsAndMakesTheChosenOneTheOnlyCurrent()
        Dim strSuffix As String = Guid.NewGuid.ToString("N")
        Dim guidWasCurrent As Guid = clsDbpPlayCall.Insert("Zone " & strSuffix, True, True)
        Dim guidChosen As Guid = clsDbpPlayCall.Insert("Press " & strSuffix, True, False)
        clsDbpPlayCall.Insert("Retired " & strSuffix, False, False)
        Using frm As New frmParent
            frm.Show()
            frm.LoadPlayCallMenu()
            Dim lstItems As List(Of ToolStripMenuItem) = frm.mnuPlayCall.DropDownItems.OfType(Of ToolStripMenuItem)().ToList()
            Assert.DoesNotContain(lstItems, Function(mnu) mnu.Text = "Retired " & strSuffix)
            Assert.True(lstItems.Single(Function(mnu) guidWasCurrent.Equals(mnu.Tag)).Checked)

            lstItems.Single(Function(mnu) guidChosen.Equals(mnu.Tag)).PerformClick()
            Assert.Equal("Press " & strSuffix, frm.lblGameMode.Text)
            Assert.False(CBool(clsDbpPlayCall.GetDataRow(guidWasCurrent).Item("PlayCallIsCurrent")))
            Assert.True(CBool(clsDbpPlayCall.GetDataRow(guidChosen).Item("PlayCallIsCurrent")))

            frm.mnuPlayCallNone.PerformClick()
            Assert.Equal("", frm.lblGameMode.Text)
            Assert.False(CBool(clsDbpPlayCall.GetDataRow(guidChosen).Item("PlayCallIsCurrent")))
        End Using
    End Sub

    ''' <summary>
    ''' A squad player is added to the game day through the grids, is still selected when the screen
    ''' opens again on that game day, and is removed the same way with his time on ground and
    ''' rotations of that day. The clubs have no logos.
    ''' </summary>
    <Fact>
    Public Sub GameDaySetup_AddsAndRemovesAPlayerThroughTheGrids()
        Dim guidPlayerID As Guid = clsDbpPlayers.Insert("Player 5", "P5", m_guidHomeClubID, 5, True, "", Nothing, False, 0, 0, 0, 0, "Forward", Nothing, Nothing, False)
        Dim fnSelected As Func(Of DataRow()) = Function() clsDbpGameDayPlayers.GetDataTable(New SqlParameter("@GameDayID", m_guidGameDayID), New SqlParameter("@ClubID", m_guidHomeClubID)).Select()
        Using frm As New frmParent
            frm.Show()
            frm.mnuGameDaySetup.PerformClick()
            Dim frmSetup As frmGameDaySetup = frm.pnlParent.Controls.OfType(Of frmGameDaySetup)().Single()
            frmSetup.dgHomeTeamSquad.ActiveRow = frmSetup.dgHomeTeamSquad.Rows(0)
            frmSetup.butHomeTeamAdd.PerformClick()
            Assert.Equal(guidPlayerID, fnSelected().Single().Item("PlayerID"))

            Dim drGameDay As DataRow = clsDbpGameDay.GetDataRow(m_guidGameDayID)
            Dim guidOtherGameDayID As Guid = clsDbpGameDay.Insert(drGameDay("GameDayOppositionClub"), m_guidHomeClubID, Date.Today, 1, False)
            ' Removing him leaves his other game day, his rotations there and the day's other players.
            clsDbpGameDayPlayers.Insert(guidOtherGameDayID, m_guidHomeClubID, guidPlayerID, "Player 5", 5)
            clsDbtTimeOnGround.Insert(m_guidHomeClubID, guidPlayerID, guidOtherGameDayID, Now, Now, 0L, 0L, 0L, 0L, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0L, 0L, False, 0, 0, 0, 0, False)
            clsDbpGameDayPlayers.Insert(m_guidGameDayID, drGameDay("GameDayOppositionClub"), Guid.NewGuid, "Away 1", 1)
            For Each guidDayID As Guid In {m_guidGameDayID, m_guidGameDayID, guidOtherGameDayID}
                clsDbpRotationSetup.Insert(guidDayID, 1, guidPlayerID, 0, 0, Nothing, False)
            Next
            clsDbpRotationSetup.Insert(m_guidGameDayID, 3, Guid.NewGuid, 0, 0, Nothing, False)
            frm.mnuGameDaySetup.PerformClick()
            frmSetup = frm.pnlParent.Controls.OfType(Of frmGameDaySetup)().Single()
            frmSetup.cmbGameDaySelect.SelectedValue = guidOtherGameDayID
            frmSetup.cmbGameDaySelect.SelectedValue = m_guidGameDayID
            ' Showing a game day leaves its quarter and current flag as they were.
            Assert.Equal({"2", "True"}, {CStr(clsDbpGameDay.GetDataRow(m_guidGameDayID)("GameDayCurrentQuarter")), CStr(clsDbpGameDay.GetDataRow(m_guidGameDayID)("GameDayActive"))})
            Assert.Equal({"0", "1"}, {frmSetup.lblHomeTeamSquadCount.Text, frmSetup.lblHomeTeamSelectedCount.Text})
            frmSetup.dgHomeTeamSelected.ActiveRow = frmSetup.dgHomeTeamSelected.Rows(0)
            frmSetup.butHomeTeamRemove.PerformClick()
            Assert.Equal({"1", "0"}, {frmSetup.lblHomeTeamSquadCount.Text, frmSetup.lblHomeTeamSelectedCount.Text})
            Assert.Empty(fnSelected())
            Assert.Equal("Away 1", clsDbpGameDayPlayers.GetDataTable(New SqlParameter("@GameDayID", m_guidGameDayID)).Rows.Cast(Of DataRow)().Single()("PlayerFullName"))
            Assert.Null(clsDbtTimeOnGround.GetEntryByPlayer(m_guidGameDayID, guidPlayerID))
            Assert.NotNull(clsDbtTimeOnGround.GetEntryByPlayer(guidOtherGameDayID, guidPlayerID))
            Assert.NotNull(clsDbpGameDayPlayers.GetDataRow(New SqlParameter("@GameDayID", guidOtherGameDayID), New SqlParameter("@PlayerID", guidPlayerID)))
            Assert.Equal({1, 1}, {clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID).Rows.Count, clsDbpRotationSetup.GetActivePlayers(guidOtherGameDayID).Rows.Count})
        End Using
    End Sub

    ''' <summary>
    ''' Remove All deletes the home players' rotations of the day, and choosing another club on
    ''' either side deletes the time on ground its selected players had under the old club.
    ''' </summary>
    <Fact>
    Public Sub GameDaySetup_RemoveAllAndAClubChangeDeleteThePlayersRows()
        Dim guidOppositionID As Guid = CType(clsDbpGameDay.GetDataRow(m_guidGameDayID)("GameDayOppositionClub"), Guid)
        Dim guidThirdClubID As Guid = clsDbpClubs.Insert("Third " & Guid.NewGuid.ToString("N"), "Third", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
        Dim guidHomePlayerID As Guid = AddPlayer(m_guidGameDayID, m_guidHomeClubID, 5, "Forward")
        Dim guidOppositionPlayerID As Guid = AddPlayer(m_guidGameDayID, guidOppositionID, 6, "Forward")
        clsDbpRotationSetup.Insert(m_guidGameDayID, 1, guidHomePlayerID, 0, 0, Nothing, False)
        Using frm As New frmParent
            frm.Show()
            frm.mnuGameDaySetup.PerformClick()
            Dim frmSetup As frmGameDaySetup = frm.pnlParent.Controls.OfType(Of frmGameDaySetup)().Single()
            frmSetup.butHomeTeamRemoveAll.PerformClick()
            Assert.Equal(0, clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID).Rows.Count)

            frmSetup.cbOppositionTeam.SelectedValue = guidThirdClubID
            Assert.Null(clsDbtTimeOnGround.GetEntryByPlayer(m_guidGameDayID, guidOppositionPlayerID))
            frmSetup.butHomeTeamAddAll.PerformClick()
            Assert.NotNull(clsDbtTimeOnGround.GetEntryByPlayer(m_guidGameDayID, guidHomePlayerID))
            frmSetup.cbHomeTeam.SelectedValue = guidOppositionID
            Assert.Null(clsDbtTimeOnGround.GetEntryByPlayer(m_guidGameDayID, guidHomePlayerID))
        End Using
    End Sub

    ''' <summary>
    ''' New in Game Day Setup: the dialog (answered by a timer while it is open) creates tomorrow's
    ''' game day copying the current one's home players; it stays inactive beside the current one
    ''' and the screen shows it with the copied player selected.
    ''' </summary>
    <Fact>
    Public Sub GameDaySetup_NewCreatesAGameDayWithTheCopiedHomePlayers()
        Dim guidOppositionID As Guid = CType(clsDbpGameDay.GetDataRow(m_guidGameDayID)("GameDayOppositionClub"), Guid)
        Dim tmrAnswer As New Windows.Forms.Timer With {.Interval = 100}
        AddPlayer(m_guidGameDayID, m_guidHomeClubID, 5, "Forward")
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frmNew As frmNewGame In Application.OpenForms.OfType(Of frmNewGame)().ToList()
                                           frmNew.cmbHomeTeam.SelectedValue = m_guidHomeClubID
                                           frmNew.cmbOppositionTeam.SelectedValue = guidOppositionID
                                           frmNew.dtpGameDay.Value = Date.Today.AddDays(1)
                                           frmNew.cmbGameDaySelect.SelectedValue = m_guidGameDayID
                                           frmNew.butOk.PerformClick()
                                       Next
                                   End Sub
        Using frm As New frmParent
            frm.Show()
            frm.mnuGameDaySetup.PerformClick()
            Dim frmSetup As frmGameDaySetup = frm.pnlParent.Controls.OfType(Of frmGameDaySetup)().Single()
            tmrAnswer.Start()
            frmSetup.butNewGameDay.PerformClick()
            tmrAnswer.Dispose()

            Dim drNew As DataRow = clsDbpGameDay.GetDataRow(CType(frmSetup.cmbGameDaySelect.SelectedValue, Guid))
            Assert.NotEqual(m_guidGameDayID, drNew("GameDayID"))
            Assert.Equal({m_guidHomeClubID, guidOppositionID}, {CType(drNew("GameDayHomeClub"), Guid), CType(drNew("GameDayOppositionClub"), Guid)})
            Assert.Equal({Date.Today.AddDays(1).ToString("d"), "1", "False"}, {CDate(drNew("GameDayDate")).ToString("d"), CStr(drNew("GameDayCurrentQuarter")), CStr(drNew("GameDayActive"))})
            Dim drCopied As DataRow = clsDbpGameDayPlayers.GetDataTable(New SqlParameter("@GameDayID", drNew("GameDayID"))).Rows.Cast(Of DataRow)().Single()
            Assert.Equal({"Player 5", "1"}, {CStr(drCopied("PlayerFullName")), frmSetup.lblHomeTeamSelectedCount.Text})
            Assert.NotNull(clsDbtTimeOnGround.GetEntryByPlayer(CType(drNew("GameDayID"), Guid), CType(drCopied("PlayerID"), Guid)))
        End Using
    End Sub

    ''' <summary>
    ''' Opens Rotations Setup Q3 and drags the first player of its list onto the control fnTarget picks.
    ''' </summary>
    Private Shared Function DragFirstPlayer(ByVal frm As frmParent, ByVal fnTarget As Func(Of frmRotations, Control)) As frmRotations
        FindItem(frm.msMenu.Items, "mnuRotationsSetupQ3").PerformClick()
        Dim frmScreen As frmRotations = frm.pnlParent.Controls.OfType(Of frmRotations)().Single()
        Dim intItemY As Integer = Enumerable.Range(0, 200).First(Function(y) frmScreen.ebPlayers.ItemFromPoint(10, y) IsNot Nothing)
        Raise(frmScreen.ebPlayers, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, intItemY, 0))
        Raise(fnTarget(frmScreen), "OnDragDrop", New DragEventArgs(New DataObject(""), 0, 0, 0, DragDropEffects.All, DragDropEffects.Move))
        Return frmScreen
    End Function

    ''' <summary>
    ''' A player dragged from the list onto column 1's bench is stored there as a bench entry, and a
    ''' right-click on it notes it (the note dialog is answered by a timer while it is open);
    ''' dragged on into the queue, he loses the note.
    ''' </summary>
    <Fact>
    Public Sub Rotations_PlayerDroppedOnTheBenchIsStoredAndNoted()
        Dim tmrAnswer As New Windows.Forms.Timer With {.Interval = 100}
        AddPlayer(m_guidGameDayID, m_guidHomeClubID, 9, "Forward")
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frmNote As frmRotationsNote In Application.OpenForms.OfType(Of frmRotationsNote)().ToList()
                                           frmNote.Value = "Swap at 5"
                                           frmNote.butOk.PerformClick()
                                       Next
                                   End Sub
        Using frm As New frmParent
            frm.Show()
            Dim frmScreen As frmRotations = DragFirstPlayer(frm, Function(frmTarget) frmTarget.pnlBench1)
            tmrAnswer.Start()
            Raise(frmScreen.rpBench1, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            tmrAnswer.Dispose()

            Dim drRotation As DataRow = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, 3).Rows.Cast(Of DataRow)().Single()
            Assert.Equal({"0", "0", "True", "Swap at 5"}, {CStr(drRotation("RotationSetupRow")), CStr(drRotation("RotationSetupColumn")), CStr(drRotation("RotationPlayerBench")), CStr(drRotation("RotationNote"))})
            Assert.True(frmScreen.rpBench1.HasNote)

            Raise(frmScreen.rpBench1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Dim pntQueue As Point = frmScreen.pnlCol1.PointToScreen(New Point(5, 5))
            Raise(frmScreen.pnlCol1, "OnDragDrop", New DragEventArgs(New DataObject(""), 0, pntQueue.X, pntQueue.Y, DragDropEffects.All, DragDropEffects.Move))
            drRotation = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, 3).Rows.Cast(Of DataRow)().Single()
            Assert.Equal({"2", "0", ""}, {CStr(drRotation("RotationSetupRow")), CStr(drRotation("RotationSetupColumn")), CStr(drRotation("RotationNote"))})
        End Using
    End Sub

    ''' <summary>
    ''' A player dragged from the list onto the note label under column 1's Next slot is stored and
    ''' logged in that Next slot, as a drop on the Next panel is.
    ''' </summary>
    <Fact>
    Public Sub Rotations_PlayerDroppedOnTheNextSlotsNoteIsStoredInTheNextSlot()
        AddPlayer(m_guidGameDayID, m_guidHomeClubID, 9, "Forward")
        Using frm As New frmParent
            frm.Show()
            Dim frmScreen As frmRotations = DragFirstPlayer(frm, Function(frmTarget) frmTarget.lblNote1)

            Dim drRotation As DataRow = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, 3).Rows.Cast(Of DataRow)().Single()
            Assert.Equal({"1", "0", "False"}, {CStr(drRotation("RotationSetupRow")), CStr(drRotation("RotationSetupColumn")), CStr(drRotation("RotationPlayerBench"))})
            Dim drLog As DataRow = clsDblLogRotations.GetDataTable(New SqlParameter("@GameDayID", m_guidGameDayID)).Rows.Cast(Of DataRow)().Single()
            Assert.Equal({"CREATE", "1", "0", "3"}, {CStr(drLog("LogRotationAction")), CStr(drLog("LogRotationRow")), CStr(drLog("LogRotationCol")), CStr(drLog("LogCurrentQuarter"))})
            Assert.Equal(drRotation("RotationSetupID"), drLog("RotationID"))
        End Using
    End Sub

End Class
