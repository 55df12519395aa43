''' <summary>
''' Client main window. Hosts one clsScreenSuperClass screen at a time, chosen from the menu and
''' docked in pnlParent, and shows the clocks, the current play call and the screen's status.
''' </summary>
Public Class frmParent

#Region "Constructor"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Window Mode "Full Screen" of the configuration dialog: no border and the primary
        ' screen's full bounds, as the bench displays.
        If Settings.ClientFullScreen Then
            FormBorderStyle = Windows.Forms.FormBorderStyle.None
            ' Manual keeps Mono from moving it to its default location, as in frmFullscreenParent.
            StartPosition = FormStartPosition.Manual
            Bounds = Screen.PrimaryScreen.Bounds
            TopMost = True
        End If
    End Sub

#End Region

#Region "Properties"

    Private Property ConnectionStatus() As Boolean
        Get
            Return m_blnConnectionStatus
        End Get
        Set(value As Boolean)
            If m_blnConnectionStatus <> value Then
                m_blnConnectionStatus = value
                pnlConnection.Visible = Not value
            End If
        End Set
    End Property

#End Region

#Region "Local Forms"

    Private WithEvents m_frmDisplayedForm As clsScreenSuperClass

#End Region

#Region "Local Variables"

    Private m_blnConnectionStatus As Boolean = True
    Private m_blnFlashCycle As Boolean = False

#End Region

#Region "Initialization Routines"

    Private Sub frmParent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Initialize()
            ConnectionStatus = True

            timInitialize.Enabled = False
        Catch ex As Exception
            ConnectionStatus = False
            timInitialize.Enabled = True
        End Try

        UpdateTitle()
    End Sub

    Private Sub timInitialize_Tick(sender As System.Object, e As System.EventArgs) Handles timInitialize.Tick
        Try
            Initialize()
            ConnectionStatus = True
            timInitialize.Enabled = False
        Catch ex As Exception
            ConnectionStatus = False
        End Try

    End Sub

    ''' <summary>
    ''' Initializes child classes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()

        LoadGameMode()
        lblGameMode.ForeColor = Color.Red

    End Sub

    Private Sub frmParent_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseScreen()
    End Sub

#End Region

#Region "Screens"

    ''' <summary>
    ''' Closes the screen shown now, if any, and shows frmScreen docked in its place.
    ''' </summary>
    Private Sub ShowScreen(ByVal frmScreen As clsScreenSuperClass)
        CloseScreen()

        ' Mono will not move an MDI child into a panel (ArgumentException), so the screen is
        ' hosted as a child window of pnlParent, under the connection warning.
        m_frmDisplayedForm = frmScreen
        m_frmDisplayedForm.TopLevel = False
        m_frmDisplayedForm.Parent = pnlParent
        m_frmDisplayedForm.Dock = DockStyle.Fill
        m_frmDisplayedForm.Show()
        pnlConnection.BringToFront()

        ' A screen whose Load fails closes itself, which clears m_frmDisplayedForm.
        If m_frmDisplayedForm IsNot Nothing Then tsslStatus.Text = m_frmDisplayedForm.Status
        UpdateTitle()
    End Sub

    ''' <summary>
    ''' The screens stop their own database tasks in FormClosing/FormClosed, so closing here is all
    ''' that is needed before another screen opens or the window goes.
    ''' </summary>
    Private Sub CloseScreen()
        Dim frmScreen As clsScreenSuperClass = m_frmDisplayedForm

        If frmScreen IsNot Nothing Then
            ' Clearing the WithEvents field first detaches its handlers, so the closing screen's
            ' FormClosed does not run ChildForm_FormClosed.
            ' It is closed while still hosted, so that its FormClosing runs before it goes.
            m_frmDisplayedForm = Nothing
            frmScreen.Close()
            frmScreen.Parent = Nothing
            frmScreen.Dispose()
        End If

        tsslStatus.Text = ""
        pnlConnection.Visible = Not m_blnConnectionStatus
        UpdateTitle()
    End Sub

    ''' <summary>
    ''' Returns the current game day's row, or Nothing after telling the user there is none.
    ''' </summary>
    Private Function GetCurrentGameDay() As DataRow
        Dim drGameDay As DataRow = clsDbpGameDay.GetCurrentGameDay()

        If drGameDay Is Nothing Then
            MsgBox("There is no current game day. Choose or create one in Game Day Setup first.", MsgBoxStyle.Exclamation, "No Current Game Day")
        End If
        Return drGameDay
    End Function

    Private Sub UpdateTitle()
        If m_frmDisplayedForm IsNot Nothing Then
            Text = "GameDay Client - [" & m_frmDisplayedForm.Text & "] - Version " & Application.ProductVersion.ToString
        Else
            Text = "GameDay Client - Version " & Application.ProductVersion.ToString
        End If
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub timGameClock_Tick(sender As Object, e As EventArgs) Handles timUpdate.Tick

        ' Update the display of the game clock
        If g_tiTimeclock IsNot Nothing Then
            cdClockTotal.Value = g_tiTimeclock.Total
            cdClockQuarter.Value = g_tiTimeclock.Quarter
        End If

    End Sub

    Private Sub timGameModeFlash_Tick(sender As Object, e As EventArgs) Handles timGameModeFlash.Tick

        ' Toggled every 250 ms tick, so one full on/off cycle takes 500 ms. In Client mode this
        ' window is the only one driving g_fpdFlashPhase, which the hosted screens' tiles follow.
        m_blnFlashCycle = Not m_blnFlashCycle

        ' While the time clock is disconnected, both clock backgrounds alternate with the flash
        ' cycle; when it is connected they stay grey.
        If g_tiTimeclock Is Nothing OrElse g_tiTimeclock.Connected Or Not m_blnFlashCycle Then
            cdClockTotal.BackColor = Color.FromArgb(64, 64, 64)
            cdClockQuarter.BackColor = Color.FromArgb(64, 64, 64)
        Else
            cdClockTotal.BackColor = Color.DarkRed
            cdClockQuarter.BackColor = Color.DarkRed
        End If

        g_fpdFlashPhase.FlashPhase = m_blnFlashCycle
    End Sub

    Private Sub timSlowUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSlowUpdate.Tick
        Try
            LoadGameMode()
            ConnectionStatus = True
        Catch
            ConnectionStatus = False
        End Try
    End Sub

#Region "Child Form"

    Private Sub ChildForm_TextChanged(sender As Object, e As EventArgs) Handles m_frmDisplayedForm.TextChanged
        UpdateTitle()
    End Sub

    Private Sub ChildForm_StatusChanged(sender As Object, e As clsScreenSuperClass.StatusChangedEventArgs) Handles m_frmDisplayedForm.StatusChanged
        tsslStatus.Text = e.Status
    End Sub

    Private Sub ChildForm_ConnectionStatusChanged(sender As Object, e As clsScreenSuperClass.ConnectionStatusChangedEventArgs) Handles m_frmDisplayedForm.ConnectionStatusChanged
        pnlConnection.Visible = Not e.Connected
    End Sub

    ''' <summary>
    ''' A screen that closes itself (for example after a failed load) leaves the window empty.
    ''' </summary>
    Private Sub ChildForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles m_frmDisplayedForm.FormClosed
        m_frmDisplayedForm = Nothing
        tsslStatus.Text = ""
        UpdateTitle()
    End Sub

#End Region

    Private Sub pnlParent_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlParent.Resize
        If m_frmDisplayedForm IsNot Nothing Then
            ' A maximized or minimized child would not take the new size, so it is forced to
            ' Normal first.
            m_frmDisplayedForm.WindowState = FormWindowState.Normal
            m_frmDisplayedForm.Size = pnlParent.Size
        End If
    End Sub

#Region "Update Routines"

    ''' <summary>
    ''' Shows the current play call in the header, or nothing when none is current.
    ''' </summary>
    Public Sub LoadGameMode()

        Dim drPlayCall As DataRow
        Dim SqlQueryParameters(1) As SqlClient.SqlParameter

        Try

            SqlQueryParameters(0) = New SqlClient.SqlParameter("@PlayCallIsActive", True)
            SqlQueryParameters(1) = New SqlClient.SqlParameter("@PlayCallIsCurrent", True)

            drPlayCall = clsDbpPlayCall.GetDataRow(SqlQueryParameters)

            If drPlayCall IsNot Nothing Then
                lblGameMode.Text = CStr(drPlayCall.Item("PlayCallDescription"))
            Else
                lblGameMode.Text = ""
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Menu Click Events"

    Private Sub mnuGameDaySetup_Click(sender As Object, e As EventArgs) Handles mnuGameDaySetup.Click
        ShowScreen(New frmGameDaySetup())
    End Sub

    Private Sub mnuRotationsSetupQ_Click(sender As Object, e As EventArgs) Handles mnuRotationsSetupQ1.Click, mnuRotationsSetupQ2.Click, mnuRotationsSetupQ3.Click, mnuRotationsSetupQ4.Click
        Dim drGameDay As DataRow = GetCurrentGameDay()

        If drGameDay IsNot Nothing Then
            ' Each quarter item carries its quarter number in Tag.
            ShowScreen(New frmRotations(CInt(DirectCast(sender, ToolStripMenuItem).Tag), False, DirectCast(drGameDay.Item("GameDayID"), Guid)))
        End If
    End Sub

    Private Sub mnuRotationsInGame_Click(sender As Object, e As EventArgs) Handles mnuRotationsInGame.Click
        Dim drGameDay As DataRow = GetCurrentGameDay()

        If drGameDay IsNot Nothing Then
            ShowScreen(New frmRotations(CInt(drGameDay.Item("GameDayCurrentQuarter")), True, DirectCast(drGameDay.Item("GameDayID"), Guid)))
        End If
    End Sub

    Private Sub mnuMatchUps_Click(sender As Object, e As EventArgs) Handles mnuMatchUps.Click
        Dim drGameDay As DataRow = GetCurrentGameDay()

        If drGameDay IsNot Nothing Then
            ShowScreen(New frmMatchUps(DirectCast(drGameDay.Item("GameDayID"), Guid)))
        End If
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Lists every club in the database above "(No Club)", each item carrying its ClubID in Tag.
    ''' </summary>
    Private Sub mnuClubsPlayers_DropDownOpening(sender As Object, e As EventArgs) Handles mnuClubsPlayers.DropDownOpening
        Try
            While mnuClubsPlayers.DropDownItems.Count > 1
                mnuClubsPlayers.DropDownItems.RemoveAt(0)
            End While

            For Each drClub As DataRow In clsDbpClubs.GetDataTableSort("ClubName").Rows
                Dim mnuClub As New ToolStripMenuItem(CStr(drClub.Item("ClubName")))
                mnuClub.Tag = drClub.Item("ClubID")
                AddHandler mnuClub.Click, AddressOf mnuClubsPlayersClub_Click
                mnuClubsPlayers.DropDownItems.Insert(mnuClubsPlayers.DropDownItems.Count - 1, mnuClub)
            Next
        Catch ex As Exception
            MsgBox("Failed to load the clubs!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' "(No Club)" opens the editor on an empty club, so that the first club can be made.
    ''' </summary>
    Private Sub mnuClubsPlayersClub_Click(sender As Object, e As EventArgs) Handles mnuClubsPlayersNoClub.Click
        Dim objTag As Object = DirectCast(sender, ToolStripMenuItem).Tag

        ShowScreen(New frmConfigClubPlayer(If(objTag Is Nothing, Guid.Empty, DirectCast(objTag, Guid))))
    End Sub

    Private Sub mnuPlayCalls_Click(sender As Object, e As EventArgs) Handles mnuPlayCalls.Click
        ShowScreen(New frmConfigPlayCall())
    End Sub

    Private Sub mnuRotationLabels_Click(sender As Object, e As EventArgs) Handles mnuRotationLabels.Click
        ShowScreen(New frmConfigRotationLabels())
    End Sub

    Private Sub mnuSettings_Click(sender As Object, e As EventArgs) Handles mnuSettings.Click
        ' A full-screen window is TopMost, so it is lowered while the dialog is open.
        TopMost = False
        Using frmConfig As New frmConfigurationPopup()
            frmConfig.ShowDialog(Me)
        End Using
        TopMost = Settings.ClientFullScreen
    End Sub

#Region "Current Play Call"

    Private Sub mnuPlayCall_DropDownOpening(sender As Object, e As EventArgs) Handles mnuPlayCall.DropDownOpening
        LoadPlayCallMenu()
    End Sub

    ''' <summary>
    ''' Lists the active play calls below "(None)", each item carrying its PlayCallID in Tag, and
    ''' checks the current one.
    ''' </summary>
    Friend Sub LoadPlayCallMenu()
        Dim blnCurrent As Boolean = False

        Try
            While mnuPlayCall.DropDownItems.Count > 1
                mnuPlayCall.DropDownItems.RemoveAt(1)
            End While

            For Each drPlayCall As DataRow In clsDbpPlayCall.GetDataTableSort("PlayCallDescription", New SqlClient.SqlParameter("@PlayCallIsActive", True)).Rows
                Dim mnuCall As New ToolStripMenuItem(CStr(drPlayCall.Item("PlayCallDescription")))
                mnuCall.Tag = drPlayCall.Item("PlayCallID")
                mnuCall.Checked = CBool(drPlayCall.Item("PlayCallIsCurrent"))
                blnCurrent = blnCurrent Or mnuCall.Checked
                AddHandler mnuCall.Click, AddressOf mnuPlayCallItem_Click
                mnuPlayCall.DropDownItems.Add(mnuCall)
            Next
            mnuPlayCallNone.Checked = Not blnCurrent
        Catch ex As Exception
            MsgBox("Failed to load the play calls!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Makes the chosen play call current, or "(None)" clears it; the header and the bench
    ''' displays pick it up on their next update.
    ''' </summary>
    Private Sub mnuPlayCallItem_Click(sender As Object, e As EventArgs) Handles mnuPlayCallNone.Click
        Dim objTag As Object = DirectCast(sender, ToolStripMenuItem).Tag

        Try
            If objTag Is Nothing Then
                clsDbpPlayCall.ClearActiveCall()
            Else
                clsDbpPlayCall.SetActiveCall(DirectCast(objTag, Guid))
            End If
            LoadGameMode()
        Catch ex As Exception
            MsgBox("Failed to set the current play call!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

#End Region

#End Region

#End Region
End Class
