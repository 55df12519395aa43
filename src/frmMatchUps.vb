' A Windows Forms screen that shows the match-up board for one game day. On load it copies each
' board position's grid location, then builds player lookups keyed by player tag from the
' database. If that load throws, a retry timer calls Initialize until it succeeds. After that, an
' update timer re-reads time-on-ground data and the board's position values. It fills each cell of
' the field control with a player, a placeholder or nothing, coloured by club and by which corner
' block the cell sits in.
Option Explicit On
Option Strict On

Imports System.Linq
Imports System.Collections.Generic
Imports System.Data.SqlClient

Public Class frmMatchUps
  Inherits clsScreenSuperClass

#Region "Constants and Enumerations"


  ''' <summary>
  ''' Values drawn in one cell; the ID is the key used to find the player's bench count and flashing
  ''' state in the time-on-ground rows.
  ''' </summary>
  Private Structure PlayerEntry
    Public intPlayerGuernsey As Integer
    Public strPlayerName As String
    Public guidPlayerID As Guid

    Public Sub New(ByVal intGuernsey As Integer, ByVal strName As String, ByVal guidID As Guid)


      ' *** Initialize structure fields.
      Me.intPlayerGuernsey = intGuernsey
      Me.strPlayerName = strName
      Me.guidPlayerID = guidID

    End Sub

  End Structure

  Private Const TEXT_OUTLINE_WIDTH As Single = 1.0F
  Private Const TEXT_FONT_SIZE As Single = 10.0F

#End Region

#Region "Member Variables"

  ''' <summary>
  ''' The array that stores the screen locations for each of the on field positions.
  ''' </summary>
  ''' <remarks></remarks>
  Private m_amlLocations As clsMatchupBoardInterface.ModuleLocation()

  ''' <summary>
  ''' The ID of the game day.
  ''' </summary>
  ''' <remarks></remarks>
  Private m_guidGameDayID As Guid

  ''' <summary>
  ''' The collection of all the players from both teams.
  ''' </summary>
  ''' <remarks></remarks>
  Private m_dicPlayers As New Dictionary(Of String, PlayerEntry)

  ''' <summary>
  ''' The collection of player's that are home club players
  ''' </summary>
  ''' <remarks></remarks>
  Private m_dicIsHomePlayer As New Dictionary(Of String, Boolean)

  ''' <summary>
  ''' Every non-deleted player with a non-empty tag, not limited to this game day's selection. It is
  ''' the fallback when a board tag is not a game-day player, so that player still shows, in orange.
  ''' </summary>
  Private m_dicAllPlayers As New Dictionary(Of String, PlayerEntry)

#End Region

#Region "New / Dispose"


  Public Sub New(ByVal guidGameDayID As Guid)

    ' This call is required by the Windows Form Designer.
    Me.InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.m_guidGameDayID = guidGameDayID

    ' Double buffering reduces flicker while the field is redrawn on each update tick.
    Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

  End Sub

#End Region

#Region "Screen Level Events"


  Private Sub frmMatchUps_Load(sender As Object, e As EventArgs) Handles Me.Load
    Dim intCount As Integer

    ' Index i of this array maps board position i to its grid cell. Locations are read only here,
    ' so later changes to the board's positions are not picked up by this screen.
    Me.m_amlLocations = New clsMatchupBoardInterface.ModuleLocation(modGlobals.g_mbiMatchup.PositionCount - 1) {}
    For intCount = 0 To modGlobals.g_mbiMatchup.PositionCount - 1
      Me.m_amlLocations(intCount) = modGlobals.g_mbiMatchup.PositionLocation(intCount)
    Next

    ' When the first load throws, the retry timer is switched on; when it succeeds, the timer
    ' stays off.
    Try
      Me.Initialize()
      Me.ConnectionStatus = True
      Me.timInitialize.Enabled = False
    Catch ex As Exception
      Me.ConnectionStatus = False
      Me.timInitialize.Enabled = True
    End Try


  End Sub

  ''' <summary>
  ''' A failed attempt leaves the timer enabled, so the next tick tries again; only a success stops
  ''' it.
  ''' </summary>
  Private Sub timInitialize_Tick(sender As Object, e As EventArgs) Handles timInitialize.Tick
    Try
      Me.Initialize()
      Me.ConnectionStatus = True
      Me.timInitialize.Enabled = False
    Catch ex As Exception
      Me.ConnectionStatus = False
      'Kill time
    End Try
  End Sub


  Private Sub Initialize()

    Me.LoadPlayers()
    ' Reached only when LoadPlayers returns without throwing, so updates start only after the
    ' lookups have been built.
    Me.timUpdate.Enabled = True

  End Sub


  ''' <summary>
  ''' Builds the three tag-keyed lookups. If the game day row is not found, the game-day lookups
  ''' keep their previous contents, but the all-players lookup is still rebuilt.
  ''' </summary>
  Private Sub LoadPlayers()
    Dim dtrGameDay As DataRow
    Dim dttClubPlayers As DataTable
    Dim dttOtherClubPlayers As DataTable
    Dim dttGameDayPlayers As DataTable
    Dim dtrPlayer As DataRow
    Dim playerEntry As PlayerEntry
    Dim sqlParameters() As SqlParameter


    Dim lstPlayersToGet As New List(Of Guid)


    sqlParameters = New SqlParameter(0) {}
    sqlParameters(0) = New SqlParameter("@GameDayID", Me.m_guidGameDayID)
  dtrGameDay = clsDbpGameDay.GetDataRow(sqlParameters)


  If Not dtrGameDay Is Nothing Then

      'Load each of the players into the screen.
      sqlParameters = New SqlParameter(1) {}
      sqlParameters(0) = New SqlParameter("@ClubID", dtrGameDay("GameDayHomeClub"))
      sqlParameters(1) = New SqlParameter("@PlayerDeleted", False)
    dttClubPlayers = clsDbpPlayers.GetDataTable(sqlParameters)

    sqlParameters = New SqlParameter(1) {}
      sqlParameters(0) = New SqlParameter("@ClubID", dtrGameDay("GameDayOppositionClub"))
      sqlParameters(1) = New SqlParameter("@PlayerDeleted", False)
    dttOtherClubPlayers = clsDbpPlayers.GetDataTable(sqlParameters)

      sqlParameters = New SqlParameter(0) {}
      sqlParameters(0) = New SqlParameter("@GameDayID", Me.m_guidGameDayID)
      dttGameDayPlayers = clsDbpGameDayPlayers.GetDataTable(sqlParameters)

      ' IDs of the players listed for this game day; each club's roster is narrowed to these
      ' below.
      For Each dtrPlayer In dttGameDayPlayers.Rows
        lstPlayersToGet.Add(CType(dtrPlayer("PlayerID"), Guid))
      Next

      ' Both lookups are cleared together so that each tag in m_dicPlayers has a matching
      ' home/away flag.
      Me.m_dicPlayers.Clear()
      Me.m_dicIsHomePlayer.Clear()

      ' The home club is processed first, so if both clubs use the same tag, the home player is
      ' kept and the opposition player is skipped.
      For Each dtrPlayer In (From row As DataRow In dttClubPlayers.Rows.Cast(Of DataRow)() Where Not row.IsNull("PlayerTag") AndAlso Not String.IsNullOrEmpty(CType(row.Item("PlayerTag"), String)) AndAlso lstPlayersToGet.Contains(CType(row.Item("PlayerID"), Guid)) Select row)
        If Not Me.m_dicPlayers.ContainsKey(CType(dtrPlayer("PlayerTag"), String)) Then
          playerEntry = New PlayerEntry(CType(dtrPlayer("PlayerGuernseyNum"), Integer), CType(dtrPlayer("PlayerAbbrName"), String), CType(dtrPlayer("PlayerID"), Guid))
          Me.m_dicPlayers.Add(CType(dtrPlayer("PlayerTag"), String), playerEntry)
          Me.m_dicIsHomePlayer.Add(CType(dtrPlayer("PlayerTag"), String), True)
        End If
      Next

      For Each dtrPlayer In (From row As DataRow In dttOtherClubPlayers.Rows.Cast(Of DataRow)() Where Not row.IsNull("PlayerTag") AndAlso Not String.IsNullOrEmpty(CType(row.Item("PlayerTag"), String)) AndAlso lstPlayersToGet.Contains(CType(row.Item("PlayerID"), Guid)) Select row)
        If Not Me.m_dicPlayers.ContainsKey(CType(dtrPlayer("PlayerTag"), String)) Then
          playerEntry = New PlayerEntry(CType(dtrPlayer("PlayerGuernseyNum"), Integer), CType(dtrPlayer("PlayerAbbrName"), String), CType(dtrPlayer("PlayerID"), Guid))
          Me.m_dicPlayers.Add(CType(dtrPlayer("PlayerTag"), String), playerEntry)
          Me.m_dicIsHomePlayer.Add(CType(dtrPlayer("PlayerTag"), String), False)
        End If
      Next

    End If

    ' The same player query again, but with only the deleted filter and no club filter.
    sqlParameters = New SqlParameter(0) {}
    sqlParameters(0) = New SqlParameter("@PlayerDeleted", False)
    dttClubPlayers = clsDbpPlayers.GetDataTable(sqlParameters)

    Me.m_dicAllPlayers.Clear()

    For Each dtrPlayer In (From row As DataRow In dttClubPlayers.Rows.Cast(Of DataRow)() Where Not row.IsNull("PlayerTag") AndAlso Not String.IsNullOrEmpty(CType(row.Item("PlayerTag"), String)) Select row)
      If Not Me.m_dicAllPlayers.ContainsKey(CType(dtrPlayer("PlayerTag"), String)) Then
        playerEntry = New PlayerEntry(CType(dtrPlayer("PlayerGuernseyNum"), Integer), CType(dtrPlayer("PlayerAbbrName"), String), CType(dtrPlayer("PlayerID"), Guid))
        Me.m_dicAllPlayers.Add(CType(dtrPlayer("PlayerTag"), String), playerEntry)
      End If
    Next


  End Sub

#End Region

#Region "Custom Update"


  ''' <summary>
  ''' Each tick rebuilds the time-on-ground maps, then decides every board cell in position order.
  ''' </summary>
  Private Sub timUpdate_Tick(sender As Object, e As EventArgs) Handles timUpdate.Tick
    Dim dicPlayerTimeFlashState As New Dictionary(Of Guid, Integer)
    Dim dicPlayerBenchCount As New Dictionary(Of Guid, Integer)
    Dim intCount As Integer
    Dim playerEntry As PlayerEntry

    Try

      If g_mbiMatchup IsNot Nothing Then

        Dim sqlParameters(0) As SqlParameter
        sqlParameters(0) = New SqlClient.SqlParameter("@GameDayID", Me.m_guidGameDayID)
        Using dttTimeOnGround As DataTable = clsDbtTimeOnGround.GetDataTable(sqlParameters)

          ' A second row for the same PlayerID makes Add throw, which the outer Catch turns into
          ' ConnectionStatus = False for this tick.
          For Each dtrRow As DataRow In dttTimeOnGround.Rows
            dicPlayerTimeFlashState.Add(CType(dtrRow("PlayerID"), Guid), CInt(dtrRow("TimeOnGroundFlashingState")))
            dicPlayerBenchCount.Add(CType(dtrRow("PlayerID"), Guid), CInt(dtrRow("TimeOnGroundBenchCount")))
          Next
        End Using

        For intCount = 0 To modGlobals.g_mbiMatchup.PositionCount - 1

          'Get the players guernsey number.
          If Not String.IsNullOrEmpty(modGlobals.g_mbiMatchup.PositionValue(intCount)) Then
            ' Game-day player: the bench count and flashing state are looked up by ID. If the
            ' player has no time-on-ground row, the lookup throws and the remaining positions are
            ' not updated this tick.
            If Me.m_dicPlayers.ContainsKey(modGlobals.g_mbiMatchup.PositionValue(intCount)) AndAlso Me.m_dicIsHomePlayer.ContainsKey(modGlobals.g_mbiMatchup.PositionValue(intCount)) Then
              playerEntry = Me.m_dicPlayers.Item(modGlobals.g_mbiMatchup.PositionValue(intCount))
              Me.mufField(Me.m_amlLocations(intCount).LocationX, Me.m_amlLocations(intCount).LocationY) = New ucMatchupField.MatchUpPosition(playerEntry.intPlayerGuernsey, playerEntry.strPlayerName, dicPlayerBenchCount(playerEntry.guidPlayerID), Me.m_dicIsHomePlayer(modGlobals.g_mbiMatchup.PositionValue(intCount)), dicPlayerTimeFlashState(playerEntry.guidPlayerID), Me.GetCellColor(Me.m_dicIsHomePlayer(modGlobals.g_mbiMatchup.PositionValue(intCount)), Me.m_amlLocations(intCount).LocationX, Me.m_amlLocations(intCount).LocationY))
            ElseIf Me.m_dicAllPlayers.ContainsKey(modGlobals.g_mbiMatchup.PositionValue(intCount)) Then
              playerEntry = Me.m_dicAllPlayers.Item(modGlobals.g_mbiMatchup.PositionValue(intCount))
              Me.mufField(Me.m_amlLocations(intCount).LocationX, Me.m_amlLocations(intCount).LocationY) = New ucMatchupField.MatchUpPosition(playerEntry.intPlayerGuernsey, playerEntry.strPlayerName, dicPlayerBenchCount(playerEntry.guidPlayerID), True, 0, New modGlobals.MatchupColors(Color.Orange, Color.Black, Color.Orange, Color.White))
            Else
              ' Unknown tag: the cell shows the value itself in orange.
              Me.mufField(Me.m_amlLocations(intCount).LocationX, Me.m_amlLocations(intCount).LocationY) = New ucMatchupField.MatchUpPosition(modGlobals.g_mbiMatchup.PositionValue(intCount), New modGlobals.MatchupColors(Color.Orange, Color.Black, Color.Orange, Color.White))
            End If
          Else
            ' An empty position value clears that cell.
            Me.mufField(Me.m_amlLocations(intCount).LocationX, Me.m_amlLocations(intCount).LocationY) = Nothing
          End If
        Next
      End If

      Me.ConnectionStatus = True
    Catch ex As Exception
      Me.ConnectionStatus = False
      'Kill time
    End Try
  End Sub


  ''' <summary>
  ''' Picks a colour set from the cell's grid position and the player's side. The 2x2 blocks at
  ''' columns 0 to 1 and 10 to 11 are bench cells in rows 0 to 1 and substitute cells in rows 16 to
  ''' 17; every other cell is a field cell. For example, (10, 17) gives type 2 and substitute
  ''' colours, while (5, 0) gives type 0 and field colours.
  ''' </summary>
  Private Function GetCellColor(ByVal blnIsHome As Boolean, ByVal intXPos As Integer, ByVal intYPos As Integer) As modGlobals.MatchupColors

    ' Stays 0 when neither corner test matches, which selects Case Else.
    Dim intType As Integer

    ' Rows 0 to 1 in either corner column pair give type 1.
    If intYPos >= 0 And intYPos <= 1 And ((intXPos >= 0 And intXPos <= 1) Or (intXPos >= 10 And intXPos <= 11)) Then
      intType = 1
    ElseIf intYPos >= 16 And intYPos <= 17 And ((intXPos >= 0 And intXPos <= 1) Or (intXPos >= 10 And intXPos <= 11)) Then
      intType = 2
    End If

    Select Case intType

      Case 1
        If blnIsHome Then
          Return modGlobals.Settings.MatchupColorsHomeBench
        Else
          Return modGlobals.Settings.MatchupColorsOppoBench
        End If
      Case 2
        If blnIsHome Then
          Return modGlobals.Settings.MatchupColorsHomeSub
        Else
          Return modGlobals.Settings.MatchupColorsOppoSub
        End If

      ' Cells outside the corner blocks get the home or opposition field colours.
      Case Else
        If blnIsHome Then
          Return modGlobals.Settings.MatchupColorsHomeField
        Else
          Return modGlobals.Settings.MatchupColorsOppoField
        End If

    End Select
  End Function

#End Region

End Class
