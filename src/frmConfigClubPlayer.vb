''' <summary>
''' Edits one club and its players. Club and player changes are tracked and saved separately.
''' </summary>
Public Class frmConfigClubPlayer

#Region "Member Variables"

    'Clubs
    Private m_guidClubID As Guid
    ''' <summary>
    ''' When True, SaveClub inserts instead of updating.
    ''' </summary>
    Private m_blnNewClub As Boolean
    ''' <summary>
    ''' SaveClub does nothing until this is set.
    ''' </summary>
    Private m_blnClubLoaded As Boolean

    'Players
    Private m_guidPlayerID As Guid
    ''' <summary>
    ''' When True, SavePlayer inserts and adds a menu item instead of updating.
    ''' </summary>
    Private m_blnNewPlayer As Boolean
    ''' <summary>
    ''' SavePlayer does nothing until this is set.
    ''' </summary>
    Private m_blnPlayerLoaded As Boolean

    'Player Injuries
    Private m_guidInjuryID As Guid

    'Changed
    Private m_blnClubDataChanged As Boolean
    ''' <summary>
    ''' Together with the club flag, this decides whether closing the form asks to save.
    ''' </summary>
    Private m_blnPlayerDataChanged As Boolean

    'RFID Reader
    Private WithEvents m_riReader As clsRfidInterface

#End Region

#Region "Constructors/Terminators"

    ''' <summary>
    ''' guidClubID is the club whose details and players are shown when the form loads.
    ''' </summary>
    Public Sub New(ByVal guidClubID As Guid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set the initial club/player
        m_guidClubID = guidClubID

        ' The handler is attached here rather than with Handles.
        AddHandler ebPlayerMenu.ActiveItemChanged, AddressOf ebPlayerMenu_ActiveItemChanged

    End Sub

#End Region

#Region "Methods - General"

    Private Sub frmConfigClubPlayer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Populate the player positions
            PopulatePlayerPositions()

            'Populate the list of players, and load the default club
            PopulatePlayerList(m_guidClubID)
            ' The player list is filled even if the club row is missing. In that case no club is
            ' loaded and SaveClub does nothing.
            LoadClub(m_guidClubID)

        Catch ex As Exception

            'Data load error!
            MsgBox("Failed to load data!" & vbCrLf & vbCrLf & _
                    ex.Message & vbCrLf & vbCrLf & _
                    "This screen will now close.", MsgBoxStyle.Critical, "Error")
            ' Exit Sub is required because Close does not stop this method. Without it, the RFID
            ' reader would still be opened below.
            Me.Close()
            Exit Sub

        End Try

        'No data changed yet
        m_blnPlayerDataChanged = False

        'Attempt to open the RFID interface
        If Settings.RfidReaderPort <> "Disabled" Then

            'Attempt to open the reader
            Try

                'Open the reader
                m_riReader = New clsRfidTLM30(Settings.RfidReaderPort)

            Catch

                'Unable to open reader
                Me.Status = "Failed to open RFID Reader on port " & Settings.RfidReaderPort
                ' Disabling the button stops staff from requesting a read from a reader that did
                ' not open.
                Me.butPlayerTagSet.Enabled = False

            End Try

        End If

    End Sub

    Private Sub frmConfigClubPlayer_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Check whether the data has changed
        If m_blnClubDataChanged Or m_blnPlayerDataChanged Then

            'Data has changed - save?
            If MsgBox("Data has changed. Save data?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' The club is saved before the player so that a new club gets its ID before a new
                ' player is inserted against m_guidClubID. Answering No closes the form without
                ' saving. A failed save is reported before the form closes.
                Try
                    SaveClub()
                    SavePlayer()
                Catch ex As Exception
                    MsgBox("Failed to save data!" & vbCrLf & vbCrLf & _
                            ex.Message, MsgBoxStyle.Critical, "Error")
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Any error while releasing the reader is ignored, because the form is already closed.
    ''' </summary>
    Private Sub frmConfigClubPlayer_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Destroy the reader
        Try

            'Dispose the reader
            If Not m_riReader Is Nothing Then

                m_riReader.Dispose()
                m_riReader = Nothing

            End If

        Catch

        End Try

    End Sub

#End Region

#Region "Methods - Population"

    ''' <summary>
    ''' The positions only feed autocomplete suggestions, so free text can still be typed into the
    ''' position box.
    ''' </summary>
    Private Sub PopulatePlayerPositions()

        'Declare variable
        Dim objTable As DataTable = clsDbpPlayerPositions.GetDataTable

        Try

            'Dimension an auto complete string collection
            Dim objCollection As New AutoCompleteStringCollection

            'Cycle through the rows
            For Each objRow As DataRow In objTable.Rows

                'Add the player position to the list
                objCollection.Add(objRow.Item("PlayerPositionTitle"))

            Next objRow

            'Populate the player position list
            txtPlayerPosition.AutoCompleteCustomSource = objCollection


        Finally

            'Clean up
            If Not objTable Is Nothing Then objTable.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Deleted players are excluded and the list is ordered by guernsey number. Each item's key is
    ''' the PlayerID string, which SavePlayer uses to find the item to rename.
    ''' </summary>
    Private Sub PopulatePlayerList(ByVal guidClubID As Guid)

        'Clear the list
        ebPlayerMenu.Groups(0).Items.Clear()

        'Get the data
        Dim objTable As DataTable = clsDbpPlayers.GetDataTable( _
            New SqlClient.SqlParameter("@ClubID", guidClubID), _
            New SqlClient.SqlParameter("@PlayerDeleted", False))

        'Cycle through each row
        Try

            'Cycle through each row, ordered by guernsey number
            For Each objRow As DataRow In (From item As DataRow In objTable.Rows Select item Order By CInt(item.Item("PlayerGuernseyNum")))

                'Add this player to the list
                Dim objItem As New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem(CType(objRow.Item("PlayerID"), System.Guid).ToString)
                ' For example, guernsey 7 gives "7. " followed by the full name.
                objItem.Text = CInt(objRow.Item("PlayerGuernseyNum")) & ". " & CStr(objRow.Item("PlayerFullName"))
                ebPlayerMenu.Groups(0).Items.Add(objItem)

            Next objRow

        Finally

            'Clean up
            If Not objTable Is Nothing Then objTable.Dispose()

        End Try

    End Sub

#End Region

#Region "Methods - Club"

    ''' <summary>
    ''' The ID becomes Guid.Empty until SaveClub inserts the club. The player list is emptied and the
    ''' loaded player unloaded, because both belong to the previous club.
    ''' </summary>
    Private Sub NewClub()

        'Clear properties in the UI
        txtClubName.Text = ""
        txtClubNickname.Text = ""
        txtClubLocation.Text = ""
        cpClubColor1.Value = Nothing
        cpClubColor2.Value = Nothing
        cpClubColor3.Value = Nothing
        cpClubColor4.Value = Nothing
        cpClubColor5.Value = Nothing
        pbClubGuernsey.Image = Nothing
        pbClubLogo.Image = Nothing

        'Set constants
        m_guidClubID = Nothing
        m_blnNewClub = True
        ' Marking the club as loaded lets SaveClub insert it. Marking it changed makes closing the
        ' form prompt even if nothing is typed.
        m_blnClubLoaded = True
        m_blnClubDataChanged = True
        m_blnPlayerLoaded = False
        ebPlayerMenu.Groups(0).Items.Clear()

    End Sub

    ''' <summary>
    ''' When no club row is found, nothing changes, and m_blnClubLoaded keeps its previous value.
    ''' </summary>
    Private Sub LoadClub(ByVal guidClubID As Guid)

        'Get the requested club
        Dim objRow As DataRow = clsDbpClubs.GetDataRow(New SqlClient.SqlParameter("@ClubID", guidClubID))

        'Check that we got something
        If Not objRow Is Nothing Then

            'Load the logo into the explorer bar menu
            Try

                'Check that something is there
                If Not objRow.IsNull("ClubLogo") Then

                    'Get the image
                    Dim objImage As Bitmap = ByteArrayToBitmap(objRow.Item("ClubLogo"))
                    ' The club logo is also used as the image for every item in the player list,
                    ' scaled to the bar's large image size. Any failure here is ignored so that a
                    ' bad logo does not stop the club from loading.
                    ebPlayerMenu.ItemSettings.AppearancesLarge.Appearance.Image = ResizeBitmap(objImage, ebPlayerMenu.ImageSizeLarge.Width, ebPlayerMenu.ImageSizeLarge.Height)

                End If

            Catch ex As Exception

            End Try

            'Set the properties on the UI
            txtClubName.Text = objRow.Item("ClubName")
            txtClubNickname.Text = objRow.Item("ClubNickName")
            txtClubLocation.Text = objRow.Item("ClubLocation")
            ' Colours are stored as ARGB integers. A null column clears the picker.
            If objRow.IsNull("ClubColor1") Then cpClubColor1.Value = Nothing Else cpClubColor1.Value = Color.FromArgb(objRow.Item("ClubColor1"))
            If objRow.IsNull("ClubColor2") Then cpClubColor2.Value = Nothing Else cpClubColor2.Value = Color.FromArgb(objRow.Item("ClubColor2"))
            If objRow.IsNull("ClubColor3") Then cpClubColor3.Value = Nothing Else cpClubColor3.Value = Color.FromArgb(objRow.Item("ClubColor3"))
            If objRow.IsNull("ClubColor4") Then cpClubColor4.Value = Nothing Else cpClubColor4.Value = Color.FromArgb(objRow.Item("ClubColor4"))
            If objRow.IsNull("ClubColor5") Then cpClubColor5.Value = Nothing Else cpClubColor5.Value = Color.FromArgb(objRow.Item("ClubColor5"))
            If objRow.IsNull("ClubGuernsey") Then pbClubGuernsey.Image = Nothing Else pbClubGuernsey.Image = ByteArrayToBitmap(objRow.Item("ClubGuernsey"))
            If objRow.IsNull("ClubLogo") Then pbClubLogo.Image = Nothing Else pbClubLogo.Image = ByteArrayToBitmap(objRow.Item("ClubLogo"))
            ' Setting these fields fires Club_Changed. The changed flag is therefore reset only
            ' after every field has been filled.
            cbClubActive.Checked = objRow.Item("ClubActive")

            'Set constants
            m_guidClubID = guidClubID
            m_blnNewClub = False
            m_blnClubLoaded = True
            m_blnClubDataChanged = False

        End If


    End Sub

    ''' <summary>
    ''' This does nothing until a club has been loaded or created. A new club is inserted and its
    ''' returned ID is kept, so later saves update that row instead of inserting again.
    ''' </summary>
    Private Sub SaveClub()

        'Check that we have a valid club
        If m_blnClubLoaded Then

            'Is this a new club?
            If m_blnNewClub Then

                'Insert the club
                m_guidClubID = clsDbpClubs.Insert( _
                        txtClubName.Text, txtClubNickname.Text, txtClubLocation.Text, _
                        cpClubColor1.ValueARGB, cpClubColor2.ValueARGB, cpClubColor3.ValueARGB, cpClubColor4.ValueARGB, cpClubColor5.ValueARGB, _
                        BitmapToByteArray(pbClubGuernsey.Image), BitmapToByteArray(pbClubLogo.Image), _
                        cbClubActive.Checked)

            Else

                'Update the club
                clsDbpClubs.Update( _
                    m_guidClubID, txtClubName.Text, txtClubNickname.Text, txtClubLocation.Text, _
                        cpClubColor1.ValueARGB, cpClubColor2.ValueARGB, cpClubColor3.ValueARGB, cpClubColor4.ValueARGB, cpClubColor5.ValueARGB, _
                        BitmapToByteArray(pbClubGuernsey.Image), BitmapToByteArray(pbClubLogo.Image), _
                        cbClubActive.Checked)

            End If

            'Set as not a new club
            m_blnNewClub = False
            m_blnClubDataChanged = False

        End If

    End Sub

    Private Sub tsmiSaveClub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveClub.Click

        Try

            'Save the club
            SaveClub()

        Catch ex As Exception

            'Data save error!
            MsgBox("Failed to save club!" & vbCrLf & vbCrLf & _
                    ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

    Private Sub tsmiNewClub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNewClub.Click

        'Create a new club
        NewClub()

    End Sub

#End Region

#Region "Methods - Club Logo"

    Private Sub butClubClearLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClubClearLogo.Click

        'Clear the image
        pbClubLogo.Image = Nothing
        m_blnClubDataChanged = True

    End Sub

    Private Sub butClubBrowseLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClubBrowseLogo.Click

        'Create a new open file dialog box
        Dim objFileDialog As New OpenFileDialog
        objFileDialog.Title = "Open Image"
        ' FilterIndex 1 selects the first entry, so JPG files are offered first.
        objFileDialog.Filter = "JPG Files (*.jpg)|*.jpg|BMP Files (*.bmp)|*.bmp|All Files (*.*)|*.*"
        objFileDialog.FilterIndex = 1

        'Show the dialog and check that the OK button was pressed
        If objFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            'Attempt to open the file
            Try

                'Open the image
                Dim objImage As Bitmap = Image.FromFile(objFileDialog.FileName)
                ' Image.FromFile keeps the file open while the image is alive. A file that cannot
                ' be read as a bitmap lands in the Catch below.
                pbClubLogo.Image = objImage
                m_blnClubDataChanged = True

            Catch ex As Exception

                'Data load error!
                MsgBox("Failed to open image!" & vbCrLf & vbCrLf & _
                        ex.Message, MsgBoxStyle.Critical, "Error")

            End Try

        End If

    End Sub

#End Region

#Region "Methods - Club Guernsey"

    Private Sub butClubClearGuernsey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClubClearGuernsey.Click

        'Clear the image
        pbClubGuernsey.Image = Nothing
        m_blnClubDataChanged = True

    End Sub

    Private Sub butClubBrowseGuernsey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClubBrowseGuernsey.Click

        'Create a new open file dialog box
        Dim objFileDialog As New OpenFileDialog
        objFileDialog.Title = "Open Image"
        objFileDialog.Filter = "JPG Files (*.jpg)|*.jpg|BMP Files (*.bmp)|*.bmp|All Files (*.*)|*.*"
        objFileDialog.FilterIndex = 1

        'Show the dialog and check that the OK button was pressed
        If objFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            'Attempt to open the file
            Try

                'Open the image
                Dim objImage As Bitmap = Image.FromFile(objFileDialog.FileName)
                ' As with the logo, the file stays open while this image is shown.
                pbClubGuernsey.Image = objImage
                m_blnClubDataChanged = True

            Catch ex As Exception

                'Data load error!
                MsgBox("Failed to open image!" & vbCrLf & vbCrLf & _
                        ex.Message, MsgBoxStyle.Critical, "Error")

            End Try

        End If

    End Sub

#End Region

#Region "Methods - Player"

    ''' <summary>
    ''' The player is not added to the list until SavePlayer inserts them. They will be saved
    ''' against the current m_guidClubID.
    ''' </summary>
    Private Sub NewPlayer()

        'Clear properties
        txtPlayerName.Text = ""
        txtPlayerAbbr.Text = ""
        txtPlayerNumber.Text = ""
        cbPlayerActive.Checked = True
        txtPlayerNote.Text = ""
        cpPlayerColour.Value = Nothing
        cbPlayerInjured.Checked = False
        tsePlayerOnGroundYellow.Value = TimeSpan.Zero
        tsePlayerOnGroundRed.Value = TimeSpan.Zero
        tsePlayerOnBenchYellow.Value = TimeSpan.Zero
        tsePlayerOnBenchGreen.Value = TimeSpan.Zero
        txtPlayerPosition.Text = ""
        pbPlayerProfile.Image = Nothing
        txtPlayerTag.Text = ""
        dtpPlayerInjuryStart.Value = Date.Now
        dtpPlayerInjuryExpected.Value = Date.Now
        dtpPlayerInjuryActual.Value = Date.Now
        txtPlayerInjuryNote.Text = ""
        cbPlayerInjured.Checked = False
        cbPlayerInjuryRecovered.Checked = False

        'Enable player related controls
        gbPlayerInfo.Enabled = True
        gbPlayerInjuries.Enabled = True
        gbPlayerNote.Enabled = True
        gbPlayerOnBenchThresholds.Enabled = True
        gbPlayerOnGroundThresholds.Enabled = True
        gbPlayerProfile.Enabled = True

        'Set constants
        m_guidPlayerID = Nothing
        ' The ID stays Guid.Empty until the insert in SavePlayer returns the new one.
        m_blnNewPlayer = True
        m_blnPlayerLoaded = True
        m_blnPlayerDataChanged = True

    End Sub

    ''' <summary>
    ''' If no row is found, the previous player's fields and ID stay in place, and the injury lookup
    ''' below still runs for that ID. Setting the controls fires Player_Changed, which is why the
    ''' changed flag is reset at the end.
    ''' </summary>
    Private Sub LoadPlayer(ByVal guidPlayerID As Guid)

        'Get the requested player
        Dim objRow As DataRow = clsDbpPlayers.GetDataRow(New SqlClient.SqlParameter("@PlayerID", guidPlayerID))

        'Check that we got something
        If Not objRow Is Nothing Then

            'Set the properties on the UI
            txtPlayerName.Text = objRow.Item("PlayerFullName")
            txtPlayerAbbr.Text = objRow.Item("PlayerAbbrName")
            txtPlayerNumber.Text = CInt(objRow.Item("PlayerGuernseyNum"))
            cbPlayerActive.Checked = CBool(objRow.Item("PlayerActive"))

            'Load properties
            If objRow.IsNull("PlayerNote") Then txtPlayerNote.Text = "" Else txtPlayerNote.Text = CStr(objRow.Item("PlayerNote"))
            If objRow.IsNull("PlayerColour") Then cpPlayerColour.Value = Nothing Else cpPlayerColour.Value = Color.FromArgb(objRow.Item("PlayerColour"))
            cbPlayerInjured.Checked = CBool(objRow.Item("PlayerIsInjured"))
            cbPlayerInjuryRecovered.Checked = False
            ' Thresholds are stored as whole seconds; a stored 90 shows as 00:01:30.
            tsePlayerOnGroundYellow.Value = TimeSpan.FromSeconds(CInt(objRow.Item("PlayerGroundThresholdYellow")))
            tsePlayerOnGroundRed.Value = TimeSpan.FromSeconds(CInt(objRow.Item("PlayerGroundThresholdRed")))
            tsePlayerOnBenchYellow.Value = TimeSpan.FromSeconds(CInt(objRow.Item("PlayerBenchThresholdYellow")))
            tsePlayerOnBenchGreen.Value = TimeSpan.FromSeconds(CInt(objRow.Item("PlayerBenchThresholdGreen")))
            txtPlayerPosition.Text = objRow.Item("PlayerPosition")
            If objRow.IsNull("PlayerProfile") Then pbPlayerProfile.Image = Nothing Else pbPlayerProfile.Image = ByteArrayToBitmap(objRow.Item("PlayerProfile"))
            If objRow.IsNull("PlayerTag") Then txtPlayerTag.Text = "" Else txtPlayerTag.Text = CStr(objRow.Item("PlayerTag"))

            'Enable player related controls
            gbPlayerInfo.Enabled = True
            gbPlayerInjuries.Enabled = True
            gbPlayerNote.Enabled = True
            gbPlayerOnBenchThresholds.Enabled = True
            gbPlayerOnGroundThresholds.Enabled = True
            gbPlayerProfile.Enabled = True

            'Set constants
            m_guidPlayerID = guidPlayerID
            m_blnNewPlayer = False
            m_blnPlayerLoaded = True

        End If

        'Check if the player is injured
        If cbPlayerInjured.Checked Then

            'Fetch record
            objRow = clsDbpInjury.GetDataRow( _
                New SqlClient.SqlParameter("@PlayerID", m_guidPlayerID), _
                New SqlClient.SqlParameter("@InjuryIsActive", True))

            'Did we get something?
            If Not objRow Is Nothing Then

                'Load the data
                m_guidInjuryID = objRow.Item("InjuryID")
                dtpPlayerInjuryStart.Value = CDate(objRow.Item("InjuryDateStart"))
                dtpPlayerInjuryExpected.Value = CDate(objRow.Item("InjuryDateExpectedRecovery"))
                ' A recovery date that has not been recorded yet is shown as now, because the
                ' picker cannot hold an empty value.
                If objRow.IsNull("InjuryDateActualRecovery") Then dtpPlayerInjuryActual.Value = Date.Now Else dtpPlayerInjuryActual.Value = CDate(objRow.Item("InjuryDateActualRecovery"))
                txtPlayerInjuryNote.Text = CStr(objRow.Item("InjuryNote"))

            Else

                'Mark as healthy (otherwise we will trash the database)
                cbPlayerInjured.Checked = False

            End If

        End If

        'Set constants
        m_blnPlayerDataChanged = False

    End Sub

    ''' <summary>
    ''' Order matters here: the injury record is written first, then the tag is cleared everywhere,
    ''' then the player row is inserted or updated. A new player's injury is written after its
    ''' row is inserted, under the ID the insert returns. The player is saved as inactive whenever
    ''' injured, because Active is stored as "Active And Not Injured".
    ''' </summary>
    Private Sub SavePlayer()

        'Check that a player is loaded
        If m_blnPlayerLoaded Then

            'Fetch current injury data
            Dim objRow As DataRow = clsDbpInjury.GetDataRow( _
                New SqlClient.SqlParameter("@PlayerID", m_guidPlayerID), _
                New SqlClient.SqlParameter("@InjuryIsActive", True))

            'Check for no data, and the injury is selected
            If objRow Is Nothing AndAlso cbPlayerInjured.Checked AndAlso Not m_blnNewPlayer Then

                'Player is injured - add an injury record
                clsDbpInjury.Insert(m_guidPlayerID, dtpPlayerInjuryStart.Value, dtpPlayerInjuryExpected.Value, dtpPlayerInjuryActual.Value, txtPlayerInjuryNote.Text, True)

            ElseIf Not objRow Is Nothing Then

                'Update the injury record
                clsDbpInjury.Update(objRow.Item("InjuryID"), m_guidPlayerID, dtpPlayerInjuryStart.Value, dtpPlayerInjuryExpected.Value, dtpPlayerInjuryActual.Value, txtPlayerInjuryNote.Text, Not cbPlayerInjuryRecovered.Checked)
                ' After updating the active injury, the injured flag follows the recovered box, so
                ' the player row written below carries the recovered state. For example, ticking
                ' Is Recovered saves PlayerIsInjured as False and lets Active stand.
                cbPlayerInjured.Checked = Not cbPlayerInjuryRecovered.Checked

            End If

            'Check if we are setting a player tag (must remove all traces of that tag from the database to allow it to be reassigned)
            If Not String.IsNullOrEmpty(txtPlayerTag.Text) Then clsDbpPlayers.ClearPlayerTag(txtPlayerTag.Text)

            'Is this a new player?
            If m_blnNewPlayer Then

                'Insert the new player
                m_guidPlayerID = clsDbpPlayers.Insert(txtPlayerName.Text, txtPlayerAbbr.Text, m_guidClubID, txtPlayerNumber.Text, _
                                                        cbPlayerActive.Checked And Not cbPlayerInjured.Checked, txtPlayerNote.Text, cpPlayerColour.ValueARGB, cbPlayerInjured.Checked, _
                                                        tsePlayerOnGroundYellow.Value.TotalSeconds, tsePlayerOnGroundRed.Value.TotalSeconds, tsePlayerOnBenchYellow.Value.TotalSeconds, tsePlayerOnBenchGreen.Value.TotalSeconds, _
                                                        txtPlayerPosition.Text, BitmapToByteArray(pbPlayerProfile.Image), txtPlayerTag.Text, False)

                'Player is injured - add an injury record under the new ID
                If cbPlayerInjured.Checked Then clsDbpInjury.Insert(m_guidPlayerID, dtpPlayerInjuryStart.Value, dtpPlayerInjuryExpected.Value, dtpPlayerInjuryActual.Value, txtPlayerInjuryNote.Text, True)

                'Add a new menu item
                Dim objItem As New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem(m_guidPlayerID.ToString)
                ' The item key is the newly returned ID, so later updates can find this item by
                ' key.
                objItem.Text = CInt(txtPlayerNumber.Text) & ". " & txtPlayerName.Text
                ebPlayerMenu.Groups(0).Items.Add(objItem)

            Else

                'Update the player
                clsDbpPlayers.Update(m_guidPlayerID, txtPlayerName.Text, txtPlayerAbbr.Text, m_guidClubID, txtPlayerNumber.Text, _
                                                        cbPlayerActive.Checked And Not cbPlayerInjured.Checked, txtPlayerNote.Text, cpPlayerColour.ValueARGB, cbPlayerInjured.Checked, _
                                                        tsePlayerOnGroundYellow.Value.TotalSeconds, tsePlayerOnGroundRed.Value.TotalSeconds, tsePlayerOnBenchYellow.Value.TotalSeconds, tsePlayerOnBenchGreen.Value.TotalSeconds, _
                                                        txtPlayerPosition.Text, BitmapToByteArray(pbPlayerProfile.Image), txtPlayerTag.Text, False)

                'Update the menu item
                ebPlayerMenu.Groups(0).Items(m_guidPlayerID.ToString).Text = txtPlayerNumber.Text & ". " & txtPlayerName.Text

            End If

            'Set as not a new player
            m_blnNewPlayer = False
            m_blnPlayerDataChanged = False

        End If

    End Sub

    Private Sub tsmiNewPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNewPlayer.Click

        'Create a new player
        NewPlayer()

    End Sub

    Private Sub tsmiSavePlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSavePlayer.Click

        Try

            'Save the player
            SavePlayer()

        Catch ex As Exception

            'Data save error!
            MsgBox("Failed to save player!" & vbCrLf & vbCrLf & _
                    ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

#End Region

#Region "Methods - Player Profile"

    Private Sub butPlayerProfileClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlayerProfileClear.Click

        'Clear the image
        pbPlayerProfile.Image = Nothing
        m_blnPlayerDataChanged = True

    End Sub

    Private Sub butPlayerProfileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlayerProfileBrowse.Click

        'Create a new open file dialog box
        Dim objFileDialog As New OpenFileDialog
        objFileDialog.Title = "Open Image"
        objFileDialog.Filter = "JPG Files (*.jpg)|*.jpg|BMP Files (*.bmp)|*.bmp|All Files (*.*)|*.*"
        objFileDialog.FilterIndex = 1

        'Show the dialog and check that the OK button was pressed
        If objFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            'Attempt to open the file
            Try

                'Open the image
                Dim objImage As Bitmap = Image.FromFile(objFileDialog.FileName)
                ' As with the club images, the file stays open while this image is shown.
                pbPlayerProfile.Image = objImage
                m_blnPlayerDataChanged = True

            Catch ex As Exception

                'Data load error!
                MsgBox("Failed to open image!" & vbCrLf & vbCrLf & _
                        ex.Message, MsgBoxStyle.Critical, "Error")

            End Try

        End If

    End Sub

#End Region

#Region "Methods - On-Ground Thresholds"

    ''' <summary>
    ''' Writes the two on-ground limits straight to the database for every player row returned for
    ''' the club. This bypasses the Save commands and leaves the dirty flags unchanged. Limits are
    ''' stored as whole seconds, so 1:30 is written as 90.
    ''' </summary>
    Private Sub butPlayerOnGroundCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlayerOnGroundCopy.Click

        'Are we sure?
        If MsgBox("Are you sure you want to copy the on-ground thresholds to all players in this club?", MsgBoxStyle.YesNo, "Copy All Players") = MsgBoxResult.Yes Then

            'Apply data
            Using objTable As clsDbpPlayers.clsDtpPlayers = clsDbpPlayers.GetDataTable( _
                        New SqlClient.SqlParameter("@ClubID", m_guidClubID))

                'Cycle through each player
                For Each objRow As clsDbpPlayers.clsDrpPlayers In objTable

                    'Apply this player's data
                    clsDbpPlayers.Update(objRow.PlayerID, _
                                         New SqlClient.SqlParameter("@PlayerGroundThresholdRed", CInt(tsePlayerOnGroundRed.Value.TotalSeconds)), _
                                         New SqlClient.SqlParameter("@PlayerGroundThresholdYellow", CInt(tsePlayerOnGroundYellow.Value.TotalSeconds)))

                Next

            End Using

        End If

    End Sub

    ''' <summary>
    ''' Same as the on-ground copy, but for the two bench limits. It writes directly to the database
    ''' for every player row returned for the club.
    ''' </summary>
    Private Sub butPlayerOnBenchCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlayerOnBenchCopy.Click

        'Are we sure?
        If MsgBox("Are you sure you want to copy the on-bench thresholds to all players in this club?", MsgBoxStyle.YesNo, "Copy All Players") = MsgBoxResult.Yes Then


            'Apply data
            Using objTable As clsDbpPlayers.clsDtpPlayers = clsDbpPlayers.GetDataTable( _
                        New SqlClient.SqlParameter("@ClubID", m_guidClubID))

                'Cycle through each player
                For Each objRow As clsDbpPlayers.clsDrpPlayers In objTable

                    'Apply this player's data
                    clsDbpPlayers.Update(objRow.PlayerID, _
                                         New SqlClient.SqlParameter("@PlayerBenchThresholdYellow", CInt(tsePlayerOnBenchYellow.Value.TotalSeconds)), _
                                         New SqlClient.SqlParameter("@PlayerBenchThresholdGreen", CInt(tsePlayerOnBenchGreen.Value.TotalSeconds)))

                Next

            End Using

        End If

    End Sub

#End Region

#Region "Methods - Player Tag"

    ''' <summary>
    ''' The reader can raise this off the UI thread. BeginInvoke queues the update on the UI thread
    ''' without blocking the reader. Setting the text fires Player_Changed, so a scanned tag marks
    ''' the player as changed.
    ''' </summary>
    Private Sub m_riReader_TagRead(ByVal strTagData As String) Handles m_riReader.TagRead

        'Check if we need to invoke
        If Me.InvokeRequired Then

            'Invoke
            Me.BeginInvoke(Sub()
                               'Get the tag
                               txtPlayerTag.Text = strTagData

                           End Sub)

        Else

            'Get the tag
            txtPlayerTag.Text = strTagData

        End If

    End Sub

    ''' <summary>
    ''' Requests a single read. The tag arrives later through TagRead, not from this call. The
    ''' reader is Nothing when disabled or when it failed to open.
    ''' </summary>
    Private Sub butPlayerTagSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlayerTagSet.Click

        'Start a reader
        If Not m_riReader Is Nothing Then m_riReader.OneRead()

    End Sub

#End Region

#Region "Methods - Player Injuries"

    ''' <summary>
    ''' This also fires while loading. Unticking it hides the injury details, but SavePlayer still
    ''' updates an existing active injury.
    ''' </summary>
    Private Sub cbPlayerInjured_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPlayerInjured.CheckedChanged

        'Mark the player as changed
        gbPlayerInjuries.Visible = cbPlayerInjured.Checked
        m_blnPlayerDataChanged = True

    End Sub

    ''' <summary>
    ''' The actual recovery date can only be edited once the injury is marked recovered, and it is
    ''' stamped with the current time. Setting it fires Player_Changed.
    ''' </summary>
    Private Sub cbPlayerInjuryRecovered_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPlayerInjuryRecovered.CheckedChanged

        'Are we marking as recovered?
        If cbPlayerInjuryRecovered.Checked Then

            'Set the date to now
            dtpPlayerInjuryActual.Value = Now
            dtpPlayerInjuryActual.Enabled = True

        Else

            'Disable actual date
            dtpPlayerInjuryActual.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' An unsaved player has no ID yet, so there is no history to show.
    ''' </summary>
    Private Sub btnInjuryHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInjuryHistory.Click

        'Do we have a player set
        If Not m_blnNewPlayer Then

            'Show the injury history
            Using objInjuryHistory As New frmInjuryHistory(m_guidPlayerID)
                objInjuryHistory.ShowDialog()
            End Using

        End If

    End Sub

#End Region

#Region "Methods - Save"

    ''' <summary>
    ''' The club is saved first. If that fails, the player save is skipped so a player is never
    ''' written against a club that did not save.
    ''' </summary>
    Private Sub tsddbSave_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsddbSave.ButtonClick

        'Save the club
        Try

            'Save the club
            SaveClub()

        Catch ex As Exception

            'Data save error!
            MsgBox("Failed to save club!" & vbCrLf & vbCrLf & _
                    ex.Message, MsgBoxStyle.Critical, "Error")
            Exit Sub

        End Try

        'Save the player
        Try

            'Save the player
            SavePlayer()

        Catch ex As Exception

            'Data save error!
            MsgBox("Failed to save player!" & vbCrLf & vbCrLf & _
                    ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Colour pickers are tracked through Click rather than through a value change.
    ''' </summary>
    Private Sub Club_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbClubActive.CheckedChanged, cpClubColor1.Click, cpClubColor2.Click, cpClubColor3.Click, cpClubColor4.Click, cpClubColor5.Click, txtClubNickname.TextChanged, txtClubName.TextChanged, txtClubLocation.TextChanged

        'Data changed
        m_blnClubDataChanged = True

    End Sub

    ''' <summary>
    ''' These events also fire while a player is being loaded or cleared. LoadPlayer and NewPlayer
    ''' set the flag themselves afterwards.
    ''' </summary>
    Private Sub Player_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPlayerActive.CheckedChanged, cpPlayerColour.Click, dtpPlayerInjuryStart.ValueChanged, dtpPlayerInjuryExpected.ValueChanged, dtpPlayerInjuryActual.ValueChanged, txtPlayerInjuryNote.TextChanged, txtPlayerName.TextChanged, txtPlayerNote.TextChanged, txtPlayerAbbr.TextChanged, txtPlayerNumber.TextChanged, txtPlayerPosition.TextChanged, tsePlayerOnGroundRed.ValueChanged, tsePlayerOnGroundYellow.ValueChanged, tsePlayerOnBenchYellow.ValueChanged, tsePlayerOnBenchGreen.ValueChanged, txtPlayerTag.TextChanged

        'Data changed
        m_blnPlayerDataChanged = True

    End Sub

    ''' <summary>
    ''' Selecting a player in the list loads it. Items are keyed by the PlayerID string.
    ''' </summary>
    Private Sub ebPlayerMenu_ActiveItemChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs)

        'Load the selected player
        If Not e.Item Is Nothing Then LoadPlayer(New Guid(e.Item.Key))

    End Sub

#End Region

End Class
