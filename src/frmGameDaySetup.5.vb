Partial Public Class frmGameDaySetup
	Inherits clsScreenSuperClass

#Region "Module Level Variables"
    ' Passed parameters

#End Region

#Region "Controls"
#End Region

#Region "Opposition Team Buttons Clicked"
    Private Sub butOppositionTeamRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOppositionTeamRemove.Click

        Try

            ' Get a list of the selected items. Can be cells, row(s) and an active row/cell
            Dim lstSelected As List(Of Guid) = GetSelectedIDs(dgOppositionTeamSelected)

            ' The database deletes for every player finish before consolidation runs, so the rows
            ' they leave empty are the gaps that get compacted.
            For Each drPlayerSelected In (From drSelected As DataRow In m_dtOppositionPlayersSelected.Rows Where lstSelected.Contains(drSelected.Item("ID")))

                ' Now drop any game day player entry
                clsDbpGameDayPlayers.DeleteByGamePlayerID(m_guidGameDayID, CType(drPlayerSelected.Item("ID"), Guid))

                ' Now drop any time on ground PLAYER SET entry
                clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(m_guidGameDayID, m_guidOppositionTeamID, CType(drPlayerSelected.Item("ID"), Guid))

                ' Now drop any rotation entry
                clsDbpRotationSetup.DeleteByGameDayPlayerID(m_guidGameDayID, CType(drPlayerSelected.Item("ID"), Guid))

            Next

            ' Have to consolidate the rows down
            ConsolidateRotationPlayers(m_guidGameDayID)

            ' Now move active players
            MovePlayers(dgOppositionTeamSelected,
                   m_dtOppositionPlayersSelected,
                   dgOppositionTeamSquad,
                   m_dtOppositionPlayersSquad,
                   lstSelected)

        Catch ex As Exception
            ' If anything fails, MovePlayers is not reached and the grids keep their rows. The
            ' button and count refresh below still runs.
            MsgBox("Failed to move players!" + vbCrLf + vbCrLf + ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        ' Enable/disable buttons
        butOppositionTeamAdd.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        ' This runs after the Try even on failure, so the buttons and counts match whatever the
        ' tables now hold.
        butOppositionTeamAddAll.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamRemove.Enabled = dgOppositionTeamSelected.Rows.Count > 0
        butOppositionTeamRemoveAll.Enabled = dgOppositionTeamSelected.Rows.Count > 0

        ' Display counts
        lblOppositionTeamSquadCount.Text = dgOppositionTeamSquad.Rows.Count
        lblOppositionTeamSelectedCount.Text = dgOppositionTeamSelected.Rows.Count

    End Sub

    Private Sub butOppositionTeamRemoveAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOppositionTeamRemoveAll.Click

        Try

            ' Get a list of all items
            Dim lstSelected As List(Of Guid) = GetAllIDs(dgOppositionTeamSelected)

            ' The same delete and consolidate steps as a single remove, applied to every row shown
            ' in the grid.
            For Each drPlayerSelected In (From drSelected As DataRow In m_dtOppositionPlayersSelected.Rows Where lstSelected.Contains(drSelected.Item("ID")))

                ' Now drop any game day player entry
                clsDbpGameDayPlayers.DeleteByGamePlayerID(m_guidGameDayID, CType(drPlayerSelected.Item("ID"), Guid))

                ' Now drop any time on ground PLAYER SET entry
                clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID(m_guidGameDayID, m_guidOppositionTeamID, CType(drPlayerSelected.Item("ID"), Guid))

                ' Now drop any rotation entry
                clsDbpRotationSetup.DeleteByGameDayPlayerID(m_guidGameDayID, CType(drPlayerSelected.Item("ID"), Guid))

            Next

            ' Have to consolidate the rows down
            ConsolidateRotationPlayers(m_guidGameDayID)

            ' Now move active players
            MovePlayers(dgOppositionTeamSelected,
                   m_dtOppositionPlayersSelected,
                   dgOppositionTeamSquad,
                   m_dtOppositionPlayersSquad,
                   lstSelected)

        Catch ex As Exception
            MsgBox("Failed to move players!" + vbCrLf + vbCrLf + ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        ' Enable/disable buttons
        butOppositionTeamAdd.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamAddAll.Enabled = m_dtOppositionPlayersSquad.Rows.Count > 0
        butOppositionTeamRemove.Enabled = dgOppositionTeamSelected.Rows.Count > 0
        butOppositionTeamRemoveAll.Enabled = dgOppositionTeamSelected.Rows.Count > 0

        ' Display counts
        lblOppositionTeamSquadCount.Text = dgOppositionTeamSquad.Rows.Count
        lblOppositionTeamSelectedCount.Text = dgOppositionTeamSelected.Rows.Count

    End Sub

#End Region

#Region "Consolidate Rotation Players To Lowest Row Number"
    ''' <summary>
    ''' Renumbers the rotation rows of one game day so that, in each column, rows from 2 upward are
    ''' contiguous. Rows 0 and 1 are left where they are. It opens its own connection and
    ''' transaction.
    ''' </summary>
    Public Sub ConsolidateRotationPlayers(ByVal guidGameDayID As Guid)

        Using cnnToDB As New SqlClient.SqlConnection(g_strConnectionString)

            cnnToDB.Open()
            ' Every row update runs on this transaction. If any update throws, the transaction is
            ' disposed without a commit and rolls back, so the column is never left half
            ' compacted.
            Using tnTran As SqlClient.SqlTransaction = cnnToDB.BeginTransaction()

                Dim aryParams(0) As SqlClient.SqlParameter
                Dim lngTargetRow As Integer = -1
                Dim clsArray() As clsDbpRotationSetup.clsDrpRotationSetup
                Dim clsRecord As clsDbpRotationSetup.clsDrpRotationSetup

                ' Get all available players for the game
                Dim dtRotation As clsDbpRotationSetup.clsDtpRotationSetup

                aryParams(0) = New SqlClient.SqlParameter("@GameDayID", guidGameDayID)
                dtRotation = clsDbpRotationSetup.GetDataTable(aryParams)
                If dtRotation.Rows.Count > 0 Then

                    ' Loop through each rotation column
                    For intLoop1 = 1 To 4

                        ' Only columns 1 to 4 are compacted. Rows in any other column are never
                        ' renumbered.
                        clsArray = (From drDataRow As clsDbpRotationSetup.clsDrpRotationSetup In dtRotation.Rows
                                      Select drDataRow
                                      Where drDataRow.RotationSetupColumn = intLoop1).ToArray

                        ' Do if data present
                        If clsArray.Count > 0 Then

                            ' Loop through the data
                            For intLoop2 = 0 To (From clsItem As clsDbpRotationSetup.clsDrpRotationSetup In clsArray Select clsItem.RotationSetupColumn).Max

                                ' Get all entries of the column, sorted in ascending row order
                                Dim clsSort() As clsDbpRotationSetup.clsDrpRotationSetup = (From clsItem As clsDbpRotationSetup.clsDrpRotationSetup In clsArray Order By clsItem.RotationSetupRow Where clsItem.RotationSetupColumn = intLoop2).ToArray

                                ' Now do if we have any rows
                                If clsSort.Count > 0 Then

                                    ' Starting row is set always to -1.
                                    lngTargetRow = -1

                                    ' Loop through each record for the column
                                    For Each clsRecord In clsSort

                                        ' Ignore the first two rows
                                        If clsRecord.RotationSetupRow < 2 Then Continue For

                                        ' Set to next record, or minimum of this record lower than three
                                        If lngTargetRow = -1 Then
                                            ' Rows 0 and 1 are skipped above, so the first record
                                            ' reaching here always lands on row 2. For example,
                                            ' rows 0, 1, 3, 5 and 6 become 0, 1, 2, 3 and 4.
                                            lngTargetRow = Math.Min(clsRecord.RotationSetupRow, 2)
                                        Else
                                            ' Each later record takes the next row, because the
                                            ' records are sorted by row. Gaps left by deleted
                                            ' players close up without reordering anyone.
                                            lngTargetRow += 1
                                        End If

                                        ' Do if target row is different than current row
                                        If clsRecord.RotationSetupRow <> lngTargetRow Then

                                            ' Save the target row
                                            clsDbpRotationSetup.Update(cnnToDB, tnTran, clsRecord.RotationSetupID, New SqlClient.SqlParameter("@RotationSetupRow", lngTargetRow))

                                        End If

                                    Next

                                End If

                            Next

                        End If

                    Next

                End If

                ' Commit the transaction
                tnTran.Commit()

            End Using

            ' Close the connection
            cnnToDB.Close()

        End Using

    End Sub
#End Region

#Region "Grid Helpers"
    ''' <summary>
    ''' Builds one list from selected rows, selected cells in the ID column, the active row and the
    ''' active cell's row. Each ID is added only once. The active row counts even when nothing is
    ''' selected, so a remove acts on it.
    ''' </summary>
    Private Function GetSelectedIDs(ByVal dgGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As List(Of Guid)

        Dim lstIDs As New List(Of Guid)

        ' Selected rows
        If dgGrid.Selected.Rows.Count > 0 Then
            For Each guidID As Guid In (From row As Infragistics.Win.UltraWinGrid.UltraGridRow In dgGrid.Selected.Rows Select CType(row.Cells("ID").Value, Guid))
                lstIDs.Add(guidID)
            Next
        End If

        ' Selected cells
        If dgGrid.Selected.Cells.Count > 0 Then
            ' Only cells in the ID column are used, so picking a name or number cell adds nothing
            ' here. The active cell is handled below.
            For Each guidID As Guid In (From cell As Infragistics.Win.UltraWinGrid.UltraGridCell In dgGrid.Selected.Cells Where cell.Column.Key = "ID" AndAlso Not lstIDs.Contains(CType(cell.Value, Guid)) Select CType(cell.Value, Guid))
                lstIDs.Add(guidID)
            Next
        End If

        ' Active row
        If dgGrid.ActiveRow IsNot Nothing Then
            If Not lstIDs.Contains(CType(dgGrid.ActiveRow.Cells("ID").Value, Guid)) Then
                lstIDs.Add(CType(dgGrid.ActiveRow.Cells("ID").Value, Guid))
            End If
        End If

        ' Active cell
        If dgGrid.ActiveCell IsNot Nothing Then
            If Not lstIDs.Contains(CType(dgGrid.ActiveCell.Row.Cells("ID").Value, Guid)) Then
                lstIDs.Add(CType(dgGrid.ActiveCell.Row.Cells("ID").Value, Guid))
            End If
        End If

        Return lstIDs

    End Function

    ''' <summary>
    ''' Takes every row from the grid's display layout, whether or not it is selected.
    ''' </summary>
    Private Function GetAllIDs(ByVal dgGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As List(Of Guid)

        Dim lstIDs As New List(Of Guid)

        If dgGrid.DisplayLayout.Rows.Count > 0 Then
            For Each guidID As Guid In (From row In dgGrid.DisplayLayout.Rows Select CType(row.Cells("ID").Value, Guid))
                lstIDs.Add(guidID)
            Next
        End If

        Return lstIDs

    End Function

    ''' <summary>
    ''' IDs that are not in the source table are skipped. Rows are copied before any are removed, so
    ''' each source row is still there when it is copied.
    ''' </summary>
    Private Sub MovePlayers(ByVal dgSourceGrid As Infragistics.Win.UltraWinGrid.UltraGrid,
                            ByVal dtSourceTable As DataTable,
                            ByVal dgDestinationGrid As Infragistics.Win.UltraWinGrid.UltraGrid,
                            ByVal dtDestinationTable As DataTable,
                            ByVal lstSelected As List(Of Guid))

        ' Copy the players to the destination table
        For Each guidID As Guid In lstSelected
            For Each drRow In dtSourceTable.Rows
                If CType(drRow.Item("ID"), Guid) = guidID Then
                    ' Only ID, Name and Number are copied, in that order. The destination table
                    ' must accept these three values in that order.
                    dtDestinationTable.Rows.Add(drRow.Item("ID"), drRow.Item("Name"), drRow.Item("Number"))
                    Exit For
                End If
            Next
        Next

        ' Remove the players from the source table
        For Each guidID As Guid In lstSelected
            For Each drRow In dtSourceTable.Rows
                If CType(drRow.Item("ID"), Guid) = guidID Then
                    ' Exit For right after Remove stops the loop before it reads the changed Rows
                    ' collection again.
                    dtSourceTable.Rows.Remove(CType(drRow, DataRow))
                    Exit For
                End If
            Next
        Next

        ' Refresh the grids
        dgSourceGrid.DataBind()
        ' Both grids are rebound so their row counts, used for the buttons and labels, reflect the
        ' moved rows.
        dgDestinationGrid.DataBind()

    End Sub
#End Region

End Class
