' Provides the settings dialog that loads application settings into controls, writes them back on
' Apply, and moves them to or from an XML file. Load copies My.Settings into the controls. Apply
' copies the controls back and saves. Import fills the controls for single-value settings, but
' writes list settings straight into My.Settings, so those take effect even if Apply is never
' pressed. The OU browse buttons share one dialog helper. The drag-and-drop handlers let labels
' from the home-folder and naming-convention group boxes be dropped into a template text box at
' the nearest token boundary.
Imports System.IO

Imports System.Xml
Imports System.Drawing
Imports System.DirectoryServices
Imports System.Runtime.InteropServices
Public Class frmSettings
    <StructLayout(LayoutKind.Sequential)> _
Private Structure POINTAPI
        Public X As Int32
        Public Y As Int32
    End Structure
    Private allControls As New ArrayList
    ''' <summary>
    ''' Binds to the ANSI SendMessage entry point in user32, passing both message parameters as
    ''' 32-bit integers.
    ''' </summary>
    Public Declare Function SendMessageLong Lib "user32" Alias _
    "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, _
    ByVal wParam As Int32, ByVal lParam As Int32) As Long
    ''' <summary>
    ''' Edit-control message that asks for the character nearest to a client-area point.
    ''' </summary>
    Const EM_CHARFROMPOS As Int32 = &HD7

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Text boxes are only overwritten when a value is stored, so a blank setting leaves the
        ' designer text in place.
        If My.Settings.RootOU <> vbNullString Then
            txtRootOU.Text = My.Settings.RootOU
        End If
        chkRestrictOU.Checked = My.Settings.RestrictSearch
        If My.Settings.UserOU <> vbNullString Then
            txtUserOU.Text = My.Settings.UserOU
        End If
        If My.Settings.LocationOU <> vbNullString Then
            txtLocationOU.Text = My.Settings.LocationOU
        End If
        If My.Settings.DeptOU <> vbNullString Then
            txtDeptOU.Text = My.Settings.DeptOU
        End If
        If My.Settings.OffboardOU <> vbNullString Then
            txtOffboardOU.Text = My.Settings.OffboardOU
        End If
        ' The blank first entry lets the user choose no home drive. The loop adds "D:" through
        ' "Z:" by stepping the character codes from 'D' to 'Z', giving 23 letters plus the blank.
        cboHomeDrive.Items.Add("")
        For i As Int16 = Convert.ToInt16("D"c) To Convert.ToInt16("Z"c)
            cboHomeDrive.Items.Add(Convert.ToChar(i) & ":")
        Next
        If My.Settings.HomeDrive IsNot Nothing Then
            cboHomeDrive.SelectedItem = My.Settings.HomeDrive
        End If
        ' Setting Checked raises CheckedChanged only when the value changes. The explicit call
        ' below therefore still syncs the home-folder controls when the stored value matches the
        ' checkbox's initial state.
        chkEnableHomeFolder.Checked = My.Settings.HomeDirEnabled
        HomeDirControlsEnabled(chkEnableHomeFolder.Checked)
        txtUNC.Text = My.Settings.HomeDirUNC
        txtNCPri.Text = My.Settings.NamConPri
        txtNCSec.Text = My.Settings.NamConSec
        chkChangeHomeDrive.Checked = My.Settings.HomeDirLock
        chkRequireAuth.Checked = My.Settings.AuthRequired
        chkAccountSecEnforcement.Checked = My.Settings.EnforceAccountSecurity
        ' NumericUpDown.Value throws if a stored value falls outside the control's Minimum and
        ' Maximum, so saved depths must stay within the designer ranges.
        numUserDepth.Value = My.Settings.UserOU_Depth
        numLocationDepth.Value = My.Settings.LocationOU_Depth
        numDepartmentDepth.Value = My.Settings.DepOU_Depth
        chkAutoTruncate.Checked = My.Settings.AutoTruncate
        numHashLength.Value = My.Settings.HashLength
        chkOffboardPassReset.Checked = My.Settings.OffboardPassReset
    End Sub

    ''' <summary>
    ''' When MaxChars is omitted it becomes 0, so the length test passes for any non-empty text.
    ''' Otherwise the tooltip is set only when the text is longer than MaxChars characters.
    ''' </summary>
    Private Sub ChangeToolTip(ByVal Ctrl As Control, ByVal Text As String, Optional ByVal MaxChars As Integer = Nothing)
        If Not IsNothing(MaxChars) Then
            If Len(Ctrl.Text) > MaxChars Then
                Me.ToolTipSettings.SetToolTip(Ctrl, Text)
            End If
        Else
            Me.ToolTipSettings.SetToolTip(Ctrl, Text)
        End If
    End Sub

    ''' <summary>
    ''' The OK result is required before the text box changes, so cancelling the dialog leaves the
    ''' old path untouched. Restrict defaults to False.
    ''' </summary>
    Private Sub OUBrowse(ByVal Title As String, ByVal txtControl As TextBox, Optional ByVal Restrict As Boolean = Nothing)
        Using dSelectOU As New SelectAdContainerDialog
            dSelectOU.Title = Title
            dSelectOU.Restrict = Restrict
            If dSelectOU.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtControl.Text = dSelectOU.SelectedContainerPath
                ' Width / 6 estimates how many characters fit, at about six pixels each. For
                ' example, a 300-pixel box shows the full path as a tooltip once it passes 50
                ' characters.
                ChangeToolTip(txtControl, txtControl.Text, txtControl.Width / 6)
            End If
        End Using
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Dispose follows Close so the form's resources are released at once rather than waiting
        ' for the caller.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'Apply Settings
        My.Settings.RootOU = txtRootOU.Text
        My.Settings.RestrictSearch = chkRestrictOU.Checked
        My.Settings.UserOU = txtUserOU.Text
        My.Settings.LocationOU = txtLocationOU.Text
        My.Settings.DeptOU = txtDeptOU.Text
        My.Settings.OffboardOU = txtOffboardOU.Text
        My.Settings.AuthRequired = chkRequireAuth.Checked
        My.Settings.HomeDirEnabled = chkEnableHomeFolder.Checked
        My.Settings.HomeDirUNC = txtUNC.Text
        ' Convert.ToString turns a missing selection into an empty string, so HomeDrive is saved
        ' as blank rather than Nothing.
        My.Settings.HomeDrive = Convert.ToString(cboHomeDrive.SelectedItem)
        My.Settings.HomeDirLock = chkChangeHomeDrive.Checked
        My.Settings.NamConPri = txtNCPri.Text
        My.Settings.NamConSec = txtNCSec.Text
        My.Settings.EnforceAccountSecurity = chkAccountSecEnforcement.Checked
        ' Decimal values from the numeric controls are narrowed implicitly to the setting types.
        My.Settings.UserOU_Depth = numUserDepth.Value
        My.Settings.LocationOU_Depth = numLocationDepth.Value
        My.Settings.DepOU_Depth = numDepartmentDepth.Value
        My.Settings.AutoTruncate = chkAutoTruncate.Checked
        My.Settings.HashLength = numHashLength.Value
        My.Settings.OffboardPassReset = chkOffboardPassReset.Checked
        ' Save persists all assignments above together. Setting DialogResult afterwards closes a
        ' modally shown form with OK.
        My.Settings.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnBrowseParentOU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseParentOU.Click
        OUBrowse("Please select the parent Department OU", txtRootOU)
    End Sub

    Private Sub btnBrowseUserOU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseUserOU.Click
        OUBrowse("Please select the parent User OU", txtUserOU)
    End Sub

    Private Sub btnBrowseLocationOU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseLocationOU.Click
        OUBrowse("Please select the parent Location OU", txtLocationOU)
    End Sub

    Private Sub btnBrowseDeptOU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDeptOU.Click
        OUBrowse("Please select the parent Department OU", txtDeptOU)
    End Sub

    Private Sub btnBrowseOffboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseOffboard.Click
        OUBrowse("Please select the Offboarded Accounts OU", txtOffboardOU)
    End Sub

    ''' <summary>
    ''' Inserts the dropped label's text into the UNC template at the nearest backslash boundary,
    ''' adding backslashes so the new part is its own path segment.
    ''' </summary>
    Private Sub txtUNC_DragDrop(ByVal sender As TextBox, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtUNC.DragDrop
        Dim b As Label = e.Data.GetData(GetType(Label))
        Dim strTxtA As String
        Dim DropText As String = b.Text
        ' Character index under the drop point, converted from screen coordinates.
        Dim idxPos As Integer = TextBoxCursorPos(sender, e.X, e.Y)

        strTxtA = sender.Text.Substring(0, idxPos)
        Dim strTxtB As String = sender.Text.Substring(idxPos)
        Dim idxLastDelim As Integer = strTxtA.LastIndexOf("\")
        Dim idxNextDelim As Integer = strTxtB.IndexOf("\")
        Dim nxtLngth As Integer
        ' nxtLngth is the absolute index of the next backslash after the drop point, or the text
        ' length if there is none.
        If idxNextDelim > -1 Then
            nxtLngth = idxPos + idxNextDelim

        Else
            nxtLngth = sender.Text.Length
        End If
        ' Picks whichever boundary is closer, with ties going to the earlier one. Example: in
        ' "\\srv\home", a drop at index 7 has the previous backslash at 5 and no later one (end at
        ' 10). Since 7-5=2 is at most 10-7=3, the insert point becomes 6, just after "\srv\".
        If idxPos - idxLastDelim <= nxtLngth - idxPos Then
            idxPos = idxLastDelim + 1

        Else
            idxPos = nxtLngth
        End If
        Dim strText0 As String = ""
        Dim strText1 As String = ""

        ' The guards skip Substring at either end of the text, leaving an empty piece instead.
        If idxPos > 0 Then
            strText0 = sender.Text.Substring(0, idxPos)
        End If
        If idxPos < sender.Text.Length Then
            strText1 = sender.Text.Substring(idxPos)
        End If
        If strText0.Length > 0 Then
            ' A backslash is added before the dropped text only when the left part doesn't already
            ' end with one, which avoids doubled separators.
            If strText0.Substring(strText0.Length - 1) <> "\" Then
                DropText = "\" & DropText
            End If
        End If
        If strText1.Length > 0 Then
            ' Continuing the example, the right part "home" doesn't start with a backslash, so the
            ' result is "\\srv\" & label & "\home".
            If strText1.Substring(0, 1) <> "\" Then
                DropText = DropText & "\"
            End If
        End If
        If sender.Text.Length > 0 Then
            sender.Text = strText0 & DropText & strText1
        Else
            ' An empty template gets the dropped text wrapped in backslashes on both sides.
            sender.Text = "\" & DropText & "\"
        End If
    End Sub

    Private Sub drgITEM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drgDepartment.MouseDown, drgOffice.MouseDown, drgUsername.MouseDown, drgEmployeeID.MouseDown, drgFInitial.MouseDown, drgLInitial.MouseDown, drgMInitial.MouseDown, drgFirst.MouseDown, drgLast.MouseDown, drgHash.MouseDown
        ' The label control itself is the drag payload. The drop handlers read its Text, and the
        ' DragEnter handlers check its parent group.
        sender.DoDragDrop(sender, DragDropEffects.All)
    End Sub

    Private Sub txtUNC_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtUNC.DragEnter
        ' Only a label whose parent is grpHomeDir is accepted here, so naming-convention labels
        ' cannot be dropped into the UNC box. Data that isn't a label leaves the effect unchanged.
        If e.Data.GetDataPresent(GetType(Label)) Then
            If e.Data.GetData(GetType(Label)).Parent.Name = "grpHomeDir" Then
                e.Effect = DragDropEffects.All
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub txtNC_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNCPri.DragEnter, txtNCSec.DragEnter
        If e.Data.GetDataPresent(GetType(Label)) Then
            ' Mirrors the UNC check, accepting only labels whose parent is grpNameConvention for
            ' both naming-convention boxes.
            If e.Data.GetData(GetType(Label)).Parent.Name = "grpNameConvention" Then
                e.Effect = DragDropEffects.All
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub ExportSettingsXML()
        Dim SFD As New SaveFileDialog
        SFD.Filter = "Config Files (*.cfg)|*.cfg|XML Files (*.xml)|*.xml"
        Dim Result = SFD.ShowDialog

        ' Only an explicit Cancel aborts. Any other result goes on to write the chosen file.
        If Result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim xmlSettings As New XmlWriterSettings()
        xmlSettings.Indent = True
        If SFD.FileName IsNot Nothing Then
            Using xmlWrite As XmlWriter = XmlWriter.Create(SFD.FileName, xmlSettings)
                xmlWrite.WriteStartDocument()
                xmlWrite.WriteStartElement("ADNewUser")
                xmlWrite.WriteStartElement("Settings")
                ' Every setting becomes a child of ADNewUser/Settings named after the setting.
                ' ImportSettingsXML later looks these names up through control Tags.
                For Each Item As System.Configuration.SettingsPropertyValue In My.Settings.PropertyValues
                    ' StringCollection settings can't be written as a single string, so each entry
                    ' becomes a nested "Group" element. Import reads the entries back by iterating
                    ' the container's children.
                    If Item.Property.PropertyType.ToString() <> "System.Collections.Specialized.StringCollection" Then
                        xmlWrite.WriteElementString(Item.Name, Item.PropertyValue.ToString())
                    Else
                        xmlWrite.WriteStartElement(Item.Name)
                        For Each strItem In Item.PropertyValue
                            xmlWrite.WriteElementString("Group", strItem.ToString())
                        Next
                        xmlWrite.WriteEndElement()
                    End If
                Next
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndDocument()

            End Using
        End If
    End Sub 'ExportSettingsXML

    Private Sub ImportSettingsXML()
        Dim OFD As New OpenFileDialog
        OFD.Filter = "Config Files (*.cfg)|*.cfg|XML Files (*.xml)|*.xml"
        Dim Result = OFD.ShowDialog


        If Result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        If OFD.FileName IsNot Nothing Then
            Dim xDoc As New XmlDocument
            Dim xNode As XmlNode
            Dim xGrpNodes As XmlNodeList
            Dim xSGNodes As XmlNodeList
            Dim xAccNodes As XmlNodeList
            Dim xANCNodes As XmlNodeList

            ' With no resolver, loading the file does not fetch external DTDs or entities.
            xDoc.XmlResolver = Nothing
            xDoc.Load(OFD.FileName)
            ' Everything below assumes the root path ADNewUser/Settings exists.
            xNode = xDoc.SelectSingleNode("ADNewUser/Settings")

            ' Each control's Tag must hold the exact setting name used as the element name on
            ' export. A missing element makes the indexer return Nothing, and reading InnerText on
            ' it fails.
            txtRootOU.Text = xNode(txtRootOU.Tag).InnerText
            txtUserOU.Text = xNode(txtUserOU.Tag).InnerText
            txtLocationOU.Text = xNode(txtLocationOU.Tag).InnerText
            txtDeptOU.Text = xNode(txtDeptOU.Tag).InnerText
            txtOffboardOU.Text = xNode(txtOffboardOU.Tag).InnerText
            ' Convert.ToBoolean accepts the "True"/"False" text that ToString produced on export.
            chkChangeHomeDrive.Checked = Convert.ToBoolean(xNode(chkChangeHomeDrive.Tag).InnerText)
            chkRestrictOU.Checked = Convert.ToBoolean(xNode(chkRestrictOU.Tag).InnerText)
            chkEnableHomeFolder.Checked = Convert.ToBoolean(xNode(chkEnableHomeFolder.Tag).InnerText)
            ' A drive value that doesn't match any list entry cannot become the selection.
            cboHomeDrive.SelectedItem = xNode(cboHomeDrive.Tag).InnerText
            txtUNC.Text = xNode(txtUNC.Tag).InnerText
            txtNCPri.Text = xNode(txtNCPri.Tag).InnerText
            txtNCSec.Text = xNode(txtNCSec.Tag).InnerText
            chkRequireAuth.Checked = Convert.ToBoolean(xNode(chkRequireAuth.Tag).InnerText)
            chkAccountSecEnforcement.Checked = Convert.ToBoolean(xNode(chkAccountSecEnforcement.Tag).InnerText)
            chkAutoTruncate.Checked = Convert.ToBoolean(xNode(chkAutoTruncate.Tag).InnerText)
            numUserDepth.Value = CInt(xNode(numUserDepth.Tag).InnerText)
            numLocationDepth.Value = CInt(xNode(numLocationDepth.Tag).InnerText)
            numDepartmentDepth.Value = CInt(xNode(numDepartmentDepth.Tag).InnerText)
            numHashLength.Value = CInt(xNode(numHashLength.Tag).InnerText)
            chkOffboardPassReset.Checked = Convert.ToBoolean(xNode(chkOffboardPassReset.Tag).InnerText)

            ' Each list setting is replaced only when its container element is present, so older
            ' files without it keep the current list. These writes go straight into My.Settings
            ' and are not saved until Save is called.
            xGrpNodes = xDoc.SelectNodes("ADNewUser/Settings/AppGroups")
            If xGrpNodes.Count > 0 Then
                My.Settings.AppGroups.Clear()
                ' Iterating the first match enumerates its child "Group" elements, one list entry
                ' per child.
                For Each entry As XmlElement In xGrpNodes.Item(0)
                    My.Settings.AppGroups.Add(entry.InnerText)
                Next
            End If

            xSGNodes = xDoc.SelectNodes("ADNewUser/Settings/SettingGroups")
            If xSGNodes.Count > 0 Then
                My.Settings.SettingGroups.Clear()
                For Each entry As XmlElement In xSGNodes.Item(0)
                    My.Settings.SettingGroups.Add(entry.InnerText)
                Next
            End If

            xAccNodes = xDoc.SelectNodes("ADNewUser/Settings/AccountNames")
            If xAccNodes.Count > 0 Then
                My.Settings.AccountNames.Clear()
                For Each entry As XmlElement In xAccNodes.Item(0)
                    My.Settings.AccountNames.Add(entry.InnerText)
                Next
            End If

            xANCNodes = xDoc.SelectNodes("ADNewUser/Settings/AccountNameCon")
            If xANCNodes.Count > 0 Then
                My.Settings.AccountNameCon.Clear()
                For Each entry As XmlElement In xANCNodes.Item(0)
                    My.Settings.AccountNameCon.Add(entry.InnerText)
                Next
            End If
        End If
    End Sub 'ImportSettingsXML

    ''' <summary>
    ''' Shared by both drop handlers to find which character the drop landed on.
    ''' </summary>
    Public Function TextBoxCursorPos(ByVal txt As TextBox, ByVal X As Single, ByVal Y As Single) As Integer
        With txt
            Dim p As Point
            ' Drag events report screen coordinates, but the character lookup needs coordinates
            ' relative to the text box.
            p = .PointToClient(New Point(X, Y))
            Return .GetCharIndexFromPosition(p)
        End With
    End Function

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ImportSettingsXML()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ExportSettingsXML()
    End Sub

    Private Sub btnDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebug.Click
        Dim mystring As String = String.Empty

        ' Shows each group from frmAuth.NotMemberOfGroups on its own line, each preceded by a
        ' newline.
        For Each objItem In frmAuth.NotMemberOfGroups
            mystring = mystring & vbNewLine & objItem
        Next
        MsgBox(mystring)
    End Sub

    Private Sub btnSecApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecApp.Click
        ' The security-groups form is shown modally. Both results close and dispose it the same
        ' way, so nothing here depends on which button was pressed.
        Using fSecurity As New frmSecurityGroups
            fSecurity.Text = "Application Security Groups"

            '****************************
            'Need to save immediately. So no calls to Apply.Click
            '****************************
            If fSecurity.ShowDialog = Windows.Forms.DialogResult.OK Then
                fSecurity.Close()
                fSecurity.Dispose()
                Exit Sub
            Else
                fSecurity.Close()
                fSecurity.Dispose()
            End If
        End Using
    End Sub

    Private Sub btnSecSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecSettings.Click
        Using fSecurity As New frmSecurityGroups
            fSecurity.Text = "Settings Security Groups"
            ' Setting is set to True only in this handler, which is what separates this use of
            ' frmSecurityGroups from the application-groups one.
            fSecurity.Setting = True
            '****************************
            'Need to save immediately. So no calls to Apply.Click
            '****************************
            If fSecurity.ShowDialog = Windows.Forms.DialogResult.OK Then
                fSecurity.Close()
                fSecurity.Dispose()
                Exit Sub
            Else
                fSecurity.Close()
                fSecurity.Dispose()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Inserts a dropped label's text into a naming-convention template at the nearest boundary
    ''' between tokens. Tokens end with '&gt;' and begin with '&lt;'. Unlike the UNC handler, no
    ''' separators are added.
    ''' </summary>
    Private Sub txtNC_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNCPri.DragDrop, txtNCSec.DragDrop
        Dim b As Label = e.Data.GetData(GetType(Label))
        Dim strTxtA As String
        Dim DropText As String = b.Text
        Dim idxPos As Integer = TextBoxCursorPos(sender, e.X, e.Y)

        strTxtA = sender.Text.Substring(0, idxPos)
        Dim strTxtB As String = sender.Text.Substring(idxPos)
        Dim idxLastDelim As Integer = strTxtA.LastIndexOf(">")
        Dim idxNextDelim As Integer = strTxtB.IndexOf("<")
        Dim nxtLngth As Integer
        If idxNextDelim > -1 Then
            nxtLngth = idxPos + idxNextDelim

        Else
            nxtLngth = sender.Text.Length
        End If
        ' Example: in "<x><y>", a drop at index 4 has the last '>' at 2 and no later '<', so the
        ' end (6) is used. Since 4-2=2 is at most 6-4=2, the insert point becomes 3, between the
        ' two tokens.
        If idxPos - idxLastDelim <= nxtLngth - idxPos Then
            idxPos = idxLastDelim + 1

        Else
            idxPos = nxtLngth
        End If
        Dim strText0 As String = ""
        Dim strText1 As String = ""

        If idxPos > 0 Then
            strText0 = sender.Text.Substring(0, idxPos)
        End If
        If idxPos < sender.Text.Length Then
            strText1 = sender.Text.Substring(idxPos)
        End If
        ' For an empty box, the dropped text simply becomes the whole value.
        If sender.Text.Length > 0 Then
            sender.Text = strText0 & DropText & strText1
        Else
            sender.Text = DropText
        End If
    End Sub

    ''' <summary>
    ''' The optional value defaults to False. The enable checkbox is skipped so it stays clickable
    ''' and can turn the group back on.
    ''' </summary>
    Private Sub HomeDirControlsEnabled(Optional ByVal Value As Boolean = Nothing)
        For Each Ctrl As Control In grpHomeDir.Controls
            If Ctrl.Name <> chkEnableHomeFolder.Name Then
                Ctrl.Enabled = Value
            End If
        Next
    End Sub

    Private Sub chkEnableHomeFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableHomeFolder.CheckedChanged
        ' Late-bound access to Checked relies on the sender always being the checkbox named in
        ' Handles.
        HomeDirControlsEnabled(sender.Checked)
    End Sub

    Private Sub btnCustomAccountTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomAccountTypes.Click
        Using fAccountType As New frmAccountType
            ' Only a Yes result refreshes the main form's account-type list.
            If fAccountType.ShowDialog = Windows.Forms.DialogResult.Yes Then
                ' DataSource is cleared first because Items cannot be changed while the combo box
                ' is bound. Rebinding to AccountNames then makes the list show the edited names.
                frmMain.cboAccountType.DataSource = Nothing
                frmMain.cboAccountType.Items.Clear()
                frmMain.cboAccountType.DataSource = My.Settings.AccountNames
                fAccountType.Close()
                fAccountType.Dispose()
                Exit Sub
            Else
                fAccountType.Close()
                fAccountType.Dispose()
            End If
        End Using
    End Sub

End Class
