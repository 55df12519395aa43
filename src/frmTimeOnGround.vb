Imports System.Data.SqlClient

''' <summary>
''' Screen for one gameday that shows each home club player as a tile: up to 40 tiles for players on
''' the field and 10 for those on the bench. A click on a tile is logged before the player's state
''' is changed. A background task copies playing times from the database into the player objects,
''' and a 200 ms UI timer repaints them from those objects.
''' </summary>
Public Class frmTimeOnGround
    Inherits GameDay.clsScreenSuperClass

    ''' <summary>
    ''' These objects will represent a list of tiles to be used as "on field" players
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_atogOnFieldTiles() As ucTimeOnGroundPlayer

    ''' <summary>
    ''' These objects will represent a list of tiles to be used as "off field" players
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_atogOffFieldTiles() As ucTimeOnGroundPlayer

    ''' <summary>
    ''' This will contain all the pertinent playing time information for each player in the database
    ''' </summary>
    ''' <remarks></remarks>
    Private m_lstPlayers As New Generic.List(Of clsPlayerTimeOnGround)

    ''' <summary>
    ''' Passed to the constructor and never changed afterwards; every query and log entry on this
    ''' screen is filtered by it.
    ''' </summary>
    Private m_guidGameDayID As Guid
    ''' <summary>
    ''' Only known after Initialize has read the GameDay row. PopulatePlayers must not run before
    ''' then, or it filters players by an empty club ID.
    ''' </summary>
    Private m_guidHomeClubID As Guid

    ''' <summary>
    ''' This constructor needs to know what gameday you are recording data for
    ''' </summary>
    ''' <param name="guidGameDayID">The gameday ID value to gather records for to create the TOG control</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal guidGameDayID As Guid)
        'Let the designer take control and get the components for us
        Call MyBase.New()
        ' This creates the tile controls, which Load then puts into arrays. Any code that uses the
        ' arrays must run after this call.
        Call InitializeComponent()

        'Capture which gameday this screen is for
        m_guidGameDayID = guidGameDayID
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' The tile arrays are built before Initialize because UpdateControlAssignment indexes into
    ''' them. Array position decides tile order, so entry 0 is the first tile filled.
    ''' </summary>
    Private Sub frmTimeOnGround_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the array of objects
        m_atogOnFieldTiles = New ucTimeOnGroundPlayer() {togOnField1, togOnField2, togOnField3, togOnField4, togOnField5, _
                                                         togOnField6, togOnField7, togOnField8, togOnField9, togOnField10, _
                                                         togOnField11, togOnField12, togOnField13, togOnField14, togOnField15, _
                                                         togOnField16, togOnField17, togOnField18, togOnField19, togOnField20, _
                                                         togOnField21, togOnField22, togOnField23, togOnField24, togOnField25, _
                                                         togOnField26, togOnField27, togOnField28, togOnField29, togOnField30, _
                                                         togOnField31, togOnField32, togOnField33, togOnField34, togOnField35, _
                                                         togOnField36, togOnField37, togOnField38, togOnField39, togOnField40}

        'Set the array of objects
        m_atogOffFieldTiles = New ucTimeOnGroundPlayer() {togOffField1, togOffField2, togOffField3, togOffField4, _
                                                          togOffField5, togOffField6, togOffField7, togOffField8, _
                                                          togOffField9, togOffField10}

        ' ConnectionStatus is set to True only once Initialize has returned without throwing. On
        ' success the retry timer is switched off, so the tick handler cannot initialise a second
        ' time.
        Try
            'Call the sub that retrieves the list of players
            Call Initialize()

            'Since we completed this without kicking out an exception, we set to true
            Me.ConnectionStatus = True

            'Turn off the initialization timer
            timInitialize.Enabled = False
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Load steps. Initialize adds players without clearing the list, so it should
    ''' reach PopulatePlayers only once.
    ''' </summary>
    Private Sub timInitialize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timInitialize.Tick
        Try
            'Call the sub that retrieves the list of players
            Call Initialize()

            'Since we completed this without kicking out an exception, we set to true
            Me.ConnectionStatus = True

            'Turn off the initialization timer
            timInitialize.Enabled = False
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' This sub will be called to initialize the screen with the values we need
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        'Call to see which club we are for this GameDay
        Dim drwGameDay As DataRow = GameDay.clsDbpGameDay.GetDataRow(New SqlParameter() {New SqlParameter("@GameDayID", m_guidGameDayID)})

        'Set the home club ID for the GameDay
        m_guidHomeClubID = drwGameDay("GameDayHomeClub")

        'Call the populate players to add all the players
        Call PopulatePlayers()

        'Create the database syncing object
        m_pttDatabaseUpdate = New clsPeriodicThreadTask(1000)
        ' Enabled is set before Trigger, so the first sync runs at once instead of waiting for the
        ' first interval. The value 1000 passed above gives the once-a-second sync.
        m_pttDatabaseUpdate.Enabled = True
        Call m_pttDatabaseUpdate.Trigger()
    End Sub

    ''' <summary>
    ''' m_pttDatabaseUpdate is Nothing if Initialize never got this far, hence the check.
    ''' </summary>
    Private Sub frmTimeOnGround_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If m_pttDatabaseUpdate IsNot Nothing Then
            ' Disposing the task on close stops its TimerExpire handler from touching a form that
            ' has closed.
            Call m_pttDatabaseUpdate.Dispose()
            ' Cleared so that a second close event does not dispose the task twice.
            m_pttDatabaseUpdate = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Update the screen display
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timUpdateTimer.Tick
        ' The database sync and every click handler take this same lock. A repaint therefore never
        ' sees a half-synced list, or a player whose bench flag has changed but whose tile has
        ' not.
        SyncLock m_lstPlayers
            'Update the ON/OFF field assignments
            Call UpdateControlAssignment()

            'Update the control for each player
            For Each plytogCurrent In m_lstPlayers
                'Update the control
                Call plytogCurrent.UpdateControl()
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that TimerExpire is handled by the sub below. Each new instance
    ''' created in Initialize is wired automatically.
    ''' </summary>
    Private WithEvents m_pttDatabaseUpdate As clsPeriodicThreadTask

    ''' <summary>
    ''' This sub will sync the class state info to the information stored in the database
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub m_pttDatabaseUpdate_TimerExpire(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_pttDatabaseUpdate.TimerExpire
        ' Any exception here, including a timeout, only sets ConnectionStatus to False. The next
        ' period tries again, and players synced before the failure keep their new values.
        Try
            SyncLock m_lstPlayers
                'Open this thing once and close it once since this might be called more than once
                Using cnMain As New SqlConnection(g_strConnectionString)
                    ' One connection and transaction serve both the quarter read and the row read,
                    ' so both see the same state of the database.
                    cnMain.Open()

                    'Begin the transaction on the main connection
                    Using trnMain As SqlTransaction = cnMain.BeginTransaction(IsolationLevel.RepeatableRead)

                        'Get the current quarter for this gameday
                        Using dtbQuarters As New DataTable("tTimeOnGround")
                            ' The 1 second timeout means a slow database drops this sync instead
                            ' of stalling it. If no GameDay row comes back, ExecuteScalar returns
                            ' Nothing, which becomes quarter 0. A NULL quarter throws, and the
                            ' handler ends in the Catch.
                            Using sqlQuarters As New SqlCommand("SELECT GameDayCurrentQuarter FROM [pGameDay] WHERE GameDayID = @GameDayID", cnMain, trnMain)
                                'Set the timeout to be very low
                                sqlQuarters.CommandTimeout = 1

                                'Add the parameters
                                sqlQuarters.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)

                                'Perform the query
                                m_intCurrentQuarter = sqlQuarters.ExecuteScalar()
                            End Using
                        End Using

                        'Check the quarter value to see if we should even bother pulling the data from the database
                        If (m_intCurrentQuarter >= 1) And (m_intCurrentQuarter <= 4) Then
                            'Get the time on ground records for this gameday
                            Using dtbScores As New DataTable("tTimeOnGround")
                                ' Rows are read only while the quarter is 1 to 4; in any other
                                ' quarter the players keep their last synced values.
                                ' CURRENT_TIMESTAMP is taken from the database server, so every
                                ' row in one sync carries the same server time.
                                Using sqlScores As New SqlCommand("SELECT *, CURRENT_TIMESTAMP AS TimeOnGroundCurrentTimestamp FROM [tTimeOnGround] WHERE GameDayID = @GameDayID", cnMain, trnMain)
                                    'Set the timeout to be very low
                                    sqlScores.CommandTimeout = 1

                                    'Add the parameters
                                    sqlScores.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)

                                    'Perform the query
                                    Using dadScores As New SqlDataAdapter(sqlScores)
                                        'Populate the table structure
                                        Call dadScores.Fill(dtbScores)

                                        ' Rows are matched to players by TimeOnGroundID; rows with
                                        ' no matching player, such as another club's, are ignored.
                                        ' A player with no row keeps its previous state. A NULL
                                        ' TimeOnGroundID fails the Guid cast and ends this sync.
                                        For Each drwScore As DataRow In dtbScores.Rows
                                            For Each plyCurrent In m_lstPlayers
                                                ' Cost is rows × players each second, for example 44
                                                ' rows × 22 players = 968 comparisons. This is small
                                                ' for a single squad.
                                                If (CType(drwScore("TimeOnGroundID"), Guid) = plyCurrent.EntryID) Then
                                                    'Tell the current player to sync from the row information
                                                    Call plyCurrent.SyncFromDatabase(drwScore)
                                                End If
                                            Next
                                        Next
                                    End Using
                                End Using
                            End Using
                        End If

                        'For good measure, commit the transaction
                        Call trnMain.Commit()
                    End Using

                    'Cleanup
                    cnMain.Close()
                End Using
            End SyncLock

            'Set the connection status to true
            Me.ConnectionStatus = True
        Catch ex As Exception
            ' The screen shows the connection as lost until a later sync or click succeeds.
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' This sub will add the players of this gameday to the list of players
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulatePlayers()
        'Lock the object before working with it
        SyncLock m_lstPlayers
            'Use the SQL to gather information about this gameday
            Dim sqlParams() As SqlParameter = {New SqlParameter("@GameDayID", m_guidGameDayID), _
                                               New SqlParameter("@ClubID", m_guidHomeClubID)}
            ' Each row becomes one player, identified by its TimeOnGroundID. The list is not
            ' cleared here, so each call appends another entry for every row.
            Dim dtbTimeOnGround As DataTable = clsDbtTimeOnGround.GetDataTable(sqlParams)

            'Go through the time on ground records
            For Each drwTimeOnGround As DataRow In dtbTimeOnGround.Rows
                'Just add the players for right now since this might also be triggered during a sync update
                Dim plyTimeOnGround As New clsPlayerTimeOnGround(drwTimeOnGround("TimeOnGroundID"))
                'Add this player to the list
                m_lstPlayers.Add(plyTimeOnGround)
            Next

            'Now we call the update sub to assign the on/off field panels to each player
            Call UpdateControlAssignment()
        End SyncLock
    End Sub

    ''' <summary>
    ''' This method will get where the players should be displayed on the screen and assign accordingly
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateControlAssignment()
        ' Players are placed in PlayerNumber order, on-field players first. A tile is reassigned
        ' only when a different player should hold it, which keeps the 200 ms repaint from
        ' rebuilding tiles that have not changed.
        Dim intIndex As Integer
        Dim intStartTileIndex As Integer

        ' Example: 22 players on the field and 4 on the bench. On-field tiles 0–21 are shown and
        ' 22–39 hidden; bench tiles 0–3 are shown and 4–9 hidden. Players beyond 40 on the field
        ' or 10 on the bench get no new tile. The bench panel flows right to left, so its first
        ' tile sits at the right edge.
        intStartTileIndex = 0

        'First do the on field players
        For Each aplyOnFieldPlayer In (From aplyController In m_lstPlayers Where Not aplyController.OnBench Order By aplyController.PlayerNumber)
            'Are we still free to assign members to the LEADING images?
            If (intStartTileIndex < m_atogOnFieldTiles.Count) Then
                'If the reference isn't correct....
                If (aplyOnFieldPlayer.DisplayPanel Is m_atogOnFieldTiles(intStartTileIndex)) = False Then
                    'Assign the tile to this player
                    aplyOnFieldPlayer.DisplayPanel = m_atogOnFieldTiles(intStartTileIndex)

                    'Make sure this tile is visible
                    m_atogOnFieldTiles(intStartTileIndex).Visible = True
                End If

                'Increment the slot counter
                intStartTileIndex += 1
            End If
        Next

        'Make sure we have an blank images cleared out as well
        For intIndex = intStartTileIndex To (m_atogOnFieldTiles.Count - 1)
            'Clear out the tile
            m_atogOnFieldTiles(intIndex).Visible = False
        Next

        'Reset the start index
        intStartTileIndex = 0

        'Now do the off field players
        For Each aplyOffFieldPlayer In (From aplyController In m_lstPlayers Where aplyController.OnBench Order By aplyController.PlayerNumber)
            'Are we still free to assign members to the LEADING images?
            If (intStartTileIndex < m_atogOffFieldTiles.Count) Then
                'If the reference isn't correct....
                If (aplyOffFieldPlayer.DisplayPanel Is m_atogOffFieldTiles(intStartTileIndex)) = False Then
                    'Assign the tile to this player
                    aplyOffFieldPlayer.DisplayPanel = m_atogOffFieldTiles(intStartTileIndex)

                    'Make sure this tile is visible
                    m_atogOffFieldTiles(intStartTileIndex).Visible = True
                End If

                'Increment the slot counter
                intStartTileIndex += 1
            End If
        Next

        'Make sure we have an blank images cleared out as well
        For intIndex = intStartTileIndex To (m_atogOffFieldTiles.Count - 1)
            'Clear out the tile
            m_atogOffFieldTiles(intIndex).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' This sub will move the specified player from the field to the bench by picking which tile was selected
    ''' then re-positioning the on field and off field lists
    ''' </summary>
    ''' <param name="sender">The tile object that was clicked on to represent a player</param>
    ''' <param name="e">EventArgs not required for this event since can click only means one thing</param>
    ''' <remarks></remarks>
    Private Sub togOnField_PlayerTileClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles togOnField40.PlayerTileClicked, togOnField39.PlayerTileClicked, togOnField38.PlayerTileClicked, togOnField37.PlayerTileClicked, togOnField36.PlayerTileClicked, togOnField35.PlayerTileClicked _
                    , togOnField34.PlayerTileClicked, togOnField33.PlayerTileClicked, togOnField32.PlayerTileClicked, togOnField31.PlayerTileClicked, togOnField30.PlayerTileClicked, togOnField29.PlayerTileClicked _
                    , togOnField28.PlayerTileClicked, togOnField27.PlayerTileClicked, togOnField26.PlayerTileClicked, togOnField25.PlayerTileClicked, togOnField24.PlayerTileClicked, togOnField23.PlayerTileClicked _
                    , togOnField22.PlayerTileClicked, togOnField21.PlayerTileClicked, togOnField20.PlayerTileClicked, togOnField19.PlayerTileClicked, togOnField18.PlayerTileClicked, togOnField17.PlayerTileClicked _
                    , togOnField16.PlayerTileClicked, togOnField15.PlayerTileClicked, togOnField14.PlayerTileClicked, togOnField13.PlayerTileClicked, togOnField12.PlayerTileClicked, togOnField11.PlayerTileClicked _
                    , togOnField10.PlayerTileClicked, togOnField9.PlayerTileClicked, togOnField8.PlayerTileClicked, togOnField7.PlayerTileClicked, togOnField6.PlayerTileClicked, togOnField5.PlayerTileClicked _
                    , togOnField4.PlayerTileClicked, togOnField3.PlayerTileClicked, togOnField2.PlayerTileClicked, togOnField1.PlayerTileClicked

        ' The log entry is written before OnBench changes, so it holds the times up to the moment
        ' of the swap, with True as the new bench state. If the insert throws, the player stays on
        ' the field. First also throws when no player holds the clicked tile; that case likewise
        ' ends in the Catch.
        Try
            SyncLock m_lstPlayers
                'Bring in only the players that are playing...see the collection tiles
                Dim plyHit As clsPlayerTimeOnGround = (From plyCurrent In (From plyCurrent In m_lstPlayers Select (plyCurrent)) Where plyCurrent.DisplayPanel Is sender).First 'Select the Player ID associated with the selected tile

                'Log this change into the table
                Call GameDay.clsDblLogTimeOnGround.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, _
                                                          g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, _
                                                          m_intCurrentQuarter, plyHit.EntryID, plyHit.GameTimeOnField.TotalMilliseconds, _
                                                          plyHit.GameTimeOnBench.TotalMilliseconds, plyHit.QuarterTimeOnField.TotalMilliseconds, _
                                                          plyHit.QuarterTimeOnBench.TotalMilliseconds, True, plyHit.BenchCount, _
                                                          plyHit.HealthState, plyHit.FlashingState)

                'Change the bench state for this player in the database
                Call clsDbpRotationSetup.SetPlayerBenchByPlayerIDGameDayID(plyHit.PlayerID, plyHit.GameDayID, True)

                'Set the player to be OnBench = True
                plyHit.OnBench = True

                'Move the player from the on field to the bench
                Call UpdateControlAssignment()
            End SyncLock

            'Set the connection status to true
            Me.ConnectionStatus = True
        Catch ex As Exception
            ' Every handler reports any failure this way, and the UI state is left as it was
            ' before the click.
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' This sub will change the flashing state of a certain control 
    ''' </summary>
    ''' <param name="sender">The control that was clicked to have its flashing state toggled</param>
    ''' <param name="e">The event arguments indicating what the new desired flashing state is</param>
    ''' <remarks></remarks>
    Private Sub togOnField_PlayerFlashingClicked(ByVal sender As Object, ByVal e As ucTimeOnGroundPlayer.PlayerFlashingEventArgs) Handles togOnField40.PlayerFlashingClicked, togOnField39.PlayerFlashingClicked, togOnField38.PlayerFlashingClicked, togOnField37.PlayerFlashingClicked, togOnField36.PlayerFlashingClicked, togOnField35.PlayerFlashingClicked _
                    , togOnField34.PlayerFlashingClicked, togOnField33.PlayerFlashingClicked, togOnField32.PlayerFlashingClicked, togOnField31.PlayerFlashingClicked, togOnField30.PlayerFlashingClicked, togOnField29.PlayerFlashingClicked _
                    , togOnField28.PlayerFlashingClicked, togOnField27.PlayerFlashingClicked, togOnField26.PlayerFlashingClicked, togOnField25.PlayerFlashingClicked, togOnField24.PlayerFlashingClicked, togOnField23.PlayerFlashingClicked _
                    , togOnField22.PlayerFlashingClicked, togOnField21.PlayerFlashingClicked, togOnField20.PlayerFlashingClicked, togOnField19.PlayerFlashingClicked, togOnField18.PlayerFlashingClicked, togOnField17.PlayerFlashingClicked _
                    , togOnField16.PlayerFlashingClicked, togOnField15.PlayerFlashingClicked, togOnField14.PlayerFlashingClicked, togOnField13.PlayerFlashingClicked, togOnField12.PlayerFlashingClicked, togOnField11.PlayerFlashingClicked _
                    , togOnField10.PlayerFlashingClicked, togOnField9.PlayerFlashingClicked, togOnField8.PlayerFlashingClicked, togOnField7.PlayerFlashingClicked, togOnField6.PlayerFlashingClicked, togOnField5.PlayerFlashingClicked _
                    , togOnField4.PlayerFlashingClicked, togOnField3.PlayerFlashingClicked, togOnField2.PlayerFlashingClicked, togOnField1.PlayerFlashingClicked
        ' Here the clicked state is written as both health and flashing state, in the log entry
        ' and on the player.
        Try
            SyncLock m_lstPlayers
                'Bring in only the players that are playing...see the collection tiles
                Dim plyHit As clsPlayerTimeOnGround = (From plyCurrent In (From plyCurrent In m_lstPlayers Select (plyCurrent)) Where plyCurrent.DisplayPanel Is sender).First 'Select the Player ID associated with the selected tile

                'Log this change into the table
                Call GameDay.clsDblLogTimeOnGround.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, _
                                                          g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, _
                                                          m_intCurrentQuarter, plyHit.EntryID, plyHit.GameTimeOnField.TotalMilliseconds, _
                                                          plyHit.GameTimeOnBench.TotalMilliseconds, plyHit.QuarterTimeOnField.TotalMilliseconds, _
                                                          plyHit.QuarterTimeOnBench.TotalMilliseconds, plyHit.OnBench, plyHit.BenchCount, _
                                                          e.State, e.State)

                'Change the state of the player
                plyHit.HealthState = e.State

                'Change the flashing state to be the same as the new state
                plyHit.FlashingState = e.State
            End SyncLock

            'Set the connection status to true
            Me.ConnectionStatus = True
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' This sub (single) will be responsible for turning the stoplight icons to correct state when users clicks the control
    ''' </summary>
    ''' <param name="sender">The control being clicked on for the user</param>
    ''' <param name="e">The new healthstate to be set to</param>
    ''' <remarks></remarks>
    Private Sub togOnField_PlayerStoplightClicked(ByVal sender As Object, ByVal e As ucTimeOnGroundPlayer.PlayerStoplightEventArgs) Handles togOnField40.PlayerStoplightClicked, togOnField39.PlayerStoplightClicked, togOnField38.PlayerStoplightClicked, togOnField37.PlayerStoplightClicked, togOnField36.PlayerStoplightClicked, togOnField35.PlayerStoplightClicked _
                    , togOnField34.PlayerStoplightClicked, togOnField33.PlayerStoplightClicked, togOnField32.PlayerStoplightClicked, togOnField31.PlayerStoplightClicked, togOnField30.PlayerStoplightClicked, togOnField29.PlayerStoplightClicked _
                    , togOnField28.PlayerStoplightClicked, togOnField27.PlayerStoplightClicked, togOnField26.PlayerStoplightClicked, togOnField25.PlayerStoplightClicked, togOnField24.PlayerStoplightClicked, togOnField23.PlayerStoplightClicked _
                    , togOnField22.PlayerStoplightClicked, togOnField21.PlayerStoplightClicked, togOnField20.PlayerStoplightClicked, togOnField19.PlayerStoplightClicked, togOnField18.PlayerStoplightClicked, togOnField17.PlayerStoplightClicked _
                    , togOnField16.PlayerStoplightClicked, togOnField15.PlayerStoplightClicked, togOnField14.PlayerStoplightClicked, togOnField13.PlayerStoplightClicked, togOnField12.PlayerStoplightClicked, togOnField11.PlayerStoplightClicked _
                    , togOnField10.PlayerStoplightClicked, togOnField9.PlayerStoplightClicked, togOnField8.PlayerStoplightClicked, togOnField7.PlayerStoplightClicked, togOnField6.PlayerStoplightClicked, togOnField5.PlayerStoplightClicked _
                    , togOnField4.PlayerStoplightClicked, togOnField3.PlayerStoplightClicked, togOnField2.PlayerStoplightClicked, togOnField1.PlayerStoplightClicked

        ' The log entry records the new health state with flashing 0, matching the values set just
        ' below.
        Try
            SyncLock m_lstPlayers
                'Bring in only the players that are playing...see the collection tiles
                Dim plyHit As clsPlayerTimeOnGround = (From plyCurrent In (From plyCurrent In m_lstPlayers Select (plyCurrent)) Where plyCurrent.DisplayPanel Is sender).First 'Select the Player ID associated with the selected tile

                'Log this change into the table
                Call GameDay.clsDblLogTimeOnGround.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, _
                                                          g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, _
                                                          m_intCurrentQuarter, plyHit.EntryID, plyHit.GameTimeOnField.TotalMilliseconds, _
                                                          plyHit.GameTimeOnBench.TotalMilliseconds, plyHit.QuarterTimeOnField.TotalMilliseconds, _
                                                          plyHit.QuarterTimeOnBench.TotalMilliseconds, plyHit.OnBench, plyHit.BenchCount, _
                                                          e.NewState, 0)

                'Change the state of the player - do each user one at a time
                plyHit.HealthState = e.NewState
                ' Choosing a stoplight state always clears any flashing on this player.
                plyHit.FlashingState = 0
            End SyncLock

            'Set the connection status to true
            Me.ConnectionStatus = True
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' This sub will move the specified player from the bench to the field by picking which tile was selected
    ''' then re-positioning the on field and off field lists
    ''' </summary>
    ''' <param name="sender">The tile object that was clicked on to represent a player</param>
    ''' <param name="e">EventArgs not required for this event since can click only means one thing</param>
    ''' <remarks></remarks>
    Private Sub togOffField_PlayerTileClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles togOffField10.PlayerTileClicked, togOffField9.PlayerTileClicked, togOffField8.PlayerTileClicked, togOffField7.PlayerTileClicked, togOffField6.PlayerTileClicked, togOffField5.PlayerTileClicked, togOffField4.PlayerTileClicked, togOffField3.PlayerTileClicked, togOffField2.PlayerTileClicked, togOffField1.PlayerTileClicked
        ' The database bench flag is written first, then the log entry, then the local flag. If
        ' the log insert throws after the bench write, the database shows the player on the field
        ' while the tile stays on the bench until the flag is set again.
        Try
            SyncLock m_lstPlayers
                'Bring in only the players that are playing...see the collection tiles
                Dim plyHit As clsPlayerTimeOnGround = (From plyCurrent In (From plyCurrent In m_lstPlayers Select (plyCurrent)) Where plyCurrent.DisplayPanel Is sender).First 'Select the Player ID associated with the selected tile

                'Change the bench state for this player in the database
                Call clsDbpRotationSetup.SetPlayerBenchByPlayerIDGameDayID(plyHit.PlayerID, plyHit.GameDayID, False)

                'Log this change into the table
                Call GameDay.clsDblLogTimeOnGround.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, _
                                                          g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, _
                                                          m_intCurrentQuarter, plyHit.EntryID, plyHit.GameTimeOnField.TotalMilliseconds, _
                                                          plyHit.GameTimeOnBench.TotalMilliseconds, plyHit.QuarterTimeOnField.TotalMilliseconds, _
                                                          plyHit.QuarterTimeOnBench.TotalMilliseconds, False, plyHit.BenchCount, _
                                                          plyHit.HealthState, plyHit.FlashingState)

                'Set the player to be having OnBench = False
                plyHit.OnBench = False

                'Move player from bench to field
                Call UpdateControlAssignment()
            End SyncLock

            'Set the connection status to true
            Me.ConnectionStatus = True
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' This sub will change the flashing state of a certain control
    ''' </summary>
    ''' <param name="sender">The control whose flashing state is going to be toggled</param>
    ''' <param name="e">The new state of the flashing control</param>
    ''' <remarks></remarks>
    Private Sub togOffField_PlayerFlashingClicked(ByVal sender As Object, ByVal e As ucTimeOnGroundPlayer.PlayerFlashingEventArgs) Handles togOffField10.PlayerFlashingClicked, togOffField9.PlayerFlashingClicked, togOffField8.PlayerFlashingClicked, togOffField7.PlayerFlashingClicked, togOffField6.PlayerFlashingClicked, togOffField5.PlayerFlashingClicked, togOffField4.PlayerFlashingClicked, togOffField3.PlayerFlashingClicked, togOffField2.PlayerFlashingClicked, togOffField1.PlayerFlashingClicked
        ' plyHit is declared outside the lock, but it is only used inside it.
        Try
            'Bring in only the players that are playing...see the collection tiles
            Dim plyHit As clsPlayerTimeOnGround
            SyncLock m_lstPlayers
                ' Unlike the on-field handler, health is changed before the log insert, so the log
                ' records the adjusted health next to the requested flashing state. A Yellow flash
                ' sets health to Green and a Red flash sets Red; any other state leaves health
                ' unchanged.
                plyHit = (From plyCurrent In (From plyCurrent In m_lstPlayers Select (plyCurrent)) Where plyCurrent.DisplayPanel Is sender).First 'Select the Player ID associated with the selected tile

                'Check to see if this is a flash operation
                If (e.State = PlayerHealthState.Yellow) Then
                    'Change the state of the player - do each user one at a time
                    plyHit.HealthState = PlayerHealthState.Green
                ElseIf (e.State = PlayerHealthState.Red) Then
                    'Change the state of the player - do each user one at a time
                    plyHit.HealthState = PlayerHealthState.Red
                End If

                'Log this change into the table
                Call GameDay.clsDblLogTimeOnGround.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, _
                                                          g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, _
                                                          m_intCurrentQuarter, plyHit.EntryID, plyHit.GameTimeOnField.TotalMilliseconds, _
                                                          plyHit.GameTimeOnBench.TotalMilliseconds, plyHit.QuarterTimeOnField.TotalMilliseconds, _
                                                          plyHit.QuarterTimeOnBench.TotalMilliseconds, plyHit.OnBench, plyHit.BenchCount, _
                                                          plyHit.HealthState, e.State)
                'Change the flashing state
                plyHit.FlashingState = e.State
            End SyncLock

            'Set the connection status to true
            Me.ConnectionStatus = True
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub
    ''' <summary>
    ''' This sub (single) will be responsible for turning the stoplight icons to correct state when users clicks the control
    ''' </summary>
    ''' <param name="sender">The control being clicked on for the user</param>
    ''' <param name="e">The new healthstate to be set to</param>
    ''' <remarks></remarks>
    Private Sub togOffField_PlayerStoplightClicked(ByVal sender As Object, ByVal e As ucTimeOnGroundPlayer.PlayerStoplightEventArgs) Handles togOffField10.PlayerStoplightClicked, togOffField9.PlayerStoplightClicked, togOffField8.PlayerStoplightClicked, togOffField7.PlayerStoplightClicked, togOffField6.PlayerStoplightClicked, togOffField5.PlayerStoplightClicked, togOffField4.PlayerStoplightClicked, togOffField3.PlayerStoplightClicked, togOffField2.PlayerStoplightClicked, togOffField1.PlayerStoplightClicked
        ' Same rule as the on-field stoplight handler: the new health is logged with flashing 0,
        ' then applied.
        Try
            SyncLock m_lstPlayers
                'Bring in only the players that are playing...see the collection tiles
                Dim plyHit As clsPlayerTimeOnGround = (From plyCurrent In (From plyCurrent In m_lstPlayers Select (plyCurrent)) Where plyCurrent.DisplayPanel Is sender).First 'Select the Player ID associated with the selected tile

                'Log this change into the table
                Call GameDay.clsDblLogTimeOnGround.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, _
                                                          g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, _
                                                          m_intCurrentQuarter, plyHit.EntryID, plyHit.GameTimeOnField.TotalMilliseconds, _
                                                          plyHit.GameTimeOnBench.TotalMilliseconds, plyHit.QuarterTimeOnField.TotalMilliseconds, _
                                                          plyHit.QuarterTimeOnBench.TotalMilliseconds, plyHit.OnBench, plyHit.BenchCount, _
                                                          e.NewState, 0)

                'Change the state of the player - do each user one at a time
                plyHit.HealthState = e.NewState
                ' Choosing a stoplight state always clears any flashing on this bench player.
                plyHit.FlashingState = 0
            End SyncLock

            'Set the connection status to true
            Me.ConnectionStatus = True
        Catch ex As Exception
            Me.ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' The current quarter of the gameday
    ''' </summary>
    ''' <remarks></remarks>
    Private m_intCurrentQuarter As Integer
End Class
