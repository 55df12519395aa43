' Sets up the game day screen on load. It creates four empty player tables, fills both club combos
' with active clubs, and lists game days with titles built from the date and club names. It then
' selects the current game day before filling the header and both teams. The game day combo must
' be bound before SelectActiveGameDay sets its value. Any exception in the loading chain stops the
' remaining steps and shows a single error box.
Imports DBOManager = GameDay

Partial Public Class frmGameDaySetup
    Inherits clsScreenSuperClass

    Private WithEvents timUpdate As System.Windows.Forms.Timer

#Region "Form Loading and Setup"

    ''' <summary>
    ''' The tables are created outside the Try, so they exist even when data loading fails.
    ''' </summary>
    Private Sub frmGameDaySetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set up our datatables
        m_dtHomePlayersSquad = CreateDataTable()
        m_dtHomePlayersSelected = CreateDataTable()
        m_dtOppositionPlayersSquad = CreateDataTable()
        m_dtOppositionPlayersSelected = CreateDataTable()

        'Populate the data
        Try
            PopulateCombos()
            PopulateGameDays()
            SelectActiveGameDay()
            PopulateHeader()

            PopulateHomeTeam()
            PopulateOppositionTeam()
        Catch ex As Exception
            MsgBox("Failed to load data!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Each player table has the same ID, Name and Number columns, so rows can move between squad
    ''' and selected tables of one side.
    ''' </summary>
    Private Function CreateDataTable() As DataTable
        Dim dt As New DataTable("table")
        dt.Columns.Add("ID", GetType(System.Guid))
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Number", GetType(Integer))
        Return dt
    End Function

    Private Sub PopulateCombos()
        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@ClubActive", True)
        Dim dtt As DataTable = DBOManager.clsDbpClubs.GetDataTable(params)

        ' Each combo gets its own BindingContext, so the two do not share one selection position
        ' even though both are bound to the same DataTable.
        Me.cbHomeTeam.BindingContext = New BindingContext
        Me.cbHomeTeam.DisplayMember = "ClubName"
        Me.cbHomeTeam.ValueMember = "ClubID"
        Me.cbHomeTeam.DataSource = dtt

        Me.cbOppositionTeam.BindingContext = New BindingContext
        Me.cbOppositionTeam.DisplayMember = "ClubName"
        Me.cbOppositionTeam.ValueMember = "ClubID"
        Me.cbOppositionTeam.DataSource = dtt
    End Sub

    Private Sub PopulateGameDays()
        ' Get all of the current clubs in a dictionary
        Dim Clubs As New Generic.Dictionary(Of Guid, String)
        ' All clubs are read, not only active ones, so older game days can still name their clubs.
        ' Adding a duplicate ClubID would throw.
        Using dtClub As DBOManager.clsDbpClubs.clsDtpClubs = DBOManager.clsDbpClubs.GetDataTable
            For Each dr As DataRow In dtClub.Rows
                Clubs.Add(CType(dr("ClubID"), Guid), CStr(dr("ClubName")))
            Next
        End Using

        ' Get the upcoming Game Days
        Dim dtGameDays As DataTable = DBOManager.clsDbpGameDay.GetGameDays(Now.Date - New TimeSpan(90, 0, 0, 0))
        ' This computed title column is what the game day combo shows.
        dtGameDays.Columns.Add("GameDayTitle", GetType(String))
        For Each dr As DataRow In dtGameDays.Rows
            Dim strHomeClub As String
            Dim strOppositionClub As String

            ' A club ID with no match gives "Unknown" instead of failing the whole list.
            If Clubs.ContainsKey(CType(dr("GameDayHomeClub"), Guid)) Then
                strHomeClub = Clubs(CType(dr("GameDayHomeClub"), Guid))
            Else
                strHomeClub = "Unknown"
            End If
            If Clubs.ContainsKey(CType(dr("GameDayOppositionClub"), Guid)) Then
                strOppositionClub = Clubs(CType(dr("GameDayOppositionClub"), Guid))
            Else
                strOppositionClub = "Unknown"
            End If
            ' The title takes the form day/month/year, then home club, "vs.", opposition club.
            dr("GameDayTitle") = CDate(dr("GameDayDate")).ToString("dd/MM/yyyy") & " - " & strHomeClub & " vs. " & strOppositionClub
        Next

        ' Fill the combo list
        Me.cmbGameDaySelect.DisplayMember = "GameDayTitle"
        Me.cmbGameDaySelect.ValueMember = "GameDayID"
        Me.cmbGameDaySelect.DataSource = dtGameDays
    End Sub

    ''' <summary>
    ''' Select the current Game Day and get all the relevant information
    ''' </summary>
    ''' <remarks>This sets all of the defaults that everything else will be based upon</remarks>
    Public Sub SelectActiveGameDay()
        'Get the current game day
        Dim rowGameDay As DataRow = DBOManager.clsDbpGameDay.GetCurrentGameDay()
        Dim guidGameDayID As Guid
        ' With no current game day, the combo keeps whatever selection binding gave it.
        If Not rowGameDay Is Nothing Then
            guidGameDayID = CType(rowGameDay("GameDayID"), Guid)
            Me.cmbGameDaySelect.SelectedValue = guidGameDayID
        End If
    End Sub

    Public Sub SetSelectedGameDay(guidGameDayID As Guid)
        Me.cmbGameDaySelect.SelectedValue = guidGameDayID
    End Sub

#End Region

End Class
