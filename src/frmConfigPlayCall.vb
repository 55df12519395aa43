Imports System.Data
Imports Infragistics.Win.UltraWinGrid

Public Class frmConfigPlayCall
    ''' <summary>
    ''' Set in BeforeRowUpdate and read in AfterRowUpdate, so a committed row goes to Insert when it
    ''' began as the grid's add row and to Update otherwise.
    ''' </summary>
    Private m_blnIsNew As Boolean
    Private Sub frmConfigPlayCall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            PopulateData()
        Catch exError As Exception
            MsgBox("Failed to load player calls!" & vbCrLf & vbCrLf & _
                   exError.Message, _
                   MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub PopulateData()

        Dim objDataTable As DataTable

        ' The grid binds straight to the returned table, so the column names used in
        ' InitializeLayout and the row handlers must exist in it.
        objDataTable = clsDbpPlayCall.GetDataTable()

        ugPlayCall.DataSource = objDataTable
        ' Clearing the active row leaves no row selected when the form opens.
        ugPlayCall.ActiveRow = Nothing
    End Sub

    Private Sub ugPlayCall_AfterRowInsert(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles ugPlayCall.AfterRowInsert
        ' New rows default to active whichever way they are added; tsbInsert also sets this value.
        e.Row.Cells("PlayCallIsActive").Value = True

    End Sub

    Private Sub ugPlayCall_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles ugPlayCall.AfterRowUpdate
        If m_blnIsNew Then
            Try
                ' A failed write is only reported in a message box and not rethrown, so the grid
                ' keeps the edited values even when the database was not changed.
                clsDbpPlayCall.Insert(CType(e.Row.Cells("PlayCallID").Value, Guid), e.Row.Cells("PlayCallDescription").Value, e.Row.Cells("PlayCallIsActive").Value, False)
            Catch exError As Exception
                MsgBox("Failed to insert player call!" & vbCrLf & vbCrLf & _
                       exError.Message, _
                       MsgBoxStyle.Critical, "Error")
            End Try
        Else
            Try
                clsDbpPlayCall.Update(CType(e.Row.Cells("PlayCallID").Value, Guid), e.Row.Cells("PlayCallDescription").Value, e.Row.Cells("PlayCallIsActive").Value, False)
            Catch exError As Exception
                MsgBox("Failed to update player call!" & vbCrLf & vbCrLf & _
                       exError.Message, _
                       MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    Private Sub ugPlayCall_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles ugPlayCall.BeforeRowUpdate
        ' Captured here, before the update commits, because AfterRowUpdate needs to know whether
        ' this row was newly added.
        m_blnIsNew = e.Row.IsAddRow
    End Sub

    Private Sub ugPlayCall_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ugPlayCall.InitializeLayout
        ugPlayCall.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded4

        ' The ID and current-flag columns stay in the bound table but are hidden, so users edit
        ' only the description and the active flag.
        ugPlayCall.DisplayLayout.Bands(0).Columns("PlayCallID").Hidden = True
        ugPlayCall.DisplayLayout.Bands(0).Columns("PlayCallDescription").Header.Caption = "Play Description"
        ugPlayCall.DisplayLayout.Bands(0).Columns("PlayCallDescription").Width = 300
        ugPlayCall.DisplayLayout.Bands(0).Columns("PlayCallIsActive").Header.Caption = "Play Is Active"
        ugPlayCall.DisplayLayout.Bands(0).Columns("PlayCallIsCurrent").Hidden = True

    End Sub

    Private Sub tsbInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbInsert.Click
        Dim uwgrNew As UltraGridRow = ugPlayCall.DisplayLayout.Bands(0).AddNew()
        ' A fresh Guid gives the new row the key that Insert later receives.
        uwgrNew.Cells("PlayCallID").Value = Guid.NewGuid()
        uwgrNew.Cells("PlayCallDescription").Value = ""
        uwgrNew.Cells("PlayCallIsActive").Value = True
        uwgrNew.Cells("PlayCallIsCurrent").Value = False
    End Sub

End Class
