Imports System.Data.SqlClient

Public Class frmNewGame

#Region "Members"

    ''' <summary>
    ''' Hold the id of the newly created
    ''' game day (So other forms can use of for lookups).
    ''' </summary>
    Private m_guidGameDayID As Guid

    ''' <summary>
    ''' Hold if the game day was already created.
    ''' </summary>
    Private m_blnGameDayExists As Boolean

#End Region

#Region "Properties"

    ''' <summary>
    ''' This stays Guid.Empty until OK completes the insert.
    ''' </summary>
    Public ReadOnly Property GameDayID() As Guid
        Get
            Return m_guidGameDayID
        End Get
    End Property

#End Region

#Region "Form Events"

    Private Sub frmGameDaySetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' //Try and populate the combo boxes.
        Try
            ' // Populate the team combos.
            Me.PopulateCombos()
        Catch ex As Exception
            ' Load errors are reported but the form stays open, and the combos may be empty.
            MsgBox("Failed to load data!" & vbNewLine & vbNewLine & _
                    ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Populate the team combo boxes.
    ''' </summary>
    Private Sub PopulateCombos()
        ' // Load all active clubs from db.
        Dim dbDataTable As DataTable = clsDbpClubs.GetDataTable(New SqlParameter() {New SqlParameter("@ClubActive", True)})
        ' // Setup the combos.
        Me.cmbHomeTeam.BindingContext = New BindingContext()
        Me.cmbHomeTeam.DisplayMember = "ClubName"
        Me.cmbHomeTeam.ValueMember = "ClubID"
        Me.cmbHomeTeam.DataSource = dbDataTable
        ' Each combo gets its own BindingContext because both bind the same DataTable. Under the
        ' form's shared context they would share one position, so picking a home club would also
        ' move the opposition.
        Me.cmbOppositionTeam.BindingContext = New BindingContext()
        Me.cmbOppositionTeam.DisplayMember = "ClubName"
        Me.cmbOppositionTeam.ValueMember = "ClubID"
        Me.cmbOppositionTeam.DataSource = dbDataTable
        ' // Set initial values.
        Dim blnDone As Boolean
        For Each dbRow In dbDataTable.Rows
            ' Home defaults to the row with this club name. If no row matches, it stays on
            ' whatever the binding selected first. Setting the index raises SelectedIndexChanged,
            ' which reloads the game-day list.
            If dbRow("ClubName") = "West Coast Eagles" Then Me.cmbHomeTeam.SelectedIndex = dbDataTable.Rows.IndexOf(dbRow)
            ' Opposition takes the first row that is not the home club. blnDone stops later rows
            ' from overriding it.
            If dbRow("ClubName") <> "West Coast Eagles" And Not blnDone Then
                Me.cmbOppositionTeam.SelectedIndex = dbDataTable.Rows.IndexOf(dbRow)
                blnDone = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Populate The Game Day combo box with the games
    ''' for the selected home team.
    ''' </summary>
    Private Sub PopulateGameDays(ByVal guidHomeClubID As Guid)
        ' // Set the information.
        If Not Me.cmbHomeTeam.SelectedValue Is Nothing Then
            ' Get the clubs as a dictionary.
            Dim dictClubs As New Dictionary(Of Guid, String)
            ' The dictionary loads every club with no active filter, so past games against
            ' now-inactive clubs still get names. Add throws if a ClubID appears twice.
            Dim rowClub As DataRow
            Using dtpClubs As clsDbpClubs.clsDtpClubs = clsDbpClubs.GetDataTable
                For Each rowClub In dtpClubs.Rows
                    dictClubs.Add(rowClub.Item("ClubID"), rowClub.Item("ClubName"))
                Next
            End Using
            ' Get the game days.
            Dim dtpGameDays As DataTable = clsDbpGameDay.GetGameDaysByHomeClub(Now.Date - _
                                                                        New TimeSpan(90, 0, 0, 0), _
                                                                        Me.cmbHomeTeam.SelectedValue)
            dtpGameDays.Columns.Add("GameDayTitle", GetType(String))
            ' Build the titles.
            Dim gameDay_HomeClub As String
            Dim gameDay_OppositionClub As String
            For Each rowGameDay As DataRow In dtpGameDays.Rows
                If dictClubs.ContainsKey(rowGameDay("GameDayHomeClub")) Then
                    gameDay_HomeClub = dictClubs.Item(rowGameDay("GameDayHomeClub"))
                Else
                    gameDay_HomeClub = "Unknown"
                End If
                If dictClubs.ContainsKey(rowGameDay("GameDayOppositionClub")) Then
                    gameDay_OppositionClub = dictClubs.Item(rowGameDay("GameDayOppositionClub"))
                Else
                    gameDay_OppositionClub = "Unknown"
                End If

                ' Titles look like "dd/MM/yyyy - Home vs. Opposition". A club ID missing from the
                ' dictionary shows as "Unknown" rather than failing.
                rowGameDay("GameDayTitle") = CDate(rowGameDay("GameDayDate")).ToString("dd/MM/yyyy") & " - " & _
                                             gameDay_HomeClub & " vs. " & gameDay_OppositionClub
            Next
            ' Add a dummy row.
            Dim nrowGameDay As DataRow = dtpGameDays.NewRow
            ' The "None" placeholder is inserted at index 0 with a fresh random GameDayID.
            ' butOk_Click treats index 0 as "don't copy", so this row must stay first.
            nrowGameDay("GameDayID") = Guid.NewGuid
            nrowGameDay("GameDayHomeClub") = Guid.NewGuid
            nrowGameDay("GameDayOppositionClub") = Guid.NewGuid
            nrowGameDay("GameDayDate") = Now.Date
            nrowGameDay("GameDayCurrentQuarter") = 0
            nrowGameDay("GameDayActive") = False
            nrowGameDay("GameDayTitle") = "None"
            dtpGameDays.Rows.InsertAt(nrowGameDay, 0)
            ' Bind.
            Me.cmbGameDaySelect.DisplayMember = "GameDayTitle"
            Me.cmbGameDaySelect.ValueMember = "GameDayID"
            Me.cmbGameDaySelect.DataSource = dtpGameDays
        End If
    End Sub

    ''' <summary>
    ''' Duplicate the home team players from 1 game to another.
    ''' </summary>
    Private Sub DuplicateHomePlayers(ByVal guidSourceGameDayID As Guid, _
                                     ByVal guidDestGameDayID As Guid)
        ' // Set the information.
        Dim dtpPlayers As DataTable
        Dim dbRowGameDay As DataRow
        Dim dbRowPlayer As DataRow
        Dim dbRowPlayerDetails As DataRow

        ' // Get the selected game day.
        dbRowGameDay = clsDbpGameDay.GetDataRow(New SqlParameter() {New SqlParameter("@GameDayID", guidSourceGameDayID)})
        ' // Check that we got one.
        If dbRowGameDay IsNot Nothing Then
            dtpPlayers = clsDbpGameDayPlayers.GetDataTable(New SqlParameter() {New SqlParameter("@GameDayID", guidSourceGameDayID), _
                                                                                New SqlParameter("@ClubID", dbRowGameDay("GameDayHomeClub"))})
            ' // Loop through each player and insert new entries for the new game.
            For Each dbRowPlayer In dtpPlayers.Rows
                ' Each player is re-read with active, not-injured and not-deleted filters. Players
                ' that fail any of these are not copied.
                dbRowPlayerDetails = clsDbpPlayers.GetDataRow(New SqlParameter() {New SqlParameter("@PlayerID", dbRowPlayer("PlayerID")), _
                                                                                    New SqlParameter("@PlayerActive", 1), _
                                                                                    New SqlParameter("@PlayerIsInjured", False), _
                                                                                    New SqlParameter("@PlayerDeleted", False)})
                If dbRowPlayerDetails IsNot Nothing Then
                    ' // Insert the game day player.
                    clsDbpGameDayPlayers.Insert(guidDestGameDayID, _
                                                dbRowPlayerDetails("ClubID"), _
                                                dbRowPlayerDetails("PlayerID"), _
                                                dbRowPlayerDetails("PlayerFullName"), _
                                                CInt(dbRowPlayerDetails("PlayerGuernseyNum")))
                    ' // Add the new player to the time on ground table.
                    clsDbtTimeOnGround.Insert(dbRowPlayerDetails("ClubID"), _
                                              dbRowPlayerDetails("PlayerID"), _
                                              guidDestGameDayID, Now, Now, _
                                              0L, 0L, 0L, 0L, _
                                              Nothing, Nothing, Nothing, Nothing, _
                                              Nothing, Nothing, Nothing, Nothing, _
                                              Nothing, Nothing, Nothing, Nothing, _
                                              Nothing, Nothing, Nothing, Nothing, _
                                              0L, 0L, False, 0, 0, 0, 0, False)
                End If
            Next
        End If

    End Sub

#End Region

#Region "Controls Events"

    ' // Create new DB entry when OKd.
    Private Sub butOk_Click(sender As System.Object, e As System.EventArgs) Handles butOk.Click
        ' The order is insert, then make the game current if none is, then copy players. An
        ' exception during the copy leaves the new game already saved. DialogResult is set only
        ' after every step succeeds, so on error the dialog stays open.
        Try
            ' // Create a new game day.
            If Not Me.m_blnGameDayExists Then
                Me.m_guidGameDayID = clsDbpGameDay.Insert(Me.cmbHomeTeam.SelectedValue, _
                                            Me.cmbOppositionTeam.SelectedValue, _
                                            Me.dtpGameDay.Value.Date, _
                                            1, False)
                Me.m_blnGameDayExists = True
            End If
            ' // Set as the current game day if no current game is exists.
            If clsDbpGameDay.GetCurrentGameDay Is Nothing Then clsDbpGameDay.SetCurrentGameDay(m_guidGameDayID)
            ' // Duplicate.
            If Me.cmbGameDaySelect.SelectedIndex > 0 Then Me.DuplicateHomePlayers(Me.cmbGameDaySelect.SelectedValue, _
                                                                                   m_guidGameDayID)
            ' // Set the dialog result.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MsgBox("Failed to create game day." & vbNewLine & vbNewLine & _
                    ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ' // Reload the game days.
    Private Sub cmbHomeTeam_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbHomeTeam.SelectedIndexChanged
        ' This also fires while PopulateCombos binds and selects. PopulateGameDays does nothing
        ' while no home value is selected.
        Me.PopulateGameDays(Me.cmbHomeTeam.SelectedValue)
    End Sub

#End Region

End Class
