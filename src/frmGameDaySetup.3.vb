' Loads a game day's header (date, home and opposition clubs with their logos) and fills the home
' club's squad and selected-player grids, writing changes to the database as the user picks clubs
' or moves players. Picking a game day stores its ID, then PopulateHeader sets the club combos and
' club IDs, which PopulateHomeTeam and PopulateOppositionTeam then read, so that order matters.
' The shared flag m_blnGameDayExists decides whether club-combo changes are saved and whether
' already-chosen players are loaded. The add buttons write game-day player and time-on-ground rows
' before moving rows between the two in-memory tables.
Partial Public Class frmGameDaySetup
  Inherits clsScreenSuperClass

#Region "Header"

  Private Sub PopulateHeader()

    ' Row positions in this active-clubs table are used directly as combo indices below, so they
    ' only line up if the combos list the same clubs in the same order.
    Dim lParams(0) As SqlClient.SqlParameter
    lParams(0) = New SqlClient.SqlParameter("@ClubActive", True)

    Dim lTable As DataTable = clsDbpClubs.GetDataTable(lParams)
    Dim lFirst As Boolean

    Dim lRow As DataRow
    Dim lRowClub As Object

    ' When no row comes back, the Else branch picks default clubs instead.
    Dim lRowGameDay As DataRow = clsDbpGameDay.GetDataRow(m_guidGameDayID)

    ' Setting the combos below raises their change handlers, which save the game day while this
    ' flag is set: it stays off until the chosen game day's own clubs are shown.
    m_blnGameDayExists = False

    If lRowGameDay IsNot Nothing Then
      m_dGameDay = lRowGameDay("GameDayDate")
      m_guidGameDayID = CType(lRowGameDay("GameDayID"), Guid)
      m_guidHomeTeamID = CType(lRowGameDay("GameDayHomeClub"), Guid)
      m_guidOppositionTeamID = CType(lRowGameDay("GameDayOppositionClub"), Guid)

      ' Each active club is compared with both stored club IDs. A stored club that is missing from
      ' this active list leaves its combo and logo unchanged.
      For Each lRow In lTable.Rows

        If CType(lRow("ClubID"), Guid) = m_guidHomeTeamID Then cbHomeTeam.SelectedIndex = lTable.Rows.IndexOf(lRow) : pbHomeTeamLogo.Image = CType(clsHelpers.ByteArrayToBitmap(TryCast(lRow("ClubLogo"), Byte())), Image)
        If CType(lRow("ClubID"), Guid) = m_guidOppositionTeamID Then cbOppositionTeam.SelectedIndex = lTable.Rows.IndexOf(lRow) : pbOppositionTeamLogo.Image = CType(clsHelpers.ByteArrayToBitmap(TryCast(lRow("ClubLogo"), Byte())), Image)

      Next

      ' This is set only after both combos are in place, so their change handlers did not save a
      ' half-changed pair of clubs.
      m_blnGameDayExists = True

    Else
      ' With no game day, the home club is the row whose name equals the fixed name, and the
      ' opposition is the first other row in table order, tracked by lFirst. For example, rows A,
      ' fixed, B give home = fixed (index 1) and opposition = A (index 0).
      For Each lRowClub In lTable.Rows

        If CStr(lRowClub.Item("ClubName")) = "West Coast Eagles" Then
          cbHomeTeam.SelectedIndex = lTable.Rows.IndexOf(lRowClub)
          pbHomeTeamLogo.Image = clsHelpers.ByteArrayToBitmap(TryCast(lRowClub.Item("ClubLogo"), Byte()))
          m_guidHomeTeamID = CType(lRowClub.Item("ClubID"), Guid)
        End If

        If CStr(lRowClub.Item("ClubName")) <> "West Coast Eagles" And Not lFirst Then
          cbOppositionTeam.SelectedIndex = lTable.Rows.IndexOf(lRowClub)
          pbOppositionTeamLogo.Image = clsHelpers.ByteArrayToBitmap(TryCast(lRowClub.Item("ClubLogo"), Byte()))
          m_guidOppositionTeamID = CType(lRowClub.Item("ClubID"), Guid)
          lFirst = True
        End If

      Next

      ' Staying False stops the combo handlers from saving and makes PopulateHomeTeam skip loading
      ' selected players.
      m_blnGameDayExists = False

    End If

  End Sub

  Private Sub cmbGameDaySelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGameDaySelect.SelectedIndexChanged
    Try

      ' SelectedValue can be Nothing while the combo is empty or being bound, and then nothing is
      ' loaded.
      If cmbGameDaySelect.SelectedValue IsNot Nothing Then

        m_guidGameDayID = CType(cmbGameDaySelect.SelectedValue, Guid)

        ' Setting cbHomeTeam inside PopulateHeader also runs its handler, which calls
        ' PopulateHomeTeam, so the home grids can be filled more than once here.
        PopulateHeader()
        PopulateHomeTeam()
        PopulateOppositionTeam()

      End If

    Catch ex As Exception
      ' A failure in any of the three loads is reported once, and the grids may be left partly
      ' filled.
      MsgBox("Failed to load data!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
    End Try

  End Sub

  Private Sub butNewGameDay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butNewGameDay.Click

    Using lForm As New frmNewGame

      ' The list is reloaded before selecting, so that the new game day's ID is present in it.
      If lForm.ShowDialog(Me) = DialogResult.OK Then
        PopulateGameDays()
        SetSelectedGameDay(lForm.GameDayID)
      End If

    End Using

  End Sub

#End Region

#Region "Home Team"

  Private Sub cbHomeTeam_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbHomeTeam.SelectedIndexChanged

    Dim lRow As DataRow

    ' Club changes are saved only for a game day that already exists.
    If m_blnGameDayExists Then

      Try
        clsDbpGameDay.Update(m_guidGameDayID, CType(cbHomeTeam.SelectedValue, Guid), CType(cbOppositionTeam.SelectedValue, Guid), m_dGameDay, 1, False)
        ' Every player currently in the selected grid is removed from the three game-day tables
        ' for the old club. m_guidHomeTeamID still holds the previous club here.
        Dim lList As List(Of Guid) = GetAllIDs(dgHomeTeamSelected)

        For Each lRow In (From rw In DirectCast(m_dtHomePlayersSelected.Rows, IEnumerable).Cast(Of DataRow)() Where lList.Contains(CType(rw.Item("ID"), Guid)))
          clsDbpGameDayPlayers.DeleteByGamePlayerID(m_guidGameDayID, CType(lRow.Item("ID"), Guid))
          clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(m_guidGameDayID, m_guidHomeTeamID, CType(lRow.Item("ID"), Guid))
          clsDbpRotationSetup.DeleteByGameDayPlayerID(m_guidGameDayID, CType(lRow.Item("ID"), Guid))
        Next

      Catch ex As Exception
        MsgBox("Failed to save selected team!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
      End Try

    End If

    ' This must come after the deletes so they use the old club. PopulateHomeTeam then reads the
    ' new one.
    m_guidHomeTeamID = CType(cbHomeTeam.SelectedValue, Guid)

    Try
      PopulateHomeTeam()

    Catch ex As Exception
      MsgBox("Failed to load club members!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
    End Try

  End Sub

  Private Sub PopulateHomeTeam()

    Dim lRowPlayer As DataRow
    Dim lTable As DataTable

    ' The squad is rebuilt from the current home club's active, uninjured, non-deleted players.
    m_dtHomePlayersSquad.Rows.Clear()

    Dim lParams(3) As SqlClient.SqlParameter
    lParams(0) = New SqlClient.SqlParameter("@ClubID", m_guidHomeTeamID)
    lParams(1) = New SqlClient.SqlParameter("@PlayerActive", 1)
    lParams(2) = New SqlClient.SqlParameter("@PlayerIsInjured", False)
    lParams(3) = New SqlClient.SqlParameter("@PlayerDeleted", False)

    lTable = clsDbpPlayers.GetDataTable(lParams)

    ' Select with no filter returns all rows, sorted ascending by guernsey number.
    For Each lRowPlayer In lTable.Select(Nothing, "PlayerGuernseyNum")
      m_dtHomePlayersSquad.Rows.Add(lRowPlayer("PlayerID"), CStr(lRowPlayer("PlayerFullName")), CInt(lRowPlayer("PlayerGuernseyNum")))
    Next

    m_dtHomePlayersSelected.Rows.Clear()

    ' Each stored player is added to the selected table and removed from the squad if present, so
    ' a player shows in one grid only. For example, squad 1, 5, 9 with stored 5 gives squad 1, 9
    ' and selected 5.
    If m_blnGameDayExists Then

      lParams = New SqlClient.SqlParameter(1) {}
      lParams(0) = New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)
      lParams(1) = New SqlClient.SqlParameter("@ClubID", m_guidHomeTeamID)
      lTable = clsDbpGameDayPlayers.GetDataTable(lParams)

      For Each lRowPlayer In lTable.Select(Nothing, "PlayerGuernseyNum")
        ' The query is deferred and runs at the Count call, before the Remove.
        Dim lPlayer = From lRow In m_dtHomePlayersSquad Where lRow("ID") = lRowPlayer.Item("PlayerID")
        m_dtHomePlayersSelected.Rows.Add(lRowPlayer("PlayerID"), CStr(lRowPlayer.Item("PlayerFullName")), CInt(lRowPlayer.Item("PlayerGuernseyNum")))
        If lPlayer.Count > 0 Then m_dtHomePlayersSquad.Rows.Remove(lPlayer.ElementAtOrDefault(0))
      Next

    End If

    dgHomeTeamSquad.DataSource = m_dtHomePlayersSquad
    dgHomeTeamSelected.DataSource = m_dtHomePlayersSelected

    ' Add buttons need squad rows and remove buttons need selected rows.
    butHomeTeamAdd.Enabled = m_dtHomePlayersSquad.Rows.Count > 0
    butHomeTeamAddAll.Enabled = m_dtHomePlayersSquad.Rows.Count > 0

    butHomeTeamRemove.Enabled = dgHomeTeamSelected.Rows.Count > 0
    butHomeTeamRemoveAll.Enabled = dgHomeTeamSelected.Rows.Count > 0

    lblHomeTeamSquadCount.Text = CStr(dgHomeTeamSquad.Rows.Count)
    lblHomeTeamSelectedCount.Text = CStr(dgHomeTeamSelected.Rows.Count)

  End Sub

  Private Sub dgHomeTeamSquad_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgHomeTeamSquad.InitializeLayout

    ' Display is an unbound column added only once, filled in InitializeRow. The bound ID, Name
    ' and Number columns are hidden.
    If Not dgHomeTeamSquad.DisplayLayout.Bands(0).Columns.Exists("Display") Then dgHomeTeamSquad.DisplayLayout.Bands(0).Columns.Add("Display", "Player")
    dgHomeTeamSquad.DisplayLayout.Bands(0).Columns("ID").Hidden = True
    dgHomeTeamSquad.DisplayLayout.Bands(0).Columns("Name").Hidden = True
    dgHomeTeamSquad.DisplayLayout.Bands(0).Columns("Number").Hidden = True
    ' Rows sort by guernsey number even though the Number column is hidden.
    dgHomeTeamSquad.DisplayLayout.Bands(0).Columns("Number").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
    dgHomeTeamSquad.DisplayLayout.Bands(0).Columns("Display").Width = 200

  End Sub

  Private Sub dgHomeTeamSquad_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgHomeTeamSquad.InitializeRow
    ' For example, Number 7 and Name "X" display as "7. X".
    e.Row.Cells("Display").Value = CInt(e.Row.Cells("Number").Value) & ". " & CStr(e.Row.Cells("Name").Value)
  End Sub

#End Region

#Region "Home Players Selected"

  Private Sub dgHomeTeamSelected_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgHomeTeamSelected.InitializeLayout

    ' This uses the same layout as the squad grid, so both lists read and sort alike.
    If Not dgHomeTeamSelected.DisplayLayout.Bands(0).Columns.Exists("Display") Then dgHomeTeamSelected.DisplayLayout.Bands(0).Columns.Add("Display", "Player")
    dgHomeTeamSelected.DisplayLayout.Bands(0).Columns("ID").Hidden = True
    dgHomeTeamSelected.DisplayLayout.Bands(0).Columns("Name").Hidden = True
    dgHomeTeamSelected.DisplayLayout.Bands(0).Columns("Number").Hidden = True
    dgHomeTeamSelected.DisplayLayout.Bands(0).Columns("Number").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
    dgHomeTeamSelected.DisplayLayout.Bands(0).Columns("Display").Width = 200

  End Sub

  Private Sub dgHomeTeamSelected_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgHomeTeamSelected.InitializeRow
    e.Row.Cells("Display").Value = CInt(e.Row.Cells("Number").Value) & ". " & CStr(e.Row.Cells("Name").Value)
  End Sub

  Private Sub butHomeTeamAddAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butHomeTeamAddAll.Click

    Dim lRow As DataRow

    Try
      ' Every row in the squad grid is taken, not just highlighted ones.
      Dim lList As List(Of Guid) = GetAllIDs(dgHomeTeamSquad)

      ' Each player gets a game-day player row and a time-on-ground entry with zeroed counters,
      ' and the current time as both times.
      For Each lRow In (From rw In DirectCast(m_dtHomePlayersSquad.Rows, IEnumerable).Cast(Of DataRow)() Where lList.Contains(CType(rw.Item("ID"), Guid)))
        clsDbpGameDayPlayers.Insert(m_guidGameDayID, m_guidHomeTeamID, CType(lRow.Item("ID"), Guid), CStr(lRow.Item("Name")), CInt(lRow.Item("Number")))
        clsDbtTimeOnGround.Insert(m_guidHomeTeamID, CType(lRow.Item("ID"), Guid), m_guidGameDayID, Now(), Now(), 0L, 0L, 0L, 0L, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0L, 0L, False, 0, 0, 0, 0, False)
      Next

      ' The database writes happen first. If an insert fails partway, the earlier inserts stay,
      ' the grids are not moved, and the Catch reports it.
      MovePlayers(dgHomeTeamSquad, m_dtHomePlayersSquad, dgHomeTeamSelected, m_dtHomePlayersSelected, lList)

    Catch ex As Exception
      MsgBox("Failed to move players!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
    End Try

    ' This refresh runs even after a failure, so buttons and counts match whatever the grids now
    ' hold.
    butHomeTeamAdd.Enabled = m_dtHomePlayersSquad.Rows.Count > 0
    butHomeTeamAddAll.Enabled = m_dtHomePlayersSquad.Rows.Count > 0

    butHomeTeamRemove.Enabled = dgHomeTeamSelected.Rows.Count > 0
    butHomeTeamRemoveAll.Enabled = dgHomeTeamSelected.Rows.Count > 0

    lblHomeTeamSquadCount.Text = CStr(dgHomeTeamSquad.Rows.Count)
    lblHomeTeamSelectedCount.Text = CStr(dgHomeTeamSelected.Rows.Count)

  End Sub

  Private Sub butHomeTeamAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butHomeTeamAdd.Click

    Dim lRow As DataRow

    Try
      ' Only highlighted squad rows are used. With none highlighted, nothing is inserted or moved.
      Dim lList As List(Of Guid) = GetSelectedIDs(dgHomeTeamSquad)

      For Each lRow In (From rw In DirectCast(m_dtHomePlayersSquad.Rows, IEnumerable).Cast(Of DataRow)() Where lList.Contains(CType(rw.Item("ID"), Guid)))
        clsDbpGameDayPlayers.Insert(m_guidGameDayID, m_guidHomeTeamID, CType(lRow.Item("ID"), Guid), CStr(lRow.Item("Name")), CInt(lRow.Item("Number")))
        clsDbtTimeOnGround.Insert(m_guidHomeTeamID, CType(lRow.Item("ID"), Guid), m_guidGameDayID, Now(), Now(), 0L, 0L, 0L, 0L, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0L, 0L, False, 0, 0, 0, 0, False)
      Next

      MovePlayers(dgHomeTeamSquad, m_dtHomePlayersSquad, dgHomeTeamSelected, m_dtHomePlayersSelected, lList)

    Catch ex As Exception
      MsgBox("Failed to move players!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
    End Try

    butHomeTeamAdd.Enabled = m_dtHomePlayersSquad.Rows.Count > 0
    butHomeTeamAddAll.Enabled = m_dtHomePlayersSquad.Rows.Count > 0

    butHomeTeamRemove.Enabled = dgHomeTeamSelected.Rows.Count > 0
    butHomeTeamRemoveAll.Enabled = dgHomeTeamSelected.Rows.Count > 0

    lblHomeTeamSquadCount.Text = CStr(dgHomeTeamSquad.Rows.Count)
    lblHomeTeamSelectedCount.Text = CStr(dgHomeTeamSelected.Rows.Count)

  End Sub

#End Region

End Class
