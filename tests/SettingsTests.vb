Imports System.IO
Imports System.Reflection
Imports ADUserTool

Public Class SettingsTests

    ''' <summary>
    ''' Clicks the main form's settings button through the driver, then blocks until a frmSettings
    ''' is shown and returns it so the test can reach its controls.
    ''' </summary>
    Private Shared Function OpenSettings(ByVal App As AppDriver) As frmSettings
        App.Click(App.Main.btnSettings)
        Return App.WaitFor(Of frmSettings)()
    End Function

    ''' <summary>
    ''' Drops Token onto Box at character position Index, as a drag from the token label would.
    ''' </summary>
    Private Shared Sub Drop(ByVal Box As TextBox, ByVal Token As Label, ByVal Index As Integer)
        ' DragEventArgs carries screen coordinates, so the drop point is the box's client position
        ' of character Index mapped to the screen; the +1/+2 nudge keeps it just off that
        ' character's top-left corner.
        Dim At As Point = Box.PointToScreen(Box.GetPositionFromCharIndex(Index))
        ' The data is stored under the Label type's full name, so a handler that asks for that
        ' format gets the token label itself back.
        Dim Data As New DataObject(GetType(Label).FullName, Token)
        Dim Args As New DragEventArgs(Data, 0, At.X + 1, At.Y + 2, DragDropEffects.All, DragDropEffects.All)
        ' OnDragDrop is protected on Control, so reflection is used; invoking it on Box runs the
        ' box's DragDrop handling directly, with no real mouse drag.
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {Args})
    End Sub

    <Fact>
    Public Sub SettingsOpenWithSavedValuesAndApplyReloadsTheMainForm()
        ' The setup lambda changes the saved settings before the program starts; HomeDrive is
        ' seeded as "C:" here so the later check can show that Apply replaced it.
        Using App As New AppDriver(Sub(Settings) Settings.HomeDrive = "C:")
            Dim Settings = OpenSettings(App)
            ' Controls are read through Invoke so each read happens on the form's UI thread.
            Assert.Equal("OU=Staff,DC=corp,DC=local", Settings.Invoke(Function() Settings.txtUserOU.Text))
            Assert.Equal("<F.INITIAL><LAST>", Settings.Invoke(Function() Settings.txtNCPri.Text))
            ' The edits and the Apply click run in a single UI-thread call, so Apply sees both new
            ' OU values.
            Settings.Invoke(Sub()
                                Settings.txtUserOU.Text = "OU=Support,OU=Staff,DC=corp,DC=local"
                                Settings.txtLocationOU.Text = "OU=Departments,DC=corp,DC=local"
                                Settings.btnApply.PerformClick()
                            End Sub)
            App.Settle()
            Assert.Equal("OU=Support,OU=Staff,DC=corp,DC=local", ADUserTool.My.MySettings.Default.UserOU)
            ' The seeded "C:" is gone after Apply, so Apply writes the form's own home-drive value
            ' instead of keeping the earlier saved one.
            Assert.Equal("", ADUserTool.My.MySettings.Default.HomeDrive)
            ' With UserOU narrowed to the Support OU, the main form lists only "Interns". With the
            ' location OU pointed at Departments, the office combo lists the three department
            ' names.
            Assert.Equal({"Interns"}, App.Get(Function() App.Main.cboUserOU.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray))
            Assert.Equal({"Finance", "IT", "Marketing"}, App.Get(Function() App.Main.cboOffice.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray))
        End Using
    End Sub

    <Fact>
    Public Sub BrowseFillsAnOUBox()
        Using App As New AppDriver
            Dim Settings = OpenSettings(App)
            ' BeginInvoke queues the click without waiting, which leaves the test thread free to
            ' drive the tree form that the click opens.
            Settings.BeginInvoke(Sub() Settings.btnBrowseOffboard.PerformClick())
            Dim Tree = App.WaitFor(Of AdTreeViewForm)()
            Dim Users = DirectoryTests.Node(Tree, "corp.local", "Users")
            ' Selecting the Users container under corp.local and confirming puts its distinguished
            ' name, CN=Users,DC=corp,DC=local, into the offboard box.
            Tree.Invoke(Sub()
                            Tree.DomainTreeView.SelectedNode = Users
                            Tree.OKBtn.PerformClick()
                        End Sub)
            App.Settle()
            Assert.Equal("CN=Users,DC=corp,DC=local", Settings.Invoke(Function() Settings.txtOffboardOU.Text))
        End Using
    End Sub

    <Fact>
    Public Sub TokensDropOnSegmentAndTokenBoundaries()
        Using App As New AppDriver
            Dim Settings = OpenSettings(App)
            ' Both drops happen inside one UI-thread call, and each follows the text it is dropped
            ' into.
            Settings.Invoke(Sub()
                                Settings.txtUNC.Text = "\\fs01\home"
                                ' "\\fs01\home" is 11 characters long, and index 9 is the "m" of
                                ' "home". The token still lands after the whole segment, with a
                                ' backslash added, instead of splitting it.
                                Drop(Settings.txtUNC, Settings.drgUsername, 9)
                                Settings.txtNCPri.Text = "<FIRST><LAST>"
                                ' Index 3 falls inside "<FIRST>", which spans indexes 0 to 6, yet
                                ' the new token lands in front of it, so a token is never split.
                                Drop(Settings.txtNCPri, Settings.drgMInitial, 3)
                            End Sub)
            Assert.Equal("\\fs01\home\<USERNAME>", Settings.Invoke(Function() Settings.txtUNC.Text))
            Assert.Equal("<M.INITIAL><FIRST><LAST>", Settings.Invoke(Function() Settings.txtNCPri.Text))
        End Using
    End Sub

    <Fact>
    Public Sub EnablingHomeFoldersEnablesTheirControls()
        ' HomeDirEnabled is seeded False, so the UNC box opens disabled. Checking the box must
        ' then enable both the UNC box and the drive combo.
        Using App As New AppDriver(Sub(Settings) Settings.HomeDirEnabled = False)
            Dim Settings = OpenSettings(App)
            Assert.False(Settings.Invoke(Function() Settings.txtUNC.Enabled))
            Settings.Invoke(Sub() Settings.chkEnableHomeFolder.Checked = True)
            Assert.True(Settings.Invoke(Function() Settings.txtUNC.Enabled And Settings.cboHomeDrive.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesTheSettingsFile()
        ' A GUID file name in the temp folder keeps runs apart; the file is removed only after the
        ' program is disposed.
        Dim Exported As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".cfg")
        Using App As New AppDriver
            Dim Settings = OpenSettings(App)
            ' The export click waits on a file dialog, so it is queued with BeginInvoke while
            ' App.ChooseFile answers the dialog from the test thread.
            Settings.BeginInvoke(Sub() Settings.btnExport.PerformClick())
            App.ChooseFile(Exported)
            App.Settle()
            Dim Text = File.ReadAllText(Exported)
            ' The exported file holds each setting as an element named after it, for example
            ' UserOU and a Group entry for the seeded application group.
            Assert.Contains("<UserOU>OU=Staff,DC=corp,DC=local</UserOU>", Text)
            Assert.Contains("<Group>Help Desk Operators</Group>", Text)
        End Using
        File.Delete(Exported)
    End Sub

    <Fact>
    Public Sub ImportReadsASettingsFileAndApplyKeepsIt()
        ' Each seeded value differs from settings.cfg, so every assertion after the import shows a
        ' value that the file replaced.
        Using App As New AppDriver(Sub(Settings)
                                       Settings.UserOU = "OU=Support,OU=Staff,DC=corp,DC=local"
                                       Settings.RestrictSearch = True
                                       Settings.HomeDirEnabled = False
                                       ' The account types are cut down to Normal with a
                                       ' "<RESERVED>" convention; after the import and Apply,
                                       ' Admin is back, which shows the file's account types
                                       ' replace the seeded ones.
                                       Settings.AccountNames = New Specialized.StringCollection From {"Normal"}
                                       Settings.AccountNameCon = New Specialized.StringCollection From {"<RESERVED>"}
                                   End Sub)
            Dim Settings = OpenSettings(App)
            Settings.BeginInvoke(Sub() Settings.btnImport.PerformClick())
            App.ChooseFile(Path.Combine(AppDriver.Here, "settings.cfg"))
            App.Settle()
            Assert.Equal("OU=Staff,DC=corp,DC=local", Settings.Invoke(Function() Settings.txtUserOU.Text))
            Assert.Equal("H:", Settings.Invoke(Function() Settings.cboHomeDrive.Text))
            Assert.False(Settings.Invoke(Function() Settings.chkRestrictOU.Checked))
            Assert.True(Settings.Invoke(Function() Settings.chkEnableHomeFolder.Checked))
            Settings.Invoke(Sub() Settings.btnApply.PerformClick())
            App.Settle()
            Assert.Equal("OU=Staff,DC=corp,DC=local", ADUserTool.My.MySettings.Default.UserOU)
            Assert.Equal({"Normal", "Admin"}, App.Get(Function() App.Main.cboAccountType.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray))
            ' With UserOU back at the Staff OU, the main form lists the three user OUs found at
            ' start.
            Assert.Equal(3, App.Get(Function() App.Main.cboUserOU.Items.Count))
        End Using
    End Sub

    <Fact>
    Public Sub SecurityGroupsAreListedAddedRemovedAndSaved()
        ' "Retired Group" is added to the saved application groups, yet the groups list opens
        ' showing only "Help Desk Operators".
        Using App As New AppDriver(Sub(Settings) Settings.AppGroups.Add("Retired Group"))
            Dim Settings = OpenSettings(App)
            Settings.BeginInvoke(Sub() Settings.btnSecApp.PerformClick())
            Dim Groups = App.WaitFor(Of frmSecurityGroups)()
            Assert.Equal({"Help Desk Operators"}, Groups.Invoke(Function() Groups.lvwGroups.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray))
            Groups.BeginInvoke(Sub() Groups.btnAddGroups.PerformClick())
            Dim Search = App.WaitFor(Of frmSearchAD)()
            ' The object-type combo is disabled when the search is opened from the groups form.
            Assert.False(Search.Invoke(Function() Search.cboexObjType.Enabled))
            Search.Invoke(Sub()
                              Search.txtName.Text = "S"
                              Search.btnFindNow.PerformClick()
                              ' Only the first search result is selected and confirmed before the
                              ' search form closes.
                              Search.lvwResults.Items(0).Selected = True
                              Search.btnOK.PerformClick()
                          End Sub)
            App.Settle()
            Groups.Invoke(Sub()
                              ' Every row is selected before Remove is pressed, yet the list then
                              ' matches its state before the add.
                              For Each Row As ListViewItem In Groups.lvwGroups.Items
                                  Row.Selected = True
                              Next
                              Groups.btnRemoveGroups.PerformClick()
                          End Sub)
            Assert.Equal({"Help Desk Operators"}, Groups.Invoke(Function() Groups.lvwGroups.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray))
            ' The second search, for "Sales", selects its first result, and Apply then saves the
            ' list in its displayed order.
            Groups.BeginInvoke(Sub() Groups.btnAddGroups.PerformClick())
            Search = App.WaitFor(Of frmSearchAD)()
            Search.Invoke(Sub()
                              Search.txtName.Text = "Sales"
                              Search.btnFindNow.PerformClick()
                              Search.lvwResults.Items(0).Selected = True
                              Search.btnOK.PerformClick()
                          End Sub)
            App.Settle()
            Groups.Invoke(Sub() Groups.btnApply.PerformClick())
            App.Settle()
            ' The saved groups hold only the two listed groups, so "Retired Group" is not kept.
            Assert.Equal({"Help Desk Operators", "Sales Team"}, ADUserTool.My.MySettings.Default.AppGroups.Cast(Of String).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptySecurityGroupListIsRefused()
        ' The settings groups are reduced to "Retired Group" alone. Applying without changes is
        ' then refused as an empty list.
        Using App As New AppDriver(Sub(Settings)
                                       Settings.SettingGroups.Clear()
                                       Settings.SettingGroups.Add("Retired Group")
                                   End Sub)
            Dim Settings = OpenSettings(App)
            Settings.BeginInvoke(Sub() Settings.btnSecSettings.PerformClick())
            Dim Groups = App.WaitFor(Of frmSecurityGroups)()
            ' BeginInvoke is used because the refusal shows a message box; App.Answer presses its
            ' OK button and returns the message text.
            Groups.BeginInvoke(Sub() Groups.btnApply.PerformClick())
            Assert.Contains("Please add some groups", App.Answer("OK"))
            ' After the refusal, the groups form stays open.
            Assert.True(Groups.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AccountTypesAreAddedEditedRemovedAndAborted()
        Using App As New AppDriver
            Dim Settings = OpenSettings(App)
            Settings.BeginInvoke(Sub() Settings.btnCustomAccountTypes.PerformClick())
            Dim Types = App.WaitFor(Of frmAccountType)()
            ' Each call reads the combo items again on the UI thread, so it reflects every change
            ' made so far.
            Dim Names = Function() Types.Invoke(Function() Types.cboAccountTypes.Items.Cast(Of String).ToArray)
            Assert.Equal({"Normal", "Admin"}, Names())
            ' Nothing is selected yet, so editing and removing are both disabled.
            Assert.False(Types.Invoke(Function() Types.btnEdit.Enabled Or Types.btnRemove.Enabled))
            Types.Invoke(Sub()
                             Types.btnNew.PerformClick()
                             Types.txtAccountTypeName.Text = "Service"
                             Types.txtNCPri.Text = "svc<LAST>"
                             Types.btnAdd.PerformClick()
                             Types.btnNew.PerformClick()
                             Types.txtAccountTypeName.Text = "Dropped"
                             Types.btnAbortNew.PerformClick()
                             ' Selecting Admin and editing it renames the entry where it stands,
                             ' which keeps Administrator in second place.
                             Types.cboAccountTypes.SelectedItem = "Admin"
                             Types.btnEdit.PerformClick()
                             Types.txtAccountTypeName.Text = "Administrator"
                             Types.btnUpdate.PerformClick()
                             Types.btnNew.PerformClick()
                             Types.txtAccountTypeName.Text = "Temporary"
                             Types.txtNCPri.Text = "t<LAST>"
                             Types.btnAdd.PerformClick()
                             ' Remove acts on the type just added, "Temporary", so the list goes
                             ' back to the three earlier names. The aborted "Dropped" is never
                             ' added.
                             Types.btnRemove.PerformClick()
                         End Sub)
            Assert.Equal({"Normal", "Administrator", "Service"}, Names())
            Types.Invoke(Sub() Types.btnApply.PerformClick())
            App.Settle()
            ' The conventions follow the names index by index: Normal keeps "<RESERVED>",
            ' Administrator keeps Admin's convention, and Service gets "svc<LAST>".
            Assert.Equal({"<RESERVED>", "adm<F.INITIAL><LAST>", "svc<LAST>"}, ADUserTool.My.MySettings.Default.AccountNameCon.Cast(Of String).ToArray)
            Assert.Equal({"Normal", "Administrator", "Service"}, App.Get(Function() App.Main.cboAccountType.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray))
        End Using
    End Sub

    <Fact>
    Public Sub AccountTypesWithoutNormalAreRefused()
        ' Only a "Staff" type is seeded, so Apply must refuse the list for lacking a Normal
        ' account and leave the form open.
        Using App As New AppDriver(Sub(Settings)
                                       Settings.AccountNames = New Specialized.StringCollection From {"Staff"}
                                       Settings.AccountNameCon = New Specialized.StringCollection From {"<LAST>"}
                                   End Sub)
            Dim Settings = OpenSettings(App)
            Settings.BeginInvoke(Sub() Settings.btnCustomAccountTypes.PerformClick())
            Dim Types = App.WaitFor(Of frmAccountType)()
            Types.BeginInvoke(Sub() Types.btnApply.PerformClick())
            Assert.Contains("'Normal' account missing", App.Answer("OK"))
            Assert.True(Types.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' Waits for the sign-in form, then queues the user name, the password and OK with BeginInvoke,
    ''' so the test can answer any message box the OK click raises.
    ''' </summary>
    Private Shared Function SignIn(ByVal App As AppDriver, ByVal Password As String) As frmAuth
        Dim Auth = App.WaitFor(Of frmAuth)()
        Auth.BeginInvoke(Sub()
                             Auth.txtUsername.Text = "hdesk"
                             Auth.txtPassword.Text = Password
                             Auth.btnOK.PerformClick()
                         End Sub)
        Return Auth
    End Function

    <Fact>
    Public Sub SignInRefusesAWrongPasswordAndTheOperatorsCredentialsAreUsed()
        ' The sign-in form comes before the main form, so the driver is told not to wait for the
        ' main form.
        Using App As New AppDriver(Sub(Settings) Settings.AuthRequired = True, WaitForMain:=False)
            SignIn(App, "wrong")
            Assert.Contains("user name or password is incorrect", App.Answer("OK"))
            SignIn(App, "Operator#2026")
            App.Main = App.WaitFor(Of frmMain)()
            Assert.Equal(3, App.Get(Function() App.Main.cboUserOU.Items.Count))
            AccountTests.Edit(App, "mjones")
            ' The operator's password in the directory file is changed while the program runs. The
            ' offboard that follows fails with the wrong-credentials message, and Mary Jones's
            ' entry remains, because the action used the password typed at sign-in.
            File.WriteAllText(App.DirectoryFile, App.Ldif().Replace("userPassword: Operator#2026", "userPassword: Changed#2026"))
            App.Click(App.Main.btnOffboard)
            App.Answer("Yes")
            Assert.Contains("user name or password is incorrect", App.Answer("OK"))
            Assert.NotNull(App.Entry("CN=Mary Jones,OU=Support,OU=Staff,DC=corp,DC=local"))
        End Using
    End Sub

    <Fact>
    Public Sub AnOperatorOutsideTheApplicationGroupsMayNotUseTheProgram()
        Using App As New AppDriver(Sub(Settings)
                                       Settings.AuthRequired = True
                                       ' The only application group is one the operator is not in,
                                       ' so after sign-in the program refuses and stops running.
                                       Settings.AppGroups = New Specialized.StringCollection From {"Sales Team"}
                                   End Sub, WaitForMain:=False)
            SignIn(App, "Operator#2026")
            Assert.Contains("not a member of a group that may use this application", App.Answer("OK"))
            Assert.False(App.Running)
        End Using
    End Sub

    <Fact>
    Public Sub AnOperatorOutsideTheSettingsGroupsMayNotOpenSettings()
        Using App As New AppDriver(Sub(Settings)
                                       Settings.AuthRequired = True
                                       ' Only the settings groups exclude the operator, so the
                                       ' main form opens but the settings button is refused and no
                                       ' settings form stays open.
                                       Settings.SettingGroups = New Specialized.StringCollection From {"Sales Team"}
                                   End Sub, WaitForMain:=False)
            SignIn(App, "Operator#2026")
            App.Main = App.WaitFor(Of frmMain)()
            App.Click(App.Main.btnSettings)
            Assert.Contains("not a member of a group that may change the settings", App.Answer("OK"))
            Assert.Empty(Application.OpenForms.OfType(Of frmSettings))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultRestoresSavesAndRestarts()
        ' Restart starts the same command line again; here it starts a script that records it.
        Dim Marker As String = Path.GetTempFileName()
        ' The script sits next to the marker file and writes the arguments it receives into that
        ' file.
        Dim Script As String = Marker & ".sh"
        File.WriteAllText(Script, "#!/bin/sh" & vbLf & "echo ""$@"" > " & Marker & vbLf)
        ' The script is marked executable so it can be started as a program.
        Process.Start("chmod", "+x " & Script).WaitForExit()
        ' The marker starts out empty so the polling loop below can tell when the script has
        ' written to it.
        File.WriteAllText(Marker, "")
        ' The forms assembly's public static Mono field is pointed at the script so that the
        ' restart runs the script. The old value is kept and restored in Finally.
        Dim Locator As FieldInfo = GetType(Form).Assembly.GetType("System.MonoToolsLocator").GetField("Mono", BindingFlags.Public Or BindingFlags.Static)
        Dim Mono As Object = Locator.GetValue(Nothing)
        Locator.SetValue(Nothing, Script)
        Try
            Using App As New AppDriver
                ' The reset button is made visible on the UI thread before the driver clicks it.
                App.Run(Sub() App.Main.btnResetMySettings.Visible = True)
                App.Click(App.Main.btnResetMySettings)
                Assert.False(App.Running)
                ' Reload reads the settings back from disk, so an empty UserOU shows that the
                ' defaults were saved and not just set in memory.
                ADUserTool.My.MySettings.Default.Reload()
                Assert.Equal("", ADUserTool.My.MySettings.Default.UserOU)
                ' The restarted command runs on its own, so the marker is polled every 50
                ' milliseconds for up to 10 seconds.
                Dim Limit As Date = Now.AddSeconds(10)
                Do While File.ReadAllText(Marker) = "" And Now < Limit
                    Threading.Thread.Sleep(50)
                Loop
                ' The recorded arguments name the test assembly, which shows that the restart
                ' reran the current command line.
                Assert.Contains("ADUserTool.Tests.dll", File.ReadAllText(Marker))
            End Using
        Finally
            Locator.SetValue(Nothing, Mono)
            File.Delete(Script)
            File.Delete(Marker)
        End Try
    End Sub

End Class
