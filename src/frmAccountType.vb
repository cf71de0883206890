''' <summary>
''' Edits a list of account types held as two parallel string collections, a name and a pattern
''' built by dragging labels into txtNCPri. The lists are copied from My.Settings on Load and
''' written back only by Apply. ReloadCombo mirrors AccountNames into the combo box, and the combo's
''' selected index is used as the position in both collections, so the two must keep the same length
''' and order. New, Edit and the abort buttons switch the form between browsing, adding and editing
''' by toggling which controls are enabled and visible; Add, Update and Abort return it to browsing.
''' Entry 0 is handled as the reserved Normal type.
''' </summary>
Public Class frmAccountType
    ''' <summary>
    ''' Working copy of the names; entry i pairs with entry i of AccountNameCon, and every add,
    ''' remove and update changes both at the same position.
    ''' </summary>
    Dim AccountNames As New Specialized.StringCollection
    Dim AccountNameCon As New Specialized.StringCollection
    ''' <summary>
    ''' Inserts the dragged label's text at the macro boundary nearest the drop point, never inside
    ''' a &lt;...&gt; tag. Example: text "&lt;FIRST&gt;&lt;LAST&gt;" dropped at index 9 gives
    ''' ClosestEndTag 6 and no later "&lt;", so EndCursorPosition is 13; 9-6=3 is not more than
    ''' 13-9=4, so the text goes in at index 7, between the two macros.
    ''' </summary>
    Private Sub txtNCPri_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNCPri.DragDrop
        Dim LabelDragged As Label = CType(e.Data.GetData(GetType(Label)), Label)

        Dim StringDrop As String
        Dim strPost As String
        Dim ClosestEndTag As Integer, ClosestStartTag As Integer, StartCursorPosition As Integer, EndCursorPosition As Integer
        Dim strPre As String
        Dim StringDragged As String
        StringDragged = LabelDragged.Text

        ' The result is used as a character index into sender.Text, so Substring needs it between
        ' 0 and the text length.
        StartCursorPosition = frmSettings.TextBoxCursorPos(sender, e.X, e.Y)

        'parse pre- and post- cursor-position text that is located outside <MACROS>
        strPre = sender.Text.Substring(0, StartCursorPosition)
        StringDrop = sender.Text.Substring(StartCursorPosition)
        'Pre is either part of a label or the entire Pre text.
        ClosestEndTag = strPre.LastIndexOf(">")
        ClosestStartTag = StringDrop.IndexOf("<")
        'Drop is either part of a label or the entire Post text.

        If ClosestStartTag > -1 Then
            EndCursorPosition = StartCursorPosition + ClosestStartTag
        Else
            EndCursorPosition = sender.Text.Length
        End If
        'if the cursor is closer to the begining of the <MACRO> which includes the cursor position...
        'or if the entire string Pre or Post has been parsed... 
        If StartCursorPosition - ClosestEndTag <= EndCursorPosition - StartCursorPosition Then
            StartCursorPosition = ClosestEndTag + 1
        Else 'if the cursor is closer to the end of the <MACRO> which includes the cursor position...
            StartCursorPosition = EndCursorPosition
        End If
        strPre = ""
        strPost = ""
        ' The guards leave strPre or strPost empty when the insert point is at either end of the
        ' text.
        If StartCursorPosition > 0 Then
            strPre = sender.Text.Substring(0, StartCursorPosition)
        End If
        If StartCursorPosition < sender.Text.Length Then
            strPost = sender.Text.Substring(StartCursorPosition)
        End If
        If sender.Text.Length > 0 Then sender.Text = strPre & StringDragged & strPost Else sender.text = StringDragged
    End Sub
    ''' <summary>
    ''' Shared by both abort buttons. Collections are not touched here; reselecting the saved index
    ''' fires SelectedIndexChanged, which refills the text boxes from the collections and so
    ''' discards anything typed.
    ''' </summary>
    Private Sub Abort(ByVal Ctrl As Button)
        Dim index As Integer
        index = cboAccountTypes.SelectedIndex
        cboAccountTypes.Enabled = True
        txtAccountTypeName.Enabled = False
        txtNCPri.Enabled = False
        btnUpdate.Enabled = False
        btnUpdate.Visible = False
        btnAdd.Enabled = False
        btnAdd.Visible = False
        btnRemove.Enabled = True
        btnApply.Enabled = True
        If Not btnNew.Enabled Then
            btnNew.Enabled = True
            btnNew.Visible = True
        End If
        If Not btnEdit.Enabled Then
            btnEdit.Enabled = True
            btnEdit.Visible = True
        End If
        ' Hides whichever abort button was clicked, because it belongs to the mode being left.
        Ctrl.Visible = False
        Ctrl.Enabled = False
        ReloadCombo()
        cboAccountTypes.SelectedIndex = index
        cboAccountTypes.Focus()
    End Sub
    ''' <summary>
    ''' Each of the seven drag labels starts a drag with the label itself as the data;
    ''' txtNCPri_DragEnter accepts it by type and parent name.
    ''' </summary>
    Private Sub drgITEM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drgEmployeeID.MouseDown, drgFInitial.MouseDown, drgFirst.MouseDown, drgHash.MouseDown, drgLInitial.MouseDown, drgLast.MouseDown, drgMInitial.MouseDown
        sender.DoDragDrop(sender, DragDropEffects.All)
    End Sub

    Private Sub frmAccountType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets the form see keys before the focused control, which frmAccountType_KeyDown needs
        ' for F1.
        Me.KeyPreview = True
        ' An upper bound of Count-1 gives an array of exactly Count elements to copy the settings
        ' into.
        Dim colAccountNames(My.Settings.AccountNames.Count - 1) As String

        My.Settings.AccountNames.CopyTo(colAccountNames, 0)
        AccountNames.AddRange(colAccountNames)

        Dim colAccountNameCon(My.Settings.AccountNameCon.Count - 1) As String
        My.Settings.AccountNameCon.CopyTo(colAccountNameCon, 0)
        AccountNameCon.AddRange(colAccountNameCon)

        ReloadCombo()
        ' Fires SelectedIndexChanged, which fills both text boxes and applies the reserved-entry
        ' lockout.
        cboAccountTypes.SelectedIndex = 0
    End Sub

    Private Sub txtNCPri_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNCPri.DragEnter
        If e.Data.GetDataPresent(GetType(Label)) Then
            If e.Data.GetData(GetType(Label)).Parent.Name = "grpAccountTypes" Then e.Effect = DragDropEffects.All Else e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub cboAccountTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccountTypes.SelectedIndexChanged
        txtAccountTypeName.Text = cboAccountTypes.SelectedItem
        ' Finds the pattern by the position of the selected name, relying on the two collections
        ' staying aligned.
        txtNCPri.Text = AccountNameCon.Item(AccountNames.IndexOf(cboAccountTypes.SelectedItem))

        ' Index 0 is the reserved entry, so Remove and Edit are disabled while it is selected.
        If cboAccountTypes.SelectedIndex = 0 Then
            btnRemove.Enabled = False
            btnEdit.Enabled = False
            txtNCPri.Enabled = False
            txtAccountTypeName.Enabled = False
        Else
            btnRemove.Enabled = True
            btnEdit.Enabled = True
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        txtAccountTypeName.Focus()
        cboAccountTypes.Enabled = False
        btnAbortNew.Enabled = True
        btnAbortNew.Visible = True
        btnNew.Visible = False
        btnNew.Enabled = False
        txtAccountTypeName.Clear()
        txtAccountTypeName.Enabled = True
        txtNCPri.Clear()
        txtNCPri.Enabled = True
        cboAccountTypes.Text = ""
        btnAdd.Enabled = True
        btnAdd.Visible = True
        btnEdit.Enabled = False
        btnRemove.Enabled = False
        btnApply.Enabled = False
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Both fields are required; if either is empty the click does nothing and gives no
        ' message.
        If txtAccountTypeName.Text.Length > 0 And txtNCPri.Text.Length > 0 Then
            If AccountNames.Contains(txtAccountTypeName.Text) Then
                MsgBox("Account Type: " & txtAccountTypeName.Text & ", already exists.")
                Exit Sub
            Else
                AccountNames.Add(txtAccountTypeName.Text)
                AccountNameCon.Add(txtNCPri.Text)
                ReloadCombo()
                ' Selecting the new name fires SelectedIndexChanged, which reloads the text boxes
                ' from the collections.
                cboAccountTypes.SelectedItem = txtAccountTypeName.Text
                txtAccountTypeName.Enabled = False
                txtNCPri.Enabled = False
                btnAdd.Enabled = False
                btnAdd.Visible = False
                btnNew.Enabled = True
                btnNew.Visible = True
                btnAbortNew.Visible = False
                btnAbortNew.Enabled = False
                btnRemove.Enabled = True
                cboAccountTypes.Enabled = True
                btnApply.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim index As Integer
        index = cboAccountTypes.SelectedIndex
        ' Removes the same position from both collections and then selects the entry before it.
        ' Remove is disabled while index 0 is selected, so index-1 is normally at least 0.
        If txtAccountTypeName.Text.Length > 0 And txtNCPri.Text.Length > 0 Then
            If AccountNames.Contains(txtAccountTypeName.Text) Then
                Dim removeIndex As Integer = AccountNames.IndexOf(txtAccountTypeName.Text)
                AccountNames.RemoveAt(removeIndex)
                AccountNameCon.RemoveAt(removeIndex)
                txtAccountTypeName.Text = String.Empty
                txtNCPri.Text = String.Empty
                cboAccountTypes.SelectedText = String.Empty
                ReloadCombo()
                cboAccountTypes.SelectedIndex = index - 1
            Else
                MsgBox("That Account Type does not exist.")
            End If
        End If
    End Sub

    Private Sub btnDebug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebug.Click
        ' Shows the position and visibility of btnAbortEdit.
        MsgBox(btnAbortEdit.Location.ToString & "<Location | Visible> " & btnAbortEdit.Visible.ToString)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Checks against whatever name is first in the list, not against the literal "Normal".
        If cboAccountTypes.SelectedItem = AccountNames.Item(0) Then
            MsgBox("Normal is a reserved account type and cannot be edited.")
            Exit Sub
        End If
        txtAccountTypeName.Focus()
        btnAbortEdit.Enabled = True
        btnAbortEdit.Visible = True
        btnEdit.Visible = False
        btnEdit.Enabled = False
        cboAccountTypes.Enabled = False

        txtAccountTypeName.Enabled = True
        txtNCPri.Enabled = True
        btnUpdate.Enabled = True
        btnUpdate.Visible = True
        btnAdd.Enabled = False
        btnAdd.Visible = False
        btnNew.Enabled = False
        btnRemove.Enabled = False
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim index As Integer
        If txtAccountTypeName.Text.Length > 0 And txtNCPri.Text.Length > 0 Then
            index = cboAccountTypes.SelectedIndex
            ' Keeping the current name is allowed; renaming to any other existing name is
            ' rejected.
            If txtAccountTypeName.Text <> cboAccountTypes.SelectedItem _
            And AccountNames.Contains(txtAccountTypeName.Text) Then
                MsgBox("Account Type: " & txtAccountTypeName.Text & ", already exists.")
                Exit Sub
            End If
            ' Overwrites both collections at the combo's selected index, so the pair keeps its
            ' position.
            AccountNames.Item(index) = txtAccountTypeName.Text
            AccountNameCon.Item(index) = txtNCPri.Text

            ReloadCombo()
            cboAccountTypes.SelectedIndex = index
            cboAccountTypes.Enabled = True
            txtAccountTypeName.Enabled = False
            txtNCPri.Enabled = False
            btnAdd.Enabled = False
            btnAdd.Visible = False
            btnNew.Enabled = True
            btnUpdate.Enabled = False
            btnUpdate.Visible = False
            btnEdit.Enabled = True
            btnEdit.Visible = True
            btnRemove.Enabled = True
            btnAbortEdit.Visible = False
            btnAbortEdit.Enabled = False
        End If
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbortEdit.Click
        Abort(sender)
    End Sub

    Private Sub btnAbortNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbortNew.Click
        Abort(sender)
    End Sub

    ''' <summary>
    ''' Clearing Items drops the selection, so every caller sets SelectedIndex or SelectedItem
    ''' afterwards.
    ''' </summary>
    Private Sub ReloadCombo()
        cboAccountTypes.Items.Clear()
        Dim str As String
        For Each str In AccountNames
            cboAccountTypes.Items.Add(str)
        Next str
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' The two checks are independent: "Normal" may be at any position in the names and
        ' "<RESERVED>" at any position in the patterns, not necessarily as a pair.
        If AccountNames.Contains("Normal") And AccountNameCon.Contains("<RESERVED>") Then
            Dim arrAccountNames(AccountNames.Count - 1) As String
            AccountNames.CopyTo(arrAccountNames, 0)
            ' Replaces the contents of the settings collections in memory; nothing in this form
            ' calls My.Settings.Save.
            My.Settings.AccountNames.Clear()
            My.Settings.AccountNames.AddRange(arrAccountNames)

            Dim arrAccountNameCon(AccountNameCon.Count - 1) As String
            AccountNameCon.CopyTo(arrAccountNameCon, 0)
            My.Settings.AccountNameCon.Clear()
            My.Settings.AccountNameCon.AddRange(arrAccountNameCon)

            ' When the form is shown with ShowDialog, setting DialogResult closes it and returns
            ' Yes to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            MsgBox("'Normal' account missing, changes not applied.")
        End If
    End Sub

    ''' <summary>
    ''' F1 shows the focused control's name and whether it is enabled.
    ''' </summary>
    Private Sub frmAccountType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            MsgBox(ActiveControl.Name & " | " & ActiveControl.Enabled.ToString())
        End If
    End Sub

End Class
