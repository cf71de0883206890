Imports ADUserTool

Public Class AccountTests

    Private Shared Sub SelectItem(ByVal Combo As ComboBox, ByVal Name As String)
        Combo.SelectedItem = Combo.Items.Cast(Of Object).First(Function(i) i.ToString = Name)
    End Sub

    <Fact>
    Public Sub CreateUser()
        Using App As New AppDriver
            Dim Main = App.Main
            App.Run(Sub()
                        Main.txtFirstName.Text = "Anna"
                        Main.txtLastName.Text = "Berg"
                        SelectItem(Main.cboUserOU, "Sales")
                        SelectItem(Main.cboOffice, "Head Office")
                        SelectItem(Main.cboDepartment, "Finance")
                    End Sub)
            Assert.Equal("Anna Berg", App.Get(Function() Main.txtFullName.Text))
            Assert.Equal("ABerg", App.Get(Function() Main.txtUsername.Text))
            App.Click(Main.btnAddGroups)
            Dim Search = App.WaitFor(Of frmSearchAD)()
            Search.Invoke(Sub()
                              Search.txtName.Text = "VPN"
                              Search.btnFindNow.PerformClick()
                              Search.lvwResults.Items(0).Selected = True
                              Search.btnOK.PerformClick()
                          End Sub)
            App.Settle()
            App.Click(Main.btnNext)
            Dim Pass = App.WaitFor(Of frmPasswordNew)()
            Pass.Invoke(Sub()
                            Pass.txtNewPass.Text = "Welcome#2026"
                            Pass.txtConfirmPass.Text = "Welcome#2026"
                            Pass.btnNext.PerformClick()
                            Pass.btnFinished.PerformClick()
                        End Sub)
            App.Settle()
            Dim Ldif = App.Ldif()
            Assert.Contains("dn: CN=Anna Berg,OU=Sales,OU=Staff,DC=corp,DC=local", Ldif)
            Assert.Contains("physicalDeliveryOfficeName: Head Office", Ldif)
            Assert.Contains("member: CN=Anna Berg,OU=Sales,OU=Staff,DC=corp,DC=local", Ldif)
            Assert.True(App.Get(Function() Main.btnUpdate.Visible))
        End Using
    End Sub

End Class
