' Stand-in for the domain controller: keeps the directory in an LDIF file and answers for it; see README.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace System.DirectoryServices

    Friend Class LdifAttribute
        Public Name As String
        Public Values As New List(Of String)
    End Class

    Friend Class LdifEntry
        Public Dn As String
        Public Attributes As New List(Of LdifAttribute)

        Public Function GetAttribute(ByVal name As String) As LdifAttribute
            For Each a As LdifAttribute In Attributes
                If String.Equals(a.Name, name, StringComparison.OrdinalIgnoreCase) Then Return a
            Next
            Return Nothing
        End Function

        Public Function FirstValue(ByVal name As String) As String
            Dim a As LdifAttribute = GetAttribute(name)
            If a Is Nothing OrElse a.Values.Count = 0 Then Return Nothing
            Return a.Values(0)
        End Function

        Public Sub SetValues(ByVal name As String, ByVal values As List(Of String))
            Dim a As LdifAttribute = GetAttribute(name)
            If values Is Nothing OrElse values.Count = 0 Then
                If a IsNot Nothing Then Attributes.Remove(a)
                Return
            End If
            If a Is Nothing Then
                a = New LdifAttribute
                a.Name = name
                Attributes.Add(a)
            End If
            a.Values = New List(Of String)(values)
        End Sub

        Public Sub SetValue(ByVal name As String, ByVal value As String)
            Dim values As New List(Of String)
            If value IsNot Nothing Then values.Add(value)
            SetValues(name, values)
        End Sub

        Public Function HasClass(ByVal className As String) As Boolean
            Dim a As LdifAttribute = GetAttribute("objectClass")
            If a Is Nothing Then Return False
            For Each v As String In a.Values
                If String.Equals(v, className, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function
    End Class

    Friend Class DirectoryStore
        Public Entries As New List(Of LdifEntry)

        Private Shared ReadOnly LongAttributes() As String = {"accountExpires", "lockoutTime", "pwdLastSet", "minPwdAge", "maxPwdAge", "badPasswordTime", "lastLogon"}
        Private Shared ReadOnly IntegerAttributes() As String = {"userAccountControl", "primaryGroupID", "primaryGroupToken", "minPwdLength", "pwdHistoryLength", "pwdProperties", "adminCount", "groupType", "lockoutThreshold"}
        Private Shared ReadOnly BinaryAttributes() As String = {"thumbnailPhoto", "jpegPhoto"}
        Private Shared ReadOnly ComputedAttributes() As String = {"distinguishedName", "name", "memberOf"}

        Public Shared Function FilePath() As String
            Dim path As String = Environment.GetEnvironmentVariable("ADUSERTOOL_DIRECTORY")
            If String.IsNullOrEmpty(path) Then path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "directory.ldif")
            Return path
        End Function

        Public Shared Function Load() As DirectoryStore
            Dim store As New DirectoryStore
            Dim lines As New List(Of String)
            For Each raw As String In File.ReadAllLines(FilePath(), Encoding.UTF8)
                If raw.StartsWith(" ") AndAlso lines.Count > 0 Then
                    lines(lines.Count - 1) &= raw.Substring(1)
                Else
                    lines.Add(raw)
                End If
            Next
            Dim entry As LdifEntry = Nothing
            For Each line As String In lines
                If line.Trim() = "" Then
                    entry = Nothing
                ElseIf line.StartsWith("#") Then
                    ' comment
                Else
                    Dim colon As Integer = line.IndexOf(":"c)
                    If colon < 1 Then Continue For
                    Dim name As String = line.Substring(0, colon)
                    Dim value As String = line.Substring(colon + 1)
                    Dim isBase64 As Boolean = value.StartsWith(":")
                    If isBase64 Then value = value.Substring(1)
                    value = value.TrimStart(" "c)
                    If isBase64 AndAlso Not IsBinary(name) Then value = Encoding.UTF8.GetString(Convert.FromBase64String(value))
                    If entry Is Nothing Then
                        If Not String.Equals(name, "dn", StringComparison.OrdinalIgnoreCase) Then Continue For
                        entry = New LdifEntry
                        entry.Dn = value
                        store.Entries.Add(entry)
                    ElseIf Not IsComputed(name) Then
                        Dim a As LdifAttribute = entry.GetAttribute(name)
                        If a Is Nothing Then
                            a = New LdifAttribute
                            a.Name = name
                            entry.Attributes.Add(a)
                        End If
                        a.Values.Add(value)
                    End If
                End If
            Next
            Return store
        End Function

        Public Sub Save()
            Dim sb As New StringBuilder
            For Each entry As LdifEntry In Entries
                sb.Append(LdifLine("dn", entry.Dn))
                For Each a As LdifAttribute In entry.Attributes
                    For Each v As String In a.Values
                        If IsBinary(a.Name) Then
                            sb.Append(a.Name & ":: " & v & Environment.NewLine)
                        Else
                            sb.Append(LdifLine(a.Name, v))
                        End If
                    Next
                Next
                sb.Append(Environment.NewLine)
            Next
            File.WriteAllText(FilePath(), sb.ToString(), New UTF8Encoding(False))
        End Sub

        Private Shared Function LdifLine(ByVal name As String, ByVal value As String) As String
            Dim safe As Boolean = Not (value.StartsWith(" ") OrElse value.StartsWith(":") OrElse value.StartsWith("<") OrElse value.EndsWith(" "))
            For Each c As Char In value
                If AscW(c) < 32 OrElse AscW(c) > 126 Then safe = False
            Next
            If safe Then Return name & ": " & value & Environment.NewLine
            Return name & ":: " & Convert.ToBase64String(Encoding.UTF8.GetBytes(value)) & Environment.NewLine
        End Function

        Public Shared Function IsBinary(ByVal name As String) As Boolean
            Return InList(BinaryAttributes, name)
        End Function

        Public Shared Function IsComputed(ByVal name As String) As Boolean
            Return InList(ComputedAttributes, name)
        End Function

        Private Shared Function InList(ByVal list() As String, ByVal name As String) As Boolean
            For Each s As String In list
                If String.Equals(s, name, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ' Stored text -> the type a caller reads.
        Public Shared Function ToTyped(ByVal name As String, ByVal text As String) As Object
            If InList(LongAttributes, name) Then Return Long.Parse(text, CultureInfo.InvariantCulture)
            If InList(IntegerAttributes, name) Then Return Integer.Parse(text, CultureInfo.InvariantCulture)
            If InList(BinaryAttributes, name) Then Return Convert.FromBase64String(text)
            Return text
        End Function

        ' A written value -> stored text.
        Public Shared Function ToText(ByVal value As Object) As String
            If TypeOf value Is Byte() Then Return Convert.ToBase64String(DirectCast(value, Byte()))
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        ' ---- DNs ----

        Public Shared Function NormalizeDn(ByVal dn As String) As String
            If dn Is Nothing Then Return ""
            Return Regex.Replace(dn.Trim(), "(?<!\\),\s+", ",").ToLowerInvariant()
        End Function

        Public Shared Function DnEquals(ByVal a As String, ByVal b As String) As Boolean
            Return NormalizeDn(a) = NormalizeDn(b)
        End Function

        Private Shared Function FirstComma(ByVal dn As String) As Integer
            For i As Integer = 0 To dn.Length - 1
                If dn(i) = "\"c Then
                    i += 1
                ElseIf dn(i) = ","c Then
                    Return i
                End If
            Next
            Return -1
        End Function

        Public Shared Function ParentDn(ByVal dn As String) As String
            Dim i As Integer = FirstComma(dn)
            If i < 0 Then Return ""
            Return dn.Substring(i + 1).TrimStart()
        End Function

        Public Shared Function FirstRdn(ByVal dn As String) As String
            Dim i As Integer = FirstComma(dn)
            If i < 0 Then Return dn
            Return dn.Substring(0, i)
        End Function

        Public Shared Function FirstRdnValue(ByVal dn As String) As String
            Dim rdn As String = FirstRdn(dn)
            Return Regex.Replace(rdn.Substring(rdn.IndexOf("="c) + 1), "\\(.)", "$1")
        End Function

        Public Shared Function EscapeRdnValue(ByVal value As String) As String
            Return Regex.Replace(value, "([,+""\\<>;=])", "\$1")
        End Function

        ' True when dn is baseDn or lies below it.
        Public Shared Function IsUnder(ByVal dn As String, ByVal baseDn As String) As Boolean
            Dim d As String = NormalizeDn(dn)
            Dim b As String = NormalizeDn(baseDn)
            Return d = b OrElse d.EndsWith("," & b)
        End Function

        Public Function Find(ByVal dn As String) As LdifEntry
            If String.IsNullOrEmpty(dn) Then Return Nothing
            Dim n As String = NormalizeDn(dn)
            For Each e As LdifEntry In Entries
                If NormalizeDn(e.Dn) = n Then Return e
            Next
            Return Nothing
        End Function

        ' ---- attributes with the computed ones ----

        Public Function GetValues(ByVal entry As LdifEntry, ByVal name As String) As List(Of String)
            Dim result As New List(Of String)
            If String.Equals(name, "distinguishedName", StringComparison.OrdinalIgnoreCase) Then
                result.Add(entry.Dn)
            ElseIf String.Equals(name, "name", StringComparison.OrdinalIgnoreCase) Then
                result.Add(FirstRdnValue(entry.Dn))
            ElseIf String.Equals(name, "memberOf", StringComparison.OrdinalIgnoreCase) Then
                For Each g As LdifEntry In Entries
                    Dim member As LdifAttribute = g.GetAttribute("member")
                    If member Is Nothing Then Continue For
                    For Each m As String In member.Values
                        If DnEquals(m, entry.Dn) Then
                            result.Add(g.Dn)
                            Exit For
                        End If
                    Next
                Next
            Else
                Dim a As LdifAttribute = entry.GetAttribute(name)
                If a IsNot Nothing Then result.AddRange(a.Values)
            End If
            Return result
        End Function

        Public Function AttributeNames(ByVal entry As LdifEntry) As List(Of String)
            Dim names As New List(Of String)
            For Each a As LdifAttribute In entry.Attributes
                names.Add(a.Name)
            Next
            names.Add("distinguishedName")
            names.Add("name")
            If GetValues(entry, "memberOf").Count > 0 Then names.Add("memberOf")
            Return names
        End Function

        ' ---- the domain ----

        Public Function DomainEntry() As LdifEntry
            For Each e As LdifEntry In Entries
                If e.HasClass("domainDNS") Then Return e
            Next
            Return Nothing
        End Function

        Public Function DomainDn() As String
            Return DomainEntry().Dn
        End Function

        Public Function DnsName() As String
            Dim parts As New List(Of String)
            For Each rdn As String In DomainDn().Split(","c)
                parts.Add(rdn.Substring(rdn.IndexOf("="c) + 1).Trim())
            Next
            Return String.Join(".", parts.ToArray())
        End Function

        Public Function NetBiosName() As String
            Return DnsName().Split("."c)(0).ToUpperInvariant()
        End Function

        Public Function DomainControllers() As List(Of LdifEntry)
            Dim result As New List(Of LdifEntry)
            Dim ou As String = "OU=Domain Controllers," & DomainDn()
            For Each e As LdifEntry In Entries
                If e.HasClass("computer") AndAlso IsUnder(e.Dn, ou) Then result.Add(e)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Only names are matched, so a controller's IP address is refused here, although a real
        ''' LDAP connection to that address would succeed. Any port after a colon is dropped unread,
        ''' whereas a connection to a wrong port fails for real.
        ''' </summary>
        Public Sub CheckServer(ByVal server As String)
            If String.IsNullOrEmpty(server) Then Return
            Dim host As String = server
            If host.Contains(":") Then host = host.Substring(0, host.IndexOf(":"c))
            If String.Equals(host, DnsName(), StringComparison.OrdinalIgnoreCase) Then Return
            For Each dc As LdifEntry In DomainControllers()
                If String.Equals(host, dc.FirstValue("dNSHostName"), StringComparison.OrdinalIgnoreCase) Then Return
            Next
            Throw New COMException("The server is not operational.", &H8007203A)
        End Sub

        ''' <summary>
        ''' A bind succeeds here when the name matches sAMAccountName, NETBIOS\sAMAccountName or
        ''' userPrincipalName, the stored userPassword text equals the password, and bit 2 of
        ''' userAccountControl is clear. Unlike a real domain controller, it never looks at
        ''' lockoutTime or accountExpires, so locked-out or expired accounts still bind.
        ''' </summary>
        Public Sub CheckCredentials(ByVal username As String, ByVal password As String)
            If String.IsNullOrEmpty(username) Then Return
            For Each e As LdifEntry In Entries
                Dim sam As String = e.FirstValue("sAMAccountName")
                Dim upn As String = e.FirstValue("userPrincipalName")
                Dim matches As Boolean = False
                If sam IsNot Nothing Then
                    matches = String.Equals(username, sam, StringComparison.OrdinalIgnoreCase) OrElse
                        String.Equals(username, NetBiosName() & "\" & sam, StringComparison.OrdinalIgnoreCase)
                End If
                If upn IsNot Nothing AndAlso String.Equals(username, upn, StringComparison.OrdinalIgnoreCase) Then matches = True
                If Not matches Then Continue For
                Dim stored As String = e.FirstValue("userPassword")
                Dim uac As String = e.FirstValue("userAccountControl")
                Dim disabled As Boolean = uac IsNot Nothing AndAlso (CInt(uac) And 2) <> 0
                If stored IsNot Nothing AndAlso stored = password AndAlso Not disabled Then Return
            Next
            Throw New COMException("The user name or password is incorrect.", &H8007052E)
        End Sub

        ' ---- changes ----

        ' Renames an entry and everything below it, and the group member values that name them.
        Public Sub RenameDn(ByVal oldDn As String, ByVal newDn As String)
            Dim oldNorm As String = NormalizeDn(oldDn)
            For Each e As LdifEntry In Entries
                If IsUnder(e.Dn, oldDn) Then e.Dn = MovedDn(e.Dn, oldNorm, newDn)
                Dim member As LdifAttribute = e.GetAttribute("member")
                If member Is Nothing Then Continue For
                For i As Integer = 0 To member.Values.Count - 1
                    If IsUnder(member.Values(i), oldDn) Then member.Values(i) = MovedDn(member.Values(i), oldNorm, newDn)
                Next
            Next
        End Sub

        Private Shared Function MovedDn(ByVal dn As String, ByVal oldNorm As String, ByVal newDn As String) As String
            Dim n As String = NormalizeDn(dn)
            If n = oldNorm Then Return newDn
            ' keep the leading RDNs of a descendant as they are written
            Dim keep As Integer = n.Length - oldNorm.Length - 1
            Dim compact As String = Regex.Replace(dn.Trim(), "(?<!\\),\s+", ",")
            Return compact.Substring(0, keep) & "," & newDn
        End Function

        Public Sub RemoveEntry(ByVal entry As LdifEntry)
            Entries.Remove(entry)
            For Each e As LdifEntry In Entries
                Dim member As LdifAttribute = e.GetAttribute("member")
                If member Is Nothing Then Continue For
                For i As Integer = member.Values.Count - 1 To 0 Step -1
                    If DnEquals(member.Values(i), entry.Dn) Then member.Values.RemoveAt(i)
                Next
                If member.Values.Count = 0 Then e.Attributes.Remove(member)
            Next
        End Sub

        Public Shared Sub ThrowNoSuchObject()
            Throw New COMException("There is no such object on the server.", &H80072030)
        End Sub
    End Class

End Namespace
