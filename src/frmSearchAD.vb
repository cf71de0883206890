' Runs a modal Windows Forms dialog that searches Active Directory for users or groups and hands
' the chosen rows back to its caller. On load it sets the search root from settings: either the
' configured root OU or the domain's default naming context. It also preselects the object type
' from Group. If GivenResults was set, it shows those results with the search controls disabled.
' Find Now builds an LDAP query from the root, the object-category value of the chosen combo item
' and the cleaned name text, then fills the list view. OK copies the chosen row into Index,
' DistinguishedName and Username in single mode, or into Selected in group mode, and closes with
' DialogResult.OK.
Imports System.DirectoryServices
Imports System.Text.RegularExpressions

Public Class frmSearchAD

    Private ADString As String = Nothing
    ''' <summary>
    ''' objectCategory value taken from the chosen ComboItem's Value ("person" or "group"); only
    ''' assigned in the SelectedIndexChanging handler.
    ''' </summary>
    Private Filter As String = Nothing

    ''' <summary>
    ''' Selects the mode: False returns one row through Index, DistinguishedName and Username; True
    ''' allows multi-select and returns rows through Selected.
    ''' </summary>
    Private _group As Boolean
    Public Property Group() As Boolean
        Get
            Return _group
        End Get
        Set(ByVal value As Boolean)
            _group = value
        End Set
    End Property

    ''' <summary>
    ''' When set before the form loads, these results are listed and the user can only pick from
    ''' them, not search again.
    ''' </summary>
    Private _givenresults As System.DirectoryServices.SearchResultCollection
    Public Property GivenResults() As System.DirectoryServices.SearchResultCollection
        Get
            Return _givenresults
        End Get
        Set(ByVal value As System.DirectoryServices.SearchResultCollection)
            _givenresults = value
        End Set
    End Property

    ''' <summary>
    ''' Position of the chosen row in single mode; set to -1 when the dialog is cancelled.
    ''' </summary>
    Private _index As Integer
    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal value As Integer)
            _index = value
        End Set
    End Property

    ''' <summary>
    ''' In group mode, the chosen ListViewItem objects themselves; their subitems follow
    ''' FillListView's column order.
    ''' </summary>
    Private _selected As Microsoft.VisualBasic.Collection
    Public Property Selected() As Microsoft.VisualBasic.Collection
        Get
            Return _selected
        End Get
        Set(ByVal value As Microsoft.VisualBasic.Collection)
            _selected = value
        End Set
    End Property

    Private _distinguishedname As String
    Public Property DistinguishedName() As String
        Get
            Return _distinguishedname
        End Get
        Set(ByVal value As String)
            _distinguishedname = value
        End Set
    End Property

    ''' <summary>
    ''' Prefills the name box on load when not Nothing.
    ''' </summary>
    Private _searchname As String
    Public Property SearchName() As String
        Get
            Return _searchname
        End Get
        Set(ByVal value As String)
            _searchname = value
        End Set
    End Property

    Private _username As String
    Public Property Username() As String
        Get
            Return _username
        End Get
        Set(ByVal value As String)
            _username = value
        End Set
    End Property

#Region "Native methods"

    ''' <summary>
    ''' Shows the container picker and, on OK, stores the chosen path in the text box's Tag. On
    ''' cancel the Tag keeps its earlier value, which the caller relies on.
    ''' </summary>
    Private Sub OUBrowse(ByVal Title As String, ByVal txtControl As TextBox, Optional ByVal Restrict As Boolean = False)
        Using dialog As New SelectAdContainerDialog
            dialog.Title = Title
            dialog.Restrict = Restrict
            If dialog.ShowDialog() = DialogResult.OK Then
                txtControl.Tag = dialog.SelectedContainerPath
            Else
                dialog.Dispose()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Searches below ADString and loads only the five attributes FillListView reads, sorted by
    ''' name. On any exception it shows the message and returns Nothing, which FillListView treats
    ''' as no results.
    ''' </summary>
    Private Function ADFindObject() As DirectoryServices.SearchResultCollection
        Dim ADEntity As DirectoryEntry
        Dim ADSearch As DirectorySearcher
        Try
            ADEntity = New DirectoryEntry("LDAP://" & Me.ADString)
            ADSearch = New DirectorySearcher(ADEntity)
            With ADSearch
                .PropertiesToLoad.Add("name")
                .PropertiesToLoad.Add("objectClass")
                .PropertiesToLoad.Add("description")
                .PropertiesToLoad.Add("distinguishedName")
                .PropertiesToLoad.Add("sAMAccountName")
                .Sort.PropertyName = "name"
            End With

            ' Strips backslash, comma, asterisk, parentheses and slash so typed text cannot alter
            ' the filter's structure; for example "Smith (J)*" becomes "Smith J".
            Dim UserFilter As New Regex("[\\,*\(\)/]+")
            Dim FilteredText As String = UserFilter.Replace(txtName.Text, "")
            ' ANR with a trailing * does a prefix match across the directory's naming attributes;
            ' empty text lists every object of the category under the root.
            If FilteredText.Length > 0 Then
                ADSearch.Filter = "(&(objectCategory=" & _
                    Filter & ")(ANR=" & FilteredText & "*))"
            Else
                ADSearch.Filter = "(&(objectCategory=" & Filter & "))"
            End If

            Return ADSearch.FindAll()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends one row per result in the column order name, type, description, DN, sAMAccountName;
    ''' btnOK_Click reads subitems 3 and 4 by position. It does not clear the list, so callers clear
    ''' it first.
    ''' </summary>
    Private Sub FillListView(ByVal lvw As ListView, ByVal Results As DirectoryServices. _
                             SearchResultCollection)

        ' With Resume Next, a statement that fails for one result is skipped and the row may still
        ' be added using values left from the previous result.
        On Error Resume Next
        Dim strRDN, strObjectType, strDescription, strDN, strSAMAccountName As String
        Dim nImage As Integer

        If (Not (Results Is Nothing)) AndAlso (Results.Count <> 0) Then
            For c As Integer = 0 To Results.Count - 1 Step 1
                strRDN = ADGetAttributes(Results(c), "name")
                ' objectClass is multi-valued and the last value is taken, e.g. top, person,
                ' organizationalPerson, user gives "user".
                strObjectType = Results(c).Properties("objectClass").Item(Results(c). _
                            Properties("objectClass").Count - 1).ToString()
                strDescription = ADGetAttributes(Results(c), "description")
                strDN = ADGetAttributes(Results(c), "distinguishedName")
                strSAMAccountName = ADGetAttributes(Results(c), "sAMAccountName")
                ' Any other class leaves nImage as it was for the previous row, starting at 0.
                Select Case strObjectType.ToUpper()
                    Case "USER"
                        nImage = 0
                    Case "GROUP"
                        nImage = 1
                End Select
                Dim lvi As ListViewItem = lvw.Items.Add(strRDN, nImage)
                ' Shown as "User" or "Group" instead of the raw lowercase class.
                lvi.SubItems.Add(StrConv(strObjectType, VbStrConv.ProperCase))
                lvi.SubItems.Add(strDescription)
                lvi.SubItems.Add(strDN)
                lvi.SubItems.Add(strSAMAccountName)

            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads defaultNamingContext from RootDSE, e.g. "DC=example,DC=com", and disposes the entry
    ''' before returning.
    ''' </summary>
    Private Function GetDomainDN() As String
        Dim myRootDSE As New DirectoryEntry("LDAP://RootDSE")
        Dim myRoot As String = _
           CType(myRootDSE.Properties("DefaultNamingContext").Value, String)
        myRootDSE.Dispose()
        Return myRoot
    End Function

    ''' <summary>
    ''' Keeps the combo and list in step: index 1 (group) allows multi-select; 0 or any other index
    ''' falls back to a single-select user search.
    ''' </summary>
    Private Sub ObjectType(ByVal index As Integer)
        Select Case index
            Case 0
                cboexObjType.SelectedIndex = 0
                lvwResults.MultiSelect = False
            Case 1
                cboexObjType.SelectedIndex = 1
                lvwResults.MultiSelect = True
            Case Else
                cboexObjType.SelectedIndex = 0
                lvwResults.MultiSelect = False
        End Select
    End Sub

    ''' <summary>
    ''' Returns the value of the first RDN, e.g. "OU=Sales,DC=example,DC=com" gives "Sales". A first
    ''' part with no "=" raises an index exception.
    ''' </summary>
    Public Function ADDNtoPath(ByVal dn As String) As String
        Dim strFull(), strTokens() As String
        strFull = Split(dn, ",")
        strTokens = Split(strFull(0), "=")

        Return strTokens(1)

    End Function

    ''' <summary>
    ''' Returns the first value of the attribute, or "" when it is absent and Item(0) throws.
    ''' </summary>
    Private Function ADGetAttributes(ByVal Results As System.DirectoryServices. _
    SearchResult, ByVal pName As String) As String

        Try

            ' Get the first attribute
            Return Results.Properties(pName).Item(0).ToString()
        Catch
            Return ""
        End Try

    End Function

#End Region

    Private Sub frmSearchAD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Activate the control to trap keyboard keys we may want to handle ourselves 
        Me.KeyPreview = True

        ' Starts on the first tab with the cursor in the name box.
        Me.tabSearch.SelectedTab = Me.tabSearch.TabPages(0)
        Me.ActiveControl = txtName

        Dim imgUser As System.Drawing.Icon = _
            ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.User)
        Dim imgGroup As System.Drawing.Icon = _
            ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.Group)

        ' Update the object type combobox
        cboexObjType.Items.Add(New ComboItem("User", "person", imgUser))
        ' Item order fixes the indexes: 0 is User ("person"), 1 is Group ("group").
        cboexObjType.Items.Add(New ComboItem("Group", "group", imgGroup))
        ' Set the select index:
        If (Me.Group) Then
            cboexObjType.SelectedIndex = 1
        Else
            cboexObjType.SelectedIndex = 0
        End If

        ' Applies the multi-select setting that matches the index just chosen.
        Call ObjectType(cboexObjType.SelectedIndex)

        ' Image order must match FillListView's nImage values: 0 user, 1 group.
        Dim lImages As New ImageList()
        lImages.Images.Add(ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon. _
            ActiveDirectoryIconType.User))
        lImages.Images.Add(ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon. _
            ActiveDirectoryIconType.Group))

        lvwResults.SmallImageList = lImages

        ' Check for restricted location
        If My.Settings.RestrictSearch Then
            ' A restricted search starts at the configured OU instead of the domain root.
            ADString = My.Settings.RootOU
        Else
            ADString = GetDomainDN()
        End If

        ' Shows only the first RDN's value; the full DN stays in ADString.
        txtLocation.Text = ADDNtoPath(Me.ADString)

        If (Not (Me.SearchName Is Nothing)) Then txtName.Text = Me.SearchName

        ' Pre-supplied results mode selects the first row and makes Enter accept it. This needs at
        ' least one result, because Item(0) throws on an empty list.
        If Not (Me.GivenResults Is Nothing) Then
            Call FillListView(Me.lvwResults, Me.GivenResults)
            Me.btnClearAll.Enabled = False
            Me.btnLocation.Enabled = False
            Me.btnFindNow.Enabled = False
            Me.cboexObjType.Enabled = False
            Me.txtLocation.Enabled = False
            Me.tabSearch.Enabled = False
            lvwResults.Select()
            Me.lvwResults.Items.Item(0).Selected = True
            Me.AcceptButton = Me.btnOK
        End If

    End Sub

    ''' <summary>
    ''' Clears only the text and results; location and object type are kept.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Me.txtName.Clear()
        Me.txtDescription.Clear()
        Me.lvwResults.Items.Clear()
    End Sub

    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click
        Call OUBrowse("Locations", Me.txtLocation, My.Settings.RestrictSearch)
        ' Tag holds the last confirmed path, so cancelling the browser leaves the previous
        ' location in place.
        If Me.txtLocation.Tag <> Nothing Then
            Me.ADString = txtLocation.Tag
            Me.txtLocation.Text = ADDNtoPath(Me.ADString)
        End If
    End Sub

    Private Sub btnDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebug.Click

    End Sub

    ''' <summary>
    ''' If results are listed, asks before switching type; Cancel sets e.Cancel so the old type and
    ''' results stay. Otherwise the filter and selection mode change silently.
    ''' </summary>
    Private Sub cboexObjType_SelectedIndexChanging(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboexObjType.SelectedIndexChanging
        If Me.lvwResults.Items.Count > 0 Then
            Dim Result As DialogResult = MessageBox.Show("This will clear your current search results.", "Find in the Directory", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            If Result = DialogResult.OK Then
                ' sender is late-bound; SelectedItem.Value is the ComboItem's objectCategory.
                Filter = sender.SelectedItem.Value
                Call ObjectType(sender.SelectedIndex)
                btnClearAll.PerformClick()
            Else
                e.Cancel = True
            End If
        Else ' No Search results, Just change object type
            Filter = sender.SelectedItem.Value
            Call ObjectType(sender.SelectedIndex)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Select Case Group
            Case False
                ' Exactly one row is required, which MultiSelect=False from ObjectType normally
                ' ensures.
                If Me.lvwResults.SelectedIndices.Count = 1 Then
                    Me.Index = Me.lvwResults.SelectedIndices.Item(0)
                    ' Subitem 3 is the DN and subitem 4 the sAMAccountName, per FillListView's
                    ' column order.
                    Me.DistinguishedName = Me.lvwResults.SelectedItems(0).SubItems(3).Text
                    Me.Username = Me.lvwResults.SelectedItems(0).SubItems(4).Text
                    ' Setting DialogResult closes the modal dialog and returns OK to ShowDialog.
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    MsgBox("Please select a user from the list.", vbInformation, "Selection Error")
                End If
            Case True
                ' Collects every selected row; an empty selection keeps the dialog open with a
                ' prompt.
                Dim ReturnCollection As New Microsoft.VisualBasic.Collection
                For Each item As ListViewItem In lvwResults.SelectedItems
                    ReturnCollection.Add(item)
                Next

                If ReturnCollection.Count > 0 Then
                    Me.Selected = ReturnCollection
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    MsgBox("Please select at least one group from the list.", vbInformation, "Selection Error")
                End If
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Marks that nothing was chosen before closing.
        Me.Index = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub lvwResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwResults.DoubleClick
        ' A double-click with a selection acts as OK, so the same validation applies.
        If Me.lvwResults.SelectedIndices.Count > 0 Then btnOK.PerformClick()
    End Sub

    Private Sub btnFindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNow.Click
        ' Clearing first is needed because FillListView only appends rows.
        lvwResults.Items.Clear()
        FillListView(lvwResults, ADFindObject())
    End Sub

    ''' <summary>
    ''' Owner-draws each combo entry as its icon followed by its text offset by the icon width plus
    ''' 2 pixels. If drawing fails, it draws text only, or the form's title when there is no item
    ''' (index -1).
    ''' </summary>
    Private Sub cboexObjType_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboexObjType.DrawItem
        e.DrawBackground()
        e.DrawFocusRectangle()
        Dim item As New ComboItem()
        Dim bounds As Rectangle = e.Bounds
        Try
            item = CType(sender.Items(e.Index), ComboItem)
            e.Graphics.DrawIcon(item.Icon, bounds.Left, bounds.Top)
            e.Graphics.DrawString(item.Text, e.Font, _
                New SolidBrush(e.ForeColor), item.Icon.Width + 2, bounds.Top)

        Catch ex As Exception
            If e.Index <> -1 Then
                e.Graphics.DrawString(item.Text.ToString(), e.Font, _
                    New SolidBrush(e.ForeColor), bounds.Left, bounds.Top)
            Else
                e.Graphics.DrawString(Me.Text, e.Font, New SolidBrush(e.ForeColor), bounds.Left, bounds.Top)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Combo entry pairing display Text with the objectCategory Value used as the search filter,
    ''' plus an optional Icon.
    ''' </summary>
    Public Class ComboItem
        Private _text As String
        Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        Private _value As String
        Property Value() As String
            Get
                Return _value
            End Get
            Set(ByVal value As String)
                _value = value
            End Set
        End Property

        Private _icon As Icon
        Property Icon() As Icon
            Get
                Return _icon
            End Get
            Set(ByVal value As Icon)
                _icon = value
            End Set
        End Property

        ''' <summary>
        ''' Starts Text as "" so the DrawItem fallback can call ToString on it.
        ''' </summary>
        Public Sub New()
            Text = ""
            Value = ""
        End Sub

        Public Sub New(ByVal text As String, ByVal value As String, ByVal icon As Icon)
            Me.Text = text
            Me.Value = value
            Me.Icon = icon
        End Sub

        Public Sub New(ByVal text As String, ByVal value As String)
            Me.Text = text
            Me.Value = value
        End Sub

        ''' <summary>
        ''' Returns Text so the entry shows its label wherever the control falls back to ToString.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.Text
        End Function

    End Class

    Private Sub frmSearchAD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview set on load lets Ctrl+Enter trigger OK from any control on the form.
        If (Keys.Enter = e.KeyCode) And e.Control Then
            btnOK.PerformClick()
        End If
    End Sub

End Class
