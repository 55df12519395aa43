''' <summary>
''' Shows a matchup board for one game day, putting each tagged player's guernsey number and
''' abbreviated name into fixed grid cells, coloured by team and board zone. On load, the cell
''' location of every board position is copied from the global matchup board and Initialize is
''' tried. If it throws, timInitialize keeps retrying until a pass succeeds. Initialize fills the
''' tag-keyed player dictionaries and only then starts timUpdate, whose ticks read the tag held at
''' each position and redraw the matching cell. ConnectionStatus records whether the latest database
''' attempt succeeded.
''' </summary>
Public Class frmMatchUpsBench
    Inherits clsScreenSuperClass

#Region " Constant Declarations "

    Const TEXT_OUTLINE_WIDTH As Single = 1
    Const TEXT_FONT_SIZE As Single = 10

#End Region

#Region " Declarations & Constructors "
    ''' <summary>
    ''' Grid cell for each board position, filled once on load and indexed by the same position
    ''' number that g_mbiMatchup uses for its tags.
    ''' </summary>
    Private m_amlLocations() As clsMatchupBoardInterface.ModuleLocation
    Private m_guidGameDayID As Guid
    Private Structure PlayerEntry
        Public intPlayerGuernsey As Integer
        Public strPlayerName As String
        Public guidPlayerID As Guid
        Public Sub New(ByVal intGuernsey As Integer, ByVal strName As String, ByVal guidID As Guid)
            intPlayerGuernsey = (intGuernsey)
            strPlayerName = strName
            guidPlayerID = guidID
        End Sub
    End Structure
    ''' <summary>
    ''' Both dictionaries are keyed by PlayerTag and gain keys together in LoadPlayers, so a tag
    ''' found in one is also in the other.
    ''' </summary>
    Private m_dicPlayers As New Dictionary(Of String, PlayerEntry)
    Private m_dicIsHomePlayer As New Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Every query this form makes filters on the game day passed in here.
    ''' </summary>
    Sub New(ByVal guidGameDayID As Guid)
        InitializeComponent()
        m_guidGameDayID = guidGameDayID
        ' Double buffering cuts flicker while cells are repainted on each update tick.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
#End Region

#Region " Private Methods "

    Private Sub frmMatchUps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReDim m_amlLocations(g_mbiMatchup.PositionCount - 1)
        For cx As Integer = 0 To g_mbiMatchup.PositionCount - 1
            m_amlLocations(cx) = g_mbiMatchup.PositionLocation(cx)
        Next
        ' Any exception from the player queries leaves the form open with ConnectionStatus False
        ' and hands retrying to timInitialize.
        Try
            Initialize()
            Me.ConnectionStatus = True
            Me.timInitialize.Enabled = False
        Catch ex As Exception
            Me.ConnectionStatus = False
            Me.timInitialize.Enabled = True
        End Try
    End Sub

    Private Sub timInitialize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timInitialize.Tick
        Try
            ' Runs the same steps as on load; the timer switches itself off only after a
            ' successful pass, so it keeps ticking while failures continue.
            Initialize()
            Me.ConnectionStatus = True
            Me.timInitialize.Enabled = False
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub

    Private Sub Initialize()
        LoadPlayers()
        ' The update timer starts only after the dictionaries are filled, because each tick looks
        ' every board tag up in them.
        Me.timUpdate.Enabled = True
    End Sub

    Private Sub LoadPlayers()

        Dim drGameDay As DataRow
        Dim drState As DataRow
        Dim dtExistingPlayers As DataTable
        Dim dtHomePlayers As DataTable
        Dim dtOppoPlayers As DataTable

        ' A list of the game day's players
        Dim lstClubdayPlayerIDs As New List(Of Guid)

        Dim prmSearch(0) As SqlClient.SqlParameter
        prmSearch(0) = New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)
        drGameDay = clsDbpGameDay.GetDataRow(prmSearch)

        ' If no game day row is found, nothing is queried and the dictionaries keep their current
        ' contents, so Initialize still succeeds and the board shows no players.
        If drGameDay IsNot Nothing Then

            prmSearch = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ClubID", drGameDay!GameDayHomeClub), _
                                                      New SqlClient.SqlParameter("@PlayerDeleted", False)}
            dtHomePlayers = clsDbpPlayers.GetDataTable(prmSearch)

            prmSearch = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ClubID", drGameDay!GameDayOppositionClub), _
                                                      New SqlClient.SqlParameter("@PlayerDeleted", False)}
            dtOppoPlayers = clsDbpPlayers.GetDataTable(prmSearch)

            prmSearch = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)}
            ' These are the players entered for this game day; a club player reaches the board
            ' only if their ID appears here.
            dtExistingPlayers = clsDbpGameDayPlayers.GetDataTable(prmSearch)

            ' Add the players to the list
            For Each drState In dtExistingPlayers.Rows
                lstClubdayPlayerIDs.Add(CType(drState!PlayerID, Guid))
            Next

            ' Populate the home players
            m_dicPlayers.Clear()
            m_dicIsHomePlayer.Clear()
            ' Rows without a tag are skipped, since the tag is the only key the board uses to name
            ' the player at a position.
            For Each drState In (From drHome As DataRow In dtHomePlayers.Rows _
                    Where Not drHome.IsNull("PlayerTag") AndAlso _
                    (Not String.IsNullOrEmpty(CStr(drHome!PlayerTag))) AndAlso _
                    lstClubdayPlayerIDs.Contains(CType(drHome!PlayerID, Guid)) Select drHome)
                ' Home players are added first and repeated tags are skipped, so when tags clash
                ' the first home row wins and an opposition player never replaces a home player.
                If Not m_dicPlayers.ContainsKey(CStr(drState!PlayerTag)) Then
                    m_dicPlayers.Add(CStr(drState!PlayerTag), New PlayerEntry(CInt(drState!PlayerGuernseyNum), CStr(drState!PlayerAbbrName), CType(drState!PlayerID, Guid)))
                    m_dicIsHomePlayer.Add(CStr(drState!PlayerTag), True)
                End If
            Next

            ' Populate the opposition players
            For Each drState In (From drOppo As DataRow In dtOppoPlayers.Rows _
                    Where Not drOppo.IsNull("PlayerTag") AndAlso _
                    (Not String.IsNullOrEmpty(CStr(drOppo!PlayerTag))) AndAlso _
                    lstClubdayPlayerIDs.Contains(CType(drOppo!PlayerID, Guid)) Select drOppo)
                If Not m_dicPlayers.ContainsKey(CStr(drState!PlayerTag)) Then
                    m_dicPlayers.Add(CStr(drState!PlayerTag), New PlayerEntry(CInt(drState!PlayerGuernseyNum), CStr(drState!PlayerAbbrName), CType(drState!PlayerID, Guid)))
                    m_dicIsHomePlayer.Add(CStr(drState!PlayerTag), False)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Update the state of the buttons on the matchup board
    ''' </summary>
    Private Sub timUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timUpdate.Tick

        Dim dicFlashState As New Dictionary(Of Guid, Integer)
        Dim dicBenchState As New Dictionary(Of Guid, Integer)

        ' Get the matchup state from the database
        Try
            Dim pePlayer As PlayerEntry
            Dim drState As DataRow

            ' Make sure that the matchup board has been initialized
            If g_mbiMatchup IsNot Nothing Then

                Dim prmSearch(0) As SqlClient.SqlParameter
                prmSearch(0) = New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)
                Using dtFlashes As DataTable = clsDbtTimeOnGround.GetDataTable(prmSearch)
                    ' Read the flash state and bench times for the players
                    For Each drState In dtFlashes.Rows
                        ' Add throws on a repeated PlayerID, which sends the tick to the Catch
                        ' with ConnectionStatus False before any cell is redrawn.
                        dicFlashState.Add(CType(drState!PlayerID, Guid), CInt(drState!TimeOnGroundFlashingState))
                        dicBenchState.Add(CType(drState!PlayerID, Guid), CInt(drState!TimeOnGroundBenchCount))
                    Next
                End Using

                ' Update the state of the buttons
                For cx As Integer = 0 To g_mbiMatchup.PositionCount - 1
                    ' A position whose tag is empty or unknown, such as a player not entered for
                    ' this game day, falls to the Else and has its cell cleared, so stale entries
                    ' disappear on the next tick.
                    If Not String.IsNullOrEmpty(g_mbiMatchup(cx)) AndAlso m_dicPlayers.ContainsKey(g_mbiMatchup(cx)) AndAlso m_dicIsHomePlayer.ContainsKey(g_mbiMatchup(cx)) Then

                        ' Set the guernsey number, the name and the colour for the player
                        pePlayer = m_dicPlayers(g_mbiMatchup(cx))
                        ' The cell comes from the position's stored location, and the colour
                        ' depends on both the team flag and that cell's coordinates.
                        mufField(m_amlLocations(cx).LocationX, m_amlLocations(cx).LocationY) = New ucMatchUpField.MatchUpPosition( _
                            pePlayer.intPlayerGuernsey, _
                            pePlayer.strPlayerName, _
                            GetCellColor(m_dicIsHomePlayer(g_mbiMatchup(cx)), m_amlLocations(cx).LocationX, m_amlLocations(cx).LocationY))
                    Else
                        mufField(m_amlLocations(cx).LocationX, m_amlLocations(cx).LocationY) = Nothing
                    End If
                Next
            End If
            Me.ConnectionStatus = True
        Catch
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' Picks the colour by zone. Rows 0–1 in columns 0–1 or 10–11 are bench, rows 16–17 in those
    ''' same columns are subs, and every other cell is field. For example, (10, 17) gives subs,
    ''' while (5, 0) gives field because column 5 is in neither column range.
    ''' </summary>
    Private Function GetCellColor(ByVal blnIsHome As Boolean, ByVal intXPos As Integer, ByVal intYPos As Integer) As modGlobals.MatchupColors
        Dim intLocationType As Integer
        If intYPos >= 0 And intYPos <= 1 And ((intXPos >= 0 And intXPos <= 1) Or (intXPos >= 10 And intXPos <= 11)) Then
            ' Benches
            intLocationType = 1
        ElseIf intYPos >= 16 And intYPos <= 17 And ((intXPos >= 0 And intXPos <= 1) Or (intXPos >= 10 And intXPos <= 11)) Then
            ' Subs
            intLocationType = 2
        End If

        ' intLocationType stays 0 when neither zone test matched, which lands in Case Else.
        Select Case intLocationType
            Case 1
                ' Bench
                If blnIsHome Then
                    Return modGlobals.Settings.MatchupColorsHomeBench
                Else
                    Return modGlobals.Settings.MatchupColorsOppoBench
                End If
            Case 2
                ' Subs
                If blnIsHome Then
                    Return modGlobals.Settings.MatchupColorsHomeSub
                Else
                    Return modGlobals.Settings.MatchupColorsOppoSub
                End If
            Case Else
                ' Field
                If blnIsHome Then
                    Return modGlobals.Settings.MatchupColorsHomeField
                Else
                    Return modGlobals.Settings.MatchupColorsOppoField
                End If
        End Select

    End Function

#End Region

End Class
