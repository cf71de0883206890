' Stand-in for System.DirectoryServices searching: evaluates LDAP filters over the LDIF directory file; see README.
Imports System.Collections.Specialized

Namespace System.DirectoryServices

    Public Enum SearchScope
        Base = 0
        OneLevel = 1
        Subtree = 2
    End Enum

    Public Class SortOption
        ''' <summary>
        ''' Only PropertyName exists, so sorting is always ascending; the real SortOption also has a
        ''' Direction.
        ''' </summary>
        Public Property PropertyName As String
    End Class

    ''' <summary>
    ''' FindAll is the only search method here; the real class also has FindOne, plus paging and
    ''' size limits such as PageSize and SizeLimit.
    ''' </summary>
    Public Class DirectorySearcher
        Implements IDisposable

        Private _searchRoot As DirectoryEntry

        Public Sub New(ByVal searchRoot As DirectoryEntry)
            _searchRoot = searchRoot
        End Sub

        Public Sub New(ByVal searchRoot As DirectoryEntry, ByVal filter As String)
            _searchRoot = searchRoot
            Me.Filter = filter
        End Sub

        Public Property Filter As String = "(objectClass=*)"
        Public Property SearchScope As SearchScope = SearchScope.Subtree
        Public ReadOnly Property PropertiesToLoad As New StringCollection
        Public ReadOnly Property Sort As New SortOption

        Public Function FindAll() As SearchResultCollection
            Dim store As DirectoryStore = _searchRoot.Open()
            Dim rootDn As String = _searchRoot.BoundDn
            Dim pos As Integer = 0
            Dim filterNode As FilterNode = FilterNode.Parse(Filter.Trim(), pos)

            Dim found As New List(Of LdifEntry)
            For Each e As LdifEntry In store.Entries
                Dim inScope As Boolean
                Select Case SearchScope
                    Case SearchScope.Base
                        inScope = DirectoryStore.DnEquals(e.Dn, rootDn)
                    Case SearchScope.OneLevel
                        inScope = DirectoryStore.DnEquals(DirectoryStore.ParentDn(e.Dn), rootDn)
                    Case Else
                        inScope = DirectoryStore.IsUnder(e.Dn, rootDn)
                End Select
                If inScope AndAlso filterNode.Matches(store, e) Then found.Add(e)
            Next

            If Not String.IsNullOrEmpty(Sort.PropertyName) Then found = SortEntries(store, found, Sort.PropertyName)

            Dim results As New List(Of SearchResult)
            For Each e As LdifEntry In found
                Dim props As New ResultPropertyCollection
                Dim names As New List(Of String)
                If PropertiesToLoad.Count = 0 Then
                    names = store.AttributeNames(e)
                Else
                    For Each name As String In PropertiesToLoad
                        names.Add(name)
                    Next
                End If
                For Each name As String In names
                    If props.Contains(name) Then Continue For
                    Dim values As List(Of String) = store.GetValues(e, name)
                    If values.Count = 0 Then Continue For
                    Dim typed As New List(Of Object)
                    For Each text As String In values
                        typed.Add(DirectoryStore.ToTyped(name, text))
                    Next
                    props.Add(name, New ResultPropertyValueCollection(typed))
                Next
                results.Add(New SearchResult(props))
            Next
            Return New SearchResultCollection(results)
        End Function

        ' Stable sort on the first value, case-insensitive; entries without the attribute go last.
        Private Function SortEntries(ByVal store As DirectoryStore, ByVal entries As List(Of LdifEntry), ByVal name As String) As List(Of LdifEntry)
            Dim withValue As New List(Of LdifEntry)
            Dim keys As New List(Of String)
            Dim without As New List(Of LdifEntry)
            For Each e As LdifEntry In entries
                Dim values As List(Of String) = store.GetValues(e, name)
                If values.Count = 0 Then
                    without.Add(e)
                Else
                    Dim i As Integer = keys.Count
                    While i > 0 AndAlso String.Compare(keys(i - 1), values(0), StringComparison.OrdinalIgnoreCase) > 0
                        i -= 1
                    End While
                    keys.Insert(i, values(0))
                    withValue.Insert(i, e)
                End If
            Next
            withValue.AddRange(without)
            Return withValue
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SearchResultCollection
        Implements IEnumerable

        Private _results As List(Of SearchResult)

        Friend Sub New(ByVal results As List(Of SearchResult))
            _results = results
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _results.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SearchResult
            Get
                Return _results(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _results.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Only Properties is offered; the real SearchResult also has Path and GetDirectoryEntry, and
    ''' its properties always include adspath, which results here lack.
    ''' </summary>
    Public Class SearchResult
        Friend Sub New(ByVal properties As ResultPropertyCollection)
            Me.Properties = properties
        End Sub

        Public ReadOnly Property Properties As ResultPropertyCollection
    End Class

    Public Class ResultPropertyCollection
        Private _items As New Dictionary(Of String, ResultPropertyValueCollection)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal name As String) As ResultPropertyValueCollection
            Get
                If _items.ContainsKey(name) Then Return _items(name)
                Return New ResultPropertyValueCollection(New List(Of Object))
            End Get
        End Property

        Public Function Contains(ByVal propertyName As String) As Boolean
            Return _items.ContainsKey(propertyName)
        End Function

        Friend Sub Add(ByVal name As String, ByVal values As ResultPropertyValueCollection)
            _items(name) = values
        End Sub
    End Class

    Public Class ResultPropertyValueCollection
        Implements IEnumerable

        Private _values As List(Of Object)

        Friend Sub New(ByVal values As List(Of Object))
            _values = values
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _values.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return _values(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _values.GetEnumerator()
        End Function
    End Class

    ' One node of a parsed LDAP filter.
    Friend Class FilterNode
        Private _op As String            ' "&", "|", "!" or "="
        Private _children As New List(Of FilterNode)
        Private _attribute As String
        Private _value As String         ' raw, still escaped

        Public Shared Function Parse(ByVal text As String, ByRef pos As Integer) As FilterNode
            Dim node As New FilterNode
            SkipSpaces(text, pos)
            If text(pos) <> "("c Then Throw New ArgumentException("The search filter is invalid: " & text)
            pos += 1
            SkipSpaces(text, pos)
            Dim c As Char = text(pos)
            If c = "&"c OrElse c = "|"c OrElse c = "!"c Then
                node._op = c
                pos += 1
                SkipSpaces(text, pos)
                While text(pos) = "("c
                    node._children.Add(Parse(text, pos))
                    SkipSpaces(text, pos)
                End While
            Else
                Dim close As Integer = text.IndexOf(")"c, pos)
                If close < 0 Then Throw New ArgumentException("The search filter is invalid: " & text)
                Dim item As String = text.Substring(pos, close - pos).TrimEnd()
                ' Each item is read as equality, presence or substring, split on the first '='.
                ' The real filter syntax also has >=, <=, ~= and extensible matches, and here
                ' those become odd attribute names such as "a>".
                Dim eq As Integer = item.IndexOf("="c)
                If eq < 1 Then Throw New ArgumentException("The search filter is invalid: " & text)
                node._op = "="
                node._attribute = item.Substring(0, eq).Trim()
                node._value = item.Substring(eq + 1)
                pos = close
            End If
            If text(pos) <> ")"c Then Throw New ArgumentException("The search filter is invalid: " & text)
            pos += 1
            Return node
        End Function

        Private Shared Sub SkipSpaces(ByVal text As String, ByRef pos As Integer)
            While pos < text.Length AndAlso text(pos) = " "c
                pos += 1
            End While
        End Sub

        Public Function Matches(ByVal store As DirectoryStore, ByVal entry As LdifEntry) As Boolean
            Select Case _op
                Case "&"
                    For Each child As FilterNode In _children
                        If Not child.Matches(store, entry) Then Return False
                    Next
                    Return True
                Case "|"
                    For Each child As FilterNode In _children
                        If child.Matches(store, entry) Then Return True
                    Next
                    Return False
                Case "!"
                    Return Not _children(0).Matches(store, entry)
            End Select

            ' Ambiguous name resolution here is only a prefix match on five attributes; Active
            ' Directory's ANR covers more attributes and also tries first and last name
            ' combinations.
            If String.Equals(_attribute, "ANR", StringComparison.OrdinalIgnoreCase) Then
                Dim prefix As String = Unescape(_value).Trim()
                If prefix.EndsWith("*") Then prefix = prefix.Substring(0, prefix.Length - 1)
                For Each name As String In New String() {"name", "displayName", "givenName", "sn", "sAMAccountName"}
                    For Each v As String In store.GetValues(entry, name)
                        If v.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then Return True
                    Next
                Next
                Return False
            End If

            Dim values As List(Of String) = store.GetValues(entry, _attribute)
            If _value = "*" Then Return values.Count > 0

            ' Split on the unescaped stars; an escaped \2a stays inside a part.
            Dim parts As New List(Of String)
            For Each part As String In _value.Split("*"c)
                parts.Add(Unescape(part))
            Next
            ' A short objectCategory is compared with the first RDN value of the stored DN, so
            ' (objectCategory=person) works. Active Directory instead maps a class name to its
            ' default category, so (objectCategory=user) matches users there but nothing here
            ' unless a stored value starts with CN=user.
            Dim isCategory As Boolean = String.Equals(_attribute, "objectCategory", StringComparison.OrdinalIgnoreCase) AndAlso Not parts(0).Contains("=")
            For Each v As String In values
                If parts.Count = 1 Then
                    If isCategory Then
                        If String.Equals(DirectoryStore.FirstRdnValue(v), parts(0), StringComparison.OrdinalIgnoreCase) Then Return True
                    ElseIf String.Equals(v, parts(0), StringComparison.OrdinalIgnoreCase) OrElse (v.Contains("=") AndAlso DirectoryStore.DnEquals(v, parts(0))) Then
                        Return True
                    End If
                ElseIf WildcardMatch(v, parts) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Private Shared Function WildcardMatch(ByVal value As String, ByVal parts As List(Of String)) As Boolean
            Dim v As String = value.ToLowerInvariant()
            Dim first As String = parts(0).ToLowerInvariant()
            Dim last As String = parts(parts.Count - 1).ToLowerInvariant()
            If Not v.StartsWith(first) Then Return False
            Dim pos As Integer = first.Length
            For i As Integer = 1 To parts.Count - 2
                Dim middle As String = parts(i).ToLowerInvariant()
                Dim found As Integer = v.IndexOf(middle, pos, StringComparison.Ordinal)
                If found < 0 Then Return False
                pos = found + middle.Length
            Next
            Return v.Length - pos >= last.Length AndAlso v.EndsWith(last)
        End Function

        ' \xx hex escapes are UTF-8 bytes.
        Private Shared Function Unescape(ByVal text As String) As String
            Dim bytes As New List(Of Byte)
            Dim run As New StringBuilder
            Dim i As Integer = 0
            While i < text.Length
                If text(i) = "\"c AndAlso IsHex(text, i + 1) Then
                    bytes.AddRange(Encoding.UTF8.GetBytes(run.ToString()))
                    run.Length = 0
                    bytes.Add(Convert.ToByte(text.Substring(i + 1, 2), 16))
                    i += 3
                ElseIf text(i) = "\"c AndAlso i + 1 < text.Length Then
                    run.Append(text(i + 1))
                    i += 2
                Else
                    run.Append(text(i))
                    i += 1
                End If
            End While
            bytes.AddRange(Encoding.UTF8.GetBytes(run.ToString()))
            Return Encoding.UTF8.GetString(bytes.ToArray())
        End Function

        Private Shared Function IsHex(ByVal text As String, ByVal start As Integer) As Boolean
            If start + 2 > text.Length Then Return False
            Return Uri.IsHexDigit(text(start)) AndAlso Uri.IsHexDigit(text(start + 1))
        End Function
    End Class

End Namespace
