Imports System.IO
Imports ADUserTool

Public Class HelperTests

    <Fact>
    Public Sub UsernamesFollowTheNamingConventionsAndAccountType()
        Using App As New AppDriver
            Dim Main = App.Main
            App.Run(Sub()
                        ' Lower-case input still gives a capitalised full name with a dotted
                        ' initial, and a username made of the first initial plus the last name.
                        AccountTests.TypeInto(Main.txtFirstName, "anna")
                        AccountTests.TypeInto(Main.txtInitials, "q")
                        AccountTests.TypeInto(Main.txtLastName, "berg")
                    End Sub)
            Assert.Equal("Anna Q. Berg", App.Get(Function() Main.txtFullName.Text))
            Assert.Equal("ABerg", App.Get(Function() Main.txtUsername.Text))
            ' The Admin account type puts "adm" in front of the same username.
            App.Run(Sub() AccountTests.SelectItem(Main.cboAccountType, "Admin"))
            Assert.Equal("admABerg", App.Get(Function() Main.txtUsername.Text))
            ' "adm" (3) + "A" (1) + "Vanderbiltworthi" (16) gives 20 characters, so the last name
            ' is cut at that length.
            App.Run(Sub() Main.txtLastName.Text = "Vanderbiltworthington")
            Assert.Equal("admAVanderbiltworthi", App.Get(Function() Main.txtUsername.Text))
        End Using
    End Sub

    <Fact>
    Public Sub EveryNamingTokenIsReplaced()
        ' Each token in this template is filled in turn: FIRST gives Anna, M.INITIAL gives Q,
        ' L.INITIAL gives B, ID gives 1234, and HASH gives four digits.
        Using App As New AppDriver(Sub(Settings) Settings.NamConPri = "<FIRST>.<M.INITIAL><L.INITIAL>-<ID>-<HASH>")
            Dim Main = App.Main
            App.Run(Sub()
                        Main.txtFirstName.Text = "Anna"
                        Main.txtInitials.Text = "Q"
                        Main.txtLastName.Text = "Berg"
                        Main.txtEmployeeID.Text = "1234"
                    End Sub)
            Dim Username = App.Get(Function() Main.txtUsername.Text)
            Assert.Matches("^Anna\.QB-1234-\d{4}$", Username)
            ' Assigning the same last name again is expected to leave the username as it was.
            App.Run(Sub() Main.txtLastName.Text = "Berg")
            Assert.Equal(Username, App.Get(Function() Main.txtUsername.Text))
        End Using
    End Sub

    <Fact>
    Public Sub TempIdOpensTheExpiryDialogAndAContractorCollisionIsRetriedAsContractor()
        Using App As New AppDriver
            Dim Main = App.Main
            App.Run(Sub()
                        Main.txtFirstName.Text = "Anna"
                        Main.txtLastName.Text = "Berg"
                        ' The two buttons are shown and enabled here so the test can click them.
                        For Each Shown As Button In {Main.btnTemp, Main.btnCon}
                            Shown.Visible = True
                            Shown.Enabled = True
                        Next
                    End Sub)
            ' Temp opens the expiry dialog. Even after Cancel, the username becomes T plus six
            ' digits and is copied into the employee ID.
            App.Click(Main.btnTemp)
            Dim Expire = App.WaitFor(Of frmExpire)()
            Expire.Invoke(Sub() Expire.btnCancel.PerformClick())
            App.Settle()
            Assert.Matches("^T\d{6}$", App.Get(Function() Main.txtUsername.Text))
            Assert.Equal(App.Get(Function() Main.txtUsername.Text), App.Get(Function() Main.txtEmployeeID.Text))
            ' Within one second the same name gives the same ID, so the second click collides.
            Do While Now.Millisecond < 700 Or Now.Millisecond > 800
                Threading.Thread.Sleep(5)
            Loop
            Dim Taken As String = Nothing
            ' Taken keeps the first contractor name. Between the two clicks, an entry with that
            ' name is appended so the second click finds it already in use.
            App.Post(Sub()
                         Main.btnCon.PerformClick()
                         Taken = Main.txtUsername.Text
                         ' The leading line feed leaves a blank line before the record, given the
                         ' file ends with a line feed, so Entry's split on blank lines sees it as
                         ' its own record.
                         File.AppendAllText(App.DirectoryFile, vbLf & "dn: CN=" & Taken & ",OU=Sales,OU=Staff,DC=corp,DC=local" & vbLf & "objectClass: top" & vbLf & "objectClass: user" & vbLf & "cn: " & Taken & vbLf & "sAMAccountName: " & Taken & vbLf)
                         Main.btnCon.PerformClick()
                     End Sub)
            App.Settle()
            ' The contractor path opens no expiry dialog, and the retry yields a different
            ' C-number.
            Assert.Empty(Application.OpenForms.OfType(Of frmExpire))
            Assert.Matches("^C\d{6}$", Taken)
            Assert.Matches("^C\d{6}$", App.Get(Function() Main.txtUsername.Text))
            Assert.NotEqual(Taken, App.Get(Function() Main.txtUsername.Text))
        End Using
    End Sub

    <Fact>
    Public Sub HomeFolderFollowsTheTemplateAndIsSavedOnUpdate()
        Using App As New AppDriver
            Dim Main = App.Main
            ' Before any account is loaded, the home folder shows the raw template with its
            ' tokens.
            Assert.Equal("\\fs01\home\<OFFICE>\<DEPARTMENT>\<USERNAME>", App.Get(Function() Main.txtHomeDirectory.Text))
            AccountTests.Edit(App, "mjones")
            App.Run(Sub()
                        AccountTests.SelectItem(Main.cboOffice, "Head Office")
                        AccountTests.SelectItem(Main.cboDepartment, "Marketing")
                        AccountTests.SelectItem(Main.cboHomeDrive, "H:")
                    End Sub)
            ' OFFICE, DEPARTMENT and USERNAME are replaced with Head Office, Marketing and mjones.
            Assert.Equal("\\fs01\home\Head Office\Marketing\mjones", App.Get(Function() Main.txtHomeDirectory.Text))
            App.Click(Main.btnUpdate)
            App.Settle()
            Dim User = App.Entry("CN=Mary Jones,OU=Support,OU=Staff,DC=corp,DC=local")
            Assert.Contains("homeDirectory: \\fs01\home\Head Office\Marketing\mjones", User)
            Assert.Contains("homeDrive: H:", User)
            ' A home folder that does not fit the template is rejected the next time the office
            ' changes. The change is posted because the rejection is a modal box.
            App.Run(Sub() Main.txtHomeDirectory.Text = "C:\home")
            App.Post(Sub() AccountTests.SelectItem(Main.cboOffice, "Warehouse"))
            Assert.Contains("Incorrect HomeDir format", App.Answer("OK"))
        End Using
    End Sub

    <Fact>
    Public Sub PhotoIsLoadedSavedResetAndDeleted()
        ' The picture is 200 by 100, so the 96 by 96 result below shows the photo is fitted to a
        ' square whatever its shape.
        Dim Picture As String = Path.GetTempFileName() & ".png"
        Using Source As New Bitmap(200, 100)
            Source.Save(Picture, Imaging.ImageFormat.Png)
        End Using
        Using App As New AppDriver
            Dim Main = App.Main
            AccountTests.Edit(App, "mjones")
            App.ClickControl(Main.picThumbnailPhoto)
            App.ChooseFile(Picture)
            App.Settle()
            Assert.Equal(New Size(96, 96), App.Get(Function() Main.picThumbnailPhoto.Image.Size))
            App.Click(Main.btnUpdate)
            App.Settle()
            ' In LDIF a double colon marks a base64 value, here the saved photo bytes.
            Assert.Contains("thumbnailPhoto:: ", App.Entry("CN=Mary Jones,OU=Support,OU=Staff,DC=corp,DC=local"))
            ' The username box is enabled again so the second Edit reloads mjones from the saved
            ' entry.
            App.Run(Sub() Main.txtUsername.Enabled = True)
            AccountTests.Edit(App, "mjones")
            Assert.NotNull(App.Get(Function() Main.picThumbnailPhoto.Image))
            App.Run(Sub() Main.DeleteToolStripMenuItem1.PerformClick())
            Assert.Null(App.Get(Function() Main.picThumbnailPhoto.Image))
            ' Reset brings back the stored photo after Delete. The final Delete plus Update
            ' removes the attribute from the entry.
            App.Run(Sub() Main.ResetToolStripMenuItem.PerformClick())
            Assert.NotNull(App.Get(Function() Main.picThumbnailPhoto.Image))
            App.Run(Sub() Main.DeleteToolStripMenuItem1.PerformClick())
            App.Click(Main.btnUpdate)
            App.Settle()
            Assert.DoesNotContain("thumbnailPhoto", App.Entry("CN=Mary Jones,OU=Support,OU=Staff,DC=corp,DC=local"))
        End Using
        File.Delete(Picture)
    End Sub

    <Fact>
    Public Sub HelpButtonAndF1ToggleTooltipsTogether()
        Using App As New AppDriver
            Dim Main = App.Main
            ' ClickControl is used because the help button offers no PerformClick.
            App.ClickControl(Main.chkbtnHelp)
            App.Settle()
            Assert.True(App.Get(Function() Main.ToolTip1.Active))
            Assert.True(App.Get(Function() Main.chkbtnHelp.Checked))
            ' F1 pressed in any text box turns both the tooltips and the help button off together.
            App.PressKey(Main.txtFirstName, Keys.F1)
            Assert.False(App.Get(Function() Main.ToolTip1.Active))
            Assert.False(App.Get(Function() Main.chkbtnHelp.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheFormAndReloadsTheLists()
        Using App As New AppDriver
            Dim Main = App.Main
            AccountTests.Edit(App, "mjones")
            App.Click(Main.btnClear)
            App.Settle()
            Assert.Equal("", App.Get(Function() Main.txtFirstName.Text))
            Assert.Equal("", App.Get(Function() Main.txtUsername.Text))
            Assert.Equal(0, App.Get(Function() Main.lvwGroups.Items.Count))
            ' Clear reloads the OU list with its three entries and puts the default domain back.
            Assert.Equal(3, App.Get(Function() Main.cboUserOU.Items.Count))
            Assert.Equal("@corp.local", App.Get(Function() Main.cboDomain.Text))
            Assert.True(App.Get(Function() Main.txtUsername.Enabled))
            Assert.False(App.Get(Function() Main.btnUpdate.Visible))
            Assert.False(App.Get(Function() Main.btnDelete.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesTheProgram()
        Using App As New AppDriver
            ' The program's start returns when Cancel is pressed. Running waits up to three
            ' seconds on the thread and returns False once it has ended.
            App.Click(App.Main.btnCancel)
            Assert.False(App.Running)
        End Using
    End Sub

End Class
