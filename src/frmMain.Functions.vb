' Looks up directory user accounts and loads their attributes into this form, fills OU, office and
' department combo boxes from the directory, and resets the form. GetOU walks an OU's children
' recursively into a combo box. ADGetUserInfo runs an LDAP search, lets the operator pick among
' several hits through frmSearchAD, then copies the chosen entry's attributes into the controls.
' Clear depends on GetAllControls having filled allControls before ClearAllControls runs, and
' empties that list afterwards. OpUsername and OpPassword are the credentials GetOU binds with
' when AuthRequired is set.
Imports System.IO
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Security.AccessControl
Imports System.Net.Mail
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Microsoft.Win32

Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' GetOU binds with this password, paired with OpUsername, only when My.Settings.AuthRequired is
  ''' true.
  ''' </summary>
  Public Property OpPassword As String
    Get
      Return _oppassword
    End Get
    Set(value As String)
      _oppassword = value
    End Set
  End Property

  Public Property OpUsername As String
    Get
      Return _opusername
    End Get
    Set(value As String)
      _opusername = value
    End Set
  End Property

#Region "Subs&Functions"

  ''' <summary>
  ''' Adds each organizationalUnit child of ADString to CboBox and recurses into it. The depth limit
  ''' comes from the settings for the three known combo boxes and is 0 (no limit) for any other box.
  ''' With a limit of 2, the first call (Depth 1) lists the children and recurses at Depth 2, where
  ''' 2 &lt; 2 fails, so exactly two levels are listed. Indent grows by one per level.
  ''' </summary>
  Private Sub GetOU(ADString As String, CboBox As ComboBox, Optional NamValPair As Boolean = False, Optional Indent As Integer = 0, Optional Depth As Integer = 1)
    'Fills values into comboboxes
    Dim ObjADOU As DirectoryServices.DirectoryEntry
    Dim iDepth As Integer = 0
    'Determine Depth based on control
    If CboBox Is cboUserOU Then iDepth = My.Settings.UserOU_Depth
    If CboBox Is cboOffice Then iDepth = My.Settings.LocationOU_Depth
    If CboBox Is cboDepartment Then iDepth = My.Settings.DepOU_Depth
    'Access OU in AD
    ObjADOU = New DirectoryServices.DirectoryEntry("LDAP://" & ADString)
    ObjADOU.AuthenticationType = DirectoryServices.AuthenticationTypes.Secure
    If My.Settings.AuthRequired Then
      ObjADOU.Username = OpUsername
      ObjADOU.Password = OpPassword
    End If
    Try
      Dim ObjADChild As DirectoryServices.DirectoryEntry
      Dim tIco As Icon
      ' Only the user OU box gets the OU icon; office and department entries get a blank icon.
      If CboBox Is cboUserOU Then tIco = ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.OU) Else tIco = GetEmbeddedIcon("ADUserTool.blank.ico")
      For Each ObjADChild In ObjADOU.Children
        ' Other child classes, such as containers or users, are neither listed nor descended into.
        If ObjADChild.SchemaClassName = "organizationalUnit" Then
          ' NamValPair mode stores the OU name as the display text and its DN as the value, which
          ' later lookups by name rely on.
          If NamValPair Then
            Dim CN As String = ObjADChild.Properties("ou").Value.ToString()
            Dim DN As String = ObjADChild.Properties("distinguishedName").Value.ToString()
            CboBox.Items.Add(New NameValuePair(CN, DN, tIco, Indent))
          Else
            CboBox.Items.Add(ObjADChild.Properties("ou").Value.ToString)
          End If

          If iDepth = 0 Then 'unrestricted
            GetOU(ObjADChild.Properties("distinguishedName").Value.ToString, CboBox, NamValPair, (Indent + 1), 1)
          ElseIf Depth < iDepth Then
            GetOU(ObjADChild.Properties("distinguishedName").Value.ToString, CboBox, NamValPair, (Indent + 1), (Depth + 1))
          End If
        End If
      Next
    Catch ex As Exception
      MsgBox(ex.Message & vbNewLine & "Please check your settings")
      btnSettings.PerformClick()
    End Try
    ObjADOU.Dispose()
  End Sub

  Private Sub ExitApp()
    'gracefully close
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' Recurses before the name check, so controls inside an excluded container are still collected.
  ''' Children land in allControls before their parent. Each call appends without deduplicating, so
  ''' allControls must be emptied between runs, as Clear does.
  ''' </summary>
  Private Sub GetAllControls(ByVal ctrlParent As Control)
    'Provides a list of controls for reset
    Dim ctrlChild As Control
    For Each ctrlChild In ctrlParent.Controls
      If ctrlChild.HasChildren Then GetAllControls(ctrlChild)
      Select Case ctrlChild.Name
        Case "picUser"
          'do nothing
        Case "chkBatchImport"
          'do nothing
        Case "btnUpdate" 'hidden button
          'do nothing
        Case Else
          allControls.Add(ctrlChild)
      End Select
    Next ctrlChild
  End Sub

  ''' <summary>
  ''' Returns True only when exactly one entry is settled on and the form is filled. With Edit
  ''' false, only office, department, OU, groups, the password-reset flag and the disabled flag are
  ''' loaded, and the username box is cleared.
  ''' </summary>
  Private Function ADGetUserInfo(Optional ByVal Edit As Boolean = False, Optional ByVal UserDN As String = Nothing) As Boolean
    'if ADDUSER pass full name if UserDN is specified
    Cursor.Current = Cursors.WaitCursor
    Dim Idx As Integer, strUnit, Offic, sParent, Depart As String, UserName As String
    Dim results As SearchResultCollection
    Dim AD As New DirectorySearcher(Entry)
    With AD
      .SearchScope = SearchScope.Subtree
      .PropertiesToLoad.Add("sAMAccountName")
      .PropertiesToLoad.Add("displayName")
      .PropertiesToLoad.Add("givenName")
      .PropertiesToLoad.Add("initials")
      .PropertiesToLoad.Add("sn")
      .PropertiesToLoad.Add("distinguishedName")
      .PropertiesToLoad.Add("Department")
      .PropertiesToLoad.Add("description")
      .PropertiesToLoad.Add("comment")
      .PropertiesToLoad.Add("title")
      .PropertiesToLoad.Add("telephoneNumber")
      .PropertiesToLoad.Add("EmployeeID")
      .PropertiesToLoad.Add("physicalDeliveryOfficeName")
      .PropertiesToLoad.Add("memberOf")
      .PropertiesToLoad.Add("primaryGroupID")
      .PropertiesToLoad.Add("thumbnailPhoto")
      .PropertiesToLoad.Add("homeDrive")
      .PropertiesToLoad.Add("homeDirectory")
      .PropertiesToLoad.Add("name")
      .PropertiesToLoad.Add("description")
      .PropertiesToLoad.Add("objectClass")
      .PropertiesToLoad.Add("accountExpires")
      .PropertiesToLoad.Add("LockOutTime")
      .Sort.PropertyName = "sAMAccountName"
    End With
    ' VB treats Nothing as an empty string here, so an empty UserDN also falls through to the
    ' username search.
    If UserDN <> Nothing Then
      AD.Filter = "(&(objectCategory=person)(distinguishedName=" & EscapeLdapFilter(UserDN) & "))"
    Else
      ' A non-empty username becomes an escaped ANR prefix search; an empty box matches every
      ' person object.
      If txtUsername.Text.Length > 0 Then AD.Filter = "(&(objectCategory=person)(ANR=" & EscapeLdapFilter(txtUsername.Text) & "* ))" Else AD.Filter = "(&(objectCategory=person)(distinguishedName=*))"
    End If
    results = AD.FindAll
    Idx = 0
    ' With one hit, Idx stays 0 and that entry is used directly.
    Select Case results.Count 'checks for duplicates
      Case 0
        Using searchAD As New frmSearchAD
          With searchAD
            .Group = False
            .SearchName = txtUsername.Text
            MsgBox("User not found.  ", MsgBoxStyle.Information, "Error") 'No user by this name
            ' A pick in the dialog reloads through a recursive call by DN, but Idx is set to -1
            ' afterwards, so this outer call still returns False.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
              'If user was selected populate the form with results.
              If ADGetUserInfo(True, .DistinguishedName) Then
                btnUpdate.Enabled = False
                btnUpdate.Visible = True
              End If
            End If
            Idx = -1
            .Close()
            .Dispose()
          End With
        End Using

      Case Is > 1
        Using searchAD As New frmSearchAD
          With searchAD
            .Group = False
            .SearchName = txtUsername.Text
            ' The dialog receives this same sorted collection, so the row index it returns maps
            ' straight into results.
            .GivenResults = results
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
              'if user was selected set the index as the row number selected
              Idx = .Index
            Else
              Idx = -1
            End If
            .Close()
            .Dispose()
          End With
        End Using
    End Select
    If Idx > -1 Then
      UserName = ADGetAttributes(results(Idx), "sAMAccountName")
      ' The privilege check runs before any field is filled, so a refused account leaves a cleared
      ' form.
      If My.Settings.EnforceAccountSecurity AndAlso MemberOfAdminGroup(UserName) Then
        MsgBox("Unable to edit accounts with this privilege level." & ControlChars.CrLf & "Please contact your system administrator for further assistance", MsgBoxStyle.Exclamation, "Access Denied")
        Clear()
        Cursor.Current = Cursors.Default
        Return False
      End If
      Offic = ADGetAttributes(results(Idx), "physicalDeliveryOfficeName")
      ComboSelect(cboOffice, Offic)
      Depart = ADGetAttributes(results(Idx), "Department")
      ComboSelect(cboDepartment, Depart)
      If Edit Then
        'Get all users attributes
        txtFirstName.Text = ADGetAttributes(results(Idx), "givenName")
        txtInitials.Text = ADGetAttributes(results(Idx), "initials")
        txtLastName.Text = ADGetAttributes(results(Idx), "sn")
        txtFullName.Text = ADGetAttributes(results(Idx), "displayName")
        txtEmployeeID.Text = ADGetAttributes(results(Idx), "EmployeeID")
        ' A non-zero LockOutTime means the account is locked out; zero or a missing value leaves
        ' the unlock box unchanged.
        If results(Idx).Properties("LockOutTime").Count > 0 Then
          Dim iLocked = results(Idx).Properties("LockOutTime").Item(0)
          If iLocked > 0 Then 'account is locked out
            chkUnlock.Text = "Unlock account. This account is currently locked out."
            chkUnlock.ForeColor = Color.Red
            chkUnlock.Enabled = True
          End If
        End If
        If My.Settings.HomeDirEnabled = True Then
          Dim strHomeDir As String
          strHomeDir = ADGetAttributes(results(Idx), "homeDirectory")
          If strHomeDir.Length > 0 Then
            txtHomeDirectory.Text = strHomeDir
          Else
            txtHomeDirectory.Text = My.Settings.HomeDirUNC
          End If
          Dim strHomeDrive = ADGetAttributes(results(Idx), "homeDrive")
          If strHomeDrive.Length > 0 Then ComboSelect(cboHomeDrive, strHomeDrive)
        End If
        txtJobTitle.Text = ADGetAttributes(results(Idx), "title")
        txtDescription.Text = ADGetAttributes(results(Idx), "description")
        txtComment.Text = ADGetAttributes(results(Idx), "comment")
        ' Expects "number,extension". "(555) 123-4567,1234" yields phone 5551234567 and extension
        ' 1234. A single value longer than 4 characters is treated as a phone number, exactly 4 as
        ' an extension, and anything shorter is ignored.
        Dim TelephoneNumbers = Split(ADGetAttributes(results(Idx), "telephoneNumber"), ",")
        If TelephoneNumbers.Count = 2 Then
          mtxtPhone.Text = ToNumeric(TelephoneNumbers(0))
          mtxtPhoneExt.Text = ToNumeric(TelephoneNumbers(1))
        Else
          If Len(TelephoneNumbers(0)) > 4 Then mtxtPhone.Text = ToNumeric(TelephoneNumbers(0))
          If Len(TelephoneNumbers(0)) = 4 Then mtxtPhoneExt.Text = ToNumeric(TelephoneNumbers(0))
        End If
        ADAccountExpires = ADGetAttributes(results(Idx), "accountExpires")
        'Pull thumbnail photo if in AD
        If results(Idx).Properties.Contains("thumbnailPhoto") Then
          Dim photo_bytes As Byte() = CType(results(Idx).Properties("thumbnailPhoto")(0), Byte())
          ' Copying into a new Bitmap detaches the image from the stream, which is disposed when
          ' the Using block ends.
          Using ms As New MemoryStream(photo_bytes)
            picThumbnailPhoto.Image = New Bitmap(Image.FromStream(ms))
            ThumbnailPhoto = CType(picThumbnailPhoto.Image, Bitmap)
          End Using
        Else
          picThumbnailPhoto.Image = Nothing
        End If
      End If
      'Set OU combobox and Group list
      MyDN = ADGetAttributes(results(Idx), "distinguishedName")
      ' Takes the value of the second RDN, the user's container; an escaped comma ("\,") does
      ' not end an RDN. "CN=Jane,OU=Sales,DC=corp,DC=local" gives "Sales".
      strUnit = Split(Regex.Split(MyDN, "(?<!\\),")(1), "=")(1)
      ' The parent DN is stored as the value when the OU name is not already in the list.
      sParent = GetParentDN(MyDN)
      Dim i As Integer = 0
      ' Every item is cast to NameValuePair, so cboUserOU must contain only those.
      For Each obj As NameValuePair In cboUserOU.Items
        If obj.Name = strUnit Then i = 1
      Next
      If i > 0 Then
        ComboSelect(cboUserOU, strUnit)
      Else
        Dim tIco = ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.OU)
        cboUserOU.Items.Add(New NameValuePair(strUnit, sParent, tIco))
        ComboSelect(cboUserOU, strUnit)
      End If
      lvwGroups.Items.Clear()
      ' Each group entry supplies three columns: the item text plus two subitems.
      For Each Group In ADGetMemberOfGroups(UserName)
        Dim item As ListViewItem = lvwGroups.Items.Add(Group(0), 0)
        item.SubItems.Add(Group(1))
        item.SubItems.Add(Group(2))
      Next
      lvwGroups.Items(0).Font = New Font(lvwGroups.Font, FontStyle.Bold)

      ' The disabled checkbox takes the result of ADGetLockoutStatus.
      If ADGetPasswordReset(UserName) Then chkChangePassword.Checked = True Else chkChangePassword.Checked = False
      chkAccountDisabled.Checked = ADGetLockoutStatus(UserName)
      If Edit = False Then txtUsername.Clear() Else txtUsername.Text = UserName
      AD.Dispose()
      Cursor.Current = Cursors.Default
      Return True
    Else
      AD.Dispose()
      Cursor.Current = Cursors.Default
      Return False
    End If
  End Function

  ''' <summary>
  ''' Escapes special characters for use in an LDAP search filter
  ''' </summary>
  Private Function EscapeLdapFilter(ByVal value As String) As String
    ' Escapes the filter metacharacters as a backslash plus two hex digits. "Smith (HR)*" becomes
    ' "Smith \28HR\29\2a". Nothing is returned unchanged.
    If value Is Nothing Then Return value
    Dim sb As New StringBuilder
    For Each c As Char In value
      Select Case c
        Case "\"c
          sb.Append("\5c")
        Case "*"c
          sb.Append("\2a")
        Case "("c
          sb.Append("\28")
        Case ")"c
          sb.Append("\29")
        Case ChrW(0)
          sb.Append("\00")
        Case Else
          sb.Append(c)
      End Select
    Next
    Return sb.ToString
  End Function

  ''' <summary>
  ''' Matches on NameValuePair.Name. If several items match, the last one wins; with no match, the
  ''' current selection is left as it was.
  ''' </summary>
  Private Sub ComboSelect(cboBox As ComboBox, ItemText As String)
    Dim Item As NameValuePair
    For Each Item In cboBox.Items
      If Item.Name = ItemText Then
        cboBox.SelectedItem = Item
      End If
    Next
  End Sub

  Private Function ADGetAttributes(ByVal Results As SearchResult, ByVal pName As String) As String
    Try
      ' Only the first value of a multi-valued attribute is returned; a missing attribute throws
      ' on the index and yields "".
      ADGetAttributes = Results.Properties(pName)(0).ToString
    Catch
      ADGetAttributes = ""
    End Try
  End Function


  Private Sub ProperCaps(txtbox As TextBox)
    Dim tInfo As System.Globalization.TextInfo = New System.Globalization.CultureInfo("en-US", False).TextInfo
    ' Capitalises only a lone first character, e.g. "j" → "J". In both branches the caret moves to
    ' the end.
    If Len(txtbox.Text) = 1 Then
      txtbox.Text = tInfo.ToTitleCase(txtbox.Text)
      txtbox.Select(txtbox.Text.Length, 0)
    Else
      txtbox.Select(txtbox.Text.Length, 0)
    End If
  End Sub

  ''' <summary>
  ''' Items are late-bound, so each type test picks the member to reset.
  ''' </summary>
  Private Sub ClearAllControls(ctrls As ArrayList)
    Dim obj
    For Each obj In ctrls
      If TypeOf obj Is TextBox Or TypeOf obj Is MaskedTextBox Then
        obj.Text = String.Empty
        obj.BackColor = Color.FromKnownColor(KnownColor.Window)
      End If
      If TypeOf obj Is ComboBox Then
        ' Data-bound combo boxes go back to their first entry; unbound ones are left with no
        ' selection.
        If obj.DataSource IsNot Nothing Then
          obj.SelectedIndex = 0
          obj.BackColor = Color.FromKnownColor(KnownColor.Window)
        Else
          obj.SelectedIndex = -1
          obj.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
      End If
      If TypeOf obj Is CheckBox Then obj.Checked = False
      If TypeOf obj Is PictureBox Then obj.Image = Nothing
      If TypeOf obj Is ListView Then obj.Items.Clear()
      ' These resets sit inside the loop, so they run once per control; with an empty list they do
      ' not run at all.
      ThumbnailPhoto = Nothing
      ResetPreviewSettings()
    Next
  End Sub

  ''' <summary>
  ''' Removes all non digit values
  ''' </summary>
  Private Function ToNumeric(ByVal str As String) As String
    ' \D matches every non-digit, so "ext. 12-3" becomes "123".
    Dim rgx As New Regex("\D", RegexOptions.IgnoreCase)
    ToNumeric = rgx.Replace(str, String.Empty)
  End Function


  Private Sub ResetPreviewSettings()
    ZoomFactor = Nothing
    PhotoPath = Nothing
    Origin = Nothing
  End Sub

  ''' <summary>
  ''' Builds a slash path whose root is the local machine's DNS domain in upper case, not the DN's
  ''' own DC parts. "CN=Jane,OU=Sales,OU=Staff,DC=corp,DC=local" on a corp.local machine gives
  ''' "CORP.LOCAL/Staff/Sales/Jane", and with Trim gives "CORP.LOCAL/Staff/Sales".
  ''' </summary>
  Function ADDSFolderFromDN(ByVal dn As String, Optional Trim As Boolean = False) As String
    ' Cuts just before "DC=", and the -1 also drops the comma. The DN must contain "DC=" after at
    ' least one character, or Substring gets a negative length.
    Dim TrimmedDN As String = dn.Substring(0, dn.IndexOf("DC=") - 1)
    ' In VB, True is -1, so Trim gives a start of 1, skipping aDN(0), the leaf RDN; False gives 0.
    Dim Suffix As Integer = Math.Abs(-Trim)
    Dim aDN() As String = Split(TrimmedDN, ",")
    ADDSFolderFromDN = Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName.ToUpper
    ' Walks the RDNs from the top of the tree down to the leaf, appending each value after its
    ' "=".
    For i = (aDN.Count() - 1) To Suffix Step -1
      ADDSFolderFromDN &= "/" & Split(aDN(i), "=")(1)
    Next i

  End Function

  ''' <summary>
  ''' The order matters: collect the controls, blank them generically, then apply the specific
  ''' defaults that override the blanking. chkChangePassword, for example, is re-checked after
  ''' ClearAllControls unchecked it.
  ''' </summary>
  Private Sub Clear()
    'resets all controls
    GetAllControls(Me)
    ClearAllControls(allControls)
    chkChangePassword.Checked = True
    cboDomain.SelectedIndex = 0
    cboDomain.Enabled = True
    txtUsername.Enabled = True
    cboUserOU.Text = String.Empty
    cboUserOU.Items.Clear()
    cboUserOU.Enabled = True
    cboHomeDrive.Items.Clear()
    cboDepartment.Text = String.Empty
    cboDepartment.Items.Clear()
    cboOffice.Text = String.Empty
    cboOffice.Items.Clear()
    cboDomain.Items.Clear()
    picThumbnailPhoto.BackColor = Color.FromKnownColor(KnownColor.Control)
    MyDN = Nothing
    EditedThumbnailPhoto = Nothing
    ThumbnailPhoto = Nothing
    ResetPreviewSettings()
    ADPassword = Nothing
    Office = Nothing
    Department = Nothing
    UsernameIndex = 0
    HighlightedFields = Nothing
    ' Emptied so the next GetAllControls pass does not add every control a second time.
    allControls.Clear()
    ADAccountExpires = Nothing
    AdminGroups.Clear()
    enableEditButtons(False)
    btnUpdate.Visible = False
    btnUpdate.Enabled = False
    txtEmployeeID.Enabled = True
    ' With home directories enabled, the field starts from the configured UNC path, just as a user
    ' without a homeDirectory gets in ADGetUserInfo.
    If My.Settings.HomeDirEnabled = True Then txtHomeDirectory.Text = My.Settings.HomeDirUNC
    btnTemp.Enabled = True
    btnCon.Enabled = True
    cboAccountType.Enabled = True
    ' The unlock box goes back to its disabled default; ADGetUserInfo re-enables it only for a
    ' locked-out account.
    chkUnlock.Enabled = False
    chkUnlock.Checked = False
    chkUnlock.Text = "Unlock account"
    chkUnlock.ForeColor = Color.Black
    LoadStuff(True)
  End Sub
#End Region

End Class
