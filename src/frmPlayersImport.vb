' Imports players from the first worksheet of an Excel workbook and syncs them with the player and
' club tables. Opening a file reads it into m_dtImport and builds a grid where each distinct
' imported club is mapped to an existing club or to Guid.Empty, meaning "(new club)". Beginning
' the import reads the file again, creates clubs left on Guid.Empty, then inserts or updates each
' imported player. Finally it marks every non-deleted player absent from the file as deleted.
' PopulateClubMapping must run before GetClubMapping, because the mapping table only exists after
' a file has been opened.
Imports Infragistics.Excel
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports Infragistics.Win

Public Class frmPlayersImport
    ''' <summary>
    ''' Rows read when the file is opened; only used to list the distinct clubs for mapping.
    ''' </summary>
    Private m_dtImport As DataTable
    ''' <summary>
    ''' Backs the mapping grid, so the user's edits to MappedClub are read back by GetClubMapping.
    ''' </summary>
    Private m_dtMapping As DataTable

    Private Sub butOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOpen.Click
        If (ofdOpen.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtFile.Text = ofdOpen.FileName
            butBegin.Enabled = True

            'import file into dataset
            m_dtImport = ImportFile(txtFile.Text)

            'Populate club mapping grid
            PopulateClubMapping()
        End If
    End Sub

    ''' <summary>
    ''' The file is read again here rather than reusing m_dtImport, so the club keys in dictClubs
    ''' must still match the file's club names.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butBegin.Click
        Dim adrData As DataRow()
        Dim guidArr As New List(Of Guid)
        Dim dictClubs As Dictionary(Of String, Guid)

        'get club mapping
        dictClubs = GetClubMapping()

        'Get data to import
        Using dtImport As DataTable = ImportFile(txtFile.Text)
            'get existing players data from database
            Using dtPlayers As DataTable = clsDbpPlayers.GetDataTable(New SqlParameter() {New SqlParameter("@PlayerDeleted", False)})
                'loop through import data
                pbProgress.Value = 0
                pbProgress.Maximum = dtImport.Rows.Count

                For Each drRow As DataRow In dtImport.Rows
                    'create club if needed
                    If (dictClubs(CStr(drRow("Club"))) = Guid.Empty) Then
                        ' Writing the new ID back into the dictionary means later rows from the
                        ' same club reuse this club instead of creating another.
                        dictClubs(CStr(drRow("Club"))) = clsDbpClubs.Insert(CStr(drRow("Club")), CStr(drRow("Club")), "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                    End If

                    'check for existing record
                    adrData = dtPlayers.Select("PlayerFullName = '" & (CStr(drRow("FirstName")) & " " & CStr(drRow("LastName"))).Replace("'", "''") & "' AND ClubID = '" & dictClubs(CStr(drRow("Club"))).ToString() & "'")
                    ' Any match count other than exactly one, including several matches, falls
                    ' through to inserting a new player.
                    If (adrData.Length = 1) Then
                        'check if existing record needs updating
                        If ((CStr(adrData(0)("PlayerFullName")) <> CStr(drRow("FirstName")) & " " & CStr(drRow("LastName"))) Or ((CStr(adrData(0)("PlayerAbbrName")) <> CStr(drRow("NickName"))) Or (CInt(adrData(0)("PlayerGuernseyNum")) <> CInt(drRow("Guernsey"))))) Then
                            'update record
                            clsDbpPlayers.Update(CType(adrData(0)("PlayerID"), Guid), New SqlParameter() {New SqlParameter("@PlayerFullName", CStr(drRow("FirstName")) & " " & CStr(drRow("LastName"))), _
                                                                  New SqlParameter("@PlayerAbbrName", CStr(drRow("NickName"))), _
                                                                  New SqlParameter("@PlayerGuernseyNum", CInt(drRow("Guernsey")))})
                        End If

                        'add existing record to list
                        guidArr.Add(CType(adrData(0)("PlayerID"), Guid))
                    Else
                        'create new player record
                        guidArr.Add(clsDbpPlayers.Insert((CStr(drRow("FirstName")) & " " & CStr(drRow("LastName"))), _
                           CStr(drRow("NickName")), dictClubs(CStr(drRow("Club"))), CInt(drRow("Guernsey")), True, "", Nothing, False, 0, 0, 0, 0, "", Nothing, "", False))
                    End If
                    'update progress bar
                    pbProgress.Increment(1)
                    pbProgress.Refresh()
                Next

                'loop through players data
                pbProgress.Value = 0
                ' dtPlayers was loaded with PlayerDeleted = False before any inserts, so only
                ' previously active players are checked here, and new inserts are never deleted.
                pbProgress.Maximum = dtPlayers.Rows.Count

                For Each drRow As DataRow In dtPlayers.Rows
                    ' Every player kept or created above has its ID in guidArr, so this test picks
                    ' out active players missing from the file.
                    If (Not guidArr.Contains(CType(drRow("PlayerID"), Guid))) Then
                        'mark player as deleted
                        clsDbpPlayers.Update(CType(drRow("PlayerID"), Guid), New SqlParameter() {New SqlParameter("@PlayerDeleted", True)})
                    End If
                    'update progress bar
                    pbProgress.Increment(1)
                    pbProgress.Refresh()
                Next

                'reset progress bar
                pbProgress.Value = 0
            End Using
        End Using

        MsgBox("Import successful.", MsgBoxStyle.Information, "Import Players")
    End Sub

    Private Sub PopulateClubMapping()
        Dim dtRow As DataRow
        Dim vlist As New ValueList()

        'create value list from clubs table
        Using dt As DataTable = clsDbpClubs.GetDataTable()
            ' Guid.Empty is listed first so unmatched clubs show as "(new club)", the value the
            ' import treats as "create this club".
            vlist.ValueListItems.Add(Guid.Empty, "(new club)")

            For Each drRow As DataRow In dt.Rows
                vlist.ValueListItems.Add(CType(drRow("ClubID"), Guid), CStr(drRow("ClubName")))
            Next
        End Using

        'set mapping grid's value list
        ugMapping.DisplayLayout.Bands(0).Columns("MappedClub").ValueList = vlist

        'create data table for mapping grid
        m_dtMapping = New DataTable("Mapping")
        With m_dtMapping.Columns.Add("ImportClub", GetType(String))
            .Caption = "Import Club"
            .AllowDBNull = False
            .ReadOnly = True
        End With
        With m_dtMapping.Columns.Add("MappedClub", GetType(Guid))
            .Caption = "Mapped Club"
            .AllowDBNull = False
            .ReadOnly = False
        End With

        'fill mapping table
        Using dt As DataTable = clsDbpClubs.GetDataTable()
            ' Distinct runs over the raw cell values, giving one mapping row per club name after
            ' ImportFile's trimming and Rookie removal.
            For Each strClub As String In (From drImport As DataRow In CType(m_dtImport.Rows, IEnumerable) _
                                   Select drImport("Club")).Distinct()
                dtRow = m_dtMapping.NewRow()
                dtRow("ImportClub") = strClub
                dtRow("MappedClub") = Guid.Empty

                'find matching club name to automap
                For Each drRow As DataRow In dt.Rows
                    ' Automapping accepts an exact match or either name being a prefix of the
                    ' other, so "Hawks" maps to "Hawks Football Club". The first such club in
                    ' table order wins.
                    If ((CStr(drRow("ClubName")) = strClub) Or (CStr(drRow("ClubName")).StartsWith(strClub)) Or (strClub.StartsWith(CStr(drRow("ClubName"))))) Then
                        dtRow("MappedClub") = CType(drRow("ClubID"), Guid)
                        Exit For
                    End If
                Next

                m_dtMapping.Rows.Add(dtRow)
            Next
        End Using

        'set mapping grid's data source
        ugMapping.DataSource = m_dtMapping
    End Sub

    Private Function GetClubMapping() As Dictionary(Of String, Guid)
        Dim dict As New Dictionary(Of String, Guid)

        For Each drRow As DataRow In m_dtMapping.Rows
            ' Add throws on a repeated key, but ImportClub values are distinct because they come
            ' from Distinct.
            dict.Add(CStr(drRow("ImportClub")), CType(drRow("MappedClub"), Guid))
        Next

        Return dict
    End Function

    Private Function ImportFile(ByVal strLoadFile As String) As DataTable
        ' Only the first worksheet is read.
        Dim wbLoadBook As Workbook = Workbook.Load(strLoadFile, False)
        Dim wsLoadSheet As Worksheet = wbLoadBook.Worksheets(0)
        Dim dt As DataTable
        Dim dr As DataRow
        Dim strClub As String
        Dim dictNames As Dictionary(Of String, Integer)
        Dim nFirstRowIndex As Integer = -1

        dt = New DataTable()
        dictNames = New Dictionary(Of String, Integer)

        'find last row index
        For Each row As WorksheetRow In wsLoadSheet.Rows
            ' Ends holding the index of the last row enumerated; with no rows it stays -1, so the
            ' read loop is skipped and an empty table is returned.
            nFirstRowIndex = row.Index
        Next

        'add columns
        dt.Columns.Add("Club", GetType(String))
        dt.Columns.Add("Guernsey", GetType(Integer))
        dt.Columns.Add("FirstName", GetType(String))
        dt.Columns.Add("LastName", GetType(String))
        ' NickName is not read from the sheet; it is filled in after all rows are loaded.
        dt.Columns.Add("NickName", GetType(String))

        'import from XLS into datatable
        For i As Integer = 0 To nFirstRowIndex
            Try
                ' Only rows whose second cell is numeric count as players, so header, title and
                ' blank rows are skipped without error.
                If ((wsLoadSheet.Rows(i).Cells(1).Value IsNot Nothing) AndAlso (IsNumeric(wsLoadSheet.Rows(i).Cells(1).Value.ToString()))) Then
                    dr = dt.NewRow()
                    ' An empty club, first name or last name cell has no value, so ToString fails
                    ' and the Catch below reports the row.
                    strClub = wsLoadSheet.Rows(i).Cells(0).Value.ToString()

                    'remove rookie name if necessary
                    If (strClub.EndsWith(" Rookie")) Then
                        ' " Rookie" is 7 characters, so "Hawks Rookie" becomes "Hawks". Rookie
                        ' lists then map to the same club as the senior list.
                        strClub = strClub.Substring(0, strClub.Length - 7)
                    End If
                    If (strClub.EndsWith(" Rookies")) Then
                        ' " Rookies" is 8 characters: "Hawks Rookies" (13) becomes "Hawks" (5).
                        strClub = strClub.Substring(0, strClub.Length - 8)
                    End If

                    dr("Club") = strClub.Trim()
                    ' A numeric value that is not an integer, such as 12.5, fails conversion and
                    ' the import stops with an error naming the row.
                    dr("Guernsey") = wsLoadSheet.Rows(i).Cells(1).Value.ToString()
                    dr("FirstName") = wsLoadSheet.Rows(i).Cells(2).Value.ToString().Trim()
                    dr("LastName") = wsLoadSheet.Rows(i).Cells(3).Value.ToString().Trim()
                    dt.Rows.Add(dr)
                End If
            Catch ex As Exception
                ' The row number is reported 1-based to match the row numbers shown in Excel.
                Throw New Exception("Row " & (i + 1).ToString() & " of the import file could not be read: " & ex.Message, ex)
            End Try
        Next

        'check for duplicate names
        For Each drRow As DataRow In dt.Rows
            ' Keyed on club plus last name, so the same surname in different clubs is not counted
            ' as a clash.
            If (dictNames.ContainsKey(CStr(drRow("Club")) & "|" & CStr(drRow("LastName")))) Then
                dictNames(CStr(drRow("Club")) & "|" & CStr(drRow("LastName"))) = dictNames(CStr(drRow("Club")) & "|" & CStr(drRow("LastName"))) + 1
            Else
                dictNames.Add(CStr(drRow("Club")) & "|" & CStr(drRow("LastName")), 1)
            End If
        Next

        'build nicknames
        For Each drRow As DataRow In dt.Rows
            If (dictNames(CStr(drRow("Club")) & "|" & CStr(drRow("LastName"))) > 1) Then
                ' Surnames shared within a club get the first initial, so two Smiths at one club
                ' become "J. Smith" and "P. Smith"; otherwise the nickname is just the surname.
                drRow("NickName") = CStr(drRow("FirstName")).Substring(0, 1) & ". " & CStr(drRow("LastName"))
            Else
                drRow("NickName") = CStr(drRow("LastName"))
            End If
        Next

        'return datatable
        Return dt
    End Function
End Class
