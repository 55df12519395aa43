Imports GameDay.clsDbWebUser
Imports System.Data.SqlClient
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Lets the operator browse, create, edit and delete web user records through a list box and an
''' edit panel. The list is rebuilt by LoadUsers on form load and after each save or delete, and the
''' prior selection is restored by its Guid. Picking an entry fills the editors from
''' clsDbWebUser.GetDataRow and stores the row's ID in m_guidSelectedUser. That field decides
''' whether butSave updates or inserts, with Guid.Empty meaning a new user. A typed password is
''' stored as an MD5 hex digest and is not loaded back into the form.
''' </summary>
Public Class frmWebUserManager
#Region "Local Variables"
    ''' <summary>
    ''' Guid of the record being edited. Guid.Empty marks the panel as holding a new user, and it is
    ''' set by butNew, by a delete, or by a selection whose row was not found.
    ''' </summary>
    Private m_guidSelectedUser As Guid
#End Region

#Region "Local Subroutines"
    Private Sub frmWebUserManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadUsers()
    End Sub

    ''' <summary>
    ''' The selection is captured before Items.Clear because clearing drops it. If nothing was
    ''' selected, the ID stays Guid.Empty and no entry is reselected.
    ''' </summary>
    Private Sub LoadUsers()
        ' Save the currently selected user
        Dim SelectedUserID As Guid
        If lstUsers.SelectedIndex >= 0 Then
            Dim SelectedUserEntry As UserEntry = lstUsers.SelectedItem
            SelectedUserID = SelectedUserEntry.ID
        End If

        ' Load the list of users
        lstUsers.Items.Clear()
        Using dt As clsDtWebUser = GetDataTable()
            For Each dr As clsDrWebUser In dt.Rows
                lstUsers.Items.Add(New UserEntry(dr.WebUserName, dr.WebUserID))
            Next
        End Using

        ' Select the user that was selected before (if any)
        If Not SelectedUserID.Equals(Guid.Empty) Then
            For Each LoopUserEntry As UserEntry In lstUsers.Items
                If LoopUserEntry.ID.Equals(SelectedUserID) Then
                    ' Setting SelectedItem raises SelectedIndexChanged, which reloads the edit
                    ' panel from the database, so the editors show the stored values after each
                    ' save.
                    lstUsers.SelectedItem = LoopUserEntry
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Toggles the editors and butSave together. butDelete is driven separately by the list
    ''' selection.
    ''' </summary>
    Private Sub SetFormEnableState(ByVal blnEnable As Boolean)
        txtUserName.Enabled = blnEnable
        txtPassword.Enabled = blnEnable
        cmbHome.Enabled = blnEnable
        chkActive.Enabled = blnEnable
        txtDescription.Enabled = blnEnable
        butSave.Enabled = blnEnable
    End Sub

    Private Sub ClearFormData()
        txtUserName.Text = ""
        txtPassword.Text = ""
        cmbHome.SelectedIndex = -1
        chkActive.Checked = False
        txtDescription.Text = ""
    End Sub

    ''' <summary>
    ''' With no selection only butDelete is disabled, and the editors keep their current state and
    ''' contents.
    ''' </summary>
    Private Sub lstUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUsers.SelectedIndexChanged
        If lstUsers.SelectedIndex >= 0 Then
            butDelete.Enabled = True

            Dim selectedUser As UserEntry = lstUsers.SelectedItem
            ' The row is reread from the database rather than taken from the list entry, so a user
            ' missing from the table falls into the cleared, disabled branch.
            Dim selectedUserRow As clsDrWebUser = clsDbWebUser.GetDataRow(selectedUser.ID)
            If selectedUserRow IsNot Nothing Then
                m_guidSelectedUser = selectedUserRow.WebUserID
                txtUserName.Text = selectedUserRow.WebUserName
                ' Only a hash is stored, so the password box starts empty. Leaving it empty on
                ' save keeps the existing hash.
                txtPassword.Text = ""
                cmbHome.Text = selectedUserRow.WebUserHome
                chkActive.Checked = selectedUserRow.WebUserActive
                txtDescription.Text = selectedUserRow.WebUserDescription
                SetFormEnableState(True)
            Else
                m_guidSelectedUser = Guid.Empty
                ClearFormData()
                SetFormEnableState(False)
            End If
        Else
            butDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' There are four cases. An existing user is updated with the hash parameter or without it,
    ''' depending on whether a password was typed. A new user is inserted only when a password is
    ''' given; otherwise a message is shown and nothing is saved.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click
        If Not m_guidSelectedUser.Equals(Guid.Empty) Then
            If txtPassword.Text.Length > 0 Then
                Dim sqlParams() As SqlClient.SqlParameter = {New SqlParameter("@WebUserName", txtUserName.Text), _
                                                             New SqlParameter("@WebUserPasswordHash", GetMD5(txtPassword.Text)), _
                                                             New SqlParameter("@WebUserHome", cmbHome.Text), _
                                                             New SqlParameter("@WebUserActive", chkActive.Checked), _
                                                             New SqlParameter("@WebUserDescription", txtDescription.Text)}
                clsDbWebUser.Update(m_guidSelectedUser, sqlParams)
                Call LoadUsers()
            Else
                Dim sqlParams() As SqlClient.SqlParameter = {New SqlParameter("@WebUserName", txtUserName.Text), _
                                                             New SqlParameter("@WebUserHome", cmbHome.Text), _
                                                             New SqlParameter("@WebUserActive", chkActive.Checked), _
                                                             New SqlParameter("@WebUserDescription", txtDescription.Text)}
                clsDbWebUser.Update(m_guidSelectedUser, sqlParams)
                Call LoadUsers()
            End If
        Else
            If txtPassword.Text.Length > 0 Then
                clsDbWebUser.Insert(txtUserName.Text, _
                                    GetMD5(txtPassword.Text), _
                                    cmbHome.Text, _
                                    chkActive.Checked, _
                                    txtDescription.Text)
                Call LoadUsers()
            Else
                MsgBox("Please specify a password.", MsgBoxStyle.Critical, "Save Web User")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hashes the ASCII bytes of the text and returns the 16-byte digest as 32 uppercase hex
    ''' characters, two per byte, so byte 10 becomes "0A".
    ''' </summary>
    Private Function GetMD5(ByVal strData As String) As String
        Dim bytData() As Byte = Encoding.ASCII.GetBytes(strData)

        Dim bytHash() As Byte
        Using md5 As New MD5CryptoServiceProvider
            bytHash = md5.ComputeHash(bytData)
        End Using

        Dim sbuldResult As New StringBuilder(32)
        For Each b As Byte In bytHash
            sbuldResult.Append(b.ToString("X02"))
        Next
        Return sbuldResult.ToString()
    End Function

    ''' <summary>
    ''' Clearing the ID routes the next save to Insert rather than Update.
    ''' </summary>
    Private Sub butNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNew.Click
        m_guidSelectedUser = Guid.Empty
        Call ClearFormData()
        SetFormEnableState(True)
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If lstUsers.SelectedIndex >= 0 Then
            Dim selectedUser As UserEntry = lstUsers.SelectedItem
            ' The ID and form are reset before the reload, so a later save cannot update the
            ' deleted record.
            clsDbWebUser.Delete(selectedUser.ID)
            m_guidSelectedUser = Guid.Empty
            Call ClearFormData()
            SetFormEnableState(False)
            Call LoadUsers()
        End If
    End Sub
#End Region

#Region "Structure UserEntry"
    ''' <summary>
    ''' Pairs a display name with the record ID. ToString supplies the text the ListBox shows, and
    ''' ID is the key used for reselection, row lookup and deletion.
    ''' </summary>
    Private Structure UserEntry
        Public Name As String
        Public ID As Guid
        Public Sub New(ByVal Name As String, ByVal ID As Guid)
            Me.Name = Name
            Me.ID = ID
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Structure
#End Region
End Class
