Imports System.IO
Imports System.IO.File
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.IO.Path
Imports System.Text.RegularExpressions
Imports QPhoto
Imports Microsoft.Win32


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Combo box item. Name is what the list shows and what the home folder path uses. Value
    ''' carries the data, such as the OU DN read from cboUserOU.
    ''' </summary>
    Public Class NameValuePair
        Public Property Name As String = ""
        Public Property Value As String = ""
        Property Icon As System.Drawing.Icon
        Property Indent As Integer

        ''' <summary>
        ''' The parameterless constructor keeps Name and Value as empty strings and leaves Icon
        ''' unset.
        ''' </summary>
        Sub New()
        End Sub

        Sub New(ByVal text As String, ByVal value As String, ByVal icon As Icon, ByVal indent As Integer)
            Me.Name = text
            Me.Value = value
            Me.Icon = icon
            Me.Indent = indent
        End Sub

        Sub New(ByVal text As String, ByVal value As String, ByVal icon As Icon)
            Me.Name = text
            Me.Value = value
            Me.Icon = icon
        End Sub

        Sub New(ByVal text As String, ByVal value As String)
            Me.Name = text
            Me.Value = value
        End Sub

        Public Overrides Function ToString() As String 'defines how the item displays inside the combobox
            Return Me.Name
        End Function

    End Class

#Region "Buttons and Actions"


    ''' <summary>
    ''' Checks required fields and whether the username is free. It then creates the user, saves
    ''' attributes, photo and groups, and moves batch import on a row.
    ''' </summary>
    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click

        ' The previous highlights must be cleared before HighlightedFields is replaced, or fields
        ' that are now filled would stay coloured.
        If Not HighlightedFields Is Nothing Then                                'reset the colour of previous highlighted fields
            For Each field As Control In HighlightedFields
                field.BackColor = Color.FromKnownColor(KnownColor.Window)
            Next
        End If

        HighlightedFields = AllRequiredFields()                 'compile all the empty fields (if any) into HighlightedFields

        If HighlightedFields.Count = 0 Then
            If ADIsExistingUser(txtUsername.Text) = False Then          'if the username hasn't been used before


                Using frm As frmPasswordNew = New frmPasswordNew
                    frm.ADPath = ADDSFolderFromDN(cboUserOU.SelectedItem.Value.ToString, False)
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK = True Then

                        ' ADPassword is filled in by the password dialog. If it is empty, no
                        ' account is created even though the dialog returned OK.
                        If String.IsNullOrEmpty(ADPassword) = False Then

                            Try
                                If ADCreateUser(txtUsername.Text, ADPassword, txtFirstName.Text, txtLastName.Text, cboUserOU.SelectedItem.Value.ToString) = True Then

                                    'create an array of fields to save attributes, this is using the varient data structure so any class
                                    'control and other types I can think of like dates, integers,birthdays etc will work with this function, 
                                    'there is a function in NativeDS that does the conversion. 
                                    'Don't put homeDir or HomeDrive in here as I am using this array in other parts of code and I've also written
                                    'a function that deals with homeDir by breaking it up into path/file, I am trying to keep it consistent

                                    Dim fields As New ArrayList   'variant data structure 
                                    ' First and last names are not listed because they already
                                    ' went to ADCreateUser. Home drive and folder are also left
                                    ' out here.
                                    With fields
                                        .Add(txtInitials)
                                        .Add(txtJobTitle)
                                        .Add(cboDepartment)
                                        .Add(txtComment)
                                        .Add(cboOffice)
                                    End With

                                    ' ADGetUser and GetUserDN only find the account after
                                    ' ADCreateUser has succeeded, so these steps must stay inside
                                    ' this If.
                                    Dim usr As UserPrincipal = ADGetUser(txtUsername.Text)
                                    ' A value of exactly Long.MaxValue (never) is replaced by 0
                                    ' before it is handed to FromFileTime, which throws for counts
                                    ' outside the DateTime range.
                                    If ADAccountExpires = Long.MaxValue Then
                                        ADAccountExpires = 0
                                    End If
                                    ' The expiry is written through the UserPrincipal and
                                    ' committed by Save before the attributes, photo and groups
                                    ' are written by DN.
                                    usr.AccountExpirationDate = System.DateTime.FromFileTime(ADAccountExpires)
                                    usr.Save()

                                    ADSaveAttributes(GetUserDN(txtUsername.Text), fields)   'call ADSaveAttributes to save account attributes to created user
                                    ADInsertThumbnailPhoto(GetUserDN(txtUsername.Text))     'add thumbnail photo
                                    UpdateGroupMembership(txtUsername.Text)                 'assign group membership


                                    'batch import custom fucntionality start
                                    If chkBatchImport.Checked = True Then
                                        ' The light blue row marks a user created from that CSV
                                        ' row; the colour is set before the counter moves on. The
                                        ' grid may be sorted, so the row's place in the view is used.
                                        frmImportTable.dgvBatchImport.Rows(BatchTable.DefaultView.Cast(Of DataRowView).ToList.FindIndex(Function(v) v.Row Is BatchTable.Rows(BatchCounter))).DefaultCellStyle.BackColor = Color.LightBlue
                                        BatchCounter += 1
                                        ' The last row index is Rows.Count - 1. With 3 rows,
                                        ' creating row 2 moves the counter to 3, which ends the
                                        ' import.
                                        If BatchCounter <= (BatchTable.Rows.Count - 1) Then
                                            Dim res = MessageBox.Show("User Created." & vbNewLine & "Continue Batch Import?", "Batch Importer", MessageBoxButtons.YesNo)
                                            If res = Windows.Forms.DialogResult.Yes Then
                                                ImportUser(BatchCounter)
                                            Else
                                                btnEdit.PerformClick()
                                            End If
                                        Else

                                            MsgBox("User Created." & vbNewLine & "Batch Import Complete")
                                            ' Resetting the counter makes the next batch start at
                                            ' the first row. Setting Checked in code does not
                                            ' raise Click, so chkBatchImport_Click does not run
                                            ' here.
                                            BatchCounter = 0
                                            chkBatchImport.Checked = False
                                            btnEdit.PerformClick()


                                        End If
                                    Else
                                        btnEdit.PerformClick()
                                    End If
                                    'batch import custom fucntionality stop


                                End If

                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Create User Error")
                            End Try

                        Else
                            MsgBox("Password not set, User account cannot be created.", MsgBoxStyle.Exclamation, "Password Error")
                        End If

                    End If

                    frm.Close()
                    frm.Dispose()
                End Using

            Else    'if the username has been used before

                If chkBatchImport.Checked = True Then
                    Dim res = MessageBox.Show("The user logon name you have chosen is already in use in this enterprise." & vbNewLine & "Skip this user and continue with the Batch Import?", "Batch Import", MessageBoxButtons.YesNo)
                    If res = Windows.Forms.DialogResult.Yes Then
                        ' Skipping moves to the next row without colouring the current one in the
                        ' import table.
                        BatchCounter += 1                   'batch import custom fucntionality start
                        ImportUser(BatchCounter)            'batch import custom fucntionality start
                    End If

                    If res = Windows.Forms.DialogResult.No Then
                        chkBatchImport.Checked = False
                        btnEdit.PerformClick()
                    End If
                Else

                    Dim restext = MessageBox.Show("The user logon name you have chosen is already in use in this enterprise." & vbNewLine & "Edit the existing user?", "Active Directory Domain Services", MessageBoxButtons.YesNo)
                    If restext = Windows.Forms.DialogResult.Yes Then
                        btnEdit.PerformClick()
                    End If

                    If restext = Windows.Forms.DialogResult.No Then                         'multi format/create suggestion code
                        ' A suggestion built from the NamConSec setting is offered only when it is
                        ' free. Otherwise the No answer leaves the form as it is.
                        Dim Username As String = UsernameBuilder(My.Settings.NamConSec.ToString)
                        If (ADIsExistingUser(Username)) = False Then                        'if create suggestion is available
                            Dim resSuggest = MessageBox.Show("Suggested Username: " & Username & vbNewLine & vbNewLine & "Use the suggested username instead?", "Suggestion", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                            If resSuggest = Windows.Forms.DialogResult.Yes Then    'if yes set user's preffered username to the reformated username
                                txtUsername.Text = Username
                                txtUsername.SelectAll()
                            End If
                        End If
                    End If

                End If

            End If

        Else
            For Each field As Control In HighlightedFields  'change the back colour of empty fields
                field.BackColor = Color.FromKnownColor(KnownColor.InactiveCaption)
            Next
        End If
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        picThumbnailPhoto.Image = Nothing
        EnableUpdate()
    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged
        Dim Homedir As String()                                                                 'set the username in the search window title
        Dim name As String = Trim(sender.Text)
        ' Writing back to sender.Text raises TextChanged again. The second pass finds the text
        ' already trimmed (and, with AutoTruncate, cut to 20 characters), so it settles.
        If ((name.Length > 20) And (My.Settings.AutoTruncate)) Then
            sender.Text = name.Remove(20)
        Else
            sender.Text = name
        End If
        Homedir = Strings.Split(txtHomeDirectory.Text, "\")
        If (checkHomeDirFormat(Homedir) = True) Then
            ' The username segment is replaced only when the path has that many parts. For
            ' example, "\\srv\home\jsmith" splits into "", "", "srv", "home", "jsmith", giving
            ' index 4.
            If (UsernameIndex <= UBound(Homedir)) Then
                Homedir(UsernameIndex) = sender.Text
                txtHomeDirectory.Text = String.Join("\", Homedir)
            End If
        End If
    End Sub

    Private Sub btnResetPassword_Click(sender As System.Object, e As System.EventArgs) Handles btnResetPassword.Click
        If txtUsername.Text.Length > 0 Then                             'ensure username has been created
            Using frm As frmPasswordReset = New frmPasswordReset        'initiate the frmPassword as frm
                frm.Text = "Reset Password"                             'reset the title of the frmPassword
                If (frm.ShowDialog) = Windows.Forms.DialogResult.OK Then    'show the form as dialog and check it's state if OK then run the update flags sub
                    btnEdit.PerformClick()
                Else                                                    'other wise close the reset form upon cancel
                    frm.Close()
                    frm.Dispose()
                End If
            End Using
        Else
            MsgBox("Username Required", MsgBoxStyle.Information, "Error")
            txtUsername.Focus()
        End If
    End Sub

    Private Sub chkbtnHelp_Click(sender As System.Object, e As System.EventArgs) Handles chkbtnHelp.Click
        Select Case ToolTip1.Active
            Case False
                ToolTip1.Active = True
            Case True
                ToolTip1.Active = False
        End Select
    End Sub

    Private Sub AddGroups_Click(sender As System.Object, e As System.EventArgs) Handles btnAddGroups.Click, AddToolStripMenuItem.Click
        Using frm As frmSearchAD = New frmSearchAD                      'open dialog to add membership
            frm.Group = True
            frm.GivenResults = Nothing
            If (frm.ShowDialog) = Windows.Forms.DialogResult.OK Then
                For Each i As ListViewItem In frm.Selected
                    Dim name As String = i.Text
                    ' SubItems(3) of a search result holds the DN. Group rows are added as name,
                    ' folder, DN.
                    Dim path As String = i.SubItems.Item(3).Text
                    Dim folder As String = ADDSFolderFromDN(path, True)

                    Dim item As ListViewItem = Me.lvwGroups.Items.Add(name, 0) 'in the groups listview add each selected item
                    item.SubItems.Add(folder)
                    item.SubItems.Add(path)

                Next
                frm.Close()
                frm.Dispose()
            Else
                frm.Close()
                frm.Dispose()

            End If

        End Using
        EnableUpdate()
    End Sub

    Private Sub btnDeleteGroups_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteGroups.Click, RemoveToolStripMenuItem.Click
        For Each i As ListViewItem In lvwGroups.SelectedItems
            ' The Domain Users row is matched by its display text and is never removed here.
            If i.Text <> "Domain Users" Then     'you can't remove the domain member Group
                i.Remove()
            End If
        Next
        EnableUpdate()
    End Sub

    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' F1 keeps the help button's checked state and the tooltip state in step.
        If (e.KeyCode = Keys.F1) Then
            If (chkbtnHelp.Checked) Then
                chkbtnHelp.Checked = False
                ToolTip1.Active = False
            Else
                chkbtnHelp.Checked = True
                ToolTip1.Active = True
            End If
        End If

    End Sub

#End Region

#Region "ComboBox Actions"

    Private Sub cboOffice_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles cboOffice.SelectedIndexChanged

        'Auto populate home drive directory path
        Dim OfficeIndex As Integer = GetIndex(My.Settings.HomeDirUNC, frmSettings.drgOffice.Text)
        Dim Homedir As String() = Strings.Split(txtHomeDirectory.Text, "\")
        If ((cboOffice.SelectedIndex > -1) And (txtHomeDirectory.Text.Length > 0)) Then
            If (checkHomeDirFormat(Homedir) = True) Then
                Homedir(OfficeIndex) = cboOffice.SelectedItem.Name
                txtHomeDirectory.Text = String.Join("\", Homedir)
            Else
                MsgBox("Incorrect HomeDir format")
            End If
        End If

        EnableUpdate()
    End Sub

    Private Sub cboDepartment_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles cboDepartment.SelectedIndexChanged

        'Auto populate home drive directory path
        Dim DepartmentIndex As Integer = GetIndex(My.Settings.HomeDirUNC, frmSettings.drgDepartment.Text)
        Dim Homedir As String() = Strings.Split(txtHomeDirectory.Text, "\")
        If ((cboDepartment.SelectedIndex > -1) And (txtHomeDirectory.Text.Length > 0)) Then
            If (checkHomeDirFormat(Homedir) = True) Then
                Homedir(DepartmentIndex) = cboDepartment.SelectedItem.Name
                txtHomeDirectory.Text = String.Join("\", Homedir)
            Else
                MsgBox("Incorrect HomeDir format")
            End If

        End If

        EnableUpdate()
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        btnEdit.PerformClick()
        If txtUsername.Text.Length > 0 Then
            ADDeleteUser(txtUsername.Text)
        End If
    End Sub

#End Region

#Region "Update/Expire"

    ''' <summary>
    ''' Saves the edited attributes, expiry, password flag, enabled state, unlock, photo and groups
    ''' for an existing user.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdate.Click

        ' The previous highlights are cleared before HighlightedFields is replaced by the new list
        ' of empty fields.
        If Not HighlightedFields Is Nothing Then                                'reset the colour of previous highlighted fields
            For Each field As Control In HighlightedFields
                field.BackColor = Color.FromKnownColor(KnownColor.Window)
            Next
        End If

        Try
            HighlightedFields = AllRequiredFields()                 'compile all the empty fields (if any) into HighlightedFields

            If HighlightedFields.Count = 0 Then
                Dim fields As New ArrayList
                With fields                         'treat them like variants 
                    .Add(txtFirstName)
                    .Add(txtInitials)
                    .Add(txtLastName)
                    .Add(txtFullName)
                    .Add(txtEmployeeID)
                    .Add(txtDescription)
                    .Add(mtxtPhone)
                    .Add(txtJobTitle)
                    .Add(cboDepartment)
                    .Add(cboOffice)
                    .Add(txtComment)
                    ' Home drive and folder are saved only when HomeDirEnabled is set.
                    If My.Settings.HomeDirEnabled Then
                        .Add(cboHomeDrive)
                        .Add(txtHomeDirectory)
                    End If
                End With

                ADSaveAttributes(GetUserDN(txtUsername.Text), fields)   'call ADSaveAttributes to save account attributes

                Dim User As UserPrincipal = ADGetUser(txtUsername.Text) 'retrieve the user to set expiries and enable/disabled

                ' Any count above DateTime.MaxValue.Ticks is reset to 0 before conversion, so
                ' FromFileTime is only handed values up to that bound.
                If ADAccountExpires > DateTime.MaxValue.Ticks Then
                    ADAccountExpires = 0
                End If

                User.AccountExpirationDate = System.DateTime.FromFileTime(ADAccountExpires)

                ' ExpirePasswordNow makes the user change the password at next logon;
                ' RefreshExpiredPassword clears that requirement.
                If chkChangePassword.Checked Then
                    User.ExpirePasswordNow()
                Else
                    User.RefreshExpiredPassword()
                End If

                If chkAccountDisabled.Checked Then
                    User.Enabled = False
                Else
                    User.Enabled = True
                End If

                If chkUnlock.Checked Then
                    User.UnlockAccount()
                    chkUnlock.Enabled = False
                    chkUnlock.Text = "Unlock account"
                    chkUnlock.ForeColor = Color.Black
                    chkUnlock.Checked = False
                End If

                ' Save commits the expiry date and Enabled flag set above. The photo and group
                ' changes are written after it.
                User.Save() 'commit all changes

                ADInsertThumbnailPhoto(GetUserDN(txtUsername.Text)) 'add thumbnail photo
                UpdateGroupMembership(txtUsername.Text)             'assign group membership

                ' Update stays disabled until one of the change handlers calls EnableUpdate again.
                btnUpdate.Enabled = False

            Else
                For Each field As Control In HighlightedFields  'change the back colour of empty fields
                    field.BackColor = Color.FromKnownColor(KnownColor.InactiveCaption)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.StackTrace)
        End Try

    End Sub

    Private Sub btnExpire_Click(sender As System.Object, e As System.EventArgs) Handles btnExpire.Click
        frmExpire.ShowDialog()
        EnableUpdate()
    End Sub

#End Region

#Region "Browse Menu Items"

    Private Sub btnBrowseParentOU_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowseParentOU.Click
        OUBrowse("Please select the parent OU", cboUserOU, My.Settings.RestrictSearch)
    End Sub

#End Region

#Region "Thumbnail Photo"

    Private Sub ResetToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ResetToolStripMenuItem.Click

        ResetPreviewSettings()
        picThumbnailPhoto.Image = Me.ThumbnailPhoto
        EnableUpdate()
    End Sub

#End Region

#Region "Temp/ConRef IDs"

    ''' <summary>
    ''' Builds a temporary ID of "T" plus six digits. The same ID is used as both the employee ID
    ''' and the username.
    ''' </summary>
    Private Sub btnTemp_Click(sender As System.Object, e As System.EventArgs) Handles btnTemp.Click
        txtEmployeeID.Enabled = False               'disable the Employee ID control so it doesn't hold future focus

        ' Appending Now to the full name changes the hashed text between calls, so a retry can
        ' produce a different ID.
        Dim hashedid As Long = GenHashedID(txtFullName.Text & Now)
        ' Substring(0, 6) needs the absolute hash to have at least six digits. For example,
        ' 1234567 gives T123456. Math.Abs throws OverflowException for Long.MinValue.
        Dim uid As String = "T" + Math.Abs(hashedid).ToString.Substring(0, 6)   'grab the hashed ID

        If ADIsExistingUser(uid) = False Then       'ensure the username is available
            txtEmployeeID.Text = uid                'populated employee id field with Hashed ID
            txtUsername.Text = uid                  'populate username field with Hashed ID  
            ' Only temporary IDs go straight on to the expiry dialog; the contractor handler does
            ' not open it.
            btnExpire.PerformClick()
        Else
            ' Each retry re-enters this handler through PerformClick, so repeated collisions nest
            ' on the call stack.
            btnTemp.PerformClick()                  'Start again if value already in use, else SO will blow up
        End If
    End Sub

    ''' <summary>
    ''' Builds a contractor ID of "C" plus six digits. The same ID is used as both the employee ID
    ''' and the username.
    ''' </summary>
    Private Sub btnCon_Click(sender As System.Object, e As System.EventArgs) Handles btnCon.Click


        txtEmployeeID.Enabled = False               'disable the Employee ID control so it doesn't hold future focus

        Dim hashedid As Long = GenHashedID(txtFullName.Text & Now)
        Dim uid As String = "C" + Math.Abs(hashedid).ToString.Substring(0, 6)   'grab the hashed ID

        If ADIsExistingUser(uid) = False Then       'ensure the username is available
            txtEmployeeID.Text = uid                'populated employee id field with Hashed ID
            txtUsername.Text = uid                  'populate username field with Hashed ID  
        Else
            btnCon.PerformClick()                   'Start again if value already in use, else SO will blow up
        End If


    End Sub

#End Region

    Private Sub chkBatchImport_Click(sender As Object, e As EventArgs) Handles chkBatchImport.Click
        ' sender is late-bound. CheckBox toggles Checked before raising Click, so this reads the
        ' new state.
        If sender.Checked = True Then
            Dim csvPath As String = ""
            Dim csvFile As String = ""
            Dim file As New OpenFileDialog
            file.Filter = "CSV Files (*.csv)|*.csv"
            With file
                'Show the dialog
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If Not .FileName Is Nothing Then
                        'Get the folder path
                        csvPath = System.IO.Path.GetDirectoryName(.FileName)
                        csvFile = System.IO.Path.GetFileName(.FileName)
                        btnSkip.Visible = True
                        btnSkip.Enabled = True
                        btnTable.Visible = True
                        btnTable.Enabled = True
                        BatchTable = GetCsvData(csvPath, csvFile)
                        ' The counter is 0 here after any earlier uncheck, so the import starts at
                        ' the first CSV row.
                        ImportUser(BatchCounter)
                    End If
                Else
                    ' Cancelling the file dialog unchecks the box, which drops into the block
                    ' below and resets the counter and buttons.
                    sender.Checked = False
                End If
            End With
        End If

        If sender.Checked = False Then
            BatchCounter = 0
            btnSkip.Visible = False
            btnSkip.Enabled = False
            btnTable.Visible = False
            btnTable.Enabled = False
        End If
    End Sub

    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        BatchCounter += 1
        ImportUser(BatchCounter)
    End Sub

    Private Sub btnTable_Click(sender As Object, e As EventArgs) Handles btnTable.Click
        frmImportTable.Show()
    End Sub

    Private Sub btnResetMySettings_Click(sender As Object, e As EventArgs) Handles btnResetMySettings.Click
        ' Reset restores the defaults and Save writes them, so the restarted app starts from
        ' defaults.
        My.Settings.Reset()
        My.Settings.Save()
        Application.Restart()
    End Sub

    Private Sub EnableUpdate()
        If btnUpdate.Enabled = False Then btnUpdate.Enabled = True
    End Sub

    Private Sub EnableUpdate_Change(sender As Object, e As EventArgs) Handles txtFullName.TextChanged, _
                                                                              chkAccountDisabled.CheckedChanged, _
                                                                              chkChangePassword.CheckedChanged, _
                                                                              mtxtPhoneExt.TextChanged, _
                                                                              mtxtPhone.TextChanged, _
                                                                              cboHomeDrive.SelectedIndexChanged, _
                                                                              txtHomeDirectory.TextChanged, _
                                                                              txtJobTitle.TextChanged, _
                                                                              txtDescription.TextChanged, _
                                                                              txtComment.TextChanged
        EnableUpdate()
    End Sub

    Private Sub cboAccountType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAccountType.SelectedIndexChanged
        ' Changing the account type overwrites any username typed by hand.
        txtUsername.Text = UsernameBuilder()
    End Sub

    Private Sub chkUnlock_CheckedChanged(sender As Object, e As EventArgs) Handles chkUnlock.CheckedChanged
        EnableUpdate()
    End Sub
End Class
