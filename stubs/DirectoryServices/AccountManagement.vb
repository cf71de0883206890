' Stand-in for System.DirectoryServices.AccountManagement: users and groups kept in the LDIF directory file; see README.
Imports System.Runtime.InteropServices

Namespace System.DirectoryServices.AccountManagement

    Public Enum ContextType
        Domain = 1
    End Enum

    <Flags()>
    Public Enum ContextOptions
        SimpleBind = 2
    End Enum

    ''' <summary>
    ''' This stub's PasswordException inherits Exception directly, so a handler for
    ''' PrincipalException will not catch it, unlike the real class, which derives from
    ''' PrincipalException.
    ''' </summary>
    Public Class PasswordException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PrincipalContext
        Private _container As String
        Private _username As String
        Private _password As String
        Private _checked As Boolean

        Public Sub New(ByVal contextType As ContextType, ByVal name As String, ByVal container As String, ByVal username As String, ByVal password As String)
            Init(name, container)
            _username = username
            _password = password
        End Sub

        Public Sub New(ByVal contextType As ContextType, ByVal name As String, ByVal container As String, ByVal options As ContextOptions)
            Init(name, container)
        End Sub

        Private Sub Init(ByVal name As String, ByVal container As String)
            If Not String.Equals(name, DirectoryStore.Load().DnsName(), StringComparison.OrdinalIgnoreCase) Then
                ' The stub throws a COMException when the name does not match the stored domain;
                ' the real PrincipalContext throws PrincipalServerDownException when it cannot
                ' reach the server.
                Throw New COMException("The server is not operational.", &H8007203A)
            End If
            _container = container
        End Sub

        ' Reads the file afresh; credentials are checked at the first operation.
        Friend Function Open() As DirectoryStore
            Dim store As DirectoryStore = DirectoryStore.Load()
            If Not _checked Then
                store.CheckCredentials(_username, _password)
                _checked = True
            End If
            If store.Find(ContainerDn(store)) Is Nothing Then DirectoryStore.ThrowNoSuchObject()
            Return store
        End Function

        Friend Function ContainerDn(ByVal store As DirectoryStore) As String
            If String.IsNullOrEmpty(_container) Then Return store.DomainDn()
            Return _container
        End Function
    End Class

    Public MustInherit Class Principal
        Implements IDisposable

        Friend _context As PrincipalContext
        Friend _dn As String
        Friend _name As String
        Friend _values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend _staged As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                If _dn IsNot Nothing Then Throw New InvalidOperationException("The name can only be set before the principal is first saved.")
                _name = value
            End Set
        End Property

        Public ReadOnly Property DistinguishedName() As String
            Get
                Return _dn
            End Get
        End Property

        Public Sub Save()
            Dim store As DirectoryStore = _context.Open()
            If _dn Is Nothing Then
                CreateEntry(store)
            Else
                Dim entry As LdifEntry = store.Find(_dn)
                If entry Is Nothing Then DirectoryStore.ThrowNoSuchObject()
                For Each pair As KeyValuePair(Of String, String) In _staged
                    entry.SetValue(pair.Key, pair.Value)
                Next
            End If
            store.Save()
            _staged.Clear()
        End Sub

        Public Sub Delete()
            Dim store As DirectoryStore = _context.Open()
            Dim entry As LdifEntry = store.Find(_dn)
            If entry Is Nothing Then DirectoryStore.ThrowNoSuchObject()
            store.RemoveEntry(entry)
            store.Save()
        End Sub

        ''' <summary>
        ''' The body is empty, so disposing releases nothing; the real Principal disposes its
        ''' underlying directory objects.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Friend Overridable Sub CreateEntry(ByVal store As DirectoryStore)
        End Sub

        Friend Sub LoadFrom(ByVal context As PrincipalContext, ByVal entry As LdifEntry)
            _context = context
            _dn = entry.Dn
            _name = DirectoryStore.FirstRdnValue(entry.Dn)
            For Each a As LdifAttribute In entry.Attributes
                _values(a.Name) = a.Values(0)
            Next
        End Sub

        Friend Function GetText(ByVal name As String) As String
            If _values.ContainsKey(name) Then Return _values(name)
            Return Nothing
        End Function

        ' Changes wait in _staged until Save.
        Friend Sub Stage(ByVal name As String, ByVal text As String)
            If text = "" Then text = Nothing
            If text Is Nothing Then _values.Remove(name) Else _values(name) = text
            _staged(name) = text
        End Sub

        Friend Shared Function MatchesIdentity(ByVal entry As LdifEntry, ByVal identity As String) As Boolean
            For Each attr As String In New String() {"sAMAccountName", "userPrincipalName"}
                If String.Equals(entry.FirstValue(attr), identity, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            If String.Equals(DirectoryStore.FirstRdnValue(entry.Dn), identity, StringComparison.OrdinalIgnoreCase) Then Return True
            Return DirectoryStore.DnEquals(entry.Dn, identity)
        End Function
    End Class

    Public Class UserPrincipal
        Inherits Principal

        Private Const Never As String = "9223372036854775807"

        Friend Sub New()
        End Sub

        Public Sub New(ByVal context As PrincipalContext, ByVal samAccountName As String, ByVal password As String, ByVal enabled As Boolean)
            _context = context
            Stage("sAMAccountName", samAccountName)
            Stage("userPassword", password)
            Stage("userAccountControl", If(enabled, "512", "514"))
        End Sub

        ''' <summary>
        ''' The stub returns the first match in file order; the real FindByIdentity throws
        ''' MultipleMatchesException when more than one principal matches.
        ''' </summary>
        Public Shared Function FindByIdentity(ByVal context As PrincipalContext, ByVal identityValue As String) As UserPrincipal
            If String.IsNullOrEmpty(identityValue) Then Return Nothing
            Dim store As DirectoryStore = context.Open()
            Dim container As String = context.ContainerDn(store)
            For Each e As LdifEntry In store.Entries
                If e.HasClass("user") AndAlso Not e.HasClass("computer") AndAlso DirectoryStore.IsUnder(e.Dn, container) AndAlso MatchesIdentity(e, identityValue) Then
                    Dim user As New UserPrincipal
                    user.LoadFrom(context, e)
                    Return user
                End If
            Next
            Return Nothing
        End Function

        Public Property GivenName() As String
            Get
                Return GetText("givenName")
            End Get
            Set(ByVal value As String)
                Stage("givenName", value)
            End Set
        End Property

        Public Property Surname() As String
            Get
                Return GetText("sn")
            End Get
            Set(ByVal value As String)
                Stage("sn", value)
            End Set
        End Property

        Public Property UserPrincipalName() As String
            Get
                Return GetText("userPrincipalName")
            End Get
            Set(ByVal value As String)
                Stage("userPrincipalName", value)
            End Set
        End Property

        Public Property Enabled() As Boolean?
            Get
                Dim uac As String = GetText("userAccountControl")
                If uac Is Nothing Then Return Nothing
                Return (CInt(uac) And 2) = 0
            End Get
            Set(ByVal value As Boolean?)
                If Not value.HasValue Then Return
                Dim uac As Integer = CInt(If(GetText("userAccountControl"), "512"))
                If value.Value Then uac = uac And Not 2 Else uac = uac Or 2
                Stage("userAccountControl", CStr(uac))
            End Set
        End Property

        Public Property AccountExpirationDate() As DateTime?
            Get
                Dim text As String = GetText("accountExpires")
                If text Is Nothing OrElse text = "0" OrElse text = Never Then Return Nothing
                Return DateTime.FromFileTimeUtc(CLng(text))
            End Get
            Set(ByVal value As DateTime?)
                If value.HasValue Then
                    Stage("accountExpires", CStr(value.Value.ToFileTimeUtc()))
                Else
                    Stage("accountExpires", Never)
                End If
            End Set
        End Property

        Public ReadOnly Property LastPasswordSet() As DateTime?
            Get
                Dim text As String = GetText("pwdLastSet")
                If text Is Nothing OrElse text = "0" Then Return Nothing
                Return DateTime.FromFileTimeUtc(CLng(text))
            End Get
        End Property

        ''' <summary>
        ''' The stub only stages the new password until Save; the real SetPassword writes it at once
        ''' for a principal that is already saved.
        ''' </summary>
        Public Sub SetPassword(ByVal newPassword As String)
            CheckPolicy(_context.Open(), newPassword)
            Stage("userPassword", newPassword)
            Stage("pwdLastSet", CStr(DateTime.UtcNow.ToFileTimeUtc()))
        End Sub

        Public Sub ExpirePasswordNow()
            Stage("pwdLastSet", "0")
        End Sub

        Public Sub RefreshExpiredPassword()
            Stage("pwdLastSet", CStr(DateTime.UtcNow.ToFileTimeUtc()))
        End Sub

        ''' <summary>
        ''' The stub stages lockoutTime until Save; the real UnlockAccount unlocks a saved account
        ''' immediately.
        ''' </summary>
        Public Sub UnlockAccount()
            Stage("lockoutTime", "0")
        End Sub

        ' The primary group first, then the groups that list the user as a member, in file order.
        Public Function GetGroups() As PrincipalSearchResult(Of Principal)
            Dim store As DirectoryStore = _context.Open()
            Dim entry As LdifEntry = store.Find(_dn)
            If entry Is Nothing Then DirectoryStore.ThrowNoSuchObject()
            Dim groups As New List(Of Principal)
            Dim primaryDn As String = Nothing
            Dim primaryId As String = entry.FirstValue("primaryGroupID")
            For Each e As LdifEntry In store.Entries
                If primaryId IsNot Nothing AndAlso e.HasClass("group") AndAlso e.FirstValue("primaryGroupToken") = primaryId Then
                    primaryDn = e.Dn
                    groups.Add(MakeGroup(e))
                    Exit For
                End If
            Next
            For Each dn As String In store.GetValues(entry, "memberOf")
                If primaryDn Is Nothing OrElse Not DirectoryStore.DnEquals(dn, primaryDn) Then groups.Add(MakeGroup(store.Find(dn)))
            Next
            Return New PrincipalSearchResult(Of Principal)(groups)
        End Function

        Private Function MakeGroup(ByVal entry As LdifEntry) As GroupPrincipal
            Dim group As New GroupPrincipal
            group.LoadFrom(_context, entry)
            Return group
        End Function

        ''' <summary>
        ''' The stub checks only length and three of four character kinds; Active Directory also
        ''' enforces password history and rejects passwords containing the account name.
        ''' </summary>
        Private Shared Sub CheckPolicy(ByVal store As DirectoryStore, ByVal password As String)
            Dim domain As LdifEntry = store.DomainEntry()
            Dim minLength As Integer = CInt(If(domain.FirstValue("minPwdLength"), "0"))
            Dim properties As Integer = CInt(If(domain.FirstValue("pwdProperties"), "0"))
            If password Is Nothing Then password = ""
            Dim ok As Boolean = password.Length >= minLength
            If (properties And 1) <> 0 Then
                Dim upper As Integer = 0, lower As Integer = 0, digit As Integer = 0, other As Integer = 0
                For Each c As Char In password
                    If Char.IsUpper(c) Then
                        upper = 1
                    ElseIf Char.IsLower(c) Then
                        lower = 1
                    ElseIf Char.IsDigit(c) Then
                        digit = 1
                    Else
                        other = 1
                    End If
                Next
                If upper + lower + digit + other < 3 Then ok = False
            End If
            If Not ok Then
                Throw New PasswordException("The password does not meet the password policy requirements. Check the minimum password length, password complexity and password history requirements.")
            End If
        End Sub

        Friend Overrides Sub CreateEntry(ByVal store As DirectoryStore)
            Dim sam As String = GetText("sAMAccountName")
            Dim cn As String = If(String.IsNullOrEmpty(_name), sam, _name)
            Dim dn As String = "CN=" & DirectoryStore.EscapeRdnValue(cn) & "," & _context.ContainerDn(store)
            Dim taken As Boolean = store.Find(dn) IsNot Nothing
            For Each other As LdifEntry In store.Entries
                If String.Equals(other.FirstValue("sAMAccountName"), sam, StringComparison.OrdinalIgnoreCase) Then taken = True
            Next
            If taken Then Throw New COMException("The object already exists.", &H80071392)
            If GetText("userPassword") IsNot Nothing Then CheckPolicy(store, GetText("userPassword"))

            Dim e As New LdifEntry
            e.Dn = dn
            e.SetValues("objectClass", New List(Of String)(New String() {"top", "person", "organizationalPerson", "user"}))
            e.SetValue("cn", cn)
            e.SetValue("sAMAccountName", sam)
            e.SetValue("userPrincipalName", GetText("userPrincipalName"))
            e.SetValue("givenName", GetText("givenName"))
            e.SetValue("sn", GetText("sn"))
            e.SetValue("objectCategory", "CN=Person,CN=Schema,CN=Configuration," & store.DomainDn())
            e.SetValue("primaryGroupID", "513")
            e.SetValue("userAccountControl", GetText("userAccountControl"))
            e.SetValue("userPassword", GetText("userPassword"))
            e.SetValue("pwdLastSet", If(GetText("pwdLastSet"), CStr(DateTime.UtcNow.ToFileTimeUtc())))
            e.SetValue("accountExpires", If(GetText("accountExpires"), Never))
            For Each pair As KeyValuePair(Of String, String) In _staged
                If e.GetAttribute(pair.Key) Is Nothing Then e.SetValue(pair.Key, pair.Value)
            Next
            store.Entries.Add(e)
            LoadFrom(_context, e)
        End Sub
    End Class

    Public Class GroupPrincipal
        Inherits Principal

        Friend Sub New()
        End Sub

        Public Shared Function FindByIdentity(ByVal context As PrincipalContext, ByVal identityValue As String) As GroupPrincipal
            If String.IsNullOrEmpty(identityValue) Then Return Nothing
            Dim store As DirectoryStore = context.Open()
            Dim container As String = context.ContainerDn(store)
            For Each e As LdifEntry In store.Entries
                If e.HasClass("group") AndAlso DirectoryStore.IsUnder(e.Dn, container) AndAlso MatchesIdentity(e, identityValue) Then
                    Dim group As New GroupPrincipal
                    group.LoadFrom(context, e)
                    Return group
                End If
            Next
            Return Nothing
        End Function
    End Class

    Public Class PrincipalSearchResult(Of T)
        Implements IEnumerable(Of T), IDisposable

        Private _items As List(Of T)

        Friend Sub New(ByVal items As List(Of T))
            _items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetObjectEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

        ''' <summary>
        ''' The body is empty; the real PrincipalSearchResult releases its underlying search
        ''' resources on Dispose.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
