Imports ADUserTool

Public Class AccountTests

    ''' <summary>
    ''' First throws InvalidOperationException when no item's ToString equals Name exactly, which
    ''' fails the calling test rather than leaving the old selection in place.
    ''' </summary>
    Friend Shared Sub SelectItem(ByVal Combo As ComboBox, ByVal Name As String)
        Combo.SelectedItem = Combo.Items.Cast(Of Object).First(Function(i) i.ToString = Name)
    End Sub

    ''' <summary>
    ''' Types Text into Box one character at a time, as a person would.
    ''' </summary>
    Friend Shared Sub TypeInto(ByVal Box As TextBox, ByVal Text As String)
        For Each c As Char In Text
            ' Putting the caret at the end and replacing the empty selection appends one
            ' character. TextChanged then fires once per character, so handlers that derive other
            ' fields from the text see every intermediate value, as they would with real typing.
            Box.Select(Box.TextLength, 0)
            Box.SelectedText = c
        Next
    End Sub

    ''' <summary>
    ''' All fields are set in one Run call. Sales, Head Office and Finance must exist as list items,
    ''' or SelectItem throws.
    ''' </summary>
    Friend Shared Sub FillNewUser(ByVal App As AppDriver, ByVal First As String, ByVal Last As String)
        Dim Main = App.Main
        App.Run(Sub()
                    TypeInto(Main.txtFirstName, First)
                    TypeInto(Main.txtLastName, Last)
                    SelectItem(Main.cboUserOU, "Sales")
                    SelectItem(Main.cboOffice, "Head Office")
                    SelectItem(Main.cboDepartment, "Finance")
                End Sub)
    End Sub

    ''' <summary>
    ''' Presses Next and finishes the new-user password dialog with Password.
    ''' </summary>
    Friend Shared Sub CreateWithPassword(ByVal App As AppDriver, ByVal Password As String)
        App.Click(App.Main.btnNext)
        Dim Pass = App.WaitFor(Of frmPasswordNew)()
        ' Invoke blocks until both clicks have run on the dialog's thread. Next is pressed before
        ' Finished, and both boxes get the same text so the match check passes.
        Pass.Invoke(Sub()
                        Pass.txtNewPass.Text = Password
                        Pass.txtConfirmPass.Text = Password
                        Pass.btnNext.PerformClick()
                        Pass.btnFinished.PerformClick()
                    End Sub)
        App.Settle()
    End Sub

    ''' <summary>
    ''' This suits names with exactly one match, where the form fills directly. Several matches open
    ''' a picker that this helper does not answer, as the jsm test shows.
    ''' </summary>
    Friend Shared Sub Edit(ByVal App As AppDriver, ByVal Name As String)
        App.Run(Sub() App.Main.txtUsername.Text = Name)
        App.Click(App.Main.btnEdit)
        App.Settle()
    End Sub

    <Fact>
    Public Sub CreateUser()
        Using App As New AppDriver
            Dim Main = App.Main
            FillNewUser(App, "anna", "berg")
            ' Lower-case input is capitalised: anna berg gives the full name Anna Berg and the
            ' username ABerg, the first initial followed by the last name.
            Assert.Equal("Anna Berg", App.Get(Function() Main.txtFullName.Text))
            Assert.Equal("ABerg", App.Get(Function() Main.txtUsername.Text))
            App.Click(Main.btnAddGroups)
            Dim Search = App.WaitFor(Of frmSearchAD)()
            Search.Invoke(Sub()
                              Search.txtName.Text = "VPN"
                              Search.btnFindNow.PerformClick()
                              ' The first result of the VPN search is taken, and the last assert
                              ' shows it is the VPN Users group.
                              Search.lvwResults.Items(0).Selected = True
                              Search.btnOK.PerformClick()
                          End Sub)
            App.Settle()
            ' Ticking Disabled before creating is what gives userAccountControl 514 below: 512 for
            ' a normal account plus the disable bit 2.
            App.Run(Sub() Main.chkAccountDisabled.Checked = True)
            CreateWithPassword(App, "Welcome#2026")
            ' Entry's result is searched as text, so each assert matches a whole written attribute
            ' line. userPrincipalName is the username at corp.local, the DNS form of
            ' DC=corp,DC=local.
            Dim User = App.Entry("CN=Anna Berg,OU=Sales,OU=Staff,DC=corp,DC=local")
            Assert.Contains("sAMAccountName: ABerg", User)
            Assert.Contains("userPrincipalName: ABerg@corp.local", User)
            Assert.Contains("physicalDeliveryOfficeName: Head Office", User)
            Assert.Contains("department: Finance", User, StringComparison.OrdinalIgnoreCase)
            Assert.Contains("userAccountControl: 514", User)
            ' pwdLastSet 0 marks the password as one to change at the next logon.
            Assert.Contains("pwdLastSet: 0", User)
            ' Membership is written on the group, as a member value holding the user's full DN,
            ' not on the user entry.
            Assert.Contains("member: CN=Anna Berg,OU=Sales,OU=Staff,DC=corp,DC=local", App.Entry("CN=VPN Users,OU=Groups,DC=corp,DC=local"))
            ' After a create the form is in edit mode: Update is shown and the username box is
            ' locked.
            Assert.True(App.Get(Function() Main.btnUpdate.Visible))
            Assert.False(App.Get(Function() Main.txtUsername.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub CreateHighlightsEmptyRequiredFields()
        Using App As New AppDriver
            ' The whole directory text is captured here and compared at the end, which proves a
            ' refused create writes nothing.
            Dim Before = App.Ldif()
            App.Run(Sub() App.Main.txtFirstName.Text = "Anna")
            App.Click(App.Main.btnNext)
            App.Settle()
            ' Only the first name was filled, so the last name and OU boxes must turn
            ' InactiveCaption while the first name keeps its colour. No password dialog may open.
            Dim Highlight = Color.FromKnownColor(KnownColor.InactiveCaption)
            Assert.Equal(Highlight, App.Get(Function() App.Main.txtLastName.BackColor))
            Assert.Equal(Highlight, App.Get(Function() App.Main.cboUserOU.BackColor))
            Assert.NotEqual(Highlight, App.Get(Function() App.Main.txtFirstName.BackColor))
            Assert.Empty(Application.OpenForms.OfType(Of frmPasswordNew))
            Assert.Equal(Before, App.Ldif())
        End Using
    End Sub

    <Fact>
    Public Sub CreateWithTakenUsernameOffersTheSecondaryConvention()
        Using App As New AppDriver
            FillNewUser(App, "John", "Smith")
            App.Click(App.Main.btnNext)
            ' The generated JSmith clashes with the existing jsmith, so the first prompt says the
            ' name is in use. Answering No brings a second prompt offering John.Smith, and Yes
            ' accepts it.
            Assert.Contains("already in use", App.Answer("No"))
            Assert.Contains("John.Smith", App.Answer("Yes"))
            App.Settle()
            Assert.Equal("John.Smith", App.Get(Function() App.Main.txtUsername.Text))
        End Using
    End Sub

    <Fact>
    Public Sub PasswordDialogRefusesMismatchedAndWeakPasswords()
        Using App As New AppDriver
            FillNewUser(App, "Anna", "Berg")
            App.Click(App.Main.btnNext)
            Dim Pass = App.WaitFor(Of frmPasswordNew)()
            ' Each tuple holds the two typed passwords and text the resulting message must
            ' contain. The three cases are a mismatch, a four-character password, and one with
            ' only lower-case letters and digits.
            For Each Attempt In {({"Welcome#2026", "Welcome#2027"}, "do not match"), ({"W#1a", "W#1a"}, "complexity"), ({"welcome2026", "welcome2026"}, "complexity")}
                ' BeginInvoke is used because Finished opens a modal message box. Invoke would not
                ' return until that box closed, so the test thread could never answer it.
                Pass.BeginInvoke(Sub()
                                     Pass.txtNewPass.Text = Attempt.Item1(0)
                                     Pass.txtConfirmPass.Text = Attempt.Item1(1)
                                     Pass.btnFinished.PerformClick()
                                 End Sub)
                Assert.Contains(Attempt.Item2, App.Answer("OK"))
            Next
            ' After three refusals the dialog is still open and no account entry exists.
            Assert.True(Pass.Visible)
            Assert.Null(App.Entry("CN=Anna Berg,OU=Sales,OU=Staff,DC=corp,DC=local"))
        End Using
    End Sub

    <Fact>
    Public Sub EditWithSeveralMatchesUsesThePickerAndFillsTheForm()
        Using App As New AppDriver
            Dim Main = App.Main
            App.Run(Sub() Main.txtUsername.Text = "jsm")
            App.Click(Main.btnEdit)
            Dim Picker = App.WaitFor(Of frmSearchAD)()
            ' jsm matches two accounts, so the picker lists both. Pressing OK without choosing a
            ' row yields jsmith.
            Assert.Equal(2, Picker.Invoke(Function() Picker.lvwResults.Items.Count))
            Picker.Invoke(Sub() Picker.btnOK.PerformClick())
            App.Settle()
            Assert.Equal("jsmith", App.Get(Function() Main.txtUsername.Text))
            Assert.Equal("John Smith", App.Get(Function() Main.txtFullName.Text))
            Assert.Equal("Q", App.Get(Function() Main.txtInitials.Text))
            Assert.Equal("1001", App.Get(Function() Main.txtEmployeeID.Text))
            Assert.Equal("Sales Representative", App.Get(Function() Main.txtJobTitle.Text))
            Assert.Equal("Sales desk", App.Get(Function() Main.txtDescription.Text))
            Assert.Equal("Seed user", App.Get(Function() Main.txtComment.Text))
            ' The masked box adds separators, so only its digits are compared.
            Assert.Equal("5551234567", New String(App.Get(Function() Main.mtxtPhone.Text).Where(AddressOf Char.IsDigit).ToArray))
            Assert.Equal("1234", App.Get(Function() Main.mtxtPhoneExt.Text))
            Assert.Equal("Head Office", App.Get(Function() Main.cboOffice.Text))
            Assert.Equal("Finance", App.Get(Function() Main.cboDepartment.Text))
            Assert.Equal("Sales", App.Get(Function() Main.cboUserOU.Text))
            Assert.Equal({"Domain Users", "Sales Team", "VPN Users"}, App.Get(Function() Main.lvwGroups.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray))
            ' The first group row, Domain Users, is shown in bold.
            Assert.True(App.Get(Function() Main.lvwGroups.Items(0).Font.Bold))
            Assert.NotNull(App.Get(Function() Main.picThumbnailPhoto.Image))
            Assert.False(App.Get(Function() Main.chkChangePassword.Checked))
            Assert.False(App.Get(Function() Main.chkAccountDisabled.Checked))
            Assert.True(App.Get(Function() Main.btnDelete.Enabled))
            ' The new entry has a CN holding an escaped comma and primaryGroupID 513, and no group
            ' lists it as a member. The leading line feed keeps a blank line before it, which Load
            ' needs to start a new entry. The next Edit must then show only Domain Users.
            IO.File.AppendAllText(App.DirectoryFile, vbLf & "dn: CN=Doe\, Jane,OU=Sales,OU=Staff,DC=corp,DC=local" & vbLf & "objectClass: user" & vbLf & "objectCategory: CN=Person,CN=Schema,CN=Configuration,DC=corp,DC=local" & vbLf & "cn: Doe, Jane" & vbLf & "sAMAccountName: jdoe" & vbLf & "primaryGroupID: 513" & vbLf & "accountExpires: 0" & vbLf)
            Edit(App, "jdoe")
            Assert.Equal({"Domain Users"}, App.Get(Function() Main.lvwGroups.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray))
        End Using
    End Sub

    <Fact>
    Public Sub EditWithNoMatchSaysSoAndOpensTheSearch()
        Using App As New AppDriver
            App.Run(Sub() App.Main.txtUsername.Text = "nobody")
            App.Click(App.Main.btnEdit)
            ' An unknown name reports User not found and opens the search prefilled with the typed
            ' text. Cancelling it leaves the form out of edit mode.
            Assert.Contains("User not found", App.Answer("OK"))
            Dim Search = App.WaitFor(Of frmSearchAD)()
            Assert.Equal("nobody", Search.Invoke(Function() Search.txtName.Text))
            Search.Invoke(Sub() Search.btnCancel.PerformClick())
            App.Settle()
            Assert.False(App.Get(Function() App.Main.btnUpdate.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub EditRefusesAccountsInAdminGroupsWhenSecurityIsEnforced()
        Using App As New AppDriver
            App.Run(Sub() App.Main.txtUsername.Text = "Administrator")
            App.Click(App.Main.btnEdit)
            ' Administrator is refused with the privilege message, and the form stays empty and
            ' out of edit mode.
            Assert.Contains("Unable to edit accounts with this privilege level", App.Answer("OK"))
            App.Settle()
            Assert.Equal("", App.Get(Function() App.Main.txtFirstName.Text))
            Assert.False(App.Get(Function() App.Main.btnUpdate.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateWritesAttributesFlagsAndUnlock()
        Using App As New AppDriver
            Dim Main = App.Main
            Edit(App, "mjones")
            ' mjones is locked out, so Unlock is enabled, while Update stays disabled until
            ' something is changed.
            Assert.True(App.Get(Function() Main.chkUnlock.Enabled))
            Assert.Contains("locked out", App.Get(Function() Main.chkUnlock.Text))
            Assert.False(App.Get(Function() Main.btnUpdate.Enabled))
            App.Run(Sub()
                        Main.txtJobTitle.Text = "Team Lead"
                        Main.txtDescription.Text = ""
                        Main.mtxtPhone.Text = "5559876543"
                        Main.chkAccountDisabled.Checked = True
                        Main.chkChangePassword.Checked = False
                        Main.chkUnlock.Checked = True
                    End Sub)
            App.Click(Main.btnUpdate)
            App.Settle()
            Dim User = App.Entry("CN=Mary Jones,OU=Support,OU=Staff,DC=corp,DC=local")
            Assert.Contains("title: Team Lead", User)
            Assert.Contains("telephoneNumber: 5559876543", User)
            ' Disabled gives 514 as in CreateUser, and ticking Unlock writes lockoutTime 0. With
            ' Change password unticked, pwdLastSet is not reset to 0.
            Assert.Contains("userAccountControl: 514", User)
            Assert.Contains("lockoutTime: 0", User)
            Assert.DoesNotContain("pwdLastSet: 0", User)
            Assert.False(App.Get(Function() Main.chkUnlock.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub CloneCopiesPlacementGroupsAndFlagsIntoANewUser()
        Using App As New AppDriver
            Dim Main = App.Main
            App.Run(Sub() Main.txtUsername.Text = "pbrown")
            ' Cloning pbrown keeps the OU, the groups and the disabled flag but clears the name
            ' and username, leaving the form in create mode.
            App.Click(Main.btnClone)
            App.Settle()
            Assert.Equal("Support", App.Get(Function() Main.cboUserOU.Text))
            Assert.Equal({"Domain Users"}, App.Get(Function() Main.lvwGroups.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray))
            Assert.True(App.Get(Function() Main.chkAccountDisabled.Checked))
            Assert.Equal("", App.Get(Function() Main.txtUsername.Text))
            Assert.Equal("", App.Get(Function() Main.txtFirstName.Text))
            Assert.False(App.Get(Function() Main.btnUpdate.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub ResetPasswordSetsItOrShowsThePolicy()
        Using App As New AppDriver
            Edit(App, "mjones")
            App.Click(App.Main.btnResetPassword)
            Dim Reset = App.WaitFor(Of frmPasswordReset)()
            Reset.BeginInvoke(Sub()
                                  Reset.txtNewPass.Text = "abc"
                                  Reset.txtConfirmPass.Text = "abc"
                                  Reset.btnOK.PerformClick()
                              End Sub)
            ' abc is refused with the policy text and the dialog stays open. The second attempt
            ' also ticks Change password, which is what produces pwdLastSet 0.
            Assert.Contains("minimum complexity requirements", App.Answer("OK"))
            Assert.True(Reset.Visible)
            Reset.Invoke(Sub()
                             Reset.txtNewPass.Text = "Better#Pass1"
                             Reset.txtConfirmPass.Text = "Better#Pass1"
                             Reset.chkChangePass.Checked = True
                             Reset.btnOK.PerformClick()
                         End Sub)
            App.Settle()
            Dim User = App.Entry("CN=Mary Jones,OU=Support,OU=Staff,DC=corp,DC=local")
            Assert.Contains("userPassword: Better#Pass1", User)
            Assert.Contains("pwdLastSet: 0", User)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksThenRemovesTheAccount()
        Using App As New AppDriver
            Edit(App, "pbrown")
            App.Click(App.Main.btnDelete)
            ' Delete asks first, with a prompt naming the account, and only Yes removes the entry.
            Assert.Contains("delete pbrown", App.Answer("Yes"))
            App.Settle()
            Assert.Null(App.Entry("CN=Peter Brown,OU=Support,OU=Staff,DC=corp,DC=local"))
        End Using
    End Sub

    <Fact>
    Public Sub OffboardDisablesResetsAndMovesTheAccount()
        Using App As New AppDriver
            Edit(App, "mjones")
            App.Click(App.Main.btnOffboard)
            ' Offboarding writes 514 (disabled) and a password beginning Off!. It moves the entry
            ' from OU=Support,OU=Staff to OU=Offboarded, which the OU box then shows.
            Assert.Contains("Offboard mjones", App.Answer("Yes"))
            App.Settle()
            Assert.Null(App.Entry("CN=Mary Jones,OU=Support,OU=Staff,DC=corp,DC=local"))
            Dim User = App.Entry("CN=Mary Jones,OU=Offboarded,DC=corp,DC=local")
            Assert.Contains("userAccountControl: 514", User)
            Assert.Contains("userPassword: Off!", User)
            Assert.Equal("Offboarded", App.Get(Function() App.Main.cboUserOU.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ExpiryEndDateIsSavedOnCreateAndReadBackOnEdit()
        Using App As New AppDriver
            FillNewUser(App, "Anna", "Berg")
            App.Click(App.Main.btnExpire)
            Dim Expire = App.WaitFor(Of frmExpire)()
            ' A new user starts with Never selected.
            Assert.True(Expire.Invoke(Function() Expire.rdoNever.Checked))
            Expire.Invoke(Sub()
                              Expire.rdoAccountExpires.Checked = True
                              ' Starting at 31 Jan 2027 and adding 1 Month gives 28 Feb 2027,
                              ' because 2027 has no 29 Feb. The saved value is the file time of
                              ' midnight on 1 Mar, the instant after that day, and reading it back
                              ' shows 28 Feb again.
                              Expire.dtpExpire.Value = New Date(2027, 1, 31)
                              Expire.numUnits.Value = 1
                              Expire.cboUnits.SelectedItem = "Months"
                              Expire.btnAdd.PerformClick()
                              Expire.btnOK.PerformClick()
                          End Sub)
            App.Settle()
            CreateWithPassword(App, "Welcome#2026")
            Assert.Contains("accountExpires: " & New Date(2027, 3, 1).ToFileTimeUtc, App.Entry("CN=Anna Berg,OU=Sales,OU=Staff,DC=corp,DC=local"))
            App.Click(App.Main.btnExpire)
            Expire = App.WaitFor(Of frmExpire)()
            Assert.Equal(New Date(2027, 2, 28), Expire.Invoke(Function() Expire.dtpExpire.Value.Date))
        End Using
    End Sub

    <Fact>
    Public Sub ExpiryNeverIsSavedOnUpdate()
        Using App As New AppDriver
            Edit(App, "pbrown")
            App.Click(App.Main.btnExpire)
            Dim Expire = App.WaitFor(Of frmExpire)()
            ' pbrown has an expiry, so Expires is preselected. Choosing Never and then pressing
            ' Update must write accountExpires 0.
            Assert.True(Expire.Invoke(Function() Expire.rdoAccountExpires.Checked))
            Expire.Invoke(Sub()
                              Expire.rdoNever.Checked = True
                              Expire.btnOK.PerformClick()
                          End Sub)
            App.Settle()
            App.Click(App.Main.btnUpdate)
            App.Settle()
            Assert.Contains("accountExpires: 0", App.Entry("CN=Peter Brown,OU=Support,OU=Staff,DC=corp,DC=local"))
        End Using
    End Sub

    <Fact>
    Public Sub CreateRightAfterEditingAUserThatNeverExpires()
        Using App As New AppDriver
            ' jsmithers never expires. Cloning it and creating a user must finish with no open
            ' form whose type is named MessageBoxForm.
            Edit(App, "jsmithers")
            App.Click(App.Main.btnClone)
            App.Settle()
            App.Run(Sub()
                        App.Main.txtFirstName.Text = "Carl"
                        App.Main.txtLastName.Text = "Dahl"
                    End Sub)
            CreateWithPassword(App, "Welcome#2026")
            ' The username CDahl follows the first-initial-plus-last-name rule even when the names
            ' are set directly, and the clone keeps OU=Sales.
            Assert.Contains("sAMAccountName: CDahl", App.Entry("CN=Carl Dahl,OU=Sales,OU=Staff,DC=corp,DC=local"))
            Assert.Empty(Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm"))
        End Using
    End Sub

End Class
