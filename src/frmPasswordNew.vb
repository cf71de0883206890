' Collects and checks a new password for the account being set up in frmMain, keeps two
' account-option checkboxes in step with frmMain, and can show a summary page before finishing. On
' load it hides frmMain and copies frmMain's checkbox states in, and each later checkbox change is
' written straight back to frmMain. Finish requires the two entries to match, reach
' frmMain.minPwdLength, and pass ComplexPass; it then stores the password in frmMain.ADPassword,
' sets DialogResult to OK and shows frmMain again. Any other close shows frmMain from FormClosed
' instead.
Imports System.Text.RegularExpressions

Public Class frmPasswordNew

    ''' <summary>
    ''' Summary sentences for the two options. They stay Nothing when an option is unchecked, so
    ''' they add no text to the summary.
    ''' </summary>
    Private PassReset As String = Nothing
    Private AcctDisabled As String = Nothing

    Public Property ADPath As String

    Private Sub frmPasswordNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmMain.Hide()
        ' When ADPath was never set, the label keeps the text it already has.
        If ADPath IsNot Nothing Then
            Me.lblCreateIn2.Text = ADPath
        End If
        Me.chkChangePassword.Checked = frmMain.chkChangePassword.Checked
        Me.chkAccountDisabled.Checked = frmMain.chkAccountDisabled.Checked
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFinish_Click(sender As Object, e As EventArgs) Handles btnFinished.Click
        If txtNewPass.Text = txtConfirmPass.Text Then
            ' Built once so that a length failure and a complexity failure both show the same
            ' policy text with frmMain's current values.
            Dim errmessage As String = "The password supplied does not meet the minimum complexity requirements. Please select another password that meets all of the following criteria: is at least " & frmMain.minPwdLength & " characters; has not been used in the previous " & frmMain.pwdHistoryLength & " passwords; must not have been changed within the last " & frmMain.minPwdAge & " days; does not contain your account or full name; contains at least three of the following four character groups: English uppercase characters (A through Z); English lowercase characters (a through z); Numerals (0 through 9); Non-alphanumeric characters (such as !, $, #, %). Type a password which meets these requirements in both text boxes."
            ' ComplexPass ignores length, so length is checked here. For example, with
            ' minPwdLength 8, "Ab1!" passes ComplexPass but is rejected at this step.
            If txtNewPass.Text.Length >= frmMain.minPwdLength Then
                If ComplexPass(txtNewPass.Text) = True Then
                    frmMain.ADPassword = txtNewPass.Text
                    ' FormClosed reads this OK result and skips showing frmMain, because this
                    ' branch shows frmMain itself.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Hide()
                    frmMain.chkAccountDisabled.Checked = chkAccountDisabled.Checked
                    frmMain.chkChangePassword.Checked = chkChangePassword.Checked
                    frmMain.Show()
                Else
                    MsgBox(errmessage, MsgBoxStyle.Exclamation, "Active Directory Domain Services")
                End If
            Else
                MsgBox(errmessage, MsgBoxStyle.Exclamation, "Active Directory Domain Services")
            End If
        Else
            MsgBox("The passwords do not match.", MsgBoxStyle.Exclamation, "Active Directory Domain Services")
        End If
    End Sub

    Private Function ComplexPass(Password As String) As Boolean
        ' Counts how many of the four character groups appear at least once, and three are needed.
        ' For example, "password1" has lowercase and a digit, so the count is 2 and the result is
        ' False. "Password1" reaches 3 and the result is True.
        Dim cnt As Integer = 0
        'Check uppercase character
        Dim upper As New Regex("[A-Z]")
        Dim m As Match = Nothing
        m = upper.Match(Password)
        If m.Success Then cnt += 1
        ' Check for lower case character
        Dim lower As New Regex("[a-z]")
        m = lower.Match(Password)
        If m.Success Then cnt += 1
        ' Check for digit 
        Dim digit As New Regex("[0-9]")
        m = digit.Match(Password)
        If m.Success Then cnt += 1
        'Check for special character 
        Dim special As New Regex("[\040\\,/=`\[|<>{}!@#\$%\^&\*\?_~\-\(\);\.\+:\]'""""]+")
        m = special.Match(Password)
        If m.Success Then cnt += 1
        If (cnt >= 3) Then
            'Password complex enough and meets policy standards
            Return True
        Else
            'Password complexity is not enough and does not meet policy standards
            Return False
        End If
    End Function

    Private Sub chkChangePass_CheckedChanged(sender As Object, e As EventArgs) Handles chkChangePassword.CheckedChanged
        frmMain.chkChangePassword.Checked = chkChangePassword.Checked
    End Sub

    Private Sub btnBackToApp_Click(sender As Object, e As EventArgs) Handles btnBackToApp.Click
        ' Any result other than OK makes FormClosed return the user to frmMain.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmPasswordNew_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Cancel, Back and the window's close box all end here without OK, so frmMain is shown
        ' again.
        If Not Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.Hide()
            frmMain.Show()
        End If
    End Sub

    Private Sub chkAccountDisabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccountDisabled.CheckedChanged
        frmMain.chkAccountDisabled.Checked = chkAccountDisabled.Checked
    End Sub

    Private Sub btnNext_Click_1(sender As Object, e As EventArgs) Handles btnNext.Click
        pnlSummary.Visible = True
        btnNext.Visible = False
        btnBackToApp.Visible = False

        If chkAccountDisabled.Checked Then
            AcctDisabled = "The account is disabled."
        Else
            AcctDisabled = Nothing
        End If
        If chkChangePassword.Checked Then
            PassReset = "The user must change the password at next logon."
        Else
            PassReset = Nothing
        End If
        ' This expects an item to be selected in frmMain.cboDomain. The logon name is the username
        ' followed directly by that item's text.
        Me.txtSummary.Text = "Full name: " & _
        frmMain.txtFullName.Text & vbCrLf & vbCrLf & _
        "User logon name: " & _
        frmMain.txtUsername.Text & frmMain.cboDomain.SelectedItem.ToString & vbCrLf & vbCrLf & _
        PassReset & vbCrLf & _
        AcctDisabled
    End Sub

    Private Sub btnBackToPass_Click(sender As Object, e As EventArgs) Handles btnBackToPass.Click
        ' Returns to the password page. The summary strings are rebuilt the next time Next is
        ' clicked.
        pnlSummary.Visible = False
        btnNext.Visible = True
        btnBackToApp.Visible = True
    End Sub
End Class
