' Stand-in for System.DirectoryServices.ActiveDirectory: the domain and its controller, read from the LDIF directory file; see README.

Namespace System.DirectoryServices.ActiveDirectory

    Public Enum DirectoryContextType
        Domain = 0
    End Enum

    Public Class DirectoryContext
        Friend ContextType As DirectoryContextType
        Friend Name As String
        Friend Username As String
        Friend Password As String

        Public Sub New(ByVal contextType As DirectoryContextType, ByVal name As String)
            Me.ContextType = contextType
            Me.Name = name
        End Sub

        Public Sub New(ByVal contextType As DirectoryContextType, ByVal name As String, ByVal username As String, ByVal password As String)
            Me.ContextType = contextType
            Me.Name = name
            Me.Username = username
            Me.Password = password
        End Sub
    End Class

    Public Class Domain
        Private _dn As String
        Private _username As String
        Private _password As String

        Private Sub New(ByVal store As DirectoryStore, ByVal username As String, ByVal password As String)
            Name = store.DnsName()
            _dn = store.DomainDn()
            _username = username
            _password = password
        End Sub

        Public Shared Function GetCurrentDomain() As Domain
            Return New Domain(DirectoryStore.Load(), Nothing, Nothing)
        End Function

        Public Shared Function GetDomain(ByVal context As DirectoryContext) As Domain
            Dim store As DirectoryStore = DirectoryStore.Load()
            If Not String.Equals(context.Name, store.DnsName(), StringComparison.OrdinalIgnoreCase) Then
                ' Active Directory's GetDomain throws ActiveDirectoryObjectNotFoundException here,
                ' but this stub throws a plain Exception, so a catch for that specific type won't
                ' see it.
                Throw New Exception("The specified domain does not exist or cannot be contacted.")
            End If
            store.CheckCredentials(context.Username, context.Password)
            Return New Domain(store, context.Username, context.Password)
        End Function

        Public ReadOnly Property Name As String

        Public Function GetDirectoryEntry() As DirectoryEntry
            Return New DirectoryEntry("LDAP://" & _dn, _username, _password)
        End Function

        Public Function FindDomainController() As DomainController
            Dim store As DirectoryStore = DirectoryStore.Load()
            ' This takes the first controller listed in the directory file, whereas the real
            ' method runs domain controller location.
            Return New DomainController(store.DomainControllers()(0).FirstValue("dNSHostName"))
        End Function
    End Class

    Public Class DomainController
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
    End Class

End Namespace
