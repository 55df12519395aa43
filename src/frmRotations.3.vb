Imports System.Data.SqlClient

Partial Public Class frmRotations
    Inherits clsScreenSuperClass

#Region " Window Display "
    ''' <summary>
    ''' The combo index picks the action: 0 does nothing, 1 to 4 copy the shown quarter's rotation
    ''' into that quarter, 5 clears a quarter and 6 clears the whole game. Each action runs only
    ''' after the Yes/No prompt is answered Yes.
    ''' </summary>
    Private Sub cmbCopyTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCopyTo.SelectedIndexChanged

        Dim intCopyTo As Integer
        Dim lstMovePlayers As New List(Of clsPlayerRotations)
        Dim lstSourcePlayers As New List(Of clsPlayerRotations)
        Dim rotation As clsPlayerRotations
        Dim dtbData As DataTable
        ' Declared As Object, so drwData.Item is late bound and needs Option Strict Off.
        Dim drwData As Object

        ' copy rotation from m_intPropQuarter to cmbCopyTo.SelectedIndex
        If cmbCopyTo.SelectedIndex > 0 And cmbCopyTo.SelectedIndex <= 4 And cmbCopyTo.SelectedIndex <> m_intPropQuarter AndAlso MsgBox("Are you sure you want to copy Q" & m_intPropQuarter & " to Q" & cmbCopyTo.SelectedIndex & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Title:="Copy Rotations") = MsgBoxResult.Yes Then
            ' copy
            intCopyTo = cmbCopyTo.SelectedIndex
            ' The lock covers the whole delete-and-rebuild, so code that also locks m_lstPlayers
            ' never sees the target quarter half replaced.
            SyncLock m_lstPlayers
                ' remove target rotations from database
                dtbData = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, intCopyTo)
                ' The Finally disposes the table even if a Delete or log insert throws. Rows
                ' handled before the failure stay deleted.
                Try
                    ' Each row is deleted and then logged as DELETE. The clock values go through
                    ' CInt, so with the log call's Integer parameters they must stay within
                    ' Integer.MaxValue milliseconds, about 24.8 days. A table with no rows deletes
                    ' and logs nothing.
                    For Each drwData In dtbData.Rows
                        clsDbpRotationSetup.Delete(CType(drwData.Item("RotationSetupID"), Guid))

                        ' log change
                        clsDblLogRotations.Insert(m_guidGameDayID, CInt(g_tiTimeclock.Total.TotalMilliseconds), CInt(g_tiTimeclock.Quarter.TotalMilliseconds), CInt(g_tiTimeclock.Timeout.TotalMilliseconds), intCopyTo, CType(drwData.Item("RotationSetupID"), Guid), CType(drwData.Item("RotationSetupRow"), Integer), CType(drwData.Item("RotationSetupColumn"), Integer), "DELETE")
                    Next
                Finally
                    If Not dtbData Is Nothing Then
                        dtbData.Dispose()
                    End If
                End Try

                ' select target players
                For Each rotation In m_lstPlayers
                    ' Target rows are collected here and removed in the next loop, because
                    ' removing from m_lstPlayers inside its own For Each would throw.
                    If rotation.Quarter = intCopyTo Then
                        lstMovePlayers.Add(rotation)
                    End If
                Next

                ' remove target players from memory
                For Each rotation In lstMovePlayers
                    m_lstPlayers.Remove(rotation)
                Next

                ' copy current quarter players
                For Each rotation In m_lstPlayers
                    ' The source rows are gathered into a separate list first, because the loop
                    ' below adds to m_lstPlayers. Adding to a list while a For Each walks it
                    ' throws InvalidOperationException.
                    If rotation.Quarter = m_intPropQuarter Then
                        lstSourcePlayers.Add(rotation)
                    End If
                Next

                ' add source players to memory
                For Each rotation In lstSourcePlayers
                    If rotation.Quarter = m_intPropQuarter Then
                        ' A new object is built for the target quarter with the same player, row
                        ' and column. The source quarter's entries are left untouched.
                        Dim lhsRotation As New clsPlayerRotations(m_guidGameDayID, intCopyTo, rotation.PlayerID, rotation.Row, rotation.Column, "")
                        ' log change
                        clsDblLogRotations.Insert(m_guidGameDayID, CInt(g_tiTimeclock.Total.TotalMilliseconds), CInt(g_tiTimeclock.Quarter.TotalMilliseconds), CInt(g_tiTimeclock.Timeout.TotalMilliseconds), intCopyTo, lhsRotation.RotationSetupID, lhsRotation.Row, lhsRotation.Column, "CREATE")
                        m_lstPlayers.Add(lhsRotation)
                    End If
                Next
            End SyncLock

            ' decide whether or not to clear entire quarter or entire game
        ElseIf cmbCopyTo.SelectedIndex = 5 AndAlso MsgBox("Are you sure you want to clear rotations for this quarter?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Title:="Clear Quarter") = MsgBoxResult.Yes Then
            ' clear quarter
            ' remove rotations from database
            dtbData = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID, m_intCurrQuarter)
            ' This branch clears m_intCurrQuarter, the quarter passed to the constructor. Changing
            ' GameQuarter does not move it.
            Try
                For Each drwData In dtbData.Rows
                    clsDbpRotationSetup.Delete(CType(drwData.Item("RotationSetupID"), Guid))

                    ' log change
                    clsDblLogRotations.Insert(m_guidGameDayID, CInt(g_tiTimeclock.Total.TotalMilliseconds), CInt(g_tiTimeclock.Quarter.TotalMilliseconds), CInt(g_tiTimeclock.Timeout.TotalMilliseconds), m_intCurrQuarter, CType(drwData.Item("RotationSetupID"), Guid), CType(drwData.Item("RotationSetupRow"), Integer), CType(drwData.Item("RotationSetupColumn"), Integer), "DELETE")
                Next
            Finally
                If Not dtbData Is Nothing Then
                    dtbData.Dispose()
                End If
            End Try

            ' remove rotations from memory
            For Each rotation In m_lstPlayers
                ' The same collect-then-remove pattern is used here, so m_lstPlayers is not
                ' changed while it is being iterated.
                If rotation.Quarter = m_intCurrQuarter Then
                    lstMovePlayers.Add(rotation)
                End If
            Next

            For Each rotation In lstMovePlayers
                m_lstPlayers.Remove(rotation)
            Next

        ElseIf cmbCopyTo.SelectedIndex = 6 AndAlso MsgBox("Are you sure you want to clear rotations for this game?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Title:="Clear Game") = MsgBoxResult.Yes Then
            ' clear game
            ' remove rotations from database
            dtbData = clsDbpRotationSetup.GetActivePlayers(m_guidGameDayID)
            Try
                ' These rows span every quarter, so each DELETE entry is logged with the row's own
                ' RotationSetupQuarter.
                For Each drwData In dtbData.Rows
                    clsDbpRotationSetup.Delete(CType(drwData.Item("RotationSetupID"), Guid))

                    ' log change
                    clsDblLogRotations.Insert(m_guidGameDayID, CInt(g_tiTimeclock.Total.TotalMilliseconds), CInt(g_tiTimeclock.Quarter.TotalMilliseconds), CInt(g_tiTimeclock.Timeout.TotalMilliseconds), CType(drwData.Item("RotationSetupQuarter"), Integer), CType(drwData.Item("RotationSetupID"), Guid), CType(drwData.Item("RotationSetupRow"), Integer), CType(drwData.Item("RotationSetupColumn"), Integer), "DELETE")
                Next
            Finally
                If Not dtbData Is Nothing Then
                    dtbData.Dispose()
                End If
            End Try

            ' remove rotations from memory
            m_lstPlayers.Clear()
        End If


        ' Setting the index back to 0 raises this handler again, but 0 matches none of the
        ' branches, so nothing runs. It also lets the same entry be picked again next time.
        cmbCopyTo.SelectedIndex = 0
    End Sub

    Public Sub New(ByVal intQuarter As Integer, ByVal blnInGameMode As Boolean, ByVal guidGameDayID As Guid)

        m_lstPlayers = New List(Of clsPlayerRotations)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_intPropQuarter = intQuarter
        ' Both quarter fields start equal. Only m_intPropQuarter changes afterwards, through
        ' GameQuarter.
        m_intCurrQuarter = intQuarter
        m_blnInGameMode = blnInGameMode
        m_guidGameDayID = guidGameDayID

        ' In game mode the copy and clear drop-down is hidden, so copy and clear can only be
        ' reached from setup mode.
        If blnInGameMode Then
            Me.Text = "Rotations View - Q" & intQuarter
            cmbCopyTo.Visible = False
        Else
            Me.Text = "Rotations Setup - Q" & intQuarter
            cmbCopyTo.Visible = True
        End If

        '  This has to be done at run-time because we are dynamically adding x
        '  number of players to a list of Item instances from an auto-IDE-generated
        '   Item.The Item[] type has nothing to do with the RotationColumn class
        '   in that the Items in the Item[]'s may or may not truly represent active
        '   players in the game. Only m_arcColumns represents active rotations in
        '   the current game. Therefore, we have to manually copy the auto-generated
        '    Item[] to m_arcColumns so we can concentrate on populating the screen and
        '    trusting that these copies will follow automatically.
        m_arcColumns = New RotationColumn() _
                {New RotationColumn(Me.pnlBench1, Me.pnlNext1, Me.pnlCol1, Me.lblNote1, New ucRotationsPlayer() _
                {Me.rpBench1, Me.rpNext1, Me.rpPos1_01, Me.rpPos1_02, Me.rpPos1_03, Me.rpPos1_04, Me.rpPos1_05, Me.rpPos1_06, Me.rpPos1_07, Me.rpPos1_08, Me.rpPos1_09, Me.rpPos1_10, Me.rpPos1_11, Me.rpPos1_12}), _
                 New RotationColumn(Me.pnlBench2, Me.pnlNext2, Me.pnlCol2, Me.lblNote2, New ucRotationsPlayer() _
                {Me.rpBench2, Me.rpNext2, Me.rpPos2_01, Me.rpPos2_02, Me.rpPos2_03, Me.rpPos2_04, Me.rpPos2_05, Me.rpPos2_06, Me.rpPos2_07, Me.rpPos2_08, Me.rpPos2_09, Me.rpPos2_10, Me.rpPos2_11, Me.rpPos2_12}), _
                 New RotationColumn(Me.pnlBench3, Me.pnlNext3, Me.pnlCol3, Me.lblNote3, New ucRotationsPlayer() _
                {Me.rpBench3, Me.rpNext3, Me.rpPos3_01, Me.rpPos3_02, Me.rpPos3_03, Me.rpPos3_04, Me.rpPos3_05, Me.rpPos3_06, Me.rpPos3_07, Me.rpPos3_08, Me.rpPos3_09, Me.rpPos3_10, Me.rpPos3_11, Me.rpPos3_12}), _
                 New RotationColumn(Me.pnlBench4, Me.pnlNext4, Me.pnlCol4, Me.lblNote4, New ucRotationsPlayer() _
                {Me.rpBench4, Me.rpNext4, Me.rpPos4_01, Me.rpPos4_02, Me.rpPos4_03, Me.rpPos4_04, Me.rpPos4_05, Me.rpPos4_06, Me.rpPos4_07, Me.rpPos4_08, Me.rpPos4_09, Me.rpPos4_10, Me.rpPos4_11, Me.rpPos4_12}), _
                 New RotationColumn(Me.pnlBench5, Me.pnlNext5, Me.pnlCol5, Me.lblNote5, New ucRotationsPlayer() _
                {Me.rpBench5, Me.rpNext5, Me.rpPos5_01, Me.rpPos5_02, Me.rpPos5_03, Me.rpPos5_04, Me.rpPos5_05, Me.rpPos5_06, Me.rpPos5_07, Me.rpPos5_08, Me.rpPos5_09, Me.rpPos5_10, Me.rpPos5_11, Me.rpPos5_12}), _
                 New RotationColumn(Me.pnlBench6, Me.pnlNext6, Me.pnlCol6, Me.lblNote6, New ucRotationsPlayer() _
                {Me.rpBench6, Me.rpNext6, Me.rpPos6_01, Me.rpPos6_02, Me.rpPos6_03, Me.rpPos6_04, Me.rpPos6_05, Me.rpPos6_06, Me.rpPos6_07, Me.rpPos6_08, Me.rpPos6_09, Me.rpPos6_10, Me.rpPos6_11, Me.rpPos6_12})}

        '  Assign labels on the bars of the form, bench, next, rows 1-12.
        m_alblRowLabels = New Label() _
                {Me.lblBenchLabel, Me.lblNextLabel, Me.lblRowLabel1, Me.lblRowLabel2, Me.lblRowLabel3, Me.lblRowLabel4, Me.lblRowLabel5, Me.lblRowLabel6, Me.lblRowLabel7, Me.lblRowLabel8, Me.lblRowLabel9, Me.lblRowLabel10, Me.lblRowLabel11, Me.lblRowLabel12}

    End Sub


    ''' <summary>
    ''' The quarter number with which the form will start. Displays and sets data for this quarter.
    ''' </summary>
    ''' <value>An integer between 1 and 4 which specifies which quarter number to display on this form</value>
    ''' <returns>The quarter number that is currently displayed on this form</returns>
    Public Property GameQuarter() As Integer
        Get
            GameQuarter = m_intPropQuarter
        End Get
        Set(ByVal Value As Integer)
            ' Setting this changes the quarter copied from, not the quarter the clear-quarter
            ' option acts on.
            m_intPropQuarter = Value
        End Set
    End Property

    Private Sub frmRotations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This Sub is called whenever the form loads. This is where
        ' prepopulating tasks should be completed.

        '  This function adds event handlers to the rotations form and
        '  eyes. This is for things like maximizeing and restoring the
        '  form and eyes when the minimumize and maximize buttons are
        '  clicked. Or as in the case of eyes, a drag and drop operation
        '  is initiated when a mouse down and mouse drag is detected.
        AddFormHandlers()

        '  Get the home club of the game day. (Sets m_guidHomeClubID.)
        Dim drwData As DataRow = clsDbpGameDay.GetDataRow(New SqlParameter() {New SqlParameter("@GameDayID", m_guidGameDayID)})
        ' CType to Guid throws if GameDayHomeClub is DBNull.
        m_guidHomeClubID = CType(drwData.Item("GameDayHomeClub"), Guid)

        '  Update the labels to the default club and default game day
        '  as well as all the player names.
        UpdateFormLabels()
        PopulatePlayers()

        ' add rotations databse update if currently game day
        If m_blnInGameMode Then
            ' The periodic database task exists only in game mode. In setup mode
            ' m_pttDatabaseUpdate stays Nothing.
            m_pttDatabaseUpdate = New clsPeriodicThreadTask(1000)
            m_pttDatabaseUpdate.Enabled = True
            m_pttDatabaseUpdate.Trigger()
        End If

        ' One Font instance is shared by the note labels it is assigned to.
        Dim lblFont As New Font(Settings.RotationNoteFontFamily, Settings.RotationNoteFontSize, Settings.RotationNoteFontStyle)
        lblNote1.Font = lblFont
        lblNote2.Font = lblFont
        lblNote3.Font = lblFont
        lblNote4.Font = lblFont
        lblNote5.Font = lblFont
        lblNote6.Font = lblFont

        ' initialize copy to drop down
        cmbCopyTo.SelectedIndex = 0
    End Sub ' frmRotations_Load

    Private Sub frmConfigRotationsSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The Nothing check covers setup mode, where no task was made. Resetting the field to
        ' Nothing keeps a second close from disposing the task twice.
        If Not m_pttDatabaseUpdate Is Nothing Then
            m_pttDatabaseUpdate.Dispose()
            m_pttDatabaseUpdate = Nothing
        End If
        ' This must detach exactly what AddFormHandlers attached.
        RemoveFormHandlers()
    End Sub ' frmConfigRotationsSetup_FormClosing



#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' There are six columns of 14 player controls each: bench, next and positions 1 to 12. That
    ''' gives 84 controls with six handlers apiece.
    ''' </summary>
    Private Sub AddFormHandlers()
        '  Listen for mouse and drag events on the players and panels.
        Dim intBenchCount As Integer
        For intBenchCount = 0 To Me.m_arcColumns.Length - 1
            Dim intNextCount As Integer
            For intNextCount = 0 To Me.m_arcColumns(intBenchCount).arpPlayers.Length - 1
                ' Every player control, not only the bench ones, uses the rpBench_ mouse handlers
                ' to start a drag.
                AddHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).MouseUp, AddressOf Player_MouseUp
                AddHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).MouseDown, AddressOf rpBench_MouseDown
                AddHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).MouseMove, AddressOf rpBench_MouseMove
                AddHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).DragOver, AddressOf Player_DragOver
                AddHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).DragDrop, AddressOf Player_DragDrop
                AddHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).DoubleClick, AddressOf Player_DoubleClick
            Next
        Next

        Dim intColCount As Integer
        For intColCount = 0 To Me.m_arcColumns.Count() - 1
            AddHandler Me.m_arcColumns(intColCount).pnlBench.DragOver, AddressOf Player_DragOver
            AddHandler Me.m_arcColumns(intColCount).pnlNext.DragOver, AddressOf Player_DragOver
            AddHandler Me.m_arcColumns(intColCount).pnlQueue.DragOver, AddressOf Player_DragOver
            AddHandler Me.m_arcColumns(intColCount).lblNote.DragOver, AddressOf Player_DragOver

            AddHandler Me.m_arcColumns(intColCount).pnlBench.DragDrop, AddressOf pnlBench_DragDrop
            AddHandler Me.m_arcColumns(intColCount).pnlNext.DragDrop, AddressOf pnlNext_DragDrop
            AddHandler Me.m_arcColumns(intColCount).pnlQueue.DragDrop, AddressOf pnlCol_DragDrop
            ' A drop on a column's note label is handled the same way as a drop on its next-up
            ' panel.
            AddHandler Me.m_arcColumns(intColCount).lblNote.DragDrop, AddressOf pnlNext_DragDrop
        Next
    End Sub ' AddFormHandlers

    ''' <summary>
    ''' Keep this in step with AddFormHandlers. RemoveHandler on a handler that was never attached
    ''' does nothing and raises no error, so a mismatch goes unnoticed.
    ''' </summary>
    Private Sub RemoveFormHandlers()
        '  Stop listening for mouse and drag events on the players and panels.
        Dim intBenchCount As Integer
        For intBenchCount = 0 To Me.m_arcColumns.Length - 1
            Dim intNextCount As Integer
            For intNextCount = 0 To Me.m_arcColumns(intBenchCount).arpPlayers.Length - 1
                RemoveHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).MouseUp, AddressOf Player_MouseUp
                RemoveHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).MouseDown, AddressOf rpBench_MouseDown
                RemoveHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).MouseMove, AddressOf rpBench_MouseMove
                RemoveHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).DragOver, AddressOf Player_DragOver
                RemoveHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).DragDrop, AddressOf Player_DragDrop
                RemoveHandler Me.m_arcColumns(intBenchCount).arpPlayers(intNextCount).DoubleClick, AddressOf Player_DoubleClick
            Next
        Next

        Dim intColCount As Integer
        For intColCount = 0 To Me.m_arcColumns.Count() - 1
            RemoveHandler Me.m_arcColumns(intColCount).pnlBench.DragOver, AddressOf Player_DragOver
            RemoveHandler Me.m_arcColumns(intColCount).pnlNext.DragOver, AddressOf Player_DragOver
            RemoveHandler Me.m_arcColumns(intColCount).pnlQueue.DragOver, AddressOf Player_DragOver
            RemoveHandler Me.m_arcColumns(intColCount).lblNote.DragOver, AddressOf Player_DragOver

            RemoveHandler Me.m_arcColumns(intColCount).pnlBench.DragDrop, AddressOf pnlBench_DragDrop
            RemoveHandler Me.m_arcColumns(intColCount).pnlNext.DragDrop, AddressOf pnlNext_DragDrop
            RemoveHandler Me.m_arcColumns(intColCount).pnlQueue.DragDrop, AddressOf pnlCol_DragDrop
            RemoveHandler Me.m_arcColumns(intColCount).lblNote.DragDrop, AddressOf pnlNext_DragDrop
        Next

    End Sub ' RemoveFormHandlers


#End Region

End Class
