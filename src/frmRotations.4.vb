' Drives a quarter-by-quarter rotation board in which player entries are shown in a grid of column
' panels and moved between them by drag and drop. At load, configuration rows relabel the board
' rows and hide disabled columns, the game-day players fill the drag-source list, and the rotation
' entries for the proposed quarter are built and bound to panels. A display timer rebinds entries
' to panels and flashes a quarter-change warning. A database timer pulls time-on-ground data in
' and writes rotation rows back inside one transaction, then marks which entries should flash. All
' of this shares m_lstPlayers under a lock, and the drag fields set on mouse-down are read by the
' later move and drop handlers.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports GameDay.clsDbpGameDayPlayers

Partial Public Class frmRotations
    Inherits clsScreenSuperClass

    'Instance Variables

    Private Sub UpdateFormLabels()
        'This function modifies the row labels and column headings to match what is in the
        'pConfiguration Table.  Furthermore, it hides any columns that are disabled.

        Dim dr As DataRow
        Dim dt As DataTable

        'Loop through the results and match them with our various labels
        dt = clsDbpConfigurations.GetDataTable
        ' Try/Finally disposes the configuration table even if a row has an unexpected value and
        ' the cast throws.
        Try
            For i As Integer = 0 To m_alblRowLabels.Length - 1
                For Each dr In dt.Rows
                    ' Keys are two-digit and one-based, so label index 0 reads the row keyed
                    ' "Rotation Label01" and index 9 reads "Rotation Label10".
                    If dr("pConfigurationKey") = "Rotation Label" & (i + 1).ToString("D2") Then
                        m_alblRowLabels(i).Text = CStr(dr("pConfigurationValue"))
                    End If
                Next
            Next

            'Now make the appropriate columns dissapear.
            For i As Integer = 0 To m_arcColumns.Count - 1
                For Each dr In dt.Rows
                    ' Unlike the label keys, column keys are zero-based and unpadded, so column 0
                    ' is read from "RotationEnableColumn0".
                    If dr("pConfigurationKey") = "RotationEnableColumn" & i Then
                        If CStr(dr("pConfigurationValue")) = "False" Then
                            ' Layout columns are offset by one from m_arcColumns, so data column 0
                            ' is layout column 1. An absolute width of zero hides the column
                            ' without removing its controls.
                            tlpLayout.ColumnStyles(i + 1).Width = 0
                            tlpLayout.ColumnStyles(i + 1).SizeType = SizeType.Absolute
                        End If
                    End If
                Next
            Next
        Finally
            If dt IsNot Nothing Then dt.Dispose()
        End Try

    End Sub

    Private Sub PopulatePlayers()
        'Reinitializes all parameters.

        'Add the Items to the Ultra Gallery Control
        Dim eb As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        ' Each list item is keyed by player ID and carries that Guid in Tag, which
        ' ebPlayers_MouseDown reads back as the dragged player.
        Using dtGameDayPlayers As DataTable = clsDbpGameDayPlayers.GetDataTableByGameDayIDClubIDSorted(m_guidGameDayID, m_guidHomeClubID)
            For Each dr As DataRow In dtGameDayPlayers.Rows
                eb = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem("Player_" & CType(dr("PlayerID"), Guid).ToString)
                eb.Text = CInt(dr("PlayerGuernseyNum")) & ". " & CStr(dr("PlayerFullName"))
                eb.Tag = CType(dr("PlayerID"), Guid)
                ebPlayers.Groups(0).Items.Add(eb)
            Next
        End Using

        'Populate the Players
        SyncLock m_lstPlayers
            Dim dt As DataTable

            dt = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, m_intPropQuarter)
            Try

                Dim player As clsPlayerRotations

                SyncLock m_lstPlayers
                    For Each dr As DataRow In dt.Rows
                        ' Only rows for m_intPropQuarter become rotation entries. Entries already
                        ' in m_lstPlayers are not cleared first.
                        If CInt(dr("RotationSetupQuarter")) = m_intPropQuarter Then
                            player = New clsPlayerRotations(CType(dr("RotationSetupID"), Guid))
                            m_lstPlayers.Add(player)
                        End If
                    Next
                End SyncLock

            Finally
                If dt IsNot Nothing Then dt.Dispose()
            End Try

            ' Binds the new entries to panels while the lock is still held, so the timers cannot
            ' see an unbound list.
            UpdateControlAssignment()
        End SyncLock
    End Sub

    Private Sub UpdateControlAssignment()
        'Design.  We want players to display in a certain order.  A specific player will display in the TimeOnFieldID slot.
        'Every other slot we sort by Player Guernsey Order.
        Dim guidAssigned As New List(Of Guid)

        ' Each slot (column x, row y) shows at most one entry. If several entries share a slot,
        ' only the first gets the panel, and the rest lose their panel in the final loop. Empty
        ' slots are hidden.
        For x As Integer = 0 To m_arcColumns.Length - 1
            'For each column, we want to sort players by their order.
            Dim PlayerX = From p As clsPlayerRotations In m_lstPlayers _
                        Where p.Column = x

            For y As Integer = 0 To m_arcColumns(x).arpPlayers.Length - 1
                Dim PlayerY = From p As clsPlayerRotations In PlayerX _
                            Where p.Row = y

                'Look for a player
                If PlayerY.Count >= 1 Then
                    ' Whenever an entry is found for a slot, it is given that slot's panel and its
                    ' RotationSetupID is recorded, so the final loop keeps its panel.
                    PlayerY.First.DisplayPanel = m_arcColumns(x).arpPlayers(y)
                    m_arcColumns(x).arpPlayers(y).Visible = True
                    guidAssigned.Add(PlayerY.First.RotationSetupID)

                    'Check the note
                    If y = 1 Then m_arcColumns(x).lblNote.Text = PlayerY.First.Note
                Else
                    m_arcColumns(x).arpPlayers(y).Visible = False
                    'Check the note
                    If y = 1 Then m_arcColumns(x).lblNote.Text = ""
                End If
            Next
        Next

        'Now remove all players not assigned.
        For Each p As clsPlayerRotations In m_lstPlayers
            ' Entries not placed in any slot, such as ones whose row or column lies outside the
            ' arrays, have their panel cleared.
            If Not guidAssigned.Contains(p.RotationSetupID) Then
                p.DisplayPanel = Nothing
            End If
        Next
    End Sub

    Private Sub timUpdateTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timUpdateTimer.Tick
        SyncLock m_lstPlayers
            ' Rebinds on every tick, so changes made by the database timer or by drops reach the
            ' screen without a separate refresh.
            UpdateControlAssignment()
        End SyncLock

        m_blnFlashState = Not m_blnFlashState

        ' When the proposed quarter differs from the live one, the warning blinks. For example,
        ' with proposed 2 and current 3, it reads "Change to Quarter 3" in red and shows on every
        ' other tick.
        If m_intPropQuarter <> m_intCurrQuarter Then
            lblCurrQuarter.ForeColor = Color.Red
            lblCurrQuarter.Text = "Change to Quarter " & m_intCurrQuarter
            lblCurrQuarter.Visible = m_blnFlashState
        Else
            lblCurrQuarter.ForeColor = Color.White
            lblCurrQuarter.Text = "Quarter " & m_intCurrQuarter
            lblCurrQuarter.Visible = True
        End If
    End Sub

    Private Sub m_pttDatabaseUpdate_TimerExpire(ByVal sender As Object, ByVal e As EventArgs) Handles m_pttDatabaseUpdate.TimerExpire
        'This event handles the ability to sync between multiple screens.
        Dim dr As DataRow

        Dim lstBench As New List(Of Guid)
        Dim lstPlaying As New List(Of Guid)
        Dim p As clsPlayerRotations

        'Sync up both 
        If m_blnInGameMode Then
            ' Syncing only runs in game mode. The live quarter comes from the game-day row and
            ' drives the warning in timUpdateTimer_Tick.
            m_intCurrQuarter = clsDbpGameDay.GetDataRow(m_guidGameDayID).GameDayCurrentQuarter


            'Perform the update.
            SyncLock m_lstPlayers
                Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                    cn.Open()
                    ' RepeatableRead holds the rows read here until commit, so another screen
                    ' cannot change them between this read and the write-back below. If anything
                    ' throws before Commit, disposing the transaction rolls it back.
                    Using tr As SqlClient.SqlTransaction = cn.BeginTransaction(IsolationLevel.RepeatableRead)
                        Dim cmd As SqlClient.SqlCommand
                        Dim sdp As SqlClient.SqlDataAdapter
                        Dim cmb As SqlClient.SqlCommandBuilder

                        'Perform the transactions.
                        Using dt = New DataTable("tTimeOnGround")
                            ' The server's CURRENT_TIMESTAMP is added to every row, so
                            ' SyncFromDatabaseTimeOnField has the database's clock rather than the
                            ' local one. Rows are matched to entries by TimeOnGroundID against
                            ' TimeOnFieldID.
                            cmd = New SqlClient.SqlCommand _
                                ("SELECT *, CURRENT_TIMESTAMP AS TimeOnGroundCurrentTimestamp FROM [tTimeOnGround] WHERE GameDayID = @GameDayID", cn, tr)
                            ' A one-second timeout makes a blocked read fail fast rather than
                            ' stall the form, with this lock held, until the next expiry.
                            cmd.CommandTimeout = 1
                            cmd.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)
                            sdp = New SqlClient.SqlDataAdapter(cmd)
                            sdp.Fill(dt)

                            For Each dr In dt.Rows
                                'We match these records one to one.
                                For Each p In m_lstPlayers
                                    If CType(dr("TimeOnGroundID"), Guid) = p.TimeOnFieldID Then
                                        p.SyncFromDatabaseTimeOnField(dr)
                                    End If
                                Next
                            Next
                        End Using

                        'Then we can update.
                        Using dt = New DataTable("pRotationSetup")
                            cmd = New SqlClient.SqlCommand _
                            ("SELECT * FROM [pRotationSetup] WHERE GameDayID = @GameDayID AND RotationSetupQuarter = @RotationSetupQuarter", cn, tr)
                            cmd.CommandTimeout = 1
                            cmd.Parameters.AddWithValue("@RotationSetupQuarter", m_intPropQuarter)
                            cmd.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)
                            sdp = New SqlClient.SqlDataAdapter(cmd)
                            ' The command builder generates the UPDATE used by sdp.Update from the
                            ' SELECT, which needs the selected table to carry a primary key.
                            cmb = New SqlClient.SqlCommandBuilder(sdp)
                            sdp.Fill(dt)

                            For Each dr In dt.Rows
                                'We match these records one to one.
                                For Each p In m_lstPlayers
                                    If CType(dr("RotationSetupID"), Guid) = p.RotationSetupID Then
                                        ' Each entry writes its own state into its matching
                                        ' pRotationSetup row. Rows with no matching entry are left
                                        ' unchanged.
                                        p.UpdateDatabase(dr)
                                    End If
                                Next
                            Next

                            'Great, now save it!
                            sdp.Update(dt)
                        End Using

                        tr.Commit()
                    End Using
                    cn.Close()
                End Using

                '=============Now let's find out which players are being subbed ON======================
                'Get a list of bench players.
                Dim param(1) As SqlClient.SqlParameter
                Dim dtTemp As DataTable

                param(0) = New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)
                param(1) = New SqlClient.SqlParameter("@TimeOnGroundCurrentlyOnBench", True)
                ' Starts from every player the time-on-ground table marks as currently on the
                ' bench.
                dtTemp = clsDbtTimeOnGround.GetDataTable(param)

                Try
                    For Each dr In dtTemp.Rows
                        lstBench.Add(CType(dr("PlayerID"), Guid))
                    Next
                Finally
                    If dtTemp IsNot Nothing Then dtTemp.Dispose()
                End Try

                'Update any players currently assigned in the current quarter
                Dim drCheck As DataRow
                Dim dtCheck As DataTable

                param = New SqlClient.SqlParameter(2) {}

                param(0) = New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)
                param(1) = New SqlClient.SqlParameter("@RotationSetupRow", 0)
                param(2) = New SqlClient.SqlParameter("@RotationSetupQuarter", m_intPropQuarter)
                ' Removes players already placed in row 0 of this quarter's setup. What is left is
                ' the benched players who are not in row 0, who are treated below as coming on.
                dtCheck = clsDbpRotationSetup.GetDataTable(param)

                Try
                    For Each drCheck In dtCheck.Rows
                        ' Remove drops only one occurrence, so a player listed twice on the bench
                        ' stays in the list once.
                        If lstBench.Contains(CType(drCheck("PlayerID"), Guid)) Then lstBench.Remove(CType(drCheck("PlayerID"), Guid))
                    Next
                Finally
                    If dtCheck IsNot Nothing Then dtCheck.Dispose()
                End Try


                'Find the players coming off the field 
                param = New SqlClient.SqlParameter(3) {}

                param(0) = New SqlClient.SqlParameter("@GameDayID", m_guidGameDayID)
                param(1) = New SqlClient.SqlParameter("@RotationSetupRow", 0)
                param(2) = New SqlClient.SqlParameter("@RotationSetupQuarter", m_intPropQuarter)
                param(3) = New SqlClient.SqlParameter("@RotationPlayerBench", False)
                ' Row-0 entries with RotationPlayerBench False are the players due to come off the
                ' field.
                dtCheck = clsDbpRotationSetup.GetDataTable(param)

                Try
                    For Each drCheck In dtCheck.Rows
                        lstPlaying.Add(CType(drCheck("PlayerID"), Guid))
                    Next
                Finally
                    If dtCheck IsNot Nothing Then dtCheck.Dispose()
                End Try

                'Highlight which players are on the bench
                For Each p In m_lstPlayers
                    ' Every entry is reset before marking, so flashing shows only the current sub
                    ' pairs.
                    p.Flashing = False
                Next

                For Each p In m_lstPlayers
                    If p.Row = 0 AndAlso lstPlaying.Contains(p.PlayerID) Then
                        p.Flashing = True
                    End If
                Next

                'Now let's do the work of flashing the positions of pairs of players.
                For Each guidBench As Guid In lstBench

                    ' Copies the loop variable into a local that the query's filter captures.
                    Dim newGuid As Guid = guidBench

                    ' For each player coming on, only the first non-bench entry flashes, ordered
                    ' by row and then column. For example, a player in row 2 column 1 and row 3
                    ' column 0 flashes at row 2 column 1.
                    For Each pPlayer As clsPlayerRotations In (From p1 As clsPlayerRotations In (From p2 As clsPlayerRotations In m_lstPlayers Where p2.PlayerID = newGuid) _
                                                                         Where p1.Row >= 1 Order By p1.Row, p1.Column)
                        pPlayer.Flashing = True
                        Exit For
                    Next

                Next
            End SyncLock
        End If
    End Sub

    Private Sub ebPlayers_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ebPlayers.MouseDown
        'Beginning of a drag drop event

        'Always walk through here.
        Dim eb As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = ebPlayers.ItemFromPoint(e.X, e.Y)

        If eb IsNot Nothing Then
            ' The start point is only recorded for the left button. The player ID and source are
            ' stored on any press, so a click can still arm a later drag.
            m_guidDragDropPlayerID = CType(eb.Tag, Guid)
            m_intDragDropSource = DragSource.BenchPlayers
            If e.Button And Windows.Forms.MouseButtons.Left Then
                m_intDragDropStartX = e.X
                m_intDragDropStartY = e.Y
            End If
        Else
            m_intDragDropSource = DragSource.None
        End If
    End Sub

    Private Sub ebPlayers_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ebPlayers.MouseMove

        Dim intDX, intDy As Integer
        Dim sngHyp As Single

        ' The button mask and the Boolean are combined with a bitwise And, which is nonzero only
        ' when the left button is held and a source is armed.
        If e.Button And Windows.Forms.MouseButtons.Left And (m_intDragDropSource > DragSource.None) Then
            intDX = Math.Abs(e.X - m_intDragDropStartX)
            intDy = Math.Abs(e.Y - m_intDragDropStartY)
            If intDX + intDy > 0 Then
                'Ready to drag and drop
                sngHyp = Math.Sqrt(intDX * intDX + intDy * intDy)
                ' The drag starts only past a 5-pixel distance. Offsets of 3 and 4 give exactly 5
                ' and do not start it, while 4 and 4 give about 5.66 and do. The drag data is an
                ' empty string because the drop handlers read the form's drag fields.
                If sngHyp > 5 Then
                    CType(sender, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar).DoDragDrop("", DragDropEffects.Copy Or DragDropEffects.Move)
                End If
            End If
        End If
    End Sub

    Private Sub rpBench_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Beginning of a drag drop event
        Dim blnSuccess As Boolean

        'Loop through and see who are we dragging
        For i = 0 To m_arcColumns.Length - 1
            For j = 0 To m_arcColumns(i).arpPlayers.Length - 1
                ' The nested loops find which panel raised the event by identity. Exit For leaves
                ' only the inner loop, so blnSuccess breaks the outer one.
                If sender Is m_arcColumns(i).arpPlayers(j) Then
                    'Not in player list then.  Let's search for it.
                    blnSuccess = True
                    m_intDragDropRow = j
                    m_intDragDropColumn = i
                    Exit For
                End If
            Next

            If blnSuccess Then Exit For
        Next

        'Now we have to begin this drag/drop event.
        If blnSuccess Then
            m_intDragDropStartX = e.X
            m_intDragDropStartY = e.Y
            ' Bench marks a drag that started on a panel, and the drop handlers then use
            ' m_intDragDropRow and m_intDragDropColumn to find the source entry.
            m_intDragDropSource = DragSource.Bench
        Else
            m_intDragDropSource = DragSource.None
        End If
    End Sub

    Private Sub rpBench_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim intDX, intDy As Integer
        Dim sngHyp As Single

        If e.Button And MouseButtons.Left And (m_intDragDropSource > DragSource.None) Then
            intDX = Math.Abs(e.X - m_intDragDropStartX)
            intDy = Math.Abs(e.Y - m_intDragDropStartY)
            If intDX + intDy > 0 Then
                'Ready to drag and drop
                sngHyp = Math.Sqrt(intDX * intDX + intDy * intDy)
                If sngHyp > 5 Then
                    CType(sender, ucRotationsPlayer).DoDragDrop("", DragDropEffects.Copy Or DragDropEffects.Move)
                End If
            End If
        End If

    End Sub

    Private Sub ebPlayers_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ebPlayers.DragOver
        ' The player list only accepts drags that started on a panel, which it treats as removal.
        ' Drags from the list itself are refused.
        If m_intDragDropSource = DragSource.Bench Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Player_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Bit 8 of KeyState is the Ctrl key, so a Ctrl-drag copies and a plain drag moves.
        If e.KeyState And 8 Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub ebPlayers_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ebPlayers.DragDrop

        SyncLock m_lstPlayers
            ' Finds the entry at the stored source slot and hands it to DropTrash.
            Dim pPlayer As clsPlayerRotations = GetPlayer(m_intDragDropRow, m_intDragDropColumn)
            DropTrash(pPlayer)
        End SyncLock
    End Sub

    Private Sub Player_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'Completion of the drag drop stuff.
        SyncLock m_lstPlayers
            Dim pPlayer As clsPlayerRotations

            For i As Integer = 0 To m_arcColumns.Length - 1
                For j As Integer = 0 To m_arcColumns(i).arpPlayers.Length - 1
                    If sender Is m_arcColumns(i).arpPlayers(j) Then
                        'pDraggedPlayer is either an existing player dragged from the bench OR
                        'It is a new player from the bench.  Either way, it will be dropped onto
                        If m_intDragDropSource = DragSource.Bench Then 'From A Bench
                            ' From a panel, Ctrl makes a new entry for the same player at the
                            ' target and keeps the source, while a plain drop moves the existing
                            ' entry there.
                            pPlayer = GetPlayer(m_intDragDropRow, m_intDragDropColumn)
                            If e.KeyState And 8 Then
                                pPlayer = DropNew(pPlayer.PlayerID, j, i)
                            Else
                                DropTarget(pPlayer, j, i)
                            End If
                        Else
                            ' A drag from the player list always creates a new entry from the Guid
                            ' stored on mouse-down.
                            pPlayer = DropNew(m_guidDragDropPlayerID, j, i)
                        End If

                        If j = 0 Then
                            ' A drop into row 0 marks the entry's setup row as bench. On a plain
                            ' move, pPlayer is the moved entry, so its own row is updated.
                            clsDbpRotationSetup.Update(pPlayer.RotationSetupID, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@RotationPlayerBench", True)})
                        End If

                        Exit For
                    End If
                Next
            Next
        End SyncLock
    End Sub

End Class
