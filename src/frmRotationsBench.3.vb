' Periodically reconciles the form's shared player list with the database. It reads the game day's
' current quarter and, when it has changed, updates the caption and repopulates the players on the
' UI thread. It then loads that quarter's rotation setup rows inside a repeatable-read
' transaction. Matching players are synced, unseen rows become new players, and players with no
' row are dropped. All list work happens under a lock on the list, and the outcome sets the
' connection status flag.
Imports System.Threading
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmRotationsBench
    Inherits clsScreenSuperClass

#Region " Private Members "

    ' GameDay ID

    ' List of player objects
    
#End Region
    
#Region " Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Timer expired so sync the data
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub m_pttDatabaseUpdate_TimerExpire(ByVal sender As Object, ByVal e As EventArgs) Handles m_pttDatabaseUpdate.TimerExpire
        Try
            
            Dim arlSetupIDs As New List(Of Guid)
            Dim drData As DataRow
            Dim lstNotInDatabase As New List(Of clsPlayerRotationsBench)
            Dim rsPlayer As clsPlayerRotationsBench

            ' Other code that locks the same list object cannot change it while this
            ' reconciliation is running.
            SyncLock m_lstPlayers

                Dim arp(0) As SqlParameter

                arp(0) = New SqlParameter("@GameDayID", m_guidGameDayID)
                ' See if the quarter has changed
                drData = clsDbpGameDay.GetDataRow(arp)
                ' When no game day row comes back, nothing is synced, yet ConnectionStatus is
                ' still set to True below.
                If IsNothing(drData) = False Then
                    If m_intPropQuarter <> CType(drData("GameDayCurrentQuarter"), Integer) Then
                        m_intPropQuarter = CType(drData("GameDayCurrentQuarter"), Integer)
                        ' BeginInvoke queues the caption change and PopulatePlayers on the UI
                        ' thread without waiting, so they may run only after this sync has
                        ' finished changing the list.
                        If Me.InvokeRequired = True Then
                            Me.BeginInvoke(New MethodInvoker(Sub()
                                                                 Text = "Rotations View - Q" & CStr(m_intPropQuarter)
                                                                 PopulatePlayers()
                                                             End Sub))
                        Else
                            m_intPropQuarter = CType(drData("GameDayCurrentQuarter"), Integer)
                            Text = "Rotations View - Q" & CStr(m_intPropQuarter)
                            PopulatePlayers()
                        End If
                    End If
               
                    Using sscConnection As New SqlConnection(g_strConnectionString)

                        sscConnection.Open()

                        Using sctTransaction As SqlTransaction = sscConnection.BeginTransaction(IsolationLevel.RepeatableRead)

                            Using dtRotationSetup As New DataTable("pRotationSetup")

                                Using sqlCommand As New SqlCommand("SELECT * FROM [pRotationSetup] WHERE GameDayID = @GameDayID AND RotationSetupQuarter = @RotationSetupQuarter", sscConnection, sctTransaction)
                                    ' The timeout is one second, so a slow query throws; the Catch
                                    ' then sets ConnectionStatus to False and leaves the list as
                                    ' it was.
                                    sqlCommand.CommandTimeout = 1
                                    sqlCommand.Parameters.AddWithValue("@RotationSetupQuarter", m_intPropQuarter)
                                    sqlCommand.Parameters.AddWithValue("@GameDayID", m_guidGameDayID)
                                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                                        sqlDataAdapter.Fill(dtRotationSetup)

                                        ' drData is reused here for each setup row, replacing the
                                        ' game day row read above.
                                        For Each drData In dtRotationSetup.Rows
                                            Dim bolFound As Boolean = False
                                   
                                            For Each rsPlayer In m_lstPlayers
                                                If CType(drData("RotationSetupID"), Guid) = rsPlayer.RotationSetupID Then
                                                    ' Found it     
                                                    rsPlayer.SyncFromDatabaseRotation(drData)
                                                    ' arlSetupIDs records every ID present in this pass.
                                                    ' For example, if the list holds A and B and the
                                                    ' rows are A and C, then A is synced, C is added and
                                                    ' B is later removed.
                                                    arlSetupIDs.Add(rsPlayer.RotationSetupID)
                                                    bolFound = True
                                                    Exit For
                                                End If
                                            Next
                                            If Not bolFound Then
                                                ' The new player is built from the ID alone;
                                                ' SyncFromDatabaseRotation is not called for it in
                                                ' this pass.
                                                rsPlayer = New clsPlayerRotationsBench(CType(drData("RotationSetupID"), Guid))
                                                m_lstPlayers.Add(rsPlayer)
                                                arlSetupIDs.Add(rsPlayer.RotationSetupID)
                                            End If
                                        Next

                                        ' Scan for players not in the database
                                        For Each rsPlayer In m_lstPlayers
                                            ' Contains is a linear search, so this scan grows with
                                            ' the list size times the number of rows.
                                            If arlSetupIDs.Contains(rsPlayer.RotationSetupID) = False Then
                                                lstNotInDatabase.Add(rsPlayer)
                                            End If

                                        Next

                                        ' Removal runs as a separate pass because removing items
                                        ' from a List while a For Each is walking it throws an
                                        ' exception.
                                        For Each rsPlayer In lstNotInDatabase
                                            m_lstPlayers.Remove(rsPlayer)
                                        Next
                                    End Using
                                End Using
                            End Using
                            ' The commit runs only when every step above succeeded; on an
                            ' exception, the Using block disposes the transaction without
                            ' committing.
                            sctTransaction.Commit()
                        End Using

                        sscConnection.Close()
                    End Using

                End If
            End SyncLock

            ' Check the connection status
            ConnectionStatus = True
        Catch ex As Exception
            ' Check the connection status
            ConnectionStatus = False
        End Try
    End Sub

#End Region

#Region " Interal Classes "

    ''' <summary>
    ''' Groups a note label with the player controls shown under it. The ParamArray lets callers
    ''' pass any number of controls, including none, as separate arguments.
    ''' </summary>
    Private Structure RotationColumn
        Public lblNote As Label
        Public arpPlayers() As ucRotationsBenchPlayer

        Public Sub New(ByVal lblNote As Label, ByVal ParamArray arpPlayers() As ucRotationsBenchPlayer)
            Me.lblNote = lblNote
            Me.arpPlayers = arpPlayers
        End Sub

    End Structure

#End Region

End Class
