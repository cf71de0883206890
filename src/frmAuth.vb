''' <summary>
''' Operator sign-in, shown at start when AuthRequired is set. The name and password are checked
''' against the domain and then used by frmMain for every directory call.
''' </summary>
Public Class frmAuth

    ''' <summary>
    ''' Each AppGroups and SettingGroups entry the signed-in operator is not a member of.
    ''' </summary>
    Public NotMemberOfGroups As New List(Of String)

    ''' <summary>
    ''' True when Groups is empty or the operator is in at least one of them.
    ''' </summary>
    Public Function IsMemberOf(ByVal Groups As Specialized.StringCollection) As Boolean
        For Each Group As String In Groups
            If Not NotMemberOfGroups.Contains(Group) Then Return True
        Next
        Return Groups.Count = 0
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Groups As New List(Of String)
        frmMain.OpUsername = txtUsername.Text
        frmMain.OpPassword = txtPassword.Text
        ' Reading the operator's groups binds with the given credentials, so a wrong name or
        ' password fails here.
        Try
            For Each Group In frmMain.ADGetMemberOfGroups(txtUsername.Text)
                Groups.Add(Group(0))
            Next
        Catch ex As Exception
            MsgBox("The user name or password is incorrect.", MsgBoxStyle.Exclamation, "Sign In")
            Exit Sub
        End Try
        NotMemberOfGroups.Clear()
        For Each Group As String In My.Settings.AppGroups
            If Not Groups.Contains(Group) Then NotMemberOfGroups.Add(Group)
        Next
        For Each Group As String In My.Settings.SettingGroups
            If Not Groups.Contains(Group) Then NotMemberOfGroups.Add(Group)
        Next
        If IsMemberOf(My.Settings.AppGroups) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox("You are not a member of a group that may use this application.", MsgBoxStyle.Exclamation, "Access Denied")
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End If
    End Sub

End Class
