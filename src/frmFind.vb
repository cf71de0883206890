Public Class frmFind

    ''' <summary>
    ''' These values persist between clicks until the search text changes.
    ''' </summary>
    Private FoundRows() As DataRow
    Private FoundIndexs() As Integer
    Private CurrentIndex As Integer = 0
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        '================================================================================================
        ' This event is called when the user clicks the Find Next button.  This routine will find the users
        ' currently selected in the table based on what was entered in the search text box.
        '
        '================================================================================================
        ' First check if this is a first time run
        If FoundRows Is Nothing Then
            Dim SearchText As String = EscapeFilterValue(Me.txtFindString.Text)
            ' Check to see if the search text is numeric, if it is, than search the ID column
            If IsNumeric(Me.txtFindString.Text) Then
                ' ID is compared as text, so a partial number matches: "12" finds 112 and 1205.
                FoundRows = frmMain.BatchTable.Select("Convert(ID, 'System.String') LIKE '*" & SearchText & "*'")
            Else  ' its not, so no search the first,last, and title columns
                FoundRows = frmMain.BatchTable.Select("LAST LIKE '*" & SearchText & "*' OR FIRST LIKE '*" & SearchText & "*' OR TITLE LIKE '*" & SearchText & "*'")
            End If

            ' When nothing is found, UBound is -1 and the array is empty.
            ReDim FoundIndexs(UBound(FoundRows))

            If FoundRows.Count > 0 Then
                ' Iterate through the found rows and get the index of the found row and place the index in the FoundIndexs Array
                For i As Integer = 0 To UBound(FoundRows)
                    ' The row's position in the table's view is its grid row, so a grid sorted
                    ' by a column header still selects the match.
                    FoundIndexs(i) = frmMain.BatchTable.DefaultView.Cast(Of DataRowView).ToList.FindIndex(Function(v) v.Row Is FoundRows(i))
                Next
                ' Sorting makes Find Next step through matches from top to bottom.
                Array.Sort(FoundIndexs)

                ' Clear selections made by user
                ADUserTool.frmImportTable.dgvBatchImport.ClearSelection()

                SelectRow(FoundIndexs(CurrentIndex))
                ' CurrentIndex always points at the next match to show.
                CurrentIndex = CurrentIndex + 1
            Else
                MsgBox("Nothing found")
                ' Clearing this makes the next click run the search again.
                FoundRows = Nothing
            End If
        Else
            ' Check the CurrentIndex against the last row in the foundindexes array
            If CurrentIndex > UBound(FoundIndexs) Then
                ' After the last match, the search wraps back to the first.
                CurrentIndex = 0
            End If
            ADUserTool.frmImportTable.dgvBatchImport.ClearSelection()
            SelectRow(FoundIndexs(CurrentIndex))
            CurrentIndex = CurrentIndex + 1
        End If

    End Sub

    Private Function EscapeFilterValue(ByVal value As String) As String
        ' Escape quotes and LIKE wildcards so the text is matched literally in the filter expression.
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            Select Case c
                Case "'"c
                    sb.Append("''")
                ' Brackets make LIKE match these characters literally: "50%" becomes "50[%]", and
                ' a quote is doubled as in "O''Brien".
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    Private Sub SelectRow(ByVal Index As Integer)
        '================================================================================================
        ' Used to make the passed row the active and selected row in the Import Table.
        '
        '================================================================================================
        ADUserTool.frmImportTable.dgvBatchImport.Rows(Index).Selected = True
        ' The grid scrolls so the match is the top visible row.
        ADUserTool.frmImportTable.dgvBatchImport.FirstDisplayedScrollingRowIndex = Index
    End Sub

    Private Sub txtFindString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFindString.TextChanged
        '================================================================================================
        ' This event is called when user modifies the txtFind text box.  This routin will reset all
        ' variables so that we can do a fresh find on a selected column.
        '
        '================================================================================================
        FoundRows = Nothing
        FoundIndexs = Nothing
        CurrentIndex = 0
    End Sub
End Class
