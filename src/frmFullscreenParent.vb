' A borderless, topmost window fills the primary screen and hosts one screen form, docked inside a
' panel, under a game-mode label, two clock displays and a status strip. Load calls Initialize; if
' it throws, the connection panel is shown and timInitialize repeats the attempt until one
' succeeds. timSlowUpdate polls the database for the game mode, this end point's hide state and
' the interchange totals. timGameModeFlash drives the label and clock flashing and publishes its
' phase to g_fpdFlashPhase, while timUpdate copies the global timeclock values. Events from the
' hosted form keep the title, status text and connection panel current.
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmFullscreenParent

#Region "Constructor"

    Public Sub New(ByVal frmDisplayForm As Form, ByVal strScreenEndPoint As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_frmDisplayedForm = DirectCast(frmDisplayForm, clsScreenSuperClass)

        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' No border plus the primary screen's full bounds covers the taskbar; the display always
        ' uses the primary screen. Manual keeps Mono from moving it to its default location.
        StartPosition = FormStartPosition.Manual
        Bounds = Screen.PrimaryScreen.Bounds
        TopMost = True
        ' Mono ignores UseVisualStyleBackColor, so the buttons would take the form's black behind
        ' their black text.
        butConfig.BackColor = SystemColors.Control
        butClose.BackColor = SystemColors.Control
        sbbHide.BackColor = SystemColors.Control

        ' Key for this screen's hide state, used both to read it in UpdateHideStateFromDatabase
        ' and to write it in sbbHide_Click.
        m_strScreenEndPoint = strScreenEndPoint
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' pnlBlock's visibility is the stored state; setting it swaps the block and main panels so
    ''' exactly one of them shows.
    ''' </summary>
    Public Property ScreenBlank() As Boolean
        Get
            Return pnlBlock.Visible
        End Get
        Set(value As Boolean)
            pnlBlock.Visible = value
            pnlMain.Visible = Not value
            ' The getter reads pnlBlock.Visible, already set above, so the button offers "Show"
            ' while the screen is blanked and "HIDE!" otherwise.
            sbbHide.Text = CStr(IIf(ScreenBlank, "Show", "HIDE!"))
        End Set
    End Property

    ''' <summary>
    ''' The panel changes only when the value changes. Because the field starts True, assigning True
    ''' before any failure leaves pnlConnection as the designer set it.
    ''' </summary>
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

    Private m_guidPlayCallID As Guid
    ''' <summary>
    ''' Seconds to flash after a new play call, re-read from configuration on every slow tick.
    ''' </summary>
    Private m_intGameModeChangeFlashTime As Integer
    Private m_blnConnectionStatus As Boolean = True
    Private m_strScreenEndPoint As String = ""
    ''' <summary>
    ''' Flash ticks still to run; odd counts paint the label red, even counts black.
    ''' </summary>
    Private m_intGameModeFlashCount As Integer = 0
    ''' <summary>
    ''' Toggled on every flash tick and shared by the clock backgrounds and g_fpdFlashPhase, so all
    ''' of them flash in step.
    ''' </summary>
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
            ' Leaves the retry timer running; timInitialize_Tick turns it off after the first
            ' successful Initialize.
            timInitialize.Enabled = True
        End Try

        Text = "GameDay " & Settings.ApplicationMode.ToString & " - Version " & Application.ProductVersion.ToString
        If m_frmDisplayedForm IsNot Nothing Then
            ' Mono refuses a form with an MDI parent inside a panel; a non-top-level form docks the same.
            m_frmDisplayedForm.TopLevel = False
            m_frmDisplayedForm.Parent = pnlParent
            m_frmDisplayedForm.Dock = DockStyle.Fill
            m_frmDisplayedForm.Show()
            Text = "GameDay " & Settings.ApplicationMode.ToString & " - [" & m_frmDisplayedForm.Text & "] - Version " & Application.ProductVersion.ToString

            AddHandler m_frmDisplayedForm.StatusChanged, AddressOf ChildForm_StatusChanged
            AddHandler m_frmDisplayedForm.TextChanged, AddressOf ChildForm_TextChanged

            ' Sets the starting status text, since StatusChanged only reports later changes.
            tsslStatus.Text = m_frmDisplayedForm.Status
        End If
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

        ' LoadGameMode swallows its own query errors, so only the configuration read can make
        ' Initialize throw and start the retry.
        LoadGameMode()
        lblGameMode.ForeColor = Color.Red

    End Sub

    Private Sub frmParent_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Order is close, detach from the panel, dispose, then clear the WithEvents field, which
        ' also drops its Handles subscriptions.
        If m_frmDisplayedForm IsNot Nothing Then
            RemoveHandler m_frmDisplayedForm.TextChanged, AddressOf ChildForm_TextChanged
            m_frmDisplayedForm.Close()
            m_frmDisplayedForm.Parent = Nothing
            m_frmDisplayedForm.Dispose()
            m_frmDisplayedForm = Nothing
        End If
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Handles the tick event of the game clock timer
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timGameClock_Tick(sender As Object, e As EventArgs) Handles timUpdate.Tick

        ' Update the display of the game clock
        If g_tiTimeclock IsNot Nothing Then
            ' Skipped while no global timeclock exists, leaving the displays at their last values.
            cdClockTotal.Value = g_tiTimeclock.Total
            cdClockQuarter.Value = g_tiTimeclock.Quarter
        End If

    End Sub

    Private Sub timGameModeFlash_Tick(sender As Object, e As EventArgs) Handles timGameModeFlash.Tick
        Dim clrForeColor As Color

        m_blnFlashCycle = Not m_blnFlashCycle
        'Flash GameMode
        If m_intGameModeFlashCount > 0 Then
            ' Example: a flash time of 5 gives 20 ticks, from 20 (black) alternating down to 1
            ' (red), after which the label stays red.
            If (m_intGameModeFlashCount And 1) = 1 Then

                lblGameMode.ForeColor = Color.Red
            Else
                lblGameMode.ForeColor = Color.Black
            End If
            m_intGameModeFlashCount -= 1
        Else
            lblGameMode.ForeColor = Color.Red
        End If

        ' Clock backgrounds flash dark red only when a timeclock exists, is disconnected and the
        ' phase is on; otherwise they stay dark grey.
        If g_tiTimeclock Is Nothing OrElse g_tiTimeclock.Connected OrElse Not m_blnFlashCycle Then
            cdClockTotal.BackColor = Color.FromArgb(64, 64, 64)
            cdClockQuarter.BackColor = Color.FromArgb(64, 64, 64)
        Else
            cdClockTotal.BackColor = Color.DarkRed
            cdClockQuarter.BackColor = Color.DarkRed
        End If

        g_fpdFlashPhase.FlashPhase = m_blnFlashCycle
    End Sub

#Region "Child Form"

    Private Sub ChildForm_TextChanged(sender As Object, e As EventArgs) Handles m_frmDisplayedForm.TextChanged
        Text = "GameDay " & Settings.ApplicationMode.ToString & " - [" & m_frmDisplayedForm.Text & "] - Version " & Application.ProductVersion.ToString
    End Sub

    Private Sub ChildForm_StatusChanged(sender As Object, e As clsScreenSuperClass.StatusChangedEventArgs) Handles m_frmDisplayedForm.StatusChanged
        tsslStatus.Text = e.Status
    End Sub


    ''' <summary>
    ''' Writes the panel directly and does not update m_blnConnectionStatus.
    ''' </summary>
    Private Sub ChildForm_ConnectionStatusChanged(sender As Object, e As clsScreenSuperClass.ConnectionStatusChangedEventArgs) Handles m_frmDisplayedForm.ConnectionStatusChanged
        pnlConnection.Visible = Not e.Connected
    End Sub

#End Region

    Private Sub pnlParent_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlParent.Resize
        If m_frmDisplayedForm IsNot Nothing Then
            ' The form is restored to Normal first so the size assignment takes effect.
            m_frmDisplayedForm.WindowState = FormWindowState.Normal
            m_frmDisplayedForm.Size = pnlParent.Size
        End If
    End Sub

#Region "Update Routines"

    ''' <summary>
    ''' Handles the Tick event of the Data Update timer.
    ''' </summary>
    ''' <param name="sender">The object that caused the event.</param>
    ''' <param name="e">The arguments for this event.</param>
    ''' <remarks></remarks>
    Private Sub timSlowUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSlowUpdate.Tick
        ' The steps run in order, so an exception in one skips the rest. LoadGameMode and
        ' UpdateHideStateFromDatabase catch their own query errors, so a failure here comes from a
        ' configuration read or UpdateInterchange.
        Try
            m_intGameModeChangeFlashTime = CInt(clsDbpConfigurations.GetValue("GameModeChangeFlashTime"))
            LoadGameMode()
            UpdateHideStateFromDatabase()
            UpdateInterchange()
            ConnectionStatus = True
        Catch
            ConnectionStatus = False
        End Try
    End Sub

    Public Sub LoadGameMode()

        Dim drPlayCall As DataRow
        ' A VB array bound of 1 gives two elements, indexes 0 and 1.
        Dim SqlQueryParameters(1) As SqlClient.SqlParameter

        m_intGameModeChangeFlashTime = CInt(clsDbpConfigurations.GetValue("GameModeChangeFlashTime"))

        Try

            SqlQueryParameters(0) = New SqlClient.SqlParameter("@PlayCallIsActive", True)
            SqlQueryParameters(1) = New SqlClient.SqlParameter("@PlayCallIsCurrent", True)

            ' Any exception from the query or from reading the row is swallowed below, leaving the
            ' label as it was and ConnectionStatus untouched.
            drPlayCall = clsDbpPlayCall.GetDataRow(SqlQueryParameters)

            ' Is a current game mode returned
            If drPlayCall IsNot Nothing Then
                ' Yes. Display it.
                lblGameMode.Text = CStr(drPlayCall.Item("PlayCallDescription"))
                ' A new call flashes for the configured seconds, four 250 ms flash ticks a second.
                If CType(drPlayCall.Item("PlayCallID"), Guid) <> m_guidPlayCallID Then
                    m_guidPlayCallID = CType(drPlayCall.Item("PlayCallID"), Guid)
                    ' Example: a configured time of 3 gives a count of 12.
                    m_intGameModeFlashCount = m_intGameModeChangeFlashTime * 4
                End If
            Else
                ' No. Clear the display.
                lblGameMode.Text = ""
            End If


        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Button Click Events"

    Private Sub butClose_Click(sender As System.Object, e As System.EventArgs) Handles butClose.Click
        Close()
    End Sub

    Private Sub butConfig_Click(sender As System.Object, e As System.EventArgs) Handles butConfig.Click
        ' Dropped so the modal dialog can appear above this window, then restored after the dialog
        ' has closed and been disposed.
        TopMost = False
        Using frmConfig As New frmConfigurationPopup()
            frmConfig.ShowDialog()
        End Using
        TopMost = True
    End Sub

#Region "StatusBar Buttons"


    Private Sub sbbHide_Click(sender As Object, e As EventArgs) Handles sbbHide.Click
        ' The local state flips first; if the write below fails, the next slow tick's
        ' UpdateHideStateFromDatabase applies the database value again.
        ScreenBlank = Not ScreenBlank

        Try
            clsDbScreenHide.Update(m_strScreenEndPoint, ScreenBlank)
            ConnectionStatus = True
        Catch
            ConnectionStatus = False
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Sums interchange counts for the current game day's home club. The quarter total takes only
    ''' TimeOnGroundInterchange, while the game total adds that to each non-null quarter column.
    ''' Example: a row with 2, Q1 of 3 and Q2 null gives "Q: 2" and "G: 5". With no current game
    ''' day, both show 0.
    ''' </summary>
    Private Sub UpdateInterchange()
        Dim drGameDay As DataRow
        Dim dttTimeOnGround As clsDbtTimeOnGround.clsDttTimeOnGround
        Dim SQLQueryParameters(1) As SqlClient.SqlParameter
        Dim intGameInterchange As Integer
        Dim intQuarterInterchange As Integer

        drGameDay = clsDbpGameDay.GetCurrentGameDay()
        If drGameDay IsNot Nothing Then
            SQLQueryParameters(0) = New SqlClient.SqlParameter("@ClubID", DirectCast(drGameDay.Item("GameDayHomeClub"), Guid))
            SQLQueryParameters(1) = New SqlClient.SqlParameter("@GameDayID", DirectCast(drGameDay.Item("GameDayID"), Guid))
            dttTimeOnGround = clsDbtTimeOnGround.GetDataTable(SQLQueryParameters)

            For Each drTimeOnGround As clsDbtTimeOnGround.clsDrtTimeOnGround In dttTimeOnGround
                intQuarterInterchange += drTimeOnGround.TimeOnGroundInterchange
                intGameInterchange += drTimeOnGround.TimeOnGroundInterchange
                If Not drTimeOnGround.IsTimeOnGroundQuarter1InterchangeNull Then
                    intGameInterchange += drTimeOnGround.TimeOnGroundQuarter1Interchange
                End If
                If Not drTimeOnGround.IsTimeOnGroundQuarter2InterchangeNull Then
                    intGameInterchange += drTimeOnGround.TimeOnGroundQuarter2Interchange
                End If
                If Not drTimeOnGround.IsTimeOnGroundQuarter3InterchangeNull Then
                    intGameInterchange += drTimeOnGround.TimeOnGroundQuarter3Interchange
                End If
                If Not drTimeOnGround.IsTimeOnGroundQuarter4InterchangeNull Then
                    intGameInterchange += drTimeOnGround.TimeOnGroundQuarter4Interchange
                End If
            Next

        End If

        tsslInterchangeQuarter.Text = "Q: " & intQuarterInterchange
        tsslInterchangeGame.Text = "G: " & intGameInterchange
    End Sub

    Private Sub UpdateHideStateFromDatabase()

        Try
            Dim drScreenHide As clsDbScreenHide.clsDrScreenHide
            drScreenHide = clsDbScreenHide.GetDataRow(m_strScreenEndPoint)
            If drScreenHide IsNot Nothing Then
                ' Assigns only on a difference, which avoids redundant panel and button updates on
                ' every poll. Lookup errors are swallowed, so the current state is kept.
                If ScreenBlank <> drScreenHide.Hidden Then
                    ScreenBlank = drScreenHide.Hidden
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region
End Class
