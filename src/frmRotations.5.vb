' Runs the rotation board, where each column has a bench slot (row 0), a next slot (row 1) and a
' queue (rows 2 and up), and every placement is an entry in m_lstPlayers. The drag-drop,
' double-click and right-click handlers find the column whose control raised the event, then call
' DropNew, DropTarget or DropTrash. Those helpers shift queue entries so rows stay without gaps,
' and they write every position change to the database through SetPlayerPosition and
' ClearPlayerPosition. Each create, move and delete is also logged with the current timeclock
' values and quarter. The handlers lock m_lstPlayers around this work; the helpers take no lock of
' their own.
Imports System.Drawing.Printing

Partial Public Class frmRotations
    Inherits clsScreenSuperClass

    ''' <summary>
    ''' Groups one board column's controls; arpPlayers is indexed by row, so element j shows the
    ''' entry whose Row is j.
    ''' </summary>
    Private Structure RotationColumn
        Public pnlBench As Panel
        Public pnlNext As Panel
        Public pnlQueue As Panel
        Public lblNote As Label
        Public arpPlayers() As ucRotationsPlayer

        Public Sub New(ByVal pnlBench As Panel, ByVal pnlNext As Panel, ByVal pnlQueue As Panel, ByVal lblNote As Label, ByVal arpPlayers() As ucRotationsPlayer)
            Me.pnlBench = pnlBench
            Me.pnlNext = pnlNext
            Me.pnlQueue = pnlQueue
            Me.lblNote = lblNote
            Me.arpPlayers = arpPlayers
        End Sub
    End Structure

#Region " Screen Event Handlers "
    Private Sub pnlBench_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Dim r As clsPlayerRotations

        SyncLock m_lstPlayers
            For i As Integer = 0 To m_arcColumns.Length - 1
                If sender Is m_arcColumns(i).pnlBench Then
                    If m_intDragDropSource = DragSource.Bench Then
                        r = GetPlayer(m_intDragDropRow, m_intDragDropColumn)
                        ' Bit 8 of KeyState is the Ctrl key: with Ctrl held, a bench-sourced drag
                        ' adds a second entry for the same player instead of moving the existing
                        ' one.
                        If e.KeyState And 8 Then
                            r = DropNew(r.PlayerID, 0, i)
                        Else
                            DropTarget(r, 0, i)
                        End If
                    Else
                        ' Any other drag source has no board entry yet, so a new one is built from
                        ' the stored player ID.
                        r = DropNew(m_guidDragDropPlayerID, 0, i)
                    End If

                    ' In all three branches r ends up as the entry in row 0 of this column, so
                    ' that entry is the one flagged as benched.
                    clsDbpRotationSetup.Update(r.RotationSetupID, New SqlClient.SqlParameter("@RotationPlayerBench", True))
                End If
            Next i
        End SyncLock
    End Sub
    Private Sub pnlNext_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Dim r As clsPlayerRotations

        SyncLock m_lstPlayers
            For i As Integer = 0 To m_arcColumns.Length - 1
                ' The column's note label also accepts drops and is treated exactly like the next
                ' slot.
                If sender Is m_arcColumns(i).pnlNext OrElse sender Is m_arcColumns(i).lblNote Then
                    If m_intDragDropSource = DragSource.Bench Then
                        r = GetPlayer(m_intDragDropRow, m_intDragDropColumn)
                        If e.KeyState And 8 Then
                            DropNew(r.PlayerID, 1, i)
                        Else
                            DropTarget(r, 1, i)
                        End If
                    Else
                        DropNew(m_guidDragDropPlayerID, 1, i)
                    End If
                End If
            Next i
        End SyncLock

    End Sub
    Private Sub pnlCol_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Dim prPlayer As clsPlayerRotations
        Dim pntPoint As Point = CType(sender, Control).PointToClient(New Point(e.X, e.Y))
        Dim intDestRow As Integer

        SyncLock m_lstPlayers
            ' Looked up before the column search; the result is only used when the drag came from
            ' the board.
            prPlayer = GetPlayer(m_intDragDropRow, m_intDragDropColumn)

            For i As Integer = 0 To m_arcColumns.Length - 1
                If sender Is m_arcColumns(i).pnlQueue Then
                    ' Converts the drop height into a queue row, counting slots of the player
                    ' control height plus a 6 pixel gap from row 2. With a height of 30 and Y =
                    ' 75, 75 / 36 = 2.08, Int gives 2, and the row is 4.
                    intDestRow = CInt(Int(pntPoint.Y / (rpPos1_01.Height + 6)) + 2)

                    If m_intDragDropSource = DragSource.Bench Then
                        If e.KeyState And 8 Then
                            DropNew(prPlayer.PlayerID, intDestRow, i)
                        Else
                            DropTarget(prPlayer, intDestRow, i)
                        End If
                    Else
                        DropNew(m_guidDragDropPlayerID, intDestRow, i)
                    End If
                End If
            Next i
        End SyncLock
    End Sub
    Private Sub Player_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim fFound As Boolean
        Dim prDest As clsPlayerRotations
        Dim prTemp As clsPlayerRotations

        SyncLock m_lstPlayers
            For i As Integer = 0 To m_arcColumns.Length - 1
                For j As Integer = 0 To m_arcColumns(i).arpPlayers.Length - 1
                    If sender Is m_arcColumns(i).arpPlayers(j) Then
                        fFound = True
                        ' The entry that moves comes from the stored drag row and column; the
                        ' clicked control's index j only chooses the action.
                        prDest = GetPlayer(m_intDragDropRow, m_intDragDropColumn)

                        If j = 0 Then
                            ' 9999 is clamped by BoundInsertRow to one past the last queued row,
                            ' so the entry goes to the end of the queue.
                            DropTarget(prDest, 9999, i)
                        ElseIf j = 1 Then
                            ' Whoever holds the bench slot is sent to the end of the queue first,
                            ' which frees row 0 for prDest.
                            prTemp = GetPlayer(0, m_intDragDropColumn)
                            If prTemp IsNot Nothing Then DropTarget(prTemp, 9999, i)
                            DropTarget(prDest, 0, i)

                            clsDbpRotationSetup.Update(prDest.RotationSetupID, New SqlClient.SqlParameter("@RotationPlayerBench", True))
                        ElseIf j >= 2 Then
                            DropTarget(prDest, 1, i)
                        End If

                        Exit For
                    End If
                Next
                If fFound Then Exit For
            Next
        End SyncLock
    End Sub
    Private Sub Player_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim fFound As Boolean
        Dim prPlayer As clsPlayerRotations = Nothing
        Dim prTarget As ucRotationsPlayer = Nothing

        If CBool(e.Button And Windows.Forms.MouseButtons.Right) Then   'Check for right-click
            'Retrieve ucRotationsPlayer and clsPlayerRotations associated with this control:
            For i As Integer = 0 To m_arcColumns.Length - 1
                For j As Integer = 0 To m_arcColumns(i).arpPlayers.Length - 1
                    If sender Is m_arcColumns(i).arpPlayers(j) Then
                        fFound = True
                        prTarget = m_arcColumns(i).arpPlayers(j)

                        For Each pr As clsPlayerRotations In m_lstPlayers
                            ' Control index j doubles as the row, so the entry is found by
                            ' matching Row to j and Column to i.
                            If pr.Row = j AndAlso pr.Column = i Then
                                prPlayer = pr
                                Exit For
                            End If
                        Next

                        Exit For
                    End If
                Next
                If fFound Then Exit For
            Next

            'Display note dialog for given ucRotationsPlayer:
            If prPlayer IsNot Nothing Then
                Using frm As New frmRotationsNote()
                    frm.Value = prPlayer.Note

                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        prPlayer.Note = frm.Value
                        clsDbpRotationSetup.Update(prPlayer.RotationSetupID, New SqlClient.SqlParameter("@RotationNote", frm.Value))
                        ' An empty note clears the note marker on the control.
                        prTarget.HasNote = Not String.IsNullOrEmpty(frm.Value)
                    End If
                End Using
            End If
        End If
    End Sub
#End Region
#Region " Private "
    Private Sub DropTrash(ByVal prPlayer As clsPlayerRotations)
        prPlayer.DisplayPanel = Nothing
        ' Logged before the position is cleared, so the record keeps the row and column the entry
        ' was removed from.
        clsDblLogRotations.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, m_intPropQuarter, prPlayer.RotationSetupID, prPlayer.Row, prPlayer.Column, "DELETE")

        ' Removing a queue entry pulls every later queue entry up one row; bench and next slots
        ' leave no gap to close.
        If prPlayer.Row >= 2 Then
            ShiftPlayersUp(prPlayer.Row, prPlayer.Column)
            ClearPlayerPosition(prPlayer)
        Else
            ClearPlayerPosition(prPlayer)
        End If

        m_lstPlayers.Remove(prPlayer)
        clsDbpRotationSetup.Delete(prPlayer.RotationSetupID)
        UpdateControlAssignment()
    End Sub
    Private Function DropNew(ByVal guidPlayerID As Guid, ByVal intDestRow As Integer, ByVal intDestCol As Integer) As clsPlayerRotations
        Dim prDest As clsPlayerRotations
        ' Row and column -1 mean unplaced, so GetPlayer and the shift helpers ignore the entry
        ' until it is positioned.
        Dim prPlayer As New clsPlayerRotations(m_guidGameDayID, m_intPropQuarter, guidPlayerID, -1, -1, "")

        If intDestRow = 0 Then
            prDest = GetPlayer(0, intDestCol)
            If prDest IsNot Nothing Then
                ClearPlayerPosition(prDest)
                ' The displaced bench entry goes to the end of the queue. With rows 1 to 3 filled,
                ' GetColumnLowestFreeSlot returns 4; with the column otherwise empty it returns 2.
                SetPlayerPosition(prDest, GetColumnLowestFreeSlot(intDestCol), intDestCol)
            End If

            SetPlayerPosition(prPlayer, 0, intDestCol)
        ElseIf intDestRow = 1 Then
            prDest = GetPlayer(1, intDestCol)
            If prDest IsNot Nothing Then
                ClearPlayerPosition(prDest)
                ' The old next entry is pushed to the head of the queue, and the existing queue
                ' moves down one row to make room.
                ShiftPlayersDown(2, intDestCol)
                SetPlayerPosition(prDest, 2, intDestCol)
            End If

            SetPlayerPosition(prPlayer, 1, intDestCol)
        Else
            ' Rows past the end of the queue are pulled back so that no gap is left.
            intDestRow = BoundInsertRow(intDestRow, intDestCol)

            ShiftPlayersDown(intDestRow, intDestCol)
            SetPlayerPosition(prPlayer, intDestRow, intDestCol)
        End If

        clsDblLogRotations.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, m_intPropQuarter, prPlayer.RotationSetupID, prPlayer.Row, prPlayer.Column, "CREATE")
        ' Added to the list only after positioning, so the ShiftPlayersDown above never moves the
        ' new entry itself.
        m_lstPlayers.Add(prPlayer)
        UpdateControlAssignment()
        Return prPlayer
    End Function
    Private Sub DropTarget(ByVal prPlayer As clsPlayerRotations, ByVal intDestRow As Integer, ByVal intDestCol As Integer)
        Dim prDest As clsPlayerRotations
        Dim intOriginRow As Integer
        ' A drop on the entry's own cell changes nothing: there is no database write, no log
        ' record and no refresh.
        Dim intChange As Integer = If(prPlayer.Row = intDestRow AndAlso prPlayer.Column = intDestCol, 0, 1)

        If intChange Then
            intOriginRow = prPlayer.Row

            ' The entry is taken out before its destination is resolved, so the destination row
            ' counts from the shortened queue. Moving from row 3 to row 5 first lifts rows 4 to 6
            ' to 3 to 5, then re-inserts at 5 and pushes the old 5 to 6.
            If prPlayer.Row >= 2 Then
                ShiftPlayersUp(prPlayer.Row, prPlayer.Column)
                ClearPlayerPosition(prPlayer)
            Else
                ClearPlayerPosition(prPlayer)
            End If

            If intDestRow = 0 Then
                prDest = GetPlayer(0, intDestCol)
                If prDest IsNot Nothing Then
                    ClearPlayerPosition(prDest)
                    SetPlayerPosition(prDest, GetColumnLowestFreeSlot(intDestCol), intDestCol)
                End If
                SetPlayerPosition(prPlayer, 0, intDestCol)
            ElseIf intDestRow = 1 Then
                prDest = GetPlayer(1, intDestCol)
                If prDest IsNot Nothing Then
                    ClearPlayerPosition(prDest)
                    ShiftPlayersDown(2, intDestCol)
                    SetPlayerPosition(prDest, 2, intDestCol)
                End If
                SetPlayerPosition(prPlayer, 1, intDestCol)
            Else
                ' An entry leaving the bench for the queue loses its note, both in memory and in
                ' the database.
                If intDestRow >= 2 And intOriginRow = 0 Then
                    prPlayer.Note = ""
                    clsDbpRotationSetup.Update(prPlayer.RotationSetupID, New SqlClient.SqlParameter("@RotationNote", ""))
                End If
                intDestRow = BoundInsertRow(intDestRow, intDestCol)
                ShiftPlayersDown(intDestRow, intDestCol)
                SetPlayerPosition(prPlayer, intDestRow, intDestCol)
            End If

            ' Logged after placement, so the record holds the new row and column.
            clsDblLogRotations.Insert(m_guidGameDayID, g_tiTimeclock.Total.TotalMilliseconds, g_tiTimeclock.Quarter.TotalMilliseconds, g_tiTimeclock.Timeout.TotalMilliseconds, m_intPropQuarter, prPlayer.RotationSetupID, prPlayer.Row, prPlayer.Column, "MOVE")

            UpdateControlAssignment()
        End If
    End Sub
    ''' <summary>
    ''' Returns the first entry at that cell, or Nothing when the cell is empty or when -1 is
    ''' passed.
    ''' </summary>
    Private Function GetPlayer(ByVal intRow As Integer, ByVal intCol As Integer) As clsPlayerRotations
        GetPlayer = Nothing

        For Each pr As clsPlayerRotations In m_lstPlayers
            If pr.Row = intRow And pr.Column = intCol Then
                GetPlayer = pr
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Takes the highest occupied row of the column, counting from 1, and adds one. Rows 0, 1 and 4
    ''' give 5.
    ''' </summary>
    Private Function GetColumnLowestFreeSlot(ByVal intCol As Integer) As Integer
        GetColumnLowestFreeSlot = 1

        For Each rpPlayer In m_lstPlayers
            If rpPlayer.Column = intCol AndAlso rpPlayer.Row > GetColumnLowestFreeSlot Then GetColumnLowestFreeSlot = rpPlayer.Row
        Next

        Return GetColumnLowestFreeSlot + 1
    End Function
    ''' <summary>
    ''' Bounds intended insert row to last available player (+ insert row).
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <param name="intCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BoundInsertRow(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        ' Starting at 1 means a column with no queue entries bounds any request to row 2. With
        ' rows up to 4, a request for 9999 becomes 5, while a request for 3 stays 3.
        Dim intMax As Integer = 1

        For Each rpPlayer In m_lstPlayers
            If rpPlayer.Column = intCol AndAlso rpPlayer.Row > intMax Then intMax = rpPlayer.Row
        Next

        If intRow > intMax + 1 Then Return (intMax + 1)
        Return intRow
    End Function
    ''' <summary>
    ''' Moves every entry at intRow or below in the column down one row to open a slot at intRow;
    ''' callers pass row 2 or higher, so the bench and next slots stay put.
    ''' </summary>
    Private Sub ShiftPlayersDown(ByVal intRow As Integer, ByVal intCol As Integer)
        For Each rpPlayer In m_lstPlayers
            If rpPlayer.Column = intCol AndAlso rpPlayer.Row >= intRow Then SetPlayerPosition(rpPlayer, rpPlayer.Row + 1, rpPlayer.Column)
        Next
    End Sub
    ''' <summary>
    ''' Closes the gap left at intRow by moving every later entry in the column up one row; the
    ''' entry at intRow itself is not touched.
    ''' </summary>
    Private Sub ShiftPlayersUp(ByVal intRow As Integer, ByVal intCol As Integer)
        For Each rpPlayer In m_lstPlayers
            If rpPlayer.Column = intCol AndAlso rpPlayer.Row > intRow Then SetPlayerPosition(rpPlayer, rpPlayer.Row - 1, rpPlayer.Column)
        Next
    End Sub
    Private Sub SetPlayerPosition(ByVal prPlayer As clsPlayerRotations, ByVal intRow As Integer, ByVal intCol As Integer)
        ' The database row is written before the in-memory entry, so a failed update leaves the
        ' entry at its old cell.
        clsDbpRotationSetup.Update(prPlayer.RotationSetupID, New SqlClient.SqlParameter("@RotationSetupRow", intRow), New SqlClient.SqlParameter("@RotationSetupColumn", intCol))

        prPlayer.Row = intRow
        prPlayer.Column = intCol
    End Sub
    Private Sub ClearPlayerPosition(ByVal prPlayer As clsPlayerRotations)
        ' Marks the entry as unplaced with -1 in both the database and memory, so it frees its
        ' cell before being placed again or removed.
        clsDbpRotationSetup.Update(prPlayer.RotationSetupID, New SqlClient.SqlParameter("@RotationSetupRow", -1), New SqlClient.SqlParameter("@RotationSetupColumn", -1))

        prPlayer.Row = -1
        prPlayer.Column = -1
    End Sub
#End Region
End Class
