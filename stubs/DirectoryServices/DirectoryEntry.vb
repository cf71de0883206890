' Stand-in for System.DirectoryServices (ADSI) entries: binds to the LDIF directory file; see README.
Imports System.Text.RegularExpressions

Namespace System.DirectoryServices

    Public Enum AuthenticationTypes
        ''' <summary>
        ''' Only None and Secure exist here; the real enum has many more flags, so code that uses
        ''' the others won't compile against this stub.
        ''' </summary>
        None = 0
        Secure = 1
    End Enum

    Public Class DirectoryEntry
        Implements IDisposable

        Private _path As String
        Private _server As String
        Private _dn As String
        Private _isRootDse As Boolean
        Private _properties As PropertyCollection

        Public Sub New(ByVal path As String)
            _path = path
        End Sub

        Public Sub New(ByVal path As String, ByVal username As String, ByVal password As String)
            _path = path
            Me.Username = username
            Me.Password = password
        End Sub

        Public Property Username As String
        Public Property Password As String
        Public Property AuthenticationType As AuthenticationTypes

        Public ReadOnly Property Properties() As PropertyCollection
            Get
                EnsureBound()
                Return _properties
            End Get
        End Property

        Public ReadOnly Property Children() As DirectoryEntries
            Get
                Dim store As DirectoryStore = Open()
                Dim list As New List(Of DirectoryEntry)
                For Each e As LdifEntry In store.Entries
                    If Not _isRootDse AndAlso DirectoryStore.DnEquals(DirectoryStore.ParentDn(e.Dn), _dn) Then
                        Dim child As New DirectoryEntry(MakePath(e.Dn), Username, Password)
                        child.AuthenticationType = AuthenticationType
                        list.Add(child)
                    End If
                Next
                Return New DirectoryEntries(list)
            End Get
        End Property

        Public ReadOnly Property SchemaClassName() As String
            Get
                EnsureBound()
                Dim classes As PropertyValueCollection = _properties("objectClass")
                If classes.Count = 0 Then Return ""
                Return CStr(classes(classes.Count - 1))
            End Get
        End Property

        Public Sub CommitChanges()
            EnsureBound()
            Dim store As DirectoryStore = Open()
            Dim entry As LdifEntry = store.Find(_dn)
            For Each pvc As PropertyValueCollection In _properties.ChangedCollections()
                If Not DirectoryStore.IsComputed(pvc.Name) Then pvc.ApplyTo(entry)
            Next
            store.Save()
        End Sub

        Public Sub MoveTo(ByVal newParent As DirectoryEntry)
            EnsureBound()
            newParent.EnsureBound()
            Dim store As DirectoryStore = Open()
            Dim newDn As String = DirectoryStore.FirstRdn(_dn) & "," & newParent.BoundDn
            store.RenameDn(_dn, newDn)
            store.Save()
            _dn = newDn
            _path = MakePath(newDn)
        End Sub

        ''' <summary>
        ''' The body is empty because each access rereads the file and nothing stays open, whereas
        ''' the real entry releases its bind here.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Friend ReadOnly Property BoundDn() As String
            Get
                Return _dn
            End Get
        End Property

        ' Reads the file afresh, checks server, credentials and that the object exists.
        Friend Function Open() As DirectoryStore
            Dim rest As String = _path
            If rest Is Nothing Then rest = ""
            If rest.StartsWith("LDAP://", StringComparison.OrdinalIgnoreCase) Then rest = rest.Substring(7)
            _server = ""
            Dim slash As Match = Regex.Match(rest, "(?<!\\)/")
            If slash.Success Then
                _server = rest.Substring(0, slash.Index)
                rest = rest.Substring(slash.Index + 1)
            End If
            _dn = rest.Replace("\/", "/")
            _isRootDse = String.Equals(_dn, "RootDSE", StringComparison.OrdinalIgnoreCase)

            Dim store As DirectoryStore = DirectoryStore.Load()
            store.CheckServer(_server)
            store.CheckCredentials(Username, Password)
            If Not _isRootDse AndAlso store.Find(_dn) Is Nothing Then DirectoryStore.ThrowNoSuchObject()
            Return store
        End Function

        Private Sub EnsureBound()
            If _properties IsNot Nothing Then Return
            Dim store As DirectoryStore = Open()
            Dim props As New PropertyCollection
            If _isRootDse Then
                ' A RootDSE bind exposes only defaultNamingContext in this stub; the real RootDSE
                ' also carries attributes such as namingContexts and configurationNamingContext.
                props("defaultNamingContext").Load(store.DomainDn())
            Else
                Dim entry As LdifEntry = store.Find(_dn)
                For Each name As String In store.AttributeNames(entry)
                    For Each text As String In store.GetValues(entry, name)
                        props(name).Load(DirectoryStore.ToTyped(name, text))
                    Next
                Next
            End If
            _properties = props
        End Sub

        Friend Function MakePath(ByVal dn As String) As String
            If _server = "" Then Return "LDAP://" & dn.Replace("/", "\/")
            Return "LDAP://" & _server & "/" & dn.Replace("/", "\/")
        End Function
    End Class

    ''' <summary>
    ''' Only enumeration is offered; the real DirectoryEntries also has Find, Add, Remove and
    ''' SchemaFilter.
    ''' </summary>
    Public Class DirectoryEntries
        Implements IEnumerable

        Private _entries As List(Of DirectoryEntry)

        Friend Sub New(ByVal entries As List(Of DirectoryEntry))
            _entries = entries
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _entries.GetEnumerator()
        End Function
    End Class

    Public Class PropertyCollection
        Private _items As New Dictionary(Of String, PropertyValueCollection)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyValueCollection
            Get
                If Not _items.ContainsKey(propertyName) Then _items(propertyName) = New PropertyValueCollection(propertyName)
                Return _items(propertyName)
            End Get
        End Property

        Public Function Contains(ByVal propertyName As String) As Boolean
            Return _items.ContainsKey(propertyName) AndAlso _items(propertyName).Count > 0
        End Function

        Friend Function ChangedCollections() As List(Of PropertyValueCollection)
            Dim result As New List(Of PropertyValueCollection)
            For Each pvc As PropertyValueCollection In _items.Values
                If pvc.IsChanged Then result.Add(pvc)
            Next
            Return result
        End Function
    End Class

    Public Class PropertyValueCollection
        Implements IEnumerable

        Friend ReadOnly Name As String
        Private _values As New List(Of Object)
        ' Add and Remove are replayed on the file as it is at commit; anything else replaces the whole attribute.
        Private _replaced As Boolean
        Private _ops As New List(Of KeyValuePair(Of Boolean, Object))   ' True = add, False = remove

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Property Value() As Object
            Get
                If _values.Count = 0 Then Return Nothing
                If _values.Count = 1 Then Return _values(0)
                Return _values.ToArray()
            End Get
            Set(ByVal value As Object)
                _values.Clear()
                If value Is Nothing Then
                    ' cleared
                ElseIf TypeOf value Is Array AndAlso Not TypeOf value Is Byte() Then
                    For Each item As Object In DirectCast(value, Array)
                        _values.Add(item)
                    Next
                Else
                    _values.Add(value)
                End If
                _replaced = True
            End Set
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return _values.Count
            End Get
        End Property

        Default Public Property Item(ByVal index As Integer) As Object
            Get
                Return _values(index)
            End Get
            Set(ByVal value As Object)
                _values(index) = value
                _replaced = True
            End Set
        End Property

        Public Function Add(ByVal value As Object) As Integer
            _values.Add(value)
            _ops.Add(New KeyValuePair(Of Boolean, Object)(True, value))
            Return _values.Count - 1
        End Function

        Public Sub Remove(ByVal value As Object)
            Dim text As String = DirectoryStore.ToText(value)
            For i As Integer = 0 To _values.Count - 1
                If String.Equals(DirectoryStore.ToText(_values(i)), text, StringComparison.OrdinalIgnoreCase) Then
                    _values.RemoveAt(i)
                    _ops.Add(New KeyValuePair(Of Boolean, Object)(False, value))
                        Exit For
                End If
            Next
        End Sub

        Public Sub Clear()
            _values.Clear()
            _replaced = True
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _values.GetEnumerator()
        End Function

        Friend Function IsChanged() As Boolean
            Return _replaced OrElse _ops.Count > 0
        End Function

        Friend Sub Load(ByVal value As Object)
            _values.Add(value)
        End Sub

        Friend Sub ApplyTo(ByVal entry As LdifEntry)
            Dim result As New List(Of String)
            If _replaced Then
                For Each v As Object In _values
                    result.Add(DirectoryStore.ToText(v))
                Next
            Else
                Dim current As LdifAttribute = entry.GetAttribute(Name)
                If current IsNot Nothing Then result.AddRange(current.Values)
                For Each op As KeyValuePair(Of Boolean, Object) In _ops
                    Dim i As Integer = IndexOfText(result, DirectoryStore.ToText(op.Value))
                    If op.Key AndAlso i < 0 Then result.Add(DirectoryStore.ToText(op.Value))
                    If Not op.Key AndAlso i >= 0 Then result.RemoveAt(i)
                Next
            End If
            entry.SetValues(Name, result)
            _replaced = False
            _ops.Clear()
        End Sub

        Private Shared Function IndexOfText(ByVal list As List(Of String), ByVal text As String) As Integer
            For i As Integer = 0 To list.Count - 1
                If String.Equals(list(i), text, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function
    End Class

End Namespace
