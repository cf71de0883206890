Imports ADUserTool

Public Class DirectoryTests

    ''' <summary>
    ''' Returns the item texts in list order, so the assertions also check ordering.
    ''' </summary>
    Private Shared Function Rows(ByVal List As ListView) As String()
        Return List.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
    End Function

    ''' <summary>
    ''' Expands the tree along Path as a person would, waiting for each background load, and
    ''' returns the last node.
    ''' </summary>
    Friend Shared Function Node(ByVal Tree As AdTreeViewForm, ByVal ParamArray Path As String()) As TreeNode
        ' Starting from Nothing makes the first name be looked up among the tree's top nodes.
        Dim Current As TreeNode = Nothing
        For Each Name In Path
            ' Each level's parent is held in its own variable so the polling lambda reads this
            ' level's parent while Current is being reassigned.
            Dim Parent As TreeNode = Current
            Dim Limit As Date = Now.AddSeconds(20)
            Do
                Threading.Thread.Sleep(50)
                Current = Tree.Invoke(Function()
                                          Dim Nodes = If(Parent Is Nothing, Tree.DomainTreeView.Nodes, Parent.Nodes).Cast(Of TreeNode)
                                          ' The lambda returns Nothing while the tree is disabled
                                          ' or any child still shows the "Loading..." placeholder,
                                          ' so the loop keeps polling until the background load
                                          ' has filled the level.
                                          If Not Tree.DomainTreeView.Enabled OrElse Nodes.Any(Function(n) n.Text = "Loading...") Then Return Nothing
                                          Return Nodes.FirstOrDefault(Function(n) n.Text = Name)
                                      End Function)
            Loop Until Current IsNot Nothing Or Now > Limit
            ' Every node on the path except the last is expanded, which starts the load of its
            ' children. The final node is returned without being expanded.
            If Name IsNot Path.Last Then Tree.Invoke(Sub() Current.Expand())
        Next
        Return Current
    End Function

    <Fact>
    Public Sub GroupsAreAddedRemovedAndWrittenOnUpdate()
        Using App As New AppDriver
            Dim Main = App.Main
            AccountTests.Edit(App, "jsmithers")
            App.Click(Main.btnAddGroups)
            Dim Search = App.WaitFor(Of frmSearchAD)()
            ' When opened from Add Groups, the search starts on the Group type and the type can
            ' still be changed.
            Assert.Equal("Group", Search.Invoke(Function() Search.cboexObjType.Text))
            Assert.True(Search.Invoke(Function() Search.cboexObjType.Enabled))
            Search.Invoke(Sub()
                              Search.txtName.Text = "Help"
                              Search.btnFindNow.PerformClick()
                              ' Every result is selected, so OK adds both Help Desk groups after
                              ' the user's two existing groups.
                              For Each Row As ListViewItem In Search.lvwResults.Items
                                  Row.Selected = True
                              Next
                              Search.btnOK.PerformClick()
                          End Sub)
            App.Settle()
            Assert.Equal({"Domain Users", "Sales Team", "Help Desk Admins", "Help Desk Operators"}, App.Get(Function() Rows(Main.lvwGroups)))
            ' Column 1 of the fourth row holds the group's location, which ends with the Groups
            ' OU.
            Assert.EndsWith("/Groups", App.Get(Function() Main.lvwGroups.Items(3).SubItems(1).Text))
            App.Run(Sub()
                        ' Both of the first two rows are selected, but the next assertion shows
                        ' that only Sales Team is removed and Domain Users stays listed.
                        Main.lvwGroups.Items(0).Selected = True
                        Main.lvwGroups.Items(1).Selected = True
                        Main.btnDeleteGroups.PerformClick()
                    End Sub)
            Assert.Equal({"Domain Users", "Help Desk Admins", "Help Desk Operators"}, App.Get(Function() Rows(Main.lvwGroups)))
            App.Click(Main.btnUpdate)
            App.Settle()
            ' This is the exact LDIF member line for the user's DN. Each group entry is checked
            ' for it after Update has written the changes.
            Dim Member = "member: CN=John Smithers,OU=Sales,OU=Staff,DC=corp,DC=local"
            Assert.DoesNotContain(Member, App.Entry("CN=Sales Team,OU=Groups,DC=corp,DC=local"))
            Assert.Contains(Member, App.Entry("CN=Help Desk Admins,OU=Groups,DC=corp,DC=local"))
            Assert.Contains(Member, App.Entry("CN=Help Desk Operators,OU=Groups,DC=corp,DC=local"))
            ' Domain Users stays in the list, yet its directory entry is expected to carry no
            ' member line for this user.
            Assert.DoesNotContain(Member, App.Entry("CN=Domain Users,CN=Users,DC=corp,DC=local"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchFindsSwitchesObjectTypeClearsAndRefusesAnEmptyOK()
        Using App As New AppDriver
            ' No account is named "nobody", so Edit shows a message first and then opens the
            ' search window.
            App.Run(Sub() App.Main.txtUsername.Text = "nobody")
            App.Click(App.Main.btnEdit)
            App.Answer("OK")
            Dim Search = App.WaitFor(Of frmSearchAD)()
            Search.Invoke(Sub()
                              Search.txtName.Text = "jsm"
                              Search.btnFindNow.PerformClick()
                          End Sub)
            Assert.Equal({"John Smith", "John Smithers"}, Search.Invoke(Function() Rows(Search.lvwResults)))
            Assert.Equal("User", Search.Invoke(Function() Search.lvwResults.Items(0).SubItems(1).Text))
            ' The change of type is posted because, with results present, it asks first. Cancel
            ' restores index 0 and keeps the two results, while OK clears them.
            Search.BeginInvoke(Sub() Search.cboexObjType.SelectedIndex = 1)
            Assert.Contains("clear your current search results", App.Answer("Cancel"))
            App.Settle()
            Assert.Equal(0, Search.Invoke(Function() Search.cboexObjType.SelectedIndex))
            Assert.Equal(2, Search.Invoke(Function() Search.lvwResults.Items.Count))
            Search.BeginInvoke(Sub() Search.cboexObjType.SelectedIndex = 1)
            App.Answer("OK")
            App.Settle()
            Assert.Equal(0, Search.Invoke(Function() Search.lvwResults.Items.Count))
            Search.Invoke(Sub()
                              Search.txtName.Text = "Help"
                              Search.btnFindNow.PerformClick()
                          End Sub)
            Assert.Equal({"Help Desk Admins", "Help Desk Operators"}, Search.Invoke(Function() Rows(Search.lvwResults)))
            ' Column 2 of the results shows the group's description.
            Assert.Equal("May change the tool's settings", Search.Invoke(Function() Search.lvwResults.Items(0).SubItems(2).Text))
            Search.Invoke(Sub() Search.btnClearAll.PerformClick())
            Assert.Equal(0, Search.Invoke(Function() Search.lvwResults.Items.Count))
            Assert.Equal("", Search.Invoke(Function() Search.txtName.Text))
            ' OK with nothing selected warns. The window stays open, as the next assertion checks.
            Search.BeginInvoke(Sub() Search.btnOK.PerformClick())
            Assert.Contains("Please select", App.Answer("OK"))
            Assert.True(Search.Visible)
            ' The key press is posted so the test thread is not held if a box opens. On the
            ' program's thread the Invoke inside PressKey runs directly. The test then expects
            ' Enter on the empty name box to raise no message box.
            App.Post(Sub() App.PressKey(Search.txtName, Keys.Enter))
            App.Settle()
            Assert.Empty(Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchLocationNarrowsTheSearchToAnOU()
        Using App As New AppDriver
            App.Click(App.Main.btnAddGroups)
            Dim Search = App.WaitFor(Of frmSearchAD)()
            ' Location is posted because it opens the tree window modally over the search window.
            Search.BeginInvoke(Sub() Search.btnLocation.PerformClick())
            Dim Tree = App.WaitFor(Of AdTreeViewForm)()
            Dim Support = Node(Tree, "corp.local", "Staff", "Support")
            Tree.Invoke(Sub()
                            Tree.DomainTreeView.SelectedNode = Support
                            Tree.OKBtn.PerformClick()
                        End Sub)
            ' A plain sleep is used instead of Settle because the search window, not the main
            ' window, is the one that must catch up.
            Threading.Thread.Sleep(200)
            Assert.Equal("Support", Search.Invoke(Function() Search.txtLocation.Text))
            ' The type change is posted because a change of type can ask a question, as the
            ' previous test shows.
            Search.BeginInvoke(Sub() Search.cboexObjType.SelectedIndex = 0)
            Search.Invoke(Sub() Search.btnFindNow.PerformClick())
            ' Only users under the Support OU are expected, in list order.
            Assert.Equal({"Helen Desk", "Mary Jones", "Peter Brown"}, Search.Invoke(Function() Rows(Search.lvwResults)))
        End Using
    End Sub

    <Fact>
    Public Sub BrowseAddsTheChosenOUToCreateIn()
        Using App As New AppDriver
            App.Click(App.Main.btnBrowseParentOU)
            Dim Tree = App.WaitFor(Of AdTreeViewForm)()
            Dim Root = Node(Tree, "corp.local")
            ' The root node carries the domain's DN as its DistinguishedName.
            Assert.Equal("DC=corp,DC=local", Tree.Invoke(Function() CType(Root, AdTreeNode).DistinguishedName))
            Dim Offboarded = Node(Tree, "corp.local", "Offboarded")
            ' Root's children are expected in alphabetical order.
            Assert.Equal({"Departments", "Domain Controllers", "Groups", "Locations", "Offboarded", "Staff", "Users"}, Tree.Invoke(Function() Root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray))
            ' The tree selects its top node when it takes the focus, so the selection is cleared first.
            Tree.BeginInvoke(Sub()
                                 Tree.DomainTreeView.SelectedNode = Nothing
                                 Tree.OKBtn.PerformClick()
                             End Sub)
            ' OK with no selected node warns instead of closing the tree.
            Assert.Contains("Please select a container", App.Answer("OK"))
            Tree.Invoke(Sub()
                            Tree.DomainTreeView.SelectedNode = Offboarded
                            Tree.OKBtn.PerformClick()
                        End Sub)
            App.Settle()
            Assert.Equal("Offboarded", App.Get(Function() App.Main.cboUserOU.Text))
            ' The combo shows the OU name as its text, while the selected item's Value holds the
            ' full DN.
            Assert.Equal("OU=Offboarded,DC=corp,DC=local", App.Get(Function() App.Main.cboUserOU.SelectedItem.Value))
        End Using
    End Sub

    <Fact>
    Public Sub RestrictedBrowseStartsAtTheRootOU()
        ' The settings lambda runs after settings.cfg is loaded and before the program starts, so
        ' RestrictSearch is in force from the first form.
        Using App As New AppDriver(Sub(Settings) Settings.RestrictSearch = True)
            App.Click(App.Main.btnBrowseParentOU)
            Dim Tree = App.WaitFor(Of AdTreeViewForm)()
            ' Under RestrictSearch the path begins at Staff rather than corp.local, because the
            ' tree's single top node is the root OU.
            Dim Interns = Node(Tree, "Staff", "Support", "Interns")
            Assert.Equal("OU=Interns,OU=Support,OU=Staff,DC=corp,DC=local", Tree.Invoke(Function() CType(Interns, AdTreeNode).DistinguishedName))
            Assert.Equal(1, Tree.Invoke(Function() Tree.DomainTreeView.Nodes.Count))
        End Using
    End Sub

End Class
