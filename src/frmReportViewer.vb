Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Shows one report, loaded by its file name from the program folder and filled from the DataSet
''' handed in.
''' </summary>
Public Class frmReportViewer

#Region "Member Variables"

    Private m_rdReport As ReportDocument

#End Region

#Region "Constructors/Terminators"

    ''' <summary>
    ''' dsData is Nothing when there is no current game day; the form then says so instead of
    ''' showing the report.
    ''' </summary>
    Public Sub New(ByVal strReportName As String, ByVal dsData As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Text = "Report - " & strReportName

        If dsData Is Nothing Then

            'Nothing to report
            crvReport.Visible = False
            lblNoData.Visible = True

        Else

            ' The report lists the players grouped by position (PlayerSortOrder) and by guernsey
            ' number within each position.
            dsData.Tables(0).DefaultView.Sort = "PlayerSortOrder, PlayerGuernseyNum"

            'Load the report and hand it the data
            m_rdReport = New ReportDocument
            m_rdReport.Load(IO.Path.Combine(Application.StartupPath, strReportName))
            m_rdReport.SetDataSource(dsData)
            crvReport.ReportSource = m_rdReport

        End If

    End Sub

    Private Sub frmReportViewer_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Release the report
        If Not m_rdReport Is Nothing Then

            m_rdReport.Dispose()
            m_rdReport = Nothing

        End If

    End Sub

#End Region

End Class
