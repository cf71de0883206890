Imports System.IO
Imports ADUserTool

Public Class BatchTests

    ''' <summary>
    ''' Writes three rows with LF line endings and a trailing line feed. Anna has middle initial Q,
    ''' and the two others leave MI empty between the commas. Smith's title "Sales Representative"
    ''' is the only cell that contains "Rep", which the find test relies on. Each ID begins with
    ''' "200".
    ''' </summary>
    Private Shared Function WriteCsv() As String
        Dim Csv As String = Path.GetTempFileName() & ".csv"
        File.WriteAllText(Csv, "ID,FIRST,MI,LAST,TITLE" & vbLf & "2001,Anna,Q,Berg,Clerk" & vbLf & "2002,John,,Smith,Sales Representative" & vbLf & "2003,Carl,,Dahl,Analyst" & vbLf)
        Return Csv
    End Function

    ''' <summary>
    ''' Checking the box opens a modal file dialog, so the click is posted through ClickControl.
    ''' ChooseFile then opens Csv, or cancels the dialog when Csv is Nothing. Settle gives the first
    ''' row time to reach the form.
    ''' </summary>
    Private Shared Sub StartImport(ByVal App As AppDriver, ByVal Csv As String)
        App.ClickControl(App.Main.chkBatchImport)
        App.ChooseFile(Csv)
        App.Settle()
    End Sub

    <Fact>
    Public Sub BatchImportCreatesSkipsAndEnds()
        Dim Csv = WriteCsv()
        Using App As New AppDriver
            Dim Main = App.Main
            StartImport(App, Csv)
            ' The first row fills the form at once. The username ABerg is the first initial
            ' followed by the last name.
            Assert.Equal("Anna", App.Get(Function() Main.txtFirstName.Text))
            Assert.Equal("Q", App.Get(Function() Main.txtInitials.Text))
            Assert.Equal("Clerk", App.Get(Function() Main.txtJobTitle.Text))
            Assert.Equal("2001", App.Get(Function() Main.txtEmployeeID.Text))
            Assert.Equal("ABerg", App.Get(Function() Main.txtUsername.Text))
            Assert.True(App.Get(Function() Main.btnSkip.Visible))
            ' The OU picked here decides where the account is written, as the OU=Sales in the DN
            ' checked below shows.
            App.Run(Sub() AccountTests.SelectItem(Main.cboUserOU, "Sales"))
            AccountTests.CreateWithPassword(App, "Welcome#2026")
            ' After a create the import asks before going on. Yes loads the next row, and the
            ' created row turns light blue in the import table.
            Assert.Contains("Continue Batch Import?", App.Answer("Yes"))
            Assert.NotNull(App.Entry("CN=Anna Q. Berg,OU=Sales,OU=Staff,DC=corp,DC=local"))
            Assert.Equal(Color.LightBlue, App.Get(Function() ADUserTool.My.MyProject.Forms.frmImportTable.dgvBatchImport.Rows(0).DefaultCellStyle.BackColor))
            Assert.Equal("John", App.Get(Function() Main.txtFirstName.Text))
            App.Run(Sub() AccountTests.SelectItem(Main.cboUserOU, "Sales"))
            ' Pressing Next on a row that was not created asks whether to skip it. Yes moves on to
            ' Carl without writing John.
            App.Click(Main.btnNext)
            Assert.Contains("Skip this user", App.Answer("Yes"))
            Assert.Equal("Carl", App.Get(Function() Main.txtFirstName.Text))
            ' Skip on the last row ends the import. The check box is cleared and Skip is hidden
            ' again.
            App.Click(Main.btnSkip)
            Assert.Contains("Batch Import Complete", App.Answer("OK"))
            Assert.False(App.Get(Function() Main.chkBatchImport.Checked))
            Assert.False(App.Get(Function() Main.btnSkip.Visible))
        End Using
        ' The file is deleted only after Using has ended, by which point the program's thread has
        ' been told to exit.
        File.Delete(Csv)
    End Sub

    <Fact>
    Public Sub CancellingTheFileDialogUnchecksBatchImport()
        Using App As New AppDriver
            ' Nothing makes ChooseFile press Cancel. The import then leaves the box unchecked and
            ' the Table button hidden.
            StartImport(App, Nothing)
            Assert.False(App.Get(Function() App.Main.chkBatchImport.Checked))
            Assert.False(App.Get(Function() App.Main.btnTable.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub TableListsRowsLoadsADoubleClickedRowAndMarksExistingUsers()
        Dim Csv = WriteCsv()
        Using App As New AppDriver
            Dim Main = App.Main
            StartImport(App, Csv)
            App.Click(Main.btnTable)
            Dim Table = App.WaitFor(Of frmImportTable)()
            ' The table opens docked beside the main window, with its left edge at the main
            ' window's right edge.
            Assert.Equal(Main.Right, Table.Invoke(Function() Table.Left))
            ' IsNewRow rows are skipped, so only the three CSV rows are compared.
            Assert.Equal({"2001", "2002", "2003"}, Table.Invoke(Function() Table.dgvBatchImport.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("ID").Value.ToString).ToArray))
            ' The grid's protected OnCellMouseDoubleClick is called through reflection. The
            ' arguments are column 1 and row 2, so this is Carl's row.
            Table.Invoke(Sub() GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Table.dgvBatchImport, {New DataGridViewCellMouseEventArgs(1, 2, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))}))
            App.Settle()
            Assert.Equal("Carl", App.Get(Function() Main.txtFirstName.Text))
            ' After this menu command the test expects only the second row (2002, John Smith) to
            ' be marked as an existing user.
            Table.Invoke(Sub() Table.TableToolStripMenuItem.PerformClick())
            Assert.Equal({Color.Empty, Color.LightBlue, Color.Empty}, Table.Invoke(Function() Enumerable.Range(0, 3).Select(Function(i) Table.dgvBatchImport.Rows(i).DefaultCellStyle.BackColor).ToArray))
            Table.Invoke(Sub()
                             ' Sorting FIRST descending puts John, Carl and Anna in that order. A
                             ' double-click on row 0 must therefore load John, which shows the
                             ' load follows the row as displayed, not its CSV position.
                             Table.dgvBatchImport.Sort(Table.dgvBatchImport.Columns("FIRST"), ComponentModel.ListSortDirection.Descending)
                             GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Table.dgvBatchImport, {New DataGridViewCellMouseEventArgs(1, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))})
                         End Sub)
            App.Settle()
            Assert.Equal("John", App.Get(Function() Main.txtFirstName.Text))
        End Using
        File.Delete(Csv)
    End Sub

    <Fact>
    Public Sub FindInTheTableByTextOrIdWrapsAndSaysWhenNothingIsFound()
        Dim Csv = WriteCsv()
        Using App As New AppDriver
            StartImport(App, Csv)
            App.Click(App.Main.btnTable)
            Dim Table = App.WaitFor(Of frmImportTable)()
            ' Ctrl+F reaches the grid as a key-down message through its window procedure and opens
            ' the find window.
            App.PressKey(Table.dgvBatchImport, Keys.Control Or Keys.F)
            Dim Find = App.WaitFor(Of frmFind)()
            ' Single throws unless exactly one row is selected, so every check here also proves
            ' that the selection is a single row.
            Dim Selected = Function() Table.Invoke(Function() Table.dgvBatchImport.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).Single)
            Find.Invoke(Sub()
                            Find.txtFindString.Text = "Rep"
                            Find.btnFindNext.PerformClick()
                        End Sub)
            Assert.Equal(1, Selected())
            Find.Invoke(Sub()
                            ' "200" matches every ID. The three clicks end on the last row, and
                            ' the next click wraps to row 0.
                            Find.txtFindString.Text = "200"
                            Find.btnFindNext.PerformClick()
                            Find.btnFindNext.PerformClick()
                            Find.btnFindNext.PerformClick()
                        End Sub)
            Assert.Equal(2, Selected())
            Find.Invoke(Sub() Find.btnFindNext.PerformClick())
            Assert.Equal(0, Selected())
            ' Once the grid is sorted, the match is checked by cell value, since John is now at a
            ' different index.
            Table.Invoke(Sub() Table.dgvBatchImport.Sort(Table.dgvBatchImport.Columns("FIRST"), ComponentModel.ListSortDirection.Descending))
            Find.Invoke(Sub()
                            Find.txtFindString.Text = "Rep"
                            Find.btnFindNext.PerformClick()
                        End Sub)
            Assert.Equal("John", Table.Invoke(Function() Table.dgvBatchImport.SelectedRows(0).Cells("FIRST").Value))
            ' BeginInvoke is used because the "Nothing found" box is modal. Invoke would block
            ' until it closed, and Answer could never reach it.
            Find.BeginInvoke(Sub()
                                 Find.txtFindString.Text = "zzz"
                                 Find.btnFindNext.PerformClick()
                             End Sub)
            Assert.Contains("Nothing found", App.Answer("OK"))
        End Using
        File.Delete(Csv)
    End Sub

End Class
