''' <summary>
''' Shows one player's injury history. The constructor stores the player ID. Load uses it to fetch
''' the player's row for the name label, then calls PopulateInjuries to bind that player's injuries
''' to the grid, newest start date first. The grid's layout handler hides the key and status columns
''' and renames headers.
''' </summary>
Public Class frmInjuryHistory

    Private m_guidPlayerID As Guid

    Public Sub New(ByVal guidPlayerID As Guid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_guidPlayerID = guidPlayerID
    End Sub

    Private Sub frmInjuryHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@PlayerID", m_guidPlayerID)
        Dim drPlayer As DataRow = clsDbpPlayers.GetDataRow(params)
        ' If no player row comes back, the label keeps its designer text and the injuries still
        ' load.
        If Not drPlayer Is Nothing Then
            lblPlayerName.Text = "Player Name : " & CStr(drPlayer("PlayerFullName"))
        End If

        PopulateInjuries()
    End Sub

    Private Sub PopulateInjuries()
        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@PlayerID", m_guidPlayerID)
        Dim dt As DataTable = clsDbpInjury.GetDataTable(params)

        Dim dv As DataView = dt.DefaultView
        ' Sorting the DefaultView leaves the DataTable's row order unchanged while the grid shows
        ' the latest injuries at the top.
        dv.Sort = "InjuryDateStart DESC"
        dgInjuryHistory.DataSource = dv
    End Sub

    Private Sub dg_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgInjuryHistory.InitializeLayout
        dgInjuryHistory.DisplayLayout.BorderStyle = CType(11, Infragistics.Win.UIElementBorderStyle)

        ' These column keys must match the column names returned by the injury query.
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("InjuryID").Hidden = True
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("PlayerID").Hidden = True
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("InjuryDateStart").Header.Caption = "Injury Start"
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("InjuryDateExpectedRecovery").Header.Caption = "Expected Recovery"
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("InjuryDateActualRecovery").Hidden = True
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("InjuryNote").Header.Caption = "Note"
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("InjuryNote").Width = 500
        dgInjuryHistory.DisplayLayout.Bands(0).Columns("InjuryIsActive").Hidden = True

    End Sub
End Class
