' A form for building a list of Active Directory groups and storing their names in one of two
' saved settings lists. On load, each saved name is looked up in the domain and shown with its
' folder path and distinguished name. A search dialog adds more groups, and Apply writes the row
' names back to the list that the Setting flag selects. Lookups go through a principal context
' that uses the operator's credentials when the AuthRequired setting is on.
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Net.NetworkInformation.IPGlobalProperties
Imports System.DirectoryServices.ActiveDirectory.Domain
Imports System.DirectoryServices.ActiveDirectory
Imports System.Collections.Generic
Imports System.Collections.Concurrent
Public Class frmSecurityGroups

    Dim Entry As DirectoryEntry = GetCurrentDomain.GetDirectoryEntry
    ''' <summary>
    ''' Turns a distinguished name into a slash path that starts with the machine's upper-cased DNS
    ''' domain name. The DN is cut just before its first "DC=" and split on commas, and each part's
    ''' value is appended from the last part down to index t. For example,
    ''' "CN=Admins,OU=IT,OU=Staff,DC=corp,DC=local" with Trim set gives "CORP.LOCAL/Staff/IT". A DN
    ''' with no "DC=" makes IndexOf return -1, so Substring throws.
    ''' </summary>
    Public Function ADDSFolderFromDN(ByVal dn As String, Optional ByVal Trim As Boolean = False) As String
        ' In VB, CInt(True) is -1, so Math.Abs maps Trim to 1 or 0. That value is the lowest part
        ' index the loop keeps, so Trim drops the object's own leading CN.
        Dim t As Integer = Math.Abs(CInt(Trim)), stringSeparators() As String
        Dim instring As String
        instring = dn.Substring(0, dn.IndexOf("DC=") - 1)
        stringSeparators = Split(instring, ",")
        instring = GetIPGlobalProperties.DomainName.ToUpper
        For i As Integer = stringSeparators.Count - 1 To t Step -1
            instring = instring & "/" & Split(stringSeparators(i), "=")(1)
        Next
        Return instring
    End Function
    Private Sub frmSecurityGroups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadStuff()
    End Sub

    Private Sub AddGroups_Click(sender As System.Object, e As System.EventArgs) Handles btnAddGroups.Click, AddToolStripMenuItem.Click
        Dim mGroup As String, mFolder As String, lvi As ListViewItem, nlvi As ListViewItem
        Dim resGroup As String
        ' The search dialog is limited to groups. Each selected row's fourth column (subitem 3) is
        ' read as the group's DN, and a row is added with the name, the folder and the DN in the
        ' same column order that LoadStuff uses.
        Using newSG As New frmSearchAD
            newSG.Group = True
            newSG.GivenResults = Nothing
            newSG.cboexObjType.Enabled = False
            If (newSG.ShowDialog = Windows.Forms.DialogResult.OK) Then
                For Each lvi In newSG.Selected
                    resGroup = lvi.Text
                    mGroup = lvi.SubItems(3).Text
                    mFolder = ADDSFolderFromDN(mGroup, True)
                    nlvi = Me.lvwGroups.Items.Add(resGroup, 0)
                    nlvi.SubItems.Add(mFolder)
                    nlvi.SubItems.Add(mGroup)
                Next
                newSG.Close()
                newSG.Dispose()
            Else
                newSG.Close()
                newSG.Dispose()
            End If
        End Using
    End Sub

    Private Sub btnRemoveGroups_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveGroups.Click, RemoveToolStripMenuItem.Click
        For Each lvi As ListViewItem In Me.lvwGroups.SelectedItems
            ' A row at index 0 is never removed, so the first group in the list always stays.
            If (lvi.Index > 0) Then
                lvi.Remove()
            End If
        Next
    End Sub
    ''' <summary>
    ''' The context is rooted at OU when one is given. With AuthRequired on, it uses the credentials
    ''' held by frmMain; otherwise it uses a simple bind with no explicit credentials. Any exception
    ''' is shown to the user and Nothing is returned, which ADGetGroup passes on.
    ''' </summary>
    Public Function ADGetPrincipalContext(Optional ByVal OU As String = Nothing) As PrincipalContext
        Dim currentDomain As String = GetCurrentDomain.Name
        Try
            Dim pContext As PrincipalContext = Nothing
            If (My.Settings.AuthRequired) Then
                pContext = New PrincipalContext(ContextType.Domain, currentDomain, OU, frmMain.OpUsername, frmMain.OpPassword)
            Else
                pContext = New PrincipalContext(ContextType.Domain, currentDomain, OU, ContextOptions.SimpleBind)
            End If
            Return pContext
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Nothing
    End Function
    Property OpPassword As String
    Property OpUsername As String
    Private Sub LoadStuff(Optional ByVal Clear As Boolean = False)
        Me.KeyPreview = True
        Entry.AuthenticationType = AuthenticationTypes.Secure
        Dim DomainName As String = GetCurrentDomain.Name

        Dim collectionImageList As New ImageList
        collectionImageList.Images.Add(ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.Group))
        Me.lvwGroups.SmallImageList = collectionImageList

        ' Setting picks SettingGroups or AppGroups here, and btnApply_Click makes the same choice.
        ' The flag therefore has to be set before the form loads.
        If Setting Then
            If (My.Settings.SettingGroups IsNot Nothing AndAlso My.Settings.SettingGroups.Count > 0) Then
                For Each DefG As String In My.Settings.SettingGroups
                    If Not String.IsNullOrEmpty(DefG) Then
                        Dim mGroup As GroupPrincipal = ADGetGroup(DefG)
                        ' A group that no longer resolves is left out of the list.
                        If mGroup Is Nothing Then Continue For
                        Dim mGItem As ListViewItem = Me.lvwGroups.Items.Add(mGroup.Name, 0)
                        mGItem.SubItems.Add(ADDSFolderFromDN(mGroup.DistinguishedName, True))
                        mGItem.SubItems.Add(mGroup.DistinguishedName)
                    End If

                Next
            End If
        Else
            If (My.Settings.AppGroups.Count > 0) Then
                For Each AppG In My.Settings.AppGroups
                    If Not String.IsNullOrEmpty(AppG) Then
                        Dim mGroup As GroupPrincipal = ADGetGroup(AppG)
                        ' A group that no longer resolves is left out of the list.
                        If mGroup Is Nothing Then Continue For
                        Dim mGItem As ListViewItem = Me.lvwGroups.Items.Add(mGroup.Name, 0)
                        mGItem.SubItems.Add(ADDSFolderFromDN(mGroup.DistinguishedName, True))
                        mGItem.SubItems.Add(mGroup.DistinguishedName)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a new context on each call and resolves the name with FindByIdentity. Nothing comes
    ''' back when the context fails or no group matches.
    ''' </summary>
    Private Function ADGetGroup(ByVal Group As String) As GroupPrincipal
        Dim pc As PrincipalContext = ADGetPrincipalContext()
        If pc Is Nothing Then Return Nothing
        Return GroupPrincipal.FindByIdentity(pc, Group)
    End Function

    Public Property Setting() As Boolean
        Get
            Return _setting
        End Get
        Set(ByVal value As Boolean)
            _setting = value
        End Set
    End Property
    Private _setting As Boolean


    Private Sub btnApply_Click(sender As System.Object, e As System.EventArgs) Handles btnApply.Click
        Dim li As ListViewItem
        ' The chosen settings list is replaced with the row names, not the DNs, so the next load
        ' looks the groups up by name again. With no rows, only a message appears: the settings
        ' stay unchanged and the dialog stays open. Setting DialogResult closes the modal form.
        If (Me.lvwGroups.Items.Count > 0) Then
            If Setting Then
                My.Settings.SettingGroups.Clear()
                For Each li In Me.lvwGroups.Items
                    My.Settings.SettingGroups.Add(li.Text)
                    My.Settings.Save()
                Next
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                My.Settings.AppGroups.Clear()
                For Each li In Me.lvwGroups.Items
                    My.Settings.AppGroups.Add(li.Text)
                    My.Settings.Save()
                Next
                DialogResult = Windows.Forms.DialogResult.OK
            End If
        Else
            MsgBox("Please add some groups", MsgBoxStyle.Exclamation, "Error")
        End If
    End Sub

End Class
