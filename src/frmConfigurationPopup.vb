' A settings dialog that copies values from the shared Settings object into its controls on Load
' and writes them back when OK is clicked, then persists them all at once. The application, serial
' and game sections each keep a change flag that is cleared on load and raised on save only when a
' control differs from the stored value, and these flags are exposed through read-only properties.
' The database section builds connection strings with SqlConnectionStringBuilder and fills the
' server and database lists the first time their drop-downs open. The two fonts live in fields
' from load, through the font dialog, to save.
Imports System.IO.Ports
Imports System.Data.Sql
Imports System.Data.SqlClient

Public Class frmConfigurationPopup
    ''' <summary>
    ''' Set after the first server drop-down even if enumeration failed, so the network scan runs at
    ''' most once per form instance.
    ''' </summary>
    Private m_blnServersPopulated As Boolean = False
    ''' <summary>
    ''' Created by LoadMatchupSettings and replaced by the font dialog, and SaveMatchupSettings
    ''' reads it, so the load must have run before any save or this is Nothing.
    ''' </summary>
    Private m_fMatchupFont As Font
    Private m_fRotationsNoteFont As Font


#Region "Form Events"
    ''' <summary>
    ''' Every Load method reads only Settings and its own controls. The three change flags are
    ''' cleared here, so each flag reflects only the OK clicks made after this load.
    ''' </summary>
    Private Sub frmConfigurationPopup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadApplicationSettings()
        LoadSerialSettings()
        LoadGameSettings()
        LoadDatabaseSettings()
        LoadMatchupSettings()
        LoadRotationSettings()
    End Sub
    ''' <summary>
    ''' Each Save compares its controls with Settings before overwriting them, which is what lets
    ''' the change flags detect differences. Settings.SaveSettings comes last so all six sections
    ''' are persisted together.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        SaveApplicationSettings()
        SaveSerialSettings()
        SaveGameSettings()
        SaveDatabaseSettings()
        SaveMatchupSettings()
        SaveRotationSettings()

        Settings.ApplicationConfigured = True 'This is set here because we know at least one value has been set, and tested to be correct.
        Settings.SaveSettings()
    End Sub
#End Region

#Region "Application Settings"
    ''' <summary>
    ''' False after load. Only SaveApplicationSettings sets it True and only LoadApplicationSettings
    ''' clears it, so it stays True across later OK clicks.
    ''' </summary>
    Private m_blnAppSettingsChanged As Boolean
    Public ReadOnly Property AppSettingsChanged() As Boolean
        Get
            Return m_blnAppSettingsChanged
        End Get
    End Property
    Private Sub LoadApplicationSettings()
        m_blnAppSettingsChanged = False
        ' The combo index is used as the mode value directly, so the item order in
        ' cmbApplicationRole must match the mode numbering, and an out-of-range stored value
        ' throws.
        cmbApplicationRole.SelectedIndex = Settings.ApplicationMode
        ' Index 1 means full screen and index 0 means windowed. SaveApplicationSettings uses the
        ' same mapping.
        If Settings.ClientFullScreen Then
            cmbWindowMode.SelectedIndex = 1
        Else
            cmbWindowMode.SelectedIndex = 0
        End If
    End Sub
    Private Sub SaveApplicationSettings()
        ' The Or evaluates both comparisons. The flag is only ever raised here, never lowered.
        If Settings.ApplicationMode <> cmbApplicationRole.SelectedIndex Or Settings.ClientFullScreen <> (cmbWindowMode.SelectedIndex = 1) Then m_blnAppSettingsChanged = True
        Settings.ApplicationMode = cmbApplicationRole.SelectedIndex
        Settings.ClientFullScreen = (cmbWindowMode.SelectedIndex = 1)
    End Sub
#End Region

#Region "Serial Settings"
    Private m_blnSerialSettingsChanged As Boolean
    Public ReadOnly Property SerialSettingsChanged() As Boolean
        Get
            Return m_blnSerialSettingsChanged
        End Get
    End Property
    Private Sub LoadSerialSettings()
        m_blnSerialSettingsChanged = False
        ' Clearing first keeps the lists from duplicating if the settings are loaded again.
        cmbMatchUpPort.Items.Clear()
        cmbTimeClockPort.Items.Clear()
        cmbRfidReaderPort.Items.Clear()

        ' "Disabled" is always item 0 and is the fallback selection. If chosen, it is saved as
        ' that literal text.
        cmbMatchUpPort.Items.Add("Disabled")
        cmbTimeClockPort.Items.Add("Disabled")
        cmbRfidReaderPort.Items.Add("Disabled")

        ' Every port the system reports is offered in all three lists, in the order GetPortNames
        ' returns them.
        For Each sPort As String In SerialPort.GetPortNames
            cmbMatchUpPort.Items.Add(sPort)
            cmbTimeClockPort.Items.Add(sPort)
            cmbRfidReaderPort.Items.Add(sPort)
        Next sPort

        ' If the stored port is no longer present, for example "COM3" after the device was
        ' removed, the list falls back to "Disabled". Clicking OK then stores "Disabled" and
        ' raises the serial change flag.
        If cmbMatchUpPort.Items.Contains(Settings.MatchupPort) Then
            cmbMatchUpPort.Text = Settings.MatchupPort
        Else
            cmbMatchUpPort.SelectedIndex = 0
        End If
        If cmbTimeClockPort.Items.Contains(Settings.TimeclockPort) Then
            cmbTimeClockPort.Text = Settings.TimeclockPort
        Else
            cmbTimeClockPort.SelectedIndex = 0
        End If
        If cmbRfidReaderPort.Items.Contains(Settings.RfidReaderPort) Then
            cmbRfidReaderPort.Text = Settings.RfidReaderPort
        Else
            cmbRfidReaderPort.SelectedIndex = 0
        End If
    End Sub
    Private Sub SaveSerialSettings()
        ' The ports are compared as plain text, so a case difference counts as a change.
        If Settings.MatchupPort <> cmbMatchUpPort.Text Or Settings.TimeclockPort <> cmbTimeClockPort.Text Or Settings.RfidReaderPort <> cmbRfidReaderPort.Text Then m_blnSerialSettingsChanged = True
        Settings.MatchupPort = cmbMatchUpPort.Text
        Settings.TimeclockPort = cmbTimeClockPort.Text
        Settings.RfidReaderPort = cmbRfidReaderPort.Text
    End Sub
#End Region

#Region "GameSettings"
    Private m_blnGameSettingsChanged As Boolean
    Public ReadOnly Property GameSettingsChanged() As Boolean
        Get
            Return m_blnGameSettingsChanged
        End Get
    End Property
    Private Sub LoadGameSettings()
        m_blnGameSettingsChanged = False
        tseQuarterTime.Value = Settings.QuarterTime
    End Sub
    Private Sub SaveGameSettings()
        ' The flag is raised only when the quarter time differs from the stored value.
        If Settings.QuarterTime <> tseQuarterTime.Value Then m_blnGameSettingsChanged = True
        Settings.QuarterTime = tseQuarterTime.Value
    End Sub
#End Region

#Region "Database Settings"
    ''' <summary>
    ''' Splits the stored connection string back into its four editable parts. A malformed string
    ''' makes the ConnectionString assignment throw, and the empty Catch leaves the fields as the
    ''' designer set them.
    ''' </summary>
    Private Sub LoadDatabaseSettings()
        Dim cnBuilder As New SqlConnectionStringBuilder()
        Try
            cnBuilder.ConnectionString = Settings.ConnectionString
            txtDatabaseUsername.Text = cnBuilder.UserID 'Will display blank, and be saved blank.
            txtDatabasePassword.Text = cnBuilder.Password
            cmbDatabaseServer.Text = cnBuilder.DataSource
            cmbDatabaseDatastore.Text = cnBuilder.InitialCatalog
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' A new string is built from only the four fields plus a timeout, so any other keywords in the
    ''' previously stored string are dropped. Blank fields are still written.
    ''' </summary>
    Private Sub SaveDatabaseSettings()
        Dim cnBuilder As New SqlConnectionStringBuilder()
        Try
            cnBuilder.UserID = txtDatabaseUsername.Text
            cnBuilder.Password = txtDatabasePassword.Text
            cnBuilder.DataSource = cmbDatabaseServer.Text
            cnBuilder.InitialCatalog = cmbDatabaseDatastore.Text
            ' Connections made from the saved string give up after one second instead of the
            ' builder's default.
            cnBuilder.ConnectTimeout = 1
            Settings.ConnectionString = cnBuilder.ConnectionString
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Only runs when server, username and password are filled in and the list is still empty. Once
    ''' filled, it is not refreshed even if the server text changes.
    ''' </summary>
    Private Sub cmbDatabaseDatastore_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabaseDatastore.DropDown
        If cmbDatabaseServer.Text.Length > 0 AndAlso txtDatabaseUsername.Text.Length > 0 AndAlso txtDatabasePassword.Text.Length > 0 AndAlso cmbDatabaseDatastore.Items.Count = 0 Then
            Me.Cursor = Cursors.WaitCursor
            Try 'We do everything with the masteer db to avoid the possibility that system dbs are protected and user can't connect.
                'Since we are just enumerting the databases, this shouldn't be a problem.

                'Build the sql connection string
                Dim cnBuilder As New SqlConnectionStringBuilder()
                cnBuilder.UserID = txtDatabaseUsername.Text
                cnBuilder.Password = txtDatabasePassword.Text
                ' No InitialCatalog is set, so the login's default database is used. The query
                ' then names master explicitly to list every database.
                cnBuilder.DataSource = cmbDatabaseServer.Text

                'Create the connection
                Using cnDb As New SqlConnection(cnBuilder.ConnectionString)
                    cnDb.Open()

                    'Create the command that gets the databases
                    Using cmdEnumDBs As New SqlCommand("SELECT name FROM master..sysdatabases", cnDb)
                        ' The listing query is allowed one second.
                        cmdEnumDBs.CommandTimeout = 1

                        'Execute the reader (resultset)
                        Dim drRowset As SqlDataReader = cmdEnumDBs.ExecuteReader()
                        ' Each row's name column becomes one item. If an error stops the fill, the
                        ' list may be left empty or part-filled, and an empty list is retried on
                        ' the next drop-down.
                        While drRowset.Read()
                            cmbDatabaseDatastore.Items.Add(drRowset("name"))
                        End While
                        drRowset.Close()
                    End Using
                End Using
            Catch ex As Exception

            End Try
            ' Reached on both success and failure because the Catch swallows every exception.
            Me.Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' The checks run in the order server, username, password, data store. The first empty one
    ''' shows a message and takes focus, and no connection is tried.
    ''' </summary>
    Private Sub butDatabaseTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDatabaseTest.Click
        If cmbDatabaseServer.Text.Length = 0 Then
            MsgBox("Please select a server.", MsgBoxStyle.Critical)
            cmbDatabaseServer.Focus()
        ElseIf txtDatabaseUsername.Text.Length = 0 Then
            MsgBox("Please enter a username.", MsgBoxStyle.Critical)
            txtDatabaseUsername.Focus()
        ElseIf txtDatabasePassword.Text.Length = 0 Then
            MsgBox("Please enter a password.", MsgBoxStyle.Critical)
            txtDatabasePassword.Focus()
        ElseIf cmbDatabaseDatastore.Text.Length = 0 Then
            MsgBox("Please select a data store.", MsgBoxStyle.Critical)
            cmbDatabaseDatastore.Focus()
        Else
            Me.Cursor = Cursors.WaitCursor
            Try
                'Build the sql connection string
                Dim cnBuilder As New SqlConnectionStringBuilder()
                ' Built the same way as SaveDatabaseSettings but without the one-second timeout,
                ' so this test waits the builder's default connect timeout.
                cnBuilder.UserID = txtDatabaseUsername.Text
                cnBuilder.Password = txtDatabasePassword.Text
                cnBuilder.DataSource = cmbDatabaseServer.Text
                cnBuilder.InitialCatalog = cmbDatabaseDatastore.Text

                'Create connection and open
                Using cnDb As New SqlConnection(cnBuilder.ConnectionString)
                    ' Only opening is tested, and the Using block closes the connection. Nothing
                    ' is written to Settings until OK is clicked.
                    cnDb.Open()
                End Using

                MsgBox("Connection successful!")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' SqlDataSourceEnumerator discovers servers over the network and can be slow, hence the wait
    ''' cursor and the one-time guard.
    ''' </summary>
    Private Sub cmbDatabaseServer_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabaseServer.DropDown
        If m_blnServersPopulated = False Then
            Try
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                'Populate the list of Servers
                cmbDatabaseServer.Items.Clear()
                Using dtServers As DataTable = SqlDataSourceEnumerator.Instance.GetDataSources
                    For Each drServer As DataRow In dtServers.Rows
                        ' A default instance has an empty InstanceName and is listed by server
                        ' name alone. A named one becomes "server\instance", e.g. "DBHOST" and
                        ' "SQLEXPRESS" give "DBHOST\SQLEXPRESS".
                        If drServer("InstanceName").ToString = "" Then
                            cmbDatabaseServer.Items.Add(drServer("ServerName"))
                        Else
                            cmbDatabaseServer.Items.Add(drServer("ServerName").ToString & "\" & drServer("InstanceName").ToString)
                        End If
                    Next
                End Using
            Catch ex As Exception
                'Shrug shoulders...
            Finally
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End Try
            ' Set outside the Try, so a failed scan is not retried. The list then stays as
            ' whatever was added before the failure.
            m_blnServersPopulated = True
        End If
    End Sub
#End Region

#Region "Matchup Settings"
    ''' <summary>
    ''' Copies four colours (background, text, border, text outline) for each of six regions: bench,
    ''' field and subs, for both the opponent and the home side.
    ''' </summary>
    Private Sub LoadMatchupSettings()
        cpOppoBenchBack.Value = Settings.MatchupColorsOppoBench.Background
        cpOppoBenchText.Value = Settings.MatchupColorsOppoBench.Text
        cpOppoBenchBorder.Value = Settings.MatchupColorsOppoBench.Border
        cpOppoBenchOutline.Value = Settings.MatchupColorsOppoBench.TextOutline

        cpOppoFieldBack.Value = Settings.MatchupColorsOppoField.Background
        cpOppoFieldText.Value = Settings.MatchupColorsOppoField.Text
        cpOppoFieldBorder.Value = Settings.MatchupColorsOppoField.Border
        cpOppoFieldOutline.Value = Settings.MatchupColorsOppoField.TextOutline

        cpOppoSubsBack.Value = Settings.MatchupColorsOppoSub.Background
        cpOppoSubsText.Value = Settings.MatchupColorsOppoSub.Text
        cpOppoSubsBorder.Value = Settings.MatchupColorsOppoSub.Border
        cpOppoSubsOutline.Value = Settings.MatchupColorsOppoSub.TextOutline

        cpHomeBenchBack.Value = Settings.MatchupColorsHomeBench.Background
        cpHomeBenchText.Value = Settings.MatchupColorsHomeBench.Text
        cpHomeBenchBorder.Value = Settings.MatchupColorsHomeBench.Border
        cpHomeBenchOutline.Value = Settings.MatchupColorsHomeBench.TextOutline

        cpHomeFieldBack.Value = Settings.MatchupColorsHomeField.Background
        cpHomeFieldText.Value = Settings.MatchupColorsHomeField.Text
        cpHomeFieldBorder.Value = Settings.MatchupColorsHomeField.Border
        cpHomeFieldOutline.Value = Settings.MatchupColorsHomeField.TextOutline

        cpHomeSubsBack.Value = Settings.MatchupColorsHomeSub.Background
        cpHomeSubsText.Value = Settings.MatchupColorsHomeSub.Text
        cpHomeSubsBorder.Value = Settings.MatchupColorsHomeSub.Border
        cpHomeSubsOutline.Value = Settings.MatchupColorsHomeSub.TextOutline

        nudMatchupBorderWidth.Value = Settings.MatchupBorderWidth

        ' The font is rebuilt from its stored family, size and style. The label shows the size
        ' through CInt, which rounds half to even, so 10.5 shows as 10 and 11.5 as 12.
        m_fMatchupFont = New Font(Settings.MatchupFontFamily, Settings.MatchupFontSize, Settings.MatchupFontStyle)
        lblMatchupFont.Text = m_fMatchupFont.FontFamily.Name & ", " & CInt(m_fMatchupFont.Size) & " " & m_fMatchupFont.Style.ToString
    End Sub
    Private Sub SaveMatchupSettings()

        ' Writes the same 24 colours back in the same region order as LoadMatchupSettings.
        Settings.MatchupColorsOppoBench.Background = cpOppoBenchBack.Value
        Settings.MatchupColorsOppoBench.Text = cpOppoBenchText.Value
        Settings.MatchupColorsOppoBench.Border = cpOppoBenchBorder.Value
        Settings.MatchupColorsOppoBench.TextOutline = cpOppoBenchOutline.Value

        Settings.MatchupColorsOppoField.Background = cpOppoFieldBack.Value
        Settings.MatchupColorsOppoField.Text = cpOppoFieldText.Value
        Settings.MatchupColorsOppoField.Border = cpOppoFieldBorder.Value
        Settings.MatchupColorsOppoField.TextOutline = cpOppoFieldOutline.Value

        Settings.MatchupColorsOppoSub.Background = cpOppoSubsBack.Value
        Settings.MatchupColorsOppoSub.Text = cpOppoSubsText.Value
        Settings.MatchupColorsOppoSub.Border = cpOppoSubsBorder.Value
        Settings.MatchupColorsOppoSub.TextOutline = cpOppoSubsOutline.Value

        Settings.MatchupColorsHomeBench.Background = cpHomeBenchBack.Value
        Settings.MatchupColorsHomeBench.Text = cpHomeBenchText.Value
        Settings.MatchupColorsHomeBench.Border = cpHomeBenchBorder.Value
        Settings.MatchupColorsHomeBench.TextOutline = cpHomeBenchOutline.Value

        Settings.MatchupColorsHomeField.Background = cpHomeFieldBack.Value
        Settings.MatchupColorsHomeField.Text = cpHomeFieldText.Value
        Settings.MatchupColorsHomeField.Border = cpHomeFieldBorder.Value
        Settings.MatchupColorsHomeField.TextOutline = cpHomeFieldOutline.Value

        Settings.MatchupColorsHomeSub.Background = cpHomeSubsBack.Value
        Settings.MatchupColorsHomeSub.Text = cpHomeSubsText.Value
        Settings.MatchupColorsHomeSub.Border = cpHomeSubsBorder.Value
        Settings.MatchupColorsHomeSub.TextOutline = cpHomeSubsOutline.Value

        ' The NumericUpDown value is a Decimal, and CInt rounds it to the Integer the setting
        ' holds.
        Settings.MatchupBorderWidth = CInt(nudMatchupBorderWidth.Value)
        ' The font is stored as three separate parts, matching how LoadMatchupSettings rebuilds
        ' it.
        Settings.MatchupFontFamily = m_fMatchupFont.FontFamily.Name
        Settings.MatchupFontSize = m_fMatchupFont.Size
        Settings.MatchupFontStyle = m_fMatchupFont.Style
    End Sub

    Private Sub butMatchupFontEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMatchupFontEdit.Click
        ' The shared font dialog is seeded with the current font. Cancel leaves the field and
        ' label unchanged.
        fdFont.Font = m_fMatchupFont
        If fdFont.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the field changes here. Settings are updated when OK is clicked on this form.
            m_fMatchupFont = fdFont.Font
            lblMatchupFont.Text = m_fMatchupFont.FontFamily.Name & ", " & CInt(m_fMatchupFont.Size) & " " & m_fMatchupFont.Style.ToString
        End If
    End Sub

#End Region

#Region "Rotation Settings"
    Private Sub LoadRotationSettings()
        chkBenchColorEnable.Checked = Settings.RotationBenchColors
        ' Built the same way as the matchup font, and the label uses the same rounded-size format.
        m_fRotationsNoteFont = New Font(Settings.RotationNoteFontFamily, Settings.RotationNoteFontSize, Settings.RotationNoteFontStyle)
        lblRotationsNoteFont.Text = m_fRotationsNoteFont.FontFamily.Name & ", " & CInt(m_fRotationsNoteFont.Size) & " " & m_fRotationsNoteFont.Style.ToString
    End Sub
    Private Sub SaveRotationSettings()
        ' Saves the checkbox and the note font parts that LoadRotationSettings reads back.
        Settings.RotationBenchColors = chkBenchColorEnable.Checked
        Settings.RotationNoteFontFamily = m_fRotationsNoteFont.FontFamily.Name
        Settings.RotationNoteFontSize = m_fRotationsNoteFont.Size
        Settings.RotationNoteFontStyle = m_fRotationsNoteFont.Style
    End Sub
    Private Sub butRotationsNoteFontEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRotationsNoteFontEdit.Click
        ' Reuses the same fdFont instance as the matchup font, seeding it with this section's font
        ' first so each edit starts from its own value.
        fdFont.Font = m_fRotationsNoteFont
        If fdFont.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_fRotationsNoteFont = fdFont.Font
            lblRotationsNoteFont.Text = m_fRotationsNoteFont.FontFamily.Name & ", " & CInt(m_fRotationsNoteFont.Size) & " " & m_fRotationsNoteFont.Style.ToString
        End If
    End Sub
#End Region

End Class
