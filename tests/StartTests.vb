Imports ADUserTool

Public Class StartTests

    <Fact>
    Public Sub StartFillsTheCombosFromTheSeedDirectory()
        Using App As New AppDriver
            ' The seed directory yields three user OUs, two offices and three departments; the
            ' domain combo shows the domain with a leading "@".
            Dim Main = App.Main
            Dim UserOUs = App.Get(Function() Main.cboUserOU.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray)
            Dim Offices = App.Get(Function() Main.cboOffice.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray)
            Dim Departments = App.Get(Function() Main.cboDepartment.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray)
            Assert.Equal({"Sales", "Support", "Interns"}, UserOUs)
            Assert.Equal({"Head Office", "Warehouse"}, Offices)
            Assert.Equal({"Finance", "IT", "Marketing"}, Departments)
            Assert.Equal("@corp.local", App.Get(Function() Main.cboDomain.Text))
        End Using
    End Sub

    <Fact>
    Public Sub FirstStartOpensTheSettingsAndLoadsOnceTheyPointAtTheSeed()
        Using App As New AppDriver(Sub(Settings)
                                       ' No saved settings, as on a new machine: every setting holds its default.
                                       Dim Provider = Settings.Providers("LocalFileSettingsProvider")
                                       ' LocalFileSettingsProvider keeps its user config path in a
                                       ' private implementation object, so reflection reaches the
                                       ' path to delete the file. Reload then leaves every setting
                                       ' at its default.
                                       Dim Impl = Provider.GetType.GetField("impl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Provider)
                                       IO.File.Delete(Impl.GetType.GetProperty("UserLocalFullPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static).GetValue(Impl))
                                       Settings.Reload()
                                   End Sub, WaitForMain:=False)
            ' With default settings, the program shows a "check your settings" message and then
            ' opens the settings form instead of the main form.
            Assert.Contains("Please check your settings", App.Answer("OK"))
            Dim Settings = App.WaitFor(Of frmSettings)()
            Settings.BeginInvoke(Sub() Settings.btnImport.PerformClick())
            App.ChooseFile(IO.Path.Combine(AppDriver.Here, "settings.cfg"))
            App.Settle()
            ' Importing settings.cfg and applying is what lets the main form load, with its combos
            ' filled from the seed directory.
            Settings.Invoke(Sub() Settings.btnApply.PerformClick())
            App.Main = App.WaitFor(Of frmMain)()
            Assert.Equal(3, App.Get(Function() App.Main.cboUserOU.Items.Count))
            Assert.Equal(2, App.Get(Function() App.Main.cboOffice.Items.Count))
            Assert.Equal(3, App.Get(Function() App.Main.cboDepartment.Items.Count))
            ' The settings are reloaded from disk so the asserted groups and account types are the
            ' saved values, not the ones held in memory.
            ADUserTool.My.MySettings.Default.Reload()
            Assert.Equal({"Help Desk Operators"}, ADUserTool.My.MySettings.Default.AppGroups.Cast(Of String).ToArray)
            Assert.Equal({"Help Desk Admins"}, ADUserTool.My.MySettings.Default.SettingGroups.Cast(Of String).ToArray)
            Assert.Equal({"Normal", "Admin"}, ADUserTool.My.MySettings.Default.AccountNames.Cast(Of String).ToArray)
            Assert.Equal(2, ADUserTool.My.MySettings.Default.AccountNameCon.Count)
        End Using
    End Sub

End Class
