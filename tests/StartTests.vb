Imports ADUserTool

Public Class StartTests

    <Fact>
    Public Sub StartFillsTheCombosFromTheSeedDirectory()
        Using App As New AppDriver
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

End Class
