''' <summary>
''' Shows frmMain's shared BatchTable in a grid placed beside the main form, where the user picks
''' rows to import or checks rows against existing accounts. Double-clicking a cell maps the grid
''' row back to its table index, stores it in frmMain.BatchCounter and passes it to
''' frmMain.ImportUser. The Table menu builds each row's username from the NamConPri pattern and
''' tints the row light blue when frmMain.ADIsExistingUser finds it. Ctrl+F and the Find menu both
''' open frmFind.
''' </summary>
Public Class frmImportTable

    Private Sub frmImportTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyDown handler see Ctrl+F even while the grid has focus.
        Me.KeyPreview = True
        Me.dgvBatchImport.DataSource = frmMain.BatchTable

        ' With frmMain at (100, 50) and 400 wide, this form opens at (500, 50), top-aligned with
        ' it.
        Me.Location = RelocateMe()
        Me.Size = SizeMe()

        Me.dgvBatchImport.AutoResizeColumns()
        Me.dgvBatchImport.AutoResizeRows()
        ' The last column takes the leftover width, so the table needs at least one column.
        Me.dgvBatchImport.Columns(Me.dgvBatchImport.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub dgvBatchImport_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvBatchImport.CellMouseDoubleClick
        ' Header cells report index -1, so clicks on them are ignored.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            ' The grid may be sorted by a column header, so its row is looked up in the table.
            frmMain.BatchCounter = frmMain.BatchTable.Rows.IndexOf(dgvBatchImport.Rows(e.RowIndex).DataBoundItem.Row)
            frmMain.ImportUser(frmMain.BatchCounter)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub TableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableToolStripMenuItem.Click
        For Each Row As DataGridViewRow In dgvBatchImport.Rows
            ' Rows with no ID value, such as the empty new row, are skipped.
            If Row.Cells("ID").Value IsNot Nothing Then
                Cursor.Current = Cursors.WaitCursor
                If frmMain.ADIsExistingUser(UsernameBuilder(My.Settings.NamConPri, Row)) Then dgvBatchImport.Rows(Row.Index).DefaultCellStyle.BackColor = Color.LightBlue
                Cursor.Current = Cursors.Default
            End If
        Next
    End Sub
    Private Function RelocateMe() As Point
        RelocateMe = New Point(frmMain.Location.X + frmMain.Size.Width, frmMain.Location.Y)
    End Function
    Private Function SizeMe() As Size
        SizeMe = New Size(Me.Width, frmMain.Height)
    End Function

    Private Sub frmImportTable_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F And e.Modifiers = Keys.Control Then
            frmFind.Show()
        End If
    End Sub

    Private Sub FindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click
        frmFind.Show()
    End Sub
    ''' <summary>
    ''' Each placeholder text from frmSettings is replaced in turn, so later replacements also act
    ''' on text that earlier ones inserted.
    ''' </summary>
    Public Function UsernameBuilder(ByVal Username As String, ByVal Row As DataGridViewRow) As String
        Dim FirstInitial As String = String.Empty
        Dim LastInitial As String = String.Empty
        ' A blank name leaves its initial empty instead of taking Substring of an empty string;
        ' "Ann" gives "A".
        If Len(Row.Cells("FIRST").Value.ToString) > 0 Then FirstInitial = Row.Cells("FIRST").Value.ToString.Substring(0, 1)
        If Len(Row.Cells("LAST").Value.ToString) > 0 Then LastInitial = Row.Cells("LAST").Value.ToString.Substring(0, 1)

        Username = Username.Replace(frmSettings.drgFirst.Text, Row.Cells("FIRST").Value.ToString)
        Username = Username.Replace(frmSettings.drgLast.Text, Row.Cells("LAST").Value.ToString)
        Username = Username.Replace(frmSettings.drgFInitial.Text, FirstInitial)
        Username = Username.Replace(frmSettings.drgLInitial.Text, LastInitial)
        Username = Username.Replace(frmSettings.drgEmployeeID.Text, Row.Cells("ID").Value.ToString)

        Return Username
    End Function
End Class
