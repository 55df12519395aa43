Imports System.IO
Imports System.IO.Packaging
Imports System.Reflection

''' <summary>
''' The configuration screens on the SQL Server stand-in: play calls added and edited through the
''' grid, a club and player saved and loaded again, rotation labels saved, web users, a saved
''' injury in the injury history, and the players import reading a small .xlsx. Needs DISPLAY.
''' </summary>
Public Class ConfigScreensTests
    Implements IClassFixture(Of SqlServerFixture)

    Private ReadOnly m_strSuffix As String = Guid.NewGuid.ToString("N").Substring(0, 8)

    Public Sub New(ByVal fixture As SqlServerFixture)
        modGlobals.Settings = New clsSettings With {.RfidReaderPort = "Disabled"}
    End Sub

    ''' <summary>A private text box of a form, found by name as a user finds it on screen.</summary>
    Private Shared Function Box(ByVal frm As Form, ByVal strName As String) As TextBox
        Return DirectCast(frm.Controls.Find(strName, True).Single(), TextBox)
    End Function

    <Fact>
    Public Sub PlayCallGrid_InsertsTheAddedRowThenUpdatesItsEdit()
        Using frm As New frmConfigPlayCall
            frm.Show()
            frm.tsbInsert.PerformClick()
            Dim rowNew As Infragistics.Win.UltraWinGrid.UltraGridRow = frm.ugPlayCall.ActiveRow
            rowNew.Cells("PlayCallDescription").Value = "Zone " & m_strSuffix
            frm.ugPlayCall.UpdateData()
            Dim guidID As Guid = CType(rowNew.Cells("PlayCallID").Value, Guid)
            Assert.Equal("Zone " & m_strSuffix, clsDbpPlayCall.GetDataRow(guidID).Item("PlayCallDescription"))
            Assert.True(CBool(clsDbpPlayCall.GetDataRow(guidID).Item("PlayCallIsActive")))

            rowNew.Cells("PlayCallDescription").Value = "Press " & m_strSuffix
            frm.ugPlayCall.UpdateData()
            Assert.Equal("Press " & m_strSuffix, clsDbpPlayCall.GetDataRow(guidID).Item("PlayCallDescription"))
            Assert.Equal(1, clsDbpPlayCall.GetDataTable().Rows.Cast(Of DataRow)().Count(Function(dr) guidID.Equals(dr("PlayCallID"))))
        End Using
    End Sub

    ''' <summary>
    ''' A new club and player saved with the Save button; opening the club lists the player, and
    ''' choosing it loads its fields (the 2:30 threshold comes back as 2:30). The club's logo, in
    ''' indexed colours, replaces the player list's default image, and a threshold typed in more
    ''' minutes than an Integer holds in seconds is still read.
    ''' </summary>
    <Fact>
    Public Sub ClubPlayer_SavesANewClubAndPlayerAndLoadsThePlayerWhenChosen()
        Dim guidClubID As Guid
        Using frm As New frmConfigClubPlayer(Guid.Empty)
            frm.Show()
            frm.tsmiNewClub.PerformClick()
            frm.txtClubName.Text = "Kites " & m_strSuffix
            frm.txtClubNickname.Text = "Kites"
            frm.pbClubLogo.Image = New Bitmap(20, 10, Imaging.PixelFormat.Format8bppIndexed)
            frm.tsmiNewPlayer.PerformClick()
            Box(frm, "txtPlayerName").Text = "John Smith"
            Box(frm, "txtPlayerAbbr").Text = "J. Smith"
            Box(frm, "txtPlayerNumber").Text = "7"
            frm.tsePlayerOnGroundYellow.Controls("txtSeconds").Text = "5"
            frm.tsePlayerOnGroundYellow.Controls("txtMinutes").Text = "40000000"
            Assert.Equal(TimeSpan.FromSeconds(40000000L * 60 + 5), frm.tsePlayerOnGroundYellow.Value)
            frm.tsePlayerOnGroundYellow.Value = TimeSpan.FromSeconds(150)
            frm.tsddbSave.PerformButtonClick()
            guidClubID = clsDbpClubs.GetDataRow(New SqlParameter("@ClubName", "Kites " & m_strSuffix)).ClubID
        End Using

        Using frm As New frmConfigClubPlayer(guidClubID)
            Dim imgDefault As Image = frm.ebPlayerMenu.ItemSettings.AppearancesLarge.Appearance.Image
            frm.Show()
            Assert.Equal("Kites", frm.txtClubNickname.Text)
            Assert.NotSame(imgDefault, frm.ebPlayerMenu.ItemSettings.AppearancesLarge.Appearance.Image)
            Dim itmPlayer As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = frm.ebPlayerMenu.Groups(0).Items.Single()
            Assert.Equal("7. John Smith", itmPlayer.Text)
            frm.ebPlayerMenu.ActiveItem = itmPlayer
            Assert.Equal("J. Smith", Box(frm, "txtPlayerAbbr").Text)
            Assert.Equal(TimeSpan.FromSeconds(150), frm.tsePlayerOnGroundYellow.Value)

            ' A new club saved while the player is loaded leaves the player in its own club.
            frm.tsmiNewClub.PerformClick()
            frm.txtClubName.Text = "Hawks " & m_strSuffix
            frm.tsddbSave.PerformButtonClick()
            Assert.Equal(guidClubID, clsDbpPlayers.GetDataRow(New SqlParameter("@PlayerID", New Guid(itmPlayer.Key))).Item("ClubID"))
        End Using
    End Sub

    <Fact>
    Public Sub RotationLabels_SavesLabelsAndColumnFlags()
        Using frm As New frmConfigRotationLabels
            frm.Show()
            frm.txtRotation0.Text = "Interchange " & m_strSuffix
            frm.chkShowColumn3.Checked = False
            frm.butSave.PerformClick()
            Assert.Equal("Configuration saved.", frm.lblStatus.Text)
        End Using

        Using frm As New frmConfigRotationLabels
            frm.Show()
            Assert.Equal("Interchange " & m_strSuffix, frm.txtRotation0.Text)
            Assert.False(frm.chkShowColumn3.Checked)
            Assert.True(frm.chkShowColumn2.Checked)
        End Using
    End Sub

    ''' <summary>
    ''' Save without a password only shows the message; with one the user is added with its MD5
    ''' hash, then edited without a password (the hash stays) and deleted.
    ''' </summary>
    <Fact>
    Public Sub WebUsers_AddsEditsAndDeletesAUserButAsksForAPasswordFirst()
        Dim strName As String = "web" & m_strSuffix
        Dim lstTitles As New List(Of String)
        Using tmrAnswer As Windows.Forms.Timer = AnswerDialogs(lstTitles), frm As New frmWebUserManager
            frm.Show()
            frm.butNew.PerformClick()
            frm.txtUserName.Text = strName
            frm.butSave.PerformClick()
            Assert.Equal({"Save Web User"}, lstTitles)
            Assert.Null(clsDbWebUser.GetDataRow(New SqlParameter("@WebUserName", strName)))

            frm.txtPassword.Text = "secret"
            frm.butSave.PerformClick()
            frm.lstUsers.SelectedIndex = frm.lstUsers.FindStringExact(strName)
            frm.txtDescription.Text = "Coach"
            frm.butSave.PerformClick()
            Dim drUser As clsDbWebUser.clsDrWebUser = clsDbWebUser.GetDataRow(New SqlParameter("@WebUserName", strName))
            Assert.Equal({"5EBE2294ECD0E0F08EAB7690D2A6EE69", "Coach"}, {drUser.WebUserPasswordHash, drUser.WebUserDescription})

            frm.butDelete.PerformClick()
            Assert.Equal(-1, frm.lstUsers.FindStringExact(strName))
            Assert.Null(clsDbWebUser.GetDataRow(drUser.WebUserID))
        End Using
    End Sub

    <Fact>
    Public Sub ClubPlayer_SavedInjuryIsListedInTheInjuryHistory()
        Dim guidClubID As Guid
        Dim guidGameDayID As Guid = AddGameDay(1, guidClubID)
        AddPlayer(guidGameDayID, guidClubID, 4, "Forward")
        Dim lstNotes As New List(Of String())
        Using frm As New frmConfigClubPlayer(guidClubID)
            frm.Show()
            Dim ShowHistory As Action = Sub()
                                            Using tmrAnswer As Windows.Forms.Timer = AnswerDialogs(New List(Of String), Sub(frmHistory) lstNotes.Add(DirectCast(frmHistory, frmInjuryHistory).dgInjuryHistory.Rows.Select(Function(r) CStr(r.Cells("InjuryNote").Value)).ToArray()))
                                                frm.btnInjuryHistory.PerformClick()
                                            End Using
                                        End Sub
            frm.ebPlayerMenu.ActiveItem = frm.ebPlayerMenu.Groups(0).Items.Single()
            frm.cbPlayerInjured.Checked = True
            Box(frm, "txtPlayerInjuryNote").Text = "Hamstring"
            frm.tsddbSave.PerformButtonClick()
            ShowHistory()

            ' A new player saved as injured keeps the injury under the ID its insert returns.
            frm.tsmiNewPlayer.PerformClick()
            Box(frm, "txtPlayerName").Text = "Player 9"
            Box(frm, "txtPlayerAbbr").Text = "P9"
            Box(frm, "txtPlayerNumber").Text = "9"
            frm.cbPlayerInjured.Checked = True
            Box(frm, "txtPlayerInjuryNote").Text = "Knee"
            frm.tsddbSave.PerformButtonClick()
            ' Recovered ticked on the first player does not carry over to the next one loaded.
            frm.ebPlayerMenu.ActiveItem = frm.ebPlayerMenu.Groups(0).Items.First()
            frm.cbPlayerInjuryRecovered.Checked = True
            frm.ebPlayerMenu.ActiveItem = frm.ebPlayerMenu.Groups(0).Items.Last()
            frm.tsddbSave.PerformButtonClick()
            Assert.True(frm.cbPlayerInjured.Checked)
            Assert.Equal("Knee", Box(frm, "txtPlayerInjuryNote").Text)
            ShowHistory()

            ' A save that fails while closing is reported instead of escaping the close.
            Box(frm, "txtPlayerNumber").Text = "nine"
            Dim lstTitles As New List(Of String)
            Using tmrAnswer As Windows.Forms.Timer = AnswerDialogs(lstTitles, Nothing, DialogResult.Yes)
                frm.Close()
            End Using
            Assert.Equal({"GameDay", "Error"}, lstTitles)
        End Using
        Assert.Equal({"Hamstring"}, lstNotes(0))
        Assert.Equal({"Knee"}, lstNotes(1))
    End Sub

    ''' <summary>
    ''' The file the Open button's dialog would give is read and mapped (Begin ends in a message
    ''' box, so the test stops there): headings skipped, " Rookies" joins the senior club, shared
    ''' last names get an initial, a known club is mapped and an unknown one left as new. A player
    ''' row without a first name stops the reading with an error naming the row.
    ''' </summary>
    <Fact>
    Public Sub PlayersImport_ReadsTheSheetAndMapsItsClubs()
        Dim guidClubID As Guid = clsDbpClubs.Insert("Kestrels " & m_strSuffix & " FC", "Kestrels", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "players-" & m_strSuffix & ".xlsx")
        WriteWorkbook(strFile, {"Club", "No", "First", "Last"}, {"Kestrels " & m_strSuffix & " Rookies", 12, "Jane", "Smith"},
                      {"Kestrels " & m_strSuffix, 7, "John", "Smith"}, {"Ravens " & m_strSuffix, 3, "Bob", "Jones"})
        Using frm As New frmPlayersImport
            frm.Show()
            Dim dtImport As DataTable = CType(GetType(frmPlayersImport).GetMethod("ImportFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {strFile}), DataTable)
            GetType(frmPlayersImport).GetField("m_dtImport", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, dtImport)
            GetType(frmPlayersImport).GetMethod("PopulateClubMapping", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)

            Assert.Equal({"J. Smith", "J. Smith", "Jones"}, dtImport.Rows.Cast(Of DataRow)().Select(Function(dr) CStr(dr("NickName"))).ToArray())
            Assert.Equal({12, 7, 3}, dtImport.Rows.Cast(Of DataRow)().Select(Function(dr) CInt(dr("Guernsey"))).ToArray())
            Dim dictMapped As Dictionary(Of String, Object) = frm.ugMapping.Rows.ToDictionary(Function(r) CStr(r.Cells("ImportClub").Value), Function(r) r.Cells("MappedClub").Value)
            Assert.Equal(2, dictMapped.Count)
            Assert.Equal(guidClubID, dictMapped("Kestrels " & m_strSuffix))
            Assert.Equal(Guid.Empty, dictMapped("Ravens " & m_strSuffix))

            WriteWorkbook(strFile, {"Club", "No", "First", "Last"}, {"Kites", 7, "", "Brown"})
            Dim exRead As Exception = Assert.ThrowsAny(Of Exception)(Sub() GetType(frmPlayersImport).GetMethod("ImportFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {strFile}))
            Assert.StartsWith("Row 2 ", exRead.InnerException.Message)
        End Using
        File.Delete(strFile)
    End Sub

    ''' <summary>Writes a one-sheet .xlsx: numbers as numbers, anything else as inline text.</summary>
    Private Shared Sub WriteWorkbook(ByVal strFile As String, ByVal ParamArray aobjRows()() As Object)
        Const strMain As String = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
        Const strRelations As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Dim sbSheet As New Text.StringBuilder("<worksheet xmlns=""" & strMain & """><sheetData>")
        For intRow As Integer = 0 To aobjRows.Length - 1
            sbSheet.AppendFormat("<row r=""{0}"">", intRow + 1)
            For intColumn As Integer = 0 To aobjRows(intRow).Length - 1
                Dim strReference As String = ChrW(AscW("A"c) + intColumn) & (intRow + 1)
                Dim objValue As Object = aobjRows(intRow)(intColumn)
                If TypeOf objValue Is Integer Then
                    sbSheet.AppendFormat("<c r=""{0}""><v>{1}</v></c>", strReference, objValue)
                Else
                    sbSheet.AppendFormat("<c r=""{0}"" t=""inlineStr""><is><t>{1}</t></is></c>", strReference, objValue)
                End If
            Next
            sbSheet.Append("</row>")
        Next
        sbSheet.Append("</sheetData></worksheet>")

        Using pkgBook As Package = Package.Open(strFile, FileMode.Create)
            Dim prtBook As PackagePart = pkgBook.CreatePart(New Uri("/xl/workbook.xml", UriKind.Relative), "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml")
            Dim prtSheet As PackagePart = pkgBook.CreatePart(New Uri("/xl/worksheets/sheet1.xml", UriKind.Relative), "application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml")
            Using swBook As New StreamWriter(prtBook.GetStream())
                swBook.Write("<workbook xmlns=""" & strMain & """ xmlns:r=""" & strRelations & """><sheets><sheet name=""Players"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>")
            End Using
            Using swSheet As New StreamWriter(prtSheet.GetStream())
                swSheet.Write(sbSheet.ToString())
            End Using
            pkgBook.CreateRelationship(prtBook.Uri, TargetMode.Internal, strRelations & "/officeDocument")
            prtBook.CreateRelationship(New Uri("worksheets/sheet1.xml", UriKind.Relative), TargetMode.Internal, strRelations & "/worksheet", "rId1")
        End Using
    End Sub

End Class
