' Wraps System.DirectoryServices.ActiveDirectory lookups: it builds a DirectoryContext for a named
' domain, finds one domain controller through that context, and reads the current domain's name.
' GetSingleDomainController depends on GetDomainContext; the other functions stand alone.
Imports System.DirectoryServices.ActiveDirectory

Class ActiveDirectoryHelper


    ''' <summary>
    ''' Resolves the domain through GetDomainContext, so the credential choice made there also
    ''' applies to the controller search.
    ''' </summary>
    Public Shared Function GetSingleDomainController(ByVal DomainName As String, ByVal ConnectionUsername As String, ByVal ConnectionPassword As String) As String
        ' Get single domain controller from DomainName
        Return [Domain].GetDomain(GetDomainContext(DomainName, ConnectionUsername, ConnectionPassword)).FindDomainController.Name
    End Function

    Public Shared Function GetDomainContext(ByVal DomainName As String, ByVal ConnectionUsername As String, ByVal ConnectionPassword As String) As DirectoryContext
        ' Get Domain Context from DomainName
        Dim dc As DirectoryContext
        
        ' Only the username decides which constructor runs; a password given without a username is
        ' ignored.
        If String.IsNullOrEmpty(ConnectionUsername) Then
            dc = New DirectoryContext(DirectoryContextType.Domain, DomainName)
        Else
            dc = New DirectoryContext(DirectoryContextType.Domain, DomainName, ConnectionUsername, ConnectionPassword)
        End If
        Return dc
    End Function

    Public Shared Function GetLocalDomainName() As String
        ' Uses the current process's security context, not any domain or credentials passed to the
        ' other functions.
        Return [Domain].GetCurrentDomain.Name
    End Function

End Class
