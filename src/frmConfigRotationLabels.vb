' Lets the user edit fourteen rotation label strings and six column-visibility flags, all stored
' as key/value rows in the pConfigurations table. When the form loads, LoadData reads the rows
' through clsDbpConfigurations.GetDataTable and copies each recognised value into its control. On
' Save, SaveData reads the table again over its own SqlConnection, overwrites the recognised
' values from the controls and writes the changed rows back through a generated command. Both
' methods match rows by exact key text. A key missing from the table leaves its control unchanged
' on load and is not inserted on save. Editing any label clears the status line that the save
' handler sets.
Imports System.Data
Imports System.Data.SqlClient

Public Class frmConfigRotationLabels

    Private m_blnIsNew As Boolean

    Private Sub frmConfigRotationLabels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception from LoadData is only reported, and the form still opens. Rows read before
        ' the failure keep their values, so some controls may be filled and others not.
        Try
            LoadData()
        Catch ex As Exception
            MsgBox("Failed to load rotation settings!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

#Region "Data Methods"

    ''' <summary>
    ''' Walks every configuration row and ignores any key it does not recognise. Label keys are
    ''' numbered from 01 while the text boxes start at 0, so "Rotation Label10" fills txtRotation9.
    ''' Column keys start at 0 while the check boxes start at 1, so "RotationEnableColumn0" sets
    ''' chkShowColumn1. A DBNull key or value makes CStr throw, which stops the loop at that row.
    ''' </summary>
    Private Sub LoadData()
        Using dtConfigurations As DataTable = clsDbpConfigurations.GetDataTable()
            For Each dtrConfigurations As DataRow In dtConfigurations.Rows
                Select Case CStr(dtrConfigurations("pConfigurationKey"))
                    Case "Rotation Label01"
                        txtRotation0.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label02"
                        txtRotation1.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label03"
                        txtRotation2.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label04"
                        txtRotation3.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label05"
                        txtRotation4.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label06"
                        txtRotation5.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label07"
                        txtRotation6.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label08"
                        txtRotation7.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label09"
                        txtRotation8.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label10"
                        txtRotation9.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label11"
                        txtRotation10.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label12"
                        txtRotation11.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label13"
                        txtRotation12.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "Rotation Label14"
                        txtRotation13.Text = CStr(dtrConfigurations("pConfigurationValue"))
                    Case "RotationEnableColumn0"
                        ' Only the exact stored text True checks the box. Any other value, such as
                        ' 1 or an empty string, leaves it unchecked.
                        chkShowColumn1.Checked = (CStr(dtrConfigurations("pConfigurationValue")) = "True")
                    Case "RotationEnableColumn1"
                        chkShowColumn2.Checked = (CStr(dtrConfigurations("pConfigurationValue")) = "True")
                    Case "RotationEnableColumn2"
                        chkShowColumn3.Checked = (CStr(dtrConfigurations("pConfigurationValue")) = "True")
                    Case "RotationEnableColumn3"
                        chkShowColumn4.Checked = (CStr(dtrConfigurations("pConfigurationValue")) = "True")
                    Case "RotationEnableColumn4"
                        chkShowColumn5.Checked = (CStr(dtrConfigurations("pConfigurationValue")) = "True")
                    Case "RotationEnableColumn5"
                        chkShowColumn6.Checked = (CStr(dtrConfigurations("pConfigurationValue")) = "True")
                End Select
            Next dtrConfigurations
        End Using
    End Sub

    ''' <summary>
    ''' Fills a DataTable with the whole pConfigurations table, edits the recognised rows in memory,
    ''' then pushes the changes back with the adapter. The key-to-control mapping must stay
    ''' identical to the one in LoadData, or a value would be saved to a different key than the one
    ''' it was loaded from.
    ''' </summary>
    Private Sub SaveData()
        Using connDb As New SqlConnection(g_strConnectionString)
            connDb.Open()
            Using dtConfigurations As New DataTable("pRotationSetup")
                Using cmdSelect As New SqlCommand("SELECT * FROM [pConfigurations]", connDb)
                    ' The SELECT gets only one second to run. A slower response raises a timeout,
                    ' which butSave_Click reports as a failed save.
                    cmdSelect.CommandTimeout = 1
                    Using adpConfigurations As New SqlDataAdapter(cmdSelect)
                        ' The command builder derives the UPDATE statement from the SELECT's
                        ' schema, so the table must expose a primary key or unique column for
                        ' Update to succeed. The builder must still be alive when Update is
                        ' called.
                        Using cmdBuilder As New SqlCommandBuilder(adpConfigurations)
                            adpConfigurations.Fill(dtConfigurations)
                            For Each dtrConfigurations As DataRow In dtConfigurations.Rows
                                Select Case CStr(dtrConfigurations("pConfigurationKey"))
                                    Case "Rotation Label01"
                                        dtrConfigurations("pConfigurationValue") = txtRotation0.Text
                                    Case "Rotation Label02"
                                        dtrConfigurations("pConfigurationValue") = txtRotation1.Text
                                    Case "Rotation Label03"
                                        dtrConfigurations("pConfigurationValue") = txtRotation2.Text
                                    Case "Rotation Label04"
                                        dtrConfigurations("pConfigurationValue") = txtRotation3.Text
                                    Case "Rotation Label05"
                                        dtrConfigurations("pConfigurationValue") = txtRotation4.Text
                                    Case "Rotation Label06"
                                        dtrConfigurations("pConfigurationValue") = txtRotation5.Text
                                    Case "Rotation Label07"
                                        dtrConfigurations("pConfigurationValue") = txtRotation6.Text
                                    Case "Rotation Label08"
                                        dtrConfigurations("pConfigurationValue") = txtRotation7.Text
                                    Case "Rotation Label09"
                                        dtrConfigurations("pConfigurationValue") = txtRotation8.Text
                                    Case "Rotation Label10"
                                        dtrConfigurations("pConfigurationValue") = txtRotation9.Text
                                    Case "Rotation Label11"
                                        dtrConfigurations("pConfigurationValue") = txtRotation10.Text
                                    Case "Rotation Label12"
                                        dtrConfigurations("pConfigurationValue") = txtRotation11.Text
                                    Case "Rotation Label13"
                                        dtrConfigurations("pConfigurationValue") = txtRotation12.Text
                                    Case "Rotation Label14"
                                        dtrConfigurations("pConfigurationValue") = txtRotation13.Text
                                    Case "RotationEnableColumn0"
                                        ' Writes the literal strings True and False, which are
                                        ' exactly what LoadData compares against, so a checked box
                                        ' survives a save and reload.
                                        dtrConfigurations("pConfigurationValue") = IIf(chkShowColumn1.Checked, "True", "False")
                                    Case "RotationEnableColumn1"
                                        dtrConfigurations("pConfigurationValue") = IIf(chkShowColumn2.Checked, "True", "False")
                                    Case "RotationEnableColumn2"
                                        dtrConfigurations("pConfigurationValue") = IIf(chkShowColumn3.Checked, "True", "False")
                                    Case "RotationEnableColumn3"
                                        dtrConfigurations("pConfigurationValue") = IIf(chkShowColumn4.Checked, "True", "False")
                                    Case "RotationEnableColumn4"
                                        dtrConfigurations("pConfigurationValue") = IIf(chkShowColumn5.Checked, "True", "False")
                                    Case "RotationEnableColumn5"
                                        dtrConfigurations("pConfigurationValue") = IIf(chkShowColumn6.Checked, "True", "False")
                                End Select
                            Next dtrConfigurations
                            ' Only rows edited above are sent to the server. The generated UPDATE
                            ' compares the original values, so if another process changed a row
                            ' since the Fill, the update affects no rows and the adapter raises a
                            ' concurrency exception.
                            adpConfigurations.Update(dtConfigurations)
                        End Using
                    End Using
                End Using
            End Using
            connDb.Close()
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' The success text is set only after SaveData returns without throwing. Any failure shows a
    ''' message box and marks the status as failed, while the controls keep the user's edits so the
    ''' save can be retried.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click
        Try
            SaveData()
            lblStatus.Text = "Configuration saved."
        Catch ex As Exception
            MsgBox("Failed to save rotation settings!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
            lblStatus.Text = "Save failed!"
        End Try
    End Sub

    ''' <summary>
    ''' Clears the saved/failed status as soon as any label text changes, so the status line never
    ''' reports a save for edits made after it. The check boxes are not wired to this handler, so
    ''' toggling one leaves the status as it was. Setting the text boxes in LoadData also raises
    ''' this event, which only clears an already empty label.
    ''' </summary>
    Private Sub txtRotation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRotation0.TextChanged, txtRotation1.TextChanged, txtRotation2.TextChanged, txtRotation3.TextChanged, txtRotation4.TextChanged, txtRotation5.TextChanged, txtRotation6.TextChanged, txtRotation7.TextChanged, txtRotation8.TextChanged, txtRotation9.TextChanged, txtRotation10.TextChanged, txtRotation11.TextChanged, txtRotation12.TextChanged, txtRotation13.TextChanged
        lblStatus.Text = ""
    End Sub
End Class
