Partial Public Class frmGameDaySetup
    Inherits clsScreenSuperClass

    ' Form level variables for internal use

    ''' <summary>
    ''' Removes the highlighted players from the home match day. For each one it deletes the stored
    ''' player, time-on-ground and rotation records, then renumbers the rotation, and only then
    ''' moves the rows back to the squad grid.
    ''' </summary>
    Private Sub butHomeTeamRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHomeTeamRemove.Click

        Dim guidIDs As List(Of Guid)
        Dim GameDayPlayersRow As DataRow

        Try

            ' Get an arraylist of the selected items to be deleted
            guidIDs = GetSelectedIDs(dgHomeTeamSelected)

            ' Remove the game day player
            For Each GameDayPlayersRow In (From tblRow As DataRow In m_dtHomePlayersSelected.Rows Where guidIDs.Contains(tblRow.Item("ID")))
                ' The "ID" column holds the player's ID, because the selected table rows are added
                ' with PlayerID as the first value.
                clsDbpGameDayPlayers.DeleteByGamePlayerID(m_guidGameDayID, CType(GameDayPlayersRow.Item("ID"), Guid))
                clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(m_guidGameDayID, m_guidHomeTeamID, CType(GameDayPlayersRow.Item("ID"), Guid))
                clsDbpRotationSetup.DeleteByGameDayPlayerID(m_guidGameDayID, CType(GameDayPlayersRow.Item("ID"), Guid))
            Next

            ' Update the rotation player guernsey numbers
            ConsolidateRotationPlayers(m_guidGameDayID)

            ' Add those players that have been selected back into the squad display collection
            MovePlayers(dgHomeTeamSelected, m_dtHomePlayersSelected, dgHomeTeamSquad, m_dtHomePlayersSquad, guidIDs)

        Catch ex As Exception

            ' Inform the user the movement failed
            MsgBox("Failed to move players!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

        ' Enable buttons based on content of data tables
        butHomeTeamAdd.Enabled = m_dtHomePlayersSquad.Rows.Count > 0
        ' These run after the Try block, so the buttons and counts are refreshed even when the
        ' move failed and the rows stayed where they were.
        butHomeTeamAddAll.Enabled = m_dtHomePlayersSquad.Rows.Count > 0
        butHomeTeamRemove.Enabled = dgHomeTeamSelected.Rows.Count > 0
        butHomeTeamRemoveAll.Enabled = dgHomeTeamSelected.Rows.Count > 0

        ' Update the display counts
        lblHomeTeamSquadCount.Text = dgHomeTeamSquad.Rows.Count
        lblHomeTeamSelectedCount.Text = dgHomeTeamSelected.Rows.Count

    End Sub

    ''' <summary>
    ''' Same sequence as the single remove, but applied to every row in the selected grid rather
    ''' than just the highlighted ones.
    ''' </summary>
    Private Sub butHomeTeamRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHomeTeamRemoveAll.Click

        Dim guidIDs As List(Of Guid)
        Dim GameDayPlayersRow As DataRow

        Try

            ' Get an arraylist of the selected items to be deleted
            guidIDs = GetAllIDs(dgHomeTeamSelected)

            ' Remove the game day player
            For Each GameDayPlayersRow In (From tblRow As DataRow In m_dtHomePlayersSelected.Rows Where guidIDs.Contains(tblRow.Item("ID")))
                clsDbpGameDayPlayers.DeleteByGamePlayerID(m_guidGameDayID, CType(GameDayPlayersRow.Item("ID"), Guid))
                clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(m_guidGameDayID, m_guidHomeTeamID, CType(GameDayPlayersRow.Item("ID"), Guid))
                clsDbpRotationSetup.DeleteByGameDayPlayerID(m_guidGameDayID, CType(GameDayPlayersRow.Item("ID"), Guid))
            Next

            ' Update the rotation player guernsey numbers
            ConsolidateRotationPlayers(m_guidGameDayID)

            ' Add those players that have been selected back into the squad display collection
            MovePlayers(dgHomeTeamSelected, m_dtHomePlayersSelected, dgHomeTeamSquad, m_dtHomePlayersSquad, guidIDs)

        Catch ex As Exception

            ' Inform the user the movement failed
            MsgBox("Failed to move players!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

        ' Enable buttons based on content of data tables
        butHomeTeamAdd.Enabled = m_dtHomePlayersSquad.Rows.Count > 0
        butHomeTeamAddAll.Enabled = m_dtHomePlayersSquad.Rows.Count > 0
        butHomeTeamRemove.Enabled = dgHomeTeamSelected.Rows.Count > 0
        butHomeTeamRemoveAll.Enabled = dgHomeTeamSelected.Rows.Count > 0

        ' Update the display counts
        lblHomeTeamSquadCount.Text = dgHomeTeamSquad.Rows.Count
        lblHomeTeamSelectedCount.Text = dgHomeTeamSelected.Rows.Count

    End Sub

    ''' <summary>
    ''' Changing the opposition clears that team's stored match-day players before the new team is
    ''' saved to the game day record. Both steps happen only once the game day exists; the squad
    ''' reload below always runs.
    ''' </summary>
    Private Sub cbOppositionTeam_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOppositionTeam.SelectedIndexChanged

        Dim guidIDs As List(Of Guid)
        Dim GameDayPlayersRow As DataRow

        ' Store the newly selected team ID into the game day record
        If m_blnGameDayExists Then

            ' If a delete fails, the game day update is skipped, but the opposition grids are
            ' still reloaded for the newly chosen team.
            Try

                ' Get an arraylist of the selected items to be deleted
                guidIDs = GetAllIDs(dgOppositionTeamSelected)

                ' Remove the game day player
                For Each GameDayPlayersRow In (From tblRow As DataRow In m_dtOppositionPlayersSelected.Rows Where guidIDs.Contains(tblRow.Item("ID")))
                    clsDbpGameDayPlayers.DeleteByGamePlayerID(m_guidGameDayID, CType(GameDayPlayersRow.Item("ID"), Guid))
                    clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(m_guidGameDayID, m_guidOppositionTeamID, CType(GameDayPlayersRow.Item("ID"), Guid))
                    clsDbpRotationSetup.DeleteByGameDayPlayerID(m_guidGameDayID, CType(GameDayPlayersRow.Item("ID"), Guid))
                Next

                ' Update the game day team ID
                clsDbpGameDay.Update(m_guidGameDayID, CType(cbHomeTeam.SelectedValue, Guid), _
                                                      CType(cbOppositionTeam.SelectedValue, Guid), m_dGameDay, 1, False)

            Catch ex As Exception

                ' Inform the user the movement failed
                MsgBox("Failed to save selected team!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")

            End Try

        End If

        ' Store the newly selected team ID
        m_guidOppositionTeamID = CType(cbOppositionTeam.SelectedValue, Guid)

        ' Populate the oppo squad
        Try

            ' Loads the club whose ID was stored just above.
            PopulateOppositionTeam()

        Catch ex As Exception

            ' Inform the user the movement failed
            MsgBox("Failed to load club members!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both opposition tables for m_guidOppositionTeamID. The squad is filled with the
    ''' club's players, filtered as active, not injured and not deleted, and ordered by guernsey
    ''' number. When the game day exists, each stored match-day player for the club is added to the
    ''' selected list and taken out of the squad, so a player appears in only one list.
    ''' </summary>
    Private Sub PopulateOppositionTeam()

        Dim dtTable As DataTable
        Dim drRows() As DataRow
        Dim drRow As DataRow
        Dim lngCount As Long
        Dim colRows As IEnumerable(Of DataRow)
        ' A VB array bound of 3 gives four elements, one for each filter below.
        Dim sqlParameters(3) As SqlClient.SqlParameter

        ' Starting with the opposition squad table, load in the players
        m_dtOppositionPlayersSquad.Rows.Clear()

        ' Load squad data for players
        sqlParameters(0) = New SqlClient.SqlParameter("@ClubID", m_guidOppositionTeamID)
        ' The active flag is sent as 1, while the injured and deleted flags are sent as Boolean
        ' False.
        sqlParameters(1) = New SqlClient.SqlParameter("@PlayerActive", 1)
        sqlParameters(2) = New SqlClient.SqlParameter("@PlayerIsInjured", False)
        sqlParameters(3) = New SqlClient.SqlParameter("@PlayerDeleted", False)
        dtTable = clsDbpPlayers.GetDataTable(sqlParameters)

        ' Get a list of all players that are part of this game day
        drRows = dtTable.Select(Nothing, "PlayerGuernseyNum")

        ' Add players to table
        For lngCount = 0 To drRows.Length - 1

            ' Get the current row
            drRow = drRows(lngCount)

            ' Add the players into the grid
            m_dtOppositionPlayersSquad.Rows.Add(drRow.Item("PlayerID"), CStr(drRow.Item("PlayerFullName")), CInt(drRow.Item("PlayerGuernseyNum")))
        Next

        ' Now add in all the players already marked as "playing" on this game day
        m_dtOppositionPlayersSelected.Rows.Clear()

        ' If the game day already exists, load in all those players already playing
        If m_blnGameDayExists Then

            ' Load in all players currently playing for this game day
            sqlParameters = New SqlClient.SqlParameter() _
            {
                New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID), _
                New SqlClient.SqlParameter("@ClubID", m_guidOppositionTeamID)
            }
            ' This reuses the variable with a new two-element array; the squad filters do not
            ' apply to this query.
            dtTable = clsDbpGameDayPlayers.GetDataTable(sqlParameters)

            ' Get a list of all players that are part of this game day
            drRows = dtTable.Select(Nothing, "PlayerGuernseyNum")

            ' Add players to table
            For lngCount = 0 To drRows.Length - 1

                ' Get the current row
                drRow = drRows(lngCount)

                ' Can we find the player in either the squad or selected lists
                colRows = From tblRow In m_dtOppositionPlayersSquad Where tblRow.Item("ID").Equals(drRow.Item("PlayerID"))

                ' Add players to table
                m_dtOppositionPlayersSelected.Rows.Add(drRow.Item("PlayerID"), CStr(drRow.Item("PlayerFullName")), CInt(drRow.Item("PlayerGuernseyNum")))

                ' Remove the player from the squad table
                If colRows.Count > 0 Then m_dtOppositionPlayersSquad.Rows.Remove(colRows.ElementAtOrDefault(0))

            Next lngCount

        End If

        ' Set grid data sources
        dgOppositionTeamSquad.DataSource = m_dtOppositionPlayersSquad
        ' Reassigning DataSource makes the grid raise InitializeLayout and InitializeRow again,
        ' which is why the layout handlers check whether the column exists before adding it.
        dgOppositionTeamSelected.DataSource = m_dtOppositionPlayersSelected

        ' Enable buttons based on content of data tables
        butOppositionTeamAdd.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        ' Add buttons are driven by the squad table count, while remove buttons use the selected
        ' grid's row count.
        butOppositionTeamAddAll.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamRemove.Enabled = dgOppositionTeamSelected.Rows.Count > 0
        butOppositionTeamRemoveAll.Enabled = dgOppositionTeamSelected.Rows.Count > 0

        ' Update the display counts
        lblOppositionTeamSquadCount.Text = dgOppositionTeamSquad.Rows.Count
        lblOppositionTeamSelectedCount.Text = dgOppositionTeamSelected.Rows.Count

    End Sub


    ''' <summary>
    ''' Adds an unbound "Display" column and hides the raw ID, Name and Number columns, so the list
    ''' shows only the combined text.
    ''' </summary>
    Private Sub dgOppositionTeamSquad_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgOppositionTeamSquad.InitializeLayout

        ' Add a display column that will contain the data we want to display
        If Not dgOppositionTeamSquad.DisplayLayout.Bands(0).Columns.Exists("Display") Then
            ' Without the Exists check, the second DataSource assignment would try to add the
            ' "Display" column twice.
            dgOppositionTeamSquad.DisplayLayout.Bands(0).Columns.Add("Display", "Player")
        End If

        ' Hide all columns that we don't want
        dgOppositionTeamSquad.DisplayLayout.Bands(0).Columns("ID").Hidden = True
        dgOppositionTeamSquad.DisplayLayout.Bands(0).Columns("Name").Hidden = True
        ' The Number column is hidden, yet the ascending SortIndicator set on it still orders the
        ' rows by guernsey number.
        dgOppositionTeamSquad.DisplayLayout.Bands(0).Columns("Number").Hidden = True

        ' Sort by number
        dgOppositionTeamSquad.DisplayLayout.Bands(0).Columns("Number").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending

        ' Resize column width to something more useful
        dgOppositionTeamSquad.DisplayLayout.Bands(0).Columns("Display").Width = 200

    End Sub

    ''' <summary>
    ''' Builds the visible text from the hidden columns. For example, Number 12 gives "12. "
    ''' followed by the player's name. Number is always an integer, because rows are added through
    ''' CInt.
    ''' </summary>
    Private Sub dgOppositionTeamSquad_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgOppositionTeamSquad.InitializeRow

        ' Initialise the lookup display by populating it with useful information
        e.Row.Cells("Display").Value = CInt(e.Row.Cells("Number").Value) & ". " & CStr(e.Row.Cells("Name").Value)

    End Sub

    ''' <summary>
    ''' Same layout as the squad grid, so both lists look and sort alike.
    ''' </summary>
    Private Sub dgOppositionTeamSelected_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgOppositionTeamSelected.InitializeLayout

        ' Add a display column that will contain the data we want to display
        If Not dgOppositionTeamSelected.DisplayLayout.Bands(0).Columns.Exists("Display") Then
            dgOppositionTeamSelected.DisplayLayout.Bands(0).Columns.Add("Display", "Player")
        End If

        ' Hide all columns that we don't want
        dgOppositionTeamSelected.DisplayLayout.Bands(0).Columns("ID").Hidden = True
        dgOppositionTeamSelected.DisplayLayout.Bands(0).Columns("Name").Hidden = True
        dgOppositionTeamSelected.DisplayLayout.Bands(0).Columns("Number").Hidden = True

        ' Sort by number
        dgOppositionTeamSelected.DisplayLayout.Bands(0).Columns("Number").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending

        ' Resize column width to something more useful
        dgOppositionTeamSelected.DisplayLayout.Bands(0).Columns("Display").Width = 200

    End Sub

    ''' <summary>
    ''' Same display format as the squad grid.
    ''' </summary>
    Private Sub dgOppositionTeamSelected_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgOppositionTeamSelected.InitializeRow

        ' Initialise the lookup display by populating it with useful information
        e.Row.Cells("Display").Value = CInt(e.Row.Cells("Number").Value) & ". " & CStr(e.Row.Cells("Name").Value)

    End Sub

    ''' <summary>
    ''' Adds every player in the opposition squad to the match day. For each one it inserts a stored
    ''' match-day player and a blank time-on-ground entry, and the rows move to the selected grid
    ''' only after all inserts succeed.
    ''' </summary>
    Private Sub butOppositionTeamAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOppositionTeamAddAll.Click

        Dim guidIDs As List(Of Guid)
        Dim GameDayPlayersRow As DataRow
        ' These two are never assigned, so every minutes and slot argument of the time-on-ground
        ' insert is passed as Nothing.
        Dim lngPlayerMins As Long?
        Dim intPlayerSlot As Integer?

        Try

            ' Get an arraylist of the items to be added
            guidIDs = GetAllIDs(dgOppositionTeamSquad)

            ' Get each row to be moved and insert the game day player and time on ground entry
            For Each GameDayPlayersRow In (From tblRow As DataRow In m_dtOppositionPlayersSquad.Rows Where guidIDs.Contains(tblRow.Item("ID")))
                ' If an insert throws, MovePlayers is not reached. The rows stay in the squad
                ' grid, while inserts already made for earlier players remain stored.
                clsDbpGameDayPlayers.Insert(m_guidGameDayID, m_guidOppositionTeamID, CType(GameDayPlayersRow.Item("ID"), Guid), CStr(GameDayPlayersRow.Item("Name")), CInt(GameDayPlayersRow.Item("Number")))
                ' Start and end times are both set to the current time, and the counters are
                ' zeroed, so the entry starts empty.
                clsDbtTimeOnGround.Insert(m_guidOppositionTeamID, CType(GameDayPlayersRow.Item("ID"), Guid), m_guidGameDayID, Now(), Now(), 0, 0, 0, 0, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, 0, 0, False, 0, 0, 0, 0, False)
            Next

            ' Add those players that have been selected to the game day
            MovePlayers(dgOppositionTeamSquad, m_dtOppositionPlayersSquad, dgOppositionTeamSelected, m_dtOppositionPlayersSelected, guidIDs)

        Catch ex As Exception

            ' Inform the user the movement failed
            MsgBox("Failed to move players!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

        ' Enable buttons based on content of data tables
        butOppositionTeamAdd.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamAddAll.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamRemove.Enabled = dgOppositionTeamSelected.Rows.Count > 0
        butOppositionTeamRemoveAll.Enabled = dgOppositionTeamSelected.Rows.Count > 0

        ' Update the display counts
        lblOppositionTeamSquadCount.Text = dgOppositionTeamSquad.Rows.Count
        lblOppositionTeamSelectedCount.Text = dgOppositionTeamSelected.Rows.Count

    End Sub

    ''' <summary>
    ''' Same as Add All, but only the highlighted squad rows are inserted and moved.
    ''' </summary>
    Private Sub butOppositionTeamAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOppositionTeamAdd.Click

        Dim guidIDs As List(Of Guid)
        Dim GameDayPlayersRow As DataRow
        Dim lngPlayerMins As Long?
        Dim intPlayerSlot As Integer?

        Try

            ' Get an arraylist of the selected items to be added
            guidIDs = GetSelectedIDs(dgOppositionTeamSquad)

            ' Get each row to be moved and insert the game day player and time on ground entry
            For Each GameDayPlayersRow In (From tblRow As DataRow In m_dtOppositionPlayersSquad.Rows Where guidIDs.Contains(tblRow.Item("ID")))
                clsDbpGameDayPlayers.Insert(m_guidGameDayID, m_guidOppositionTeamID, CType(GameDayPlayersRow.Item("ID"), Guid), CStr(GameDayPlayersRow.Item("Name")), CInt(GameDayPlayersRow.Item("Number")))
                clsDbtTimeOnGround.Insert(m_guidOppositionTeamID, CType(GameDayPlayersRow.Item("ID"), Guid), m_guidGameDayID, Now(), Now(), 0, 0, 0, 0, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, lngPlayerMins, lngPlayerMins, intPlayerSlot, intPlayerSlot, 0, 0, False, 0, 0, 0, 0, False)
            Next

            ' Add those players that have been selected to the game day
            MovePlayers(dgOppositionTeamSquad, m_dtOppositionPlayersSquad, dgOppositionTeamSelected, m_dtOppositionPlayersSelected, guidIDs)

        Catch ex As Exception

            ' Inform the user the movement failed
            MsgBox("Failed to move players!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

        ' Enable buttons based on content of data tables
        butOppositionTeamAdd.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamAddAll.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamRemove.Enabled = dgOppositionTeamSelected.Rows.Count > 0
        butOppositionTeamRemoveAll.Enabled = dgOppositionTeamSelected.Rows.Count > 0

        ' Update the display counts
        lblOppositionTeamSquadCount.Text = dgOppositionTeamSquad.Rows.Count
        lblOppositionTeamSelectedCount.Text = dgOppositionTeamSelected.Rows.Count

    End Sub

End Class
