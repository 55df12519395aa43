' Shows the players of one game day and quarter in a grid of panels, laid out by column and row.
' On load it reads the game day row, sets row labels and hidden columns from configuration, builds
' the player list and places each player on a panel. If any of that throws, a timer retries until
' it succeeds. A UI timer then re-runs the placement under a lock on the player list, the same
' lock used while the list is rebuilt. Closing the form disposes the periodic task that a
' successful start creates.
Partial Public Class frmRotationsBench
    Inherits clsScreenSuperClass

#Region "Controls"

#End Region

    ''' <summary>
    ''' Created on each successful Initialize and disposed when the form closes; WithEvents lets
    ''' this class handle its events.
    ''' </summary>
    Private WithEvents m_pttDatabaseUpdate As clsPeriodicThreadTask
    ''' <summary>
    ''' Serves both as the player store and as the SyncLock target, so a rebuild and a timer-driven
    ''' placement never overlap.
    ''' </summary>
    Private m_lstPlayers As New List(Of clsPlayerRotationsBench)

#Region "Constructor"

    ''' <summary>
    ''' Only stores the game day ID; all database reads wait for Initialize so a failed connection
    ''' can be retried by the timer.
    ''' </summary>
    Public Sub New(ByVal guidGameDayID As Guid)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_guidGameDayID = guidGameDayID

        ' The array index is the Column value matched during assignment.
        m_arcColumns = {New RotationColumn(lblNote1, rpBench1, rpNext1, rpPos1_01, rpPos1_02, rpPos1_03, rpPos1_04, rpPos1_05, rpPos1_06),
                        New RotationColumn(lblNote2, rpBench2, rpNext2, rpPos2_01, rpPos2_02, rpPos2_03, rpPos2_04, rpPos2_05, rpPos2_06),
                        New RotationColumn(lblNote3, rpBench3, rpNext3, rpPos3_01, rpPos3_02, rpPos3_03, rpPos3_04, rpPos3_05, rpPos3_06),
                        New RotationColumn(lblNote4, rpBench4, rpNext4, rpPos4_01, rpPos4_02, rpPos4_03, rpPos4_04, rpPos4_05, rpPos4_06),
                        New RotationColumn(lblNote5, rpBench5, rpNext5, rpPos5_01, rpPos5_02, rpPos5_03, rpPos5_04, rpPos5_05, rpPos5_06),
                        New RotationColumn(lblNote6, rpBench6, rpNext6, rpPos6_01, rpPos6_02, rpPos6_03, rpPos6_04, rpPos6_05, rpPos6_06)}

        ' Index i is matched to configuration key "Rotation Label" plus i+1 in two digits, so
        ' index 0 reads "Rotation Label01" and index 7 reads "Rotation Label08".
        m_alblRowLabels = {lblBenchLabel, lblNextLabel, lblRowLabel1, lblRowLabel2, lblRowLabel3, lblRowLabel4, lblRowLabel5, lblRowLabel6}

    End Sub

#End Region

#Region "Form Events"

    Private Sub frmRotations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception from Initialize, such as an unreachable database, marks the connection
        ' down and turns on the retry timer.
        Try
            Initialize()
            ConnectionStatus = True
            timInitialize.Enabled = False
        Catch ex As Exception
            ConnectionStatus = False

            'Starts timer which checks for a connection
            timInitialize.Enabled = True
        End Try

        ' A single Font instance is shared by all six note labels, and it is applied whether or
        ' not Initialize succeeded.
        Dim fnt As New System.Drawing.Font(Settings.RotationNoteFontFamily, Settings.RotationNoteFontSize, Settings.RotationNoteFontStyle)

        lblNote1.Font = fnt
        lblNote2.Font = fnt
        lblNote3.Font = fnt
        lblNote4.Font = fnt
        lblNote5.Font = fnt
        lblNote6.Font = fnt

    End Sub

    ''' <summary>
    ''' Keeps firing while Initialize throws, and disables itself after the first success.
    ''' </summary>
    Private Sub timInitialize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timInitialize.Tick
        Try
            Initialize()
            ConnectionStatus = True
            timInitialize.Enabled = False
        Catch ex As Exception
            ConnectionStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' The game day row is read first because PopulatePlayers filters on the quarter it sets.
    ''' </summary>
    Private Sub Initialize()

        With clsDbpGameDay.GetDataRow(New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)})
            m_guidHomeClubID = .Item("GameDayHomeClub")
            m_intPropQuarter = .Item("GameDayCurrentQuarter")
            Me.Text = "Rotations View - Q" & m_intPropQuarter
        End With

        UpdateFormLabels()
        PopulatePlayers()

        ' Built with 1000, enabled, and triggered once straight away rather than waiting for its
        ' first period.
        m_pttDatabaseUpdate = New clsPeriodicThreadTask(1000)
        m_pttDatabaseUpdate.Enabled = True
        m_pttDatabaseUpdate.Trigger()

    End Sub

    ''' <summary>
    ''' Dispose runs only if the task exists, since Initialize may never have succeeded.
    ''' </summary>
    Private Sub frmConfigRotationsSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_pttDatabaseUpdate IsNot Nothing Then
            m_pttDatabaseUpdate.Dispose()
        End If
        m_pttDatabaseUpdate = Nothing
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting this only changes the stored quarter; it does not reload players or update the
    ''' caption.
    ''' </summary>
    Public Property GameQuarter() As Integer
        Get
            Return m_intPropQuarter
        End Get
        Set(ByVal value As Integer)
            m_intPropQuarter = value
        End Set
    End Property
#End Region

#Region "Methods"

    Private Sub UpdateFormLabels()
        Using dtConfigurations As DataTable = clsDbpConfigurations.GetDataTable()
            '8 label rows
            For intRotationPos As Integer = 0 To m_alblRowLabels.Length - 1
                For Each dr As DataRow In dtConfigurations.Rows
                    If dr("pConfigurationKey") = "Rotation Label" & (intRotationPos + 1).ToString("D2") Then
                        m_alblRowLabels(intRotationPos).Text = dr("pConfigurationValue")
                    End If
                Next
            Next

            'Find invisible columns
            For Column As Integer = 0 To m_arcColumns.Count - 1
                For Each dr As DataRow In dtConfigurations.Rows
                    ' The column number has no padding here, so column 0 matches
                    ' "RotationEnableColumn0". Only the exact text "False" hides a column.
                    If dr("pConfigurationKey") = "RotationEnableColumn" & Column Then
                        If CStr(dr("pConfigurationValue")) = "False" Then
                            ' Grid columns are interleaved, so rotation column c sits at layout
                            ' column c*2+2: column 0 maps to 2 and column 5 maps to 12. Nothing
                            ' here widens a column again.
                            tlpLayout.ColumnStyles(Column * 2 + 2).Width = 0
                            tlpLayout.ColumnStyles(Column * 2 + 2).SizeType = SizeType.Absolute
                        End If
                    End If
                Next
            Next

        End Using
    End Sub

    Private Sub PopulatePlayers()
        SyncLock m_lstPlayers

            m_lstPlayers.Clear()

            Using dtPlayers As DataTable = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, m_intPropQuarter)
                For Each dr As DataRow In dtPlayers.Rows

                    ' Rows for any other quarter are skipped even if the query returns them.
                    If CInt(dr("RotationSetupQuarter")) = m_intPropQuarter Then
                        Dim cPlayer As clsPlayerRotationsBench = New clsPlayerRotationsBench(dr("RotationSetupID"))
                        m_lstPlayers.Add(cPlayer)
                    End If

                Next
            End Using

            ' Runs while the lock is still held, so the timer never sees a half-built list.
            UpdateControlAssignment()

        End SyncLock
    End Sub

    ''' <summary>
    ''' Each slot takes the first player whose Column and Row match it. Players left over, either
    ''' duplicates or ones outside the grid, get no panel from the final loop.
    ''' </summary>
    Private Sub UpdateControlAssignment()

        Dim lstFilledGuids As New List(Of Guid)

        For intColumn As Integer = 0 To m_arcColumns.Length - 1
            ' This query is deferred and is re-evaluated on each Count and First call.
            Dim lstByColumn = From cPlayer In m_lstPlayers Where cPlayer.Column = intColumn
            For intPos As Integer = 0 To m_arcColumns(intColumn).arpPlayers.Length - 1
                Dim lstByPos = From cPlayer In lstByColumn Where cPlayer.Row = intPos
                If lstByPos.Count >= 1 Then
                    lstByPos.First.DisplayPanel = m_arcColumns(intColumn).arpPlayers(intPos)
                    m_arcColumns(intColumn).arpPlayers(intPos).Visible = True
                    lstFilledGuids.Add(lstByPos.First.RotationSetupID)
                    ' A column's note comes only from the player in slot index 1, and is blanked
                    ' when that slot is empty.
                    If intPos = 1 Then m_arcColumns(intColumn).lblNote.Text = lstByPos.First.Note
                Else
                    m_arcColumns(intColumn).arpPlayers(intPos).Visible = False
                    If intPos = 1 Then m_arcColumns(intColumn).lblNote.Text = ""
                End If
            Next
        Next

        'Clears players that aren't on the roster
        For Each cPlayer As clsPlayerRotationsBench In m_lstPlayers
            ' Clears the panel of any player not placed this pass, so no player keeps a slot it
            ' has lost.
            If lstFilledGuids.Contains(cPlayer.RotationSetupID) = False Then
                cPlayer.DisplayPanel = Nothing
            End If

        Next

    End Sub

#End Region

    ''' <summary>
    ''' Repeats placement on each tick under the same lock as PopulatePlayers.
    ''' </summary>
    Private Sub timUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timUpdateTimer.Tick

        SyncLock m_lstPlayers
            UpdateControlAssignment()
        End SyncLock

    End Sub

End Class
