' Main window of an Active Directory user tool: it loads directory lists and the domain password
' policy, fills the form from a user, a clone or a CSV batch row, and writes accounts, attributes,
' photos, group memberships and offboarding back. Directory access takes two routes: UserPrincipal
' lookups through frmSecurityGroups' principal context, and DirectoryEntry binds by DN with
' OpUsername and OpPassword. The policy fields and AdminGroups are filled by LoadStuff, which
' frmMain_Load calls after any required sign-in. Typed names drive the full name and, through
' UsernameBuilder and the settings form's token texts, the username. A batch import holds its rows
' in BatchTable and fills the form one row at a time with ImportUser.
Imports System.Security.Cryptography
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.DirectoryServices.ActiveDirectory
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCon As System.Windows.Forms.Button
    Friend WithEvents chkBatchImport As System.Windows.Forms.CheckBox
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnTable As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnResetMySettings As System.Windows.Forms.Button
    Friend WithEvents cboAccountType As System.Windows.Forms.ComboBox
    Friend WithEvents chkUnlock As System.Windows.Forms.CheckBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOffboard As System.Windows.Forms.Button

    ''' <summary>
    ''' Password policy values read from the domain root by LoadStuff; minPwdAge is held in whole
    ''' days.
    ''' </summary>
    Public minPwdLength As Long = 0
    Public minPwdAge As Long = 0
    Public pwdHistoryLength As Integer = 0
    ''' <summary>
    ''' Holds a Boolean after LoadStuff, taken from bit 1 of pwdProperties.
    ''' </summary>
    Public msDS_PasswordComplexityEnabled As Object

    ''' <summary>
    ''' Bound to the current domain's root at construction; LoadStuff later sets secure
    ''' authentication and, when sign-in is required, the operator's credentials on it.
    ''' </summary>
    Private Entry As DirectoryEntry = Domain.GetCurrentDomain.GetDirectoryEntry
    Private MyDN As String = Nothing
    Private Office As String = Nothing
    Private Department As String = Nothing
    ''' <summary>
    ''' Position of the username token among the "\" parts of the HomeDirUNC template, or -1 when
    ''' the template lacks it.
    ''' </summary>
    Private UsernameIndex As Integer
    Private HighlightedFields As ArrayList
    Private allControls As New ArrayList
    Private AdminGroupCount As Integer
    ''' <summary>
    ''' Keyed by group DN, so MemberOfAdminGroup can test membership with Contains on the key.
    ''' </summary>
    Private AdminGroups As New Collection
    Private BatchImport As Boolean = False
    Public ThumbnailPhoto As Bitmap
    Public EditedThumbnailPhoto As Bitmap
    Public ZoomFactor As Double = 0
    Public Origin As New Point
    Public PhotoPath As String = Nothing
    Public ADPassword As String
    Public ADAccountExpires As Long = 0
    Public BatchTable As DataTable
    Public BatchCounter As Integer = 0
    Public DebugCounter As Integer = 0
    Private _oppassword As String
    Private _opusername As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally runs the base dispose even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Form Events"

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Lets the form see key presses before the focused control does.
        Me.KeyPreview = True
        ' When sign-in is required and the dialog is not accepted, the app exits before any
        ' directory list is loaded.
        If My.Settings.AuthRequired AndAlso frmAuth.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ExitApp()
            Exit Sub
        End If
        LoadStuff()
        lblVersion.Text = "v" & My.Application.Info.Version.ToString
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ExitApp()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Clear()
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If ADGetUserInfo(True) Then
            btnUpdate.Enabled = False
            btnUpdate.Visible = True
        End If
        ' A user picked in the search dialog is loaded by the nested call, which shows Update itself.
        If btnUpdate.Visible Then
            enableEditButtons(True)
            txtUsername.Enabled = False
        End If
    End Sub

    Private Sub btnClone_Click(sender As Object, e As EventArgs) Handles btnClone.Click
        ' The copy is a new user, so the form leaves edit mode.
        If ADGetUserInfo(False) Then
            btnUpdate.Visible = False
            enableEditButtons(False)
            txtUsername.Enabled = True
        End If
    End Sub

    Private Sub btnOffboard_Click(sender As Object, e As EventArgs) Handles btnOffboard.Click
        ' The account is saved before the move, because the move binds by the DN held in the saved
        ' principal.
        If MsgBox("Offboard " & txtUsername.Text & "?" & vbNewLine & "The account will be disabled and moved to the offboarded accounts OU.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Offboard") = MsgBoxResult.Yes Then
            Try
                ' An unknown username gives Nothing here, so the next line throws and the catch
                ' shows the message.
                Dim User As UserPrincipal = ADGetUser(txtUsername.Text)
                User.Enabled = False
                ' The appended digits come from hashing the username with the current time, so
                ' each offboarding sets a different password.
                If My.Settings.OffboardPassReset Then User.SetPassword("Off!" & Math.Abs(GenHashedID(txtUsername.Text & Now)))
                User.Save()
                Using Account As New DirectoryEntry("LDAP://" & User.DistinguishedName, OpUsername, OpPassword)
                    Account.MoveTo(New DirectoryEntry("LDAP://" & My.Settings.OffboardOU, OpUsername, OpPassword))
                End Using
                ' Reloads the user so the form shows the disabled account in its new OU.
                btnEdit.PerformClick()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Offboard Error")
            End Try
        End If
    End Sub

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        ' Only members of a settings group may open the settings.
        If Not frmAuth.IsMemberOf(My.Settings.SettingGroups) Then
            MsgBox("You are not a member of a group that may change the settings.", MsgBoxStyle.Exclamation, "Access Denied")
            Exit Sub
        End If
        Using frm As New frmSettings
            ' The form is cleared only when the settings are accepted, so new settings take effect
            ' on the next entry.
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then Clear()
        End Using
    End Sub

    Private Sub btnDebug_Click(sender As Object, e As EventArgs) Handles btnDebug.Click
        DebugCounter += 1
        MsgBox("DN: " & MyDN & vbNewLine & "Account expires: " & ADAccountExpires & vbNewLine & "Admin groups: " & AdminGroupCount, MsgBoxStyle.Information, "Debug " & DebugCounter)
    End Sub

    ''' <summary>
    ''' Owner-draws the OU, office and department lists so each entry shows an icon indented by its
    ''' depth.
    ''' </summary>
    Private Sub cboOU_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboUserOU.DrawItem, cboOffice.DrawItem, cboDepartment.DrawItem
        e.DrawBackground()
        If e.Index > -1 Then
            Dim Item As NameValuePair = sender.Items(e.Index)
            ' Each indent level moves the entry 12 pixels right; an Indent of 2 starts it 24
            ' pixels in.
            Dim Left As Integer = e.Bounds.Left + Item.Indent * 12
            ' The icon is drawn as a square as tall as the row, and the text starts 2 pixels after
            ' it.
            e.Graphics.DrawIcon(Item.Icon, New Rectangle(Left, e.Bounds.Top, e.Bounds.Height, e.Bounds.Height))
            e.Graphics.DrawString(Item.Name, e.Font, New SolidBrush(e.ForeColor), Left + e.Bounds.Height + 2, e.Bounds.Top)
        End If
        e.DrawFocusRectangle()
    End Sub

    Private Sub txtNames_TextChanged(sender As Object, e As EventArgs) Handles txtFirstName.TextChanged, txtInitials.TextChanged, txtLastName.TextChanged
        ProperCaps(sender)
        If txtInitials.Text.Length > 0 Then
            ' "Jane", "Q" and "Doe" give "Jane Q. Doe"; with no initial the result is "Jane Doe".
            txtFullName.Text = txtFirstName.Text & " " & txtInitials.Text & ". " & txtLastName.Text
        Else
            txtFullName.Text = txtFirstName.Text & " " & txtLastName.Text
        End If
        ' Called directly because BuildUsername handles txtFullName's Leave, not its TextChanged,
        ' so setting the full name above would not rebuild the username.
        BuildUsername(sender, e)
    End Sub

    ''' <summary>
    ''' The username box is disabled while a user is edited, and then keeps its name.
    ''' </summary>
    Private Sub BuildUsername(sender As Object, e As EventArgs) Handles txtEmployeeID.TextChanged, txtFullName.Leave
        If txtUsername.Enabled Then txtUsername.Text = UsernameBuilder()
    End Sub

    Private Sub mtxtPhone_Leave(sender As Object, e As EventArgs) Handles mtxtPhone.Leave
        ' A partly typed number is marked like an empty required field.
        If mtxtPhone.MaskCompleted Or ToNumeric(mtxtPhone.Text).Length = 0 Then
            mtxtPhone.BackColor = Color.FromKnownColor(KnownColor.Window)
        Else
            mtxtPhone.BackColor = Color.FromKnownColor(KnownColor.InactiveCaption)
        End If
    End Sub

    Private Sub picThumbnailPhoto_Click(sender As Object, e As EventArgs) Handles picThumbnailPhoto.Click
        ' The right button opens the photo menu instead.
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        Using file As New OpenFileDialog
            file.Filter = "Image Files (*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            If file.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PhotoPath = file.FileName
                ' The largest centred square of the picture is scaled to a 96 x 96 thumbnail.
                Using Source As Image = Image.FromFile(PhotoPath)
                    ' A 400 x 300 image gives a side of 300 and the source square (50, 0, 300,
                    ' 300), scaled down to 96 x 96.
                    Dim Side As Integer = Math.Min(Source.Width, Source.Height)
                    EditedThumbnailPhoto = New Bitmap(96, 96)
                    Using g As Graphics = Graphics.FromImage(EditedThumbnailPhoto)
                        g.DrawImage(Source, New Rectangle(0, 0, 96, 96), New Rectangle((Source.Width - Side) \ 2, (Source.Height - Side) \ 2, Side, Side), GraphicsUnit.Pixel)
                    End Using
                End Using
                picThumbnailPhoto.Image = EditedThumbnailPhoto
                EnableUpdate()
            End If
        End Using
    End Sub

#End Region

#Region "Directory"

    ''' <summary>
    ''' Fills the domain, OU, office, department, home drive and account type lists, the admin
    ''' groups and the domain's password policy. Each list is emptied first, because a failing OU
    ''' lookup opens the settings and may reload the form while this runs.
    ''' </summary>
    Private Sub LoadStuff(Optional ByVal Clear As Boolean = False)
        ' Within LoadStuff, Clear names the parameter rather than the Clear method.
        Entry.AuthenticationType = AuthenticationTypes.Secure
        If My.Settings.AuthRequired Then
            Entry.Username = OpUsername
            Entry.Password = OpPassword
        End If
        cboDomain.Items.Clear()
        cboDomain.Items.Add("@" & Domain.GetCurrentDomain.Name)
        cboDomain.SelectedIndex = 0
        cboUserOU.Items.Clear()
        GetOU(My.Settings.UserOU, cboUserOU, True)
        cboOffice.Items.Clear()
        GetOU(My.Settings.LocationOU, cboOffice, True)
        cboDepartment.Items.Clear()
        GetOU(My.Settings.DeptOU, cboDepartment, True)
        cboHomeDrive.Items.Clear()
        ' Adds the 23 drive letters D: to Z:.
        For Drive As Integer = Asc("D") To Asc("Z")
            cboHomeDrive.Items.Add(New NameValuePair(Chr(Drive) & ":", Chr(Drive) & ":"))
        Next
        If My.Settings.HomeDirEnabled Then
            ComboSelect(cboHomeDrive, My.Settings.HomeDrive)
            txtHomeDirectory.Text = My.Settings.HomeDirUNC
        End If
        ' The home folder fields are editable only when home folders are on and not locked.
        cboHomeDrive.Enabled = My.Settings.HomeDirEnabled And Not My.Settings.HomeDirLock
        txtHomeDirectory.Enabled = My.Settings.HomeDirEnabled And Not My.Settings.HomeDirLock
        ' For a template "\\srv\home\" followed by the token, splitting gives two empty leading
        ' parts, then "srv", "home" and the token, so the index is 4.
        UsernameIndex = GetIndex(My.Settings.HomeDirUNC, frmSettings.drgUsername.Text)
        ' Rebinding picks up account types changed in the settings.
        If Clear Then cboAccountType.DataSource = Nothing
        cboAccountType.DataSource = My.Settings.AccountNames

        Dim AD As New DirectorySearcher(Entry)
        ' A base search on the domain root returns that one object, which carries the domain
        ' password policy attributes.
        AD.SearchScope = SearchScope.Base
        Dim Policy As SearchResult = AD.FindAll()(0)
        minPwdLength = ADGetAttributes(Policy, "minPwdLength")
        ' minPwdAge is a negative count of 100-nanosecond intervals.
        minPwdAge = -CLng(ADGetAttributes(Policy, "minPwdAge")) \ TimeSpan.TicksPerDay
        pwdHistoryLength = ADGetAttributes(Policy, "pwdHistoryLength")
        msDS_PasswordComplexityEnabled = (ADGetAttributes(Policy, "pwdProperties") And 1) = 1

        AD.SearchScope = SearchScope.Subtree
        ' Finds every group whose adminCount is 1; their DNs are used as both item and key.
        AD.Filter = "(&(objectCategory=group)(adminCount=1))"
        AdminGroups.Clear()
        For Each Group As SearchResult In AD.FindAll()
            AdminGroups.Add(ADGetAttributes(Group, "distinguishedName"), ADGetAttributes(Group, "distinguishedName"))
        Next
        AdminGroupCount = AdminGroups.Count
        AD.Dispose()
    End Sub

    Public Function ADIsExistingUser(ByVal Username As String) As Boolean
        Return ADGetUser(Username) IsNot Nothing
    End Function

    Public Function ADGetUser(ByVal Username As String) As UserPrincipal
        Return UserPrincipal.FindByIdentity(frmSecurityGroups.ADGetPrincipalContext(), Username)
    End Function

    Private Function GetUserDN(ByVal Username As String) As String
        Return ADGetUser(Username).DistinguishedName
    End Function

    ''' <summary>
    ''' Creates the account in OU with the names, logon names, password and flags from the form.
    ''' </summary>
    Private Function ADCreateUser(ByVal Username As String, ByVal Password As String, ByVal FirstName As String, ByVal LastName As String, ByVal OU As String) As Boolean
        ' The last argument sets the account enabled unless the disabled box is ticked.
        Using User As New UserPrincipal(frmSecurityGroups.ADGetPrincipalContext(OU), Username, Password, Not chkAccountDisabled.Checked)
            User.Name = txtFullName.Text
            User.GivenName = FirstName
            User.Surname = LastName
            ' The domain box holds "@" and the domain name, so this yields a full user principal
            ' name.
            User.UserPrincipalName = Username & cboDomain.Text
            If chkChangePassword.Checked Then User.ExpirePasswordNow()
            ' Saving first gives the account a DN, which ADSaveAttributes needs for its bind.
            User.Save()
            ADSaveAttributes(User.DistinguishedName, New ArrayList From {txtFullName, txtEmployeeID, txtDescription, mtxtPhone})
        End Using
        ' Errors are thrown, not returned; on every path that completes the result is True.
        Return True
    End Function

    ''' <summary>
    ''' Each control's Tag names the attribute and its text is the value; an empty text clears
    ''' the attribute.
    ''' </summary>
    Private Sub ADSaveAttributes(ByVal DN As String, ByVal Fields As ArrayList)
        Using User As New DirectoryEntry("LDAP://" & DN, OpUsername, OpPassword)
            For Each Field As Control In Fields
                ' Each control's Tag must name a valid attribute for the property lookup below to
                ' work.
                Dim Value As String = Field.Text
                ' Stored as "number,extension", or the one part that is filled.
                If Field Is mtxtPhone Then Value = (ToNumeric(mtxtPhone.Text) & "," & ToNumeric(mtxtPhoneExt.Text)).Trim(","c)
                If Value.Length > 0 Then
                    User.Properties(Field.Tag).Value = Value
                Else
                    User.Properties(Field.Tag).Clear()
                End If
            Next
            ' All the attribute changes are written in this one commit.
            User.CommitChanges()
        End Using
    End Sub

    Private Sub ADInsertThumbnailPhoto(ByVal DN As String)
        Using User As New DirectoryEntry("LDAP://" & DN, OpUsername, OpPassword)
            If picThumbnailPhoto.Image Is Nothing Then
                User.Properties("thumbnailPhoto").Clear()
            Else
                Using ms As New IO.MemoryStream
                    ' The picture is stored as JPEG bytes whatever format it was loaded from.
                    picThumbnailPhoto.Image.Save(ms, Imaging.ImageFormat.Jpeg)
                    User.Properties("thumbnailPhoto").Value = ms.ToArray
                End Using
            End If
            User.CommitChanges()
        End Using
    End Sub

    ''' <summary>
    ''' Adds and removes memberships so the user's groups match lvwGroups. Domain Users, the
    ''' primary group, is held by primaryGroupID rather than member, so it is left alone.
    ''' </summary>
    Private Sub UpdateGroupMembership(ByVal Username As String)
        Dim UserDN As String = GetUserDN(Username)
        Dim Wanted As New List(Of String)
        Dim Current As New List(Of String)
        For Each Item As ListViewItem In lvwGroups.Items
            ' Column 2 holds the group DN, as placed by ADGetMemberOfGroups.
            If Item.Text <> "Domain Users" Then Wanted.Add(Item.SubItems(2).Text)
        Next
        Using User As New DirectoryEntry("LDAP://" & UserDN, OpUsername, OpPassword)
            ' memberOf is read from the user, but changes below go through each group's member
            ' attribute, since memberOf is computed by the directory.
            For Each GroupDN As String In User.Properties("memberOf")
                Current.Add(GroupDN)
            Next
        End Using
        ' The union lists each DN once; a DN in only one list is added when wanted and removed
        ' when current. A DN in both lists is left as it is.
        For Each GroupDN As String In Wanted.Union(Current)
            If Wanted.Contains(GroupDN) <> Current.Contains(GroupDN) Then
                Using Group As New DirectoryEntry("LDAP://" & GroupDN, OpUsername, OpPassword)
                    If Wanted.Contains(GroupDN) Then Group.Properties("member").Add(UserDN) Else Group.Properties("member").Remove(UserDN)
                    Group.CommitChanges()
                End Using
            End If
        Next
    End Sub

    ''' <summary>
    ''' One row of name, folder and DN for each group of the user, the primary group first.
    ''' </summary>
    Public Function ADGetMemberOfGroups(ByVal Username As String) As List(Of String())
        ADGetMemberOfGroups = New List(Of String())
        For Each Group As Principal In ADGetUser(Username).GetGroups()
            ' Each row is name, folder and DN; callers read the DN at index 2.
            ADGetMemberOfGroups.Add({Group.Name, ADDSFolderFromDN(Group.DistinguishedName, True), Group.DistinguishedName})
        Next
    End Function

    ''' <summary>
    ''' True when the user must change the password at the next logon.
    ''' </summary>
    Private Function ADGetPasswordReset(ByVal Username As String) As Boolean
        ' An unset LastPasswordSet is the state ExpirePasswordNow leaves.
        Return ADGetUser(Username).LastPasswordSet Is Nothing
    End Function

    ''' <summary>
    ''' True when the account is disabled.
    ''' </summary>
    Private Function ADGetLockoutStatus(ByVal Username As String) As Boolean
        Return Not ADGetUser(Username).Enabled
    End Function

    Private Function MemberOfAdminGroup(ByVal Username As String) As Boolean
        For Each Group In ADGetMemberOfGroups(Username)
            ' Group(2) is the DN, the key AdminGroups was filled with.
            If AdminGroups.Contains(Group(2)) Then Return True
        Next
        Return False
    End Function

    Private Sub ADDeleteUser(ByVal Username As String)
        If MsgBox("Are you sure you want to delete " & Username & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Delete User") = MsgBoxResult.Yes Then
            ' An unknown username gives Nothing, so this line throws rather than deleting
            ' anything.
            ADGetUser(Username).Delete()
            Clear()
        End If
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' Fills the form from row Index of BatchTable. Past the last row the import ends.
    ''' </summary>
    Public Sub ImportUser(ByVal Index As Integer)
        ' Index is zero-based, so Rows.Count itself is the first index past the end.
        If Index > BatchTable.Rows.Count - 1 Then
            MsgBox("Batch Import Complete")
            chkBatchImport.Checked = False
            ' Calls the handler directly so unchecking runs the same steps as a user click.
            chkBatchImport_Click(chkBatchImport, EventArgs.Empty)
            Exit Sub
        End If
        ' Rows are coloured as their users are created, so the table is bound even when not shown.
        frmImportTable.dgvBatchImport.DataSource = BatchTable
        ' Clears the form first so fields from the previous row do not carry over.
        Clear()
        ' The columns ID, FIRST, MI, LAST and TITLE must exist, or the lookup throws; setting the
        ' names fires their TextChanged handlers, which rebuild the full name and username.
        With BatchTable.Rows(Index)
            txtEmployeeID.Text = .Item("ID").ToString
            txtFirstName.Text = .Item("FIRST").ToString
            txtInitials.Text = .Item("MI").ToString
            txtLastName.Text = .Item("LAST").ToString
            txtJobTitle.Text = .Item("TITLE").ToString
        End With
    End Sub

    ''' <summary>
    ''' Reads a CSV file whose first row names the columns.
    ''' </summary>
    Private Function GetCsvData(ByVal Folder As String, ByVal File As String) As DataTable
        GetCsvData = New DataTable
        Using Parser As New FileIO.TextFieldParser(IO.Path.Combine(Folder, File))
            Parser.SetDelimiters(",")
            ' The first row's fields become the column names, trimmed of spaces; a repeated name
            ' makes Columns.Add throw.
            For Each Column As String In Parser.ReadFields()
                GetCsvData.Columns.Add(Column.Trim)
            Next
            While Not Parser.EndOfData
                ' Each later row is added by position, so a row with more fields than there are
                ' columns throws.
                GetCsvData.Rows.Add(Parser.ReadFields())
            End While
        End Using
    End Function

    ''' <summary>
    ''' Builds a username from Pattern, by default the chosen account type's convention, or the
    ''' primary convention for the reserved Normal type.
    ''' </summary>
    Private Function UsernameBuilder(Optional ByVal Pattern As String = Nothing) As String
        If Pattern Is Nothing Then
            ' Index 0 is the reserved Normal type, so only later types use their own convention
            ' from AccountNameCon.
            If cboAccountType.SelectedIndex > 0 Then Pattern = My.Settings.AccountNameCon(cboAccountType.SelectedIndex) Else Pattern = My.Settings.NamConPri
        End If
        ' Whole names are replaced before the initials, and each token is replaced wherever it
        ' appears.
        Pattern = Pattern.Replace(frmSettings.drgFirst.Text, txtFirstName.Text)
        Pattern = Pattern.Replace(frmSettings.drgLast.Text, txtLastName.Text)
        Pattern = Pattern.Replace(frmSettings.drgFInitial.Text, Strings.Left(txtFirstName.Text, 1))
        Pattern = Pattern.Replace(frmSettings.drgMInitial.Text, Strings.Left(txtInitials.Text, 1))
        Pattern = Pattern.Replace(frmSettings.drgLInitial.Text, Strings.Left(txtLastName.Text, 1))
        Pattern = Pattern.Replace(frmSettings.drgEmployeeID.Text, txtEmployeeID.Text)
        ' With HashLength 4 and an absolute hash of 1234567890, the token becomes "1234"; a
        ' shorter number is used whole.
        Pattern = Pattern.Replace(frmSettings.drgHash.Text, Strings.Left(Math.Abs(GenHashedID(txtFullName.Text)).ToString, My.Settings.HashLength))
        Return Pattern
    End Function

    Private Function GenHashedID(ByVal Value As String) As Long
        Using Hash As MD5 = MD5.Create
            ' The first 8 bytes of the MD5 digest are read as a 64-bit integer, so the same text
            ' always gives the same number.
            Return BitConverter.ToInt64(Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Value)), 0)
        End Using
    End Function

    ''' <summary>
    ''' The position of Token among the "\" separated parts of Path, or -1.
    ''' </summary>
    Private Function GetIndex(ByVal Path As String, ByVal Token As String) As Integer
        ' Split keeps empty parts, so leading "\\" in a UNC path count as two parts.
        Return Array.IndexOf(Split(Path, "\"), Token)
    End Function

    ''' <summary>
    ''' True when home folders are enabled and the path has as many parts as the HomeDirUNC
    ''' template, every part that is not a token being the same.
    ''' </summary>
    Private Function checkHomeDirFormat(ByVal Homedir As String()) As Boolean
        Dim Template As String() = Split(My.Settings.HomeDirUNC, "\")
        ' A path with a different part count fails before any part is compared.
        If Not My.Settings.HomeDirEnabled Or Homedir.Length <> Template.Length Then Return False
        For i As Integer = 0 To UBound(Template)
            ' Template parts beginning with "<" match any text; other parts must be equal,
            ' ignoring case.
            If Not Template(i).StartsWith("<") And String.Compare(Template(i), Homedir(i), True) <> 0 Then Return False
        Next
        Return True
    End Function

    Private Function AllRequiredFields() As ArrayList
        AllRequiredFields = New ArrayList
        ' Text that is only spaces counts as empty; each empty control is returned so it can be
        ' marked.
        For Each Field As Control In {txtFirstName, txtLastName, txtFullName, txtUsername}
            If Field.Text.Trim.Length = 0 Then AllRequiredFields.Add(Field)
        Next
        ' The result is an empty list when every required field is filled.
        If cboUserOU.SelectedItem Is Nothing Then AllRequiredFields.Add(cboUserOU)
    End Function

    Private Sub enableEditButtons(ByVal Enable As Boolean)
        btnDelete.Enabled = Enable
        btnResetPassword.Enabled = Enable
        btnOffboard.Enabled = Enable
    End Sub

    ''' <summary>
    ''' Adds the container picked in the domain tree to CboBox and selects it.
    ''' </summary>
    Private Sub OUBrowse(ByVal Title As String, ByVal CboBox As ComboBox, Optional ByVal Restrict As Boolean = False)
        Using dialog As New SelectAdContainerDialog
            dialog.Title = Title
            dialog.Restrict = Restrict
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The picked container is appended each time, even when an equal entry already
                ' exists.
                CboBox.Items.Add(New NameValuePair(dialog.SelectedContainerText, dialog.SelectedContainerPath, ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.OU)))
                CboBox.SelectedIndex = CboBox.Items.Count - 1
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The DN without its first part: "CN=Jane,OU=Sales,DC=corp,DC=local" gives
    ''' "OU=Sales,DC=corp,DC=local".
    ''' </summary>
    Private Function GetParentDN(ByVal DN As String) As String
        ' The look-behind skips escaped commas, so "CN=Doe\, Jane,OU=Sales,DC=corp" gives
        ' "OU=Sales,DC=corp"; with no unescaped comma the failed match has Index 0, and only the
        ' first character is dropped.
        Return DN.Substring(System.Text.RegularExpressions.Regex.Match(DN, "(?<!\\),").Index + 1)
    End Function

    Public Shared Function GetEmbeddedIcon(ByVal Name As String) As Icon
        ' Name must be the full manifest resource name; Shared lets other forms load icons without
        ' an instance.
        Return New Icon(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Name))
    End Function

#End Region
End Class
