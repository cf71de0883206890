' Dialog that sets a new Active Directory password for the user named in the main form's username
' box, once the two entry boxes match. On success it saves the account and returns OK as the
' dialog result; a rejected password shows a message built from the main form's policy values, and
' the dialog stays open.
Imports System.DirectoryServices.AccountManagement

Public Class frmPasswordReset

    Private Sub frmPasswordReset_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtNewPass.Text = txtConfirmPass.Text Then
            Try
                Dim user As UserPrincipal = frmMain.ADGetUser(frmMain.txtUsername.Text)
                user.SetPassword(txtNewPass.Text)
                If chkChangePass.Checked = True Then
                    ' Marks the password as expired, so the user must change it at next logon.
                    user.ExpirePasswordNow()
                End If
                ' Writes the pending changes, including the expiry flag, to the directory.
                user.Save()
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As PasswordException
                ' Only PasswordException is caught here; any other failure from the lookup or save
                ' propagates to the caller.
                MsgBox("The password supplied does not meet the minimum complexity requirements. Please select another password that meets all of the following criteria: is at least " & frmMain.minPwdLength & " characters; has not been used in the previous " & frmMain.pwdHistoryLength & " passwords; must not have been changed within the last " & frmMain.minPwdAge & " days; does not contain your account or full name; contains at least three of the following four character groups: English uppercase characters (A through Z); English lowercase characters (a through z); Numerals (0 through 9); Non-alphanumeric characters (such as !, $, #, %). Type a password which meets these requirements in both text boxes.", MsgBoxStyle.Exclamation, "Change Password")
            End Try
        Else
            MsgBox("The New and Confirm passwords must match. Please re-type them.", vbCritical, "Active Directory Domain Services")
        End If
    End Sub
End Class
