' Stand-in for System.DirectoryServices.ActiveDirectory, whose every member throws under Mono.
' Compiled into the AD Info library, where VB takes it before the framework's types. Only the
' members the library calls, doing the work over LDAP with DirectoryEntry/DirectorySearcher: a
' domain's DNS name resolves to its domain controller, as it does for a domain member; domain
' controllers and global catalogs are read from the configuration partition, the schema from the
' schema partition; the current domain is the logged-on user's (USERDNSDOMAIN).
' Searchers are not disposed: now and then Mono's DirectorySearcher.Dispose fails in its LDAP client.
Imports System.Collections.ObjectModel

Namespace Global.System.DirectoryServices.ActiveDirectory

    ''' <summary>
    ''' Only two context types exist here, where the real enum also has DirectoryServer,
    ''' ConfigurationSet and ApplicationPartition.
    ''' </summary>
    Public Enum DirectoryContextType
        Domain = 0
        Forest = 1
    End Enum

    Public Class DirectoryContext
        Public ReadOnly Property ContextType As DirectoryContextType
        Public ReadOnly Property Name As String
        Public ReadOnly Property UserName As String
        Friend ReadOnly Property Password As String

        Public Sub New(ContextType As DirectoryContextType, Name As String)
            Me.New(ContextType, Name, Nothing, Nothing)
        End Sub

        Public Sub New(ContextType As DirectoryContextType, Name As String, Username As String, Password As String)
            Me.ContextType = ContextType
            Me.Name = Name
            Me.UserName = Username
            Me.Password = Password
        End Sub

        ''' <summary>An entry for an LDAP path on the given server (or the context's name), bound with the context's credentials</summary>
        Friend Function Entry(Server As String, Dn As String) As DirectoryEntry
            Dim Path As String = "LDAP://" & Server & If(String.IsNullOrEmpty(Dn), String.Empty, "/" & Dn)
            If String.IsNullOrEmpty(UserName) Then Return New DirectoryEntry(Path)
            Return New DirectoryEntry(Path, UserName, Password, AuthenticationTypes.Secure)
        End Function

        ''' <summary>Searches below Dn and returns the values of one attribute of every match</summary>
        Friend Function Find(Server As String, Dn As String, Filter As String, Attribute As String, Optional Scope As SearchScope = SearchScope.Subtree) As List(Of String)
            Dim Values As New List(Of String)
            Dim Searcher As New DirectorySearcher(Entry(Server, Dn), Filter, {Attribute}, Scope)
            Searcher.PageSize = 1000
            For Each Result As SearchResult In Searcher.FindAll
                For Each Value As Object In Result.Properties(Attribute)
                    Values.Add(CStr(Value))
                Next
            Next
            Return Values
        End Function

        Friend Shared Function ToDn(DnsName As String) As String
            Return "DC=" & DnsName.TrimEnd("."c).Replace(".", ",DC=")
        End Function

        ''' <summary>An attribute of the server's RootDSE (read with an empty base DN, which binds with the context's credentials)</summary>
        Friend Function RootDse(Server As String, Attribute As String) As String
            Return Find(Server, Nothing, "(objectClass=*)", Attribute, SearchScope.Base)(0)
        End Function

        ''' <summary>The DNS host names of the servers whose nTDSDSA objects match the filter (all DCs, or global catalogs)</summary>
        Friend Function Servers(Server As String, ConfigDn As String, DsaFilter As String) As List(Of String)
            Dim Names As New List(Of String)
            For Each DsaDn In Find(Server, "CN=Sites," & ConfigDn, DsaFilter, "distinguishedName")
                Names.AddRange(Find(Server, DsaDn.Substring(DsaDn.IndexOf(",CN=") + 1), "(objectClass=server)", "dNSHostName", SearchScope.Base))
            Next
            Return Names
        End Function
    End Class

    Public Class ActiveDirectoryObjectNotFoundException
        Inherits Exception
        Public Sub New(Message As String)
            MyBase.New(Message)
        End Sub
    End Class

    Public Class ActiveDirectoryOperationException
        Inherits Exception
        Public Sub New(Message As String)
            MyBase.New(Message)
        End Sub
    End Class

    Public Class DomainController
        Implements IDisposable
        Public ReadOnly Property Name As String

        Friend Sub New(Name As String)
            Me.Name = Name
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class GlobalCatalog
        Inherits DomainController

        Friend Sub New(Name As String)
            MyBase.New(Name)
        End Sub
    End Class

    Public Enum TrustDirection
        Inbound = 1
        Outbound = 2
        Bidirectional = 3
    End Enum

    ''' <summary>
    ''' Only the target name and direction are kept, and both are settable; the real class also
    ''' gives SourceName and TrustType, and its properties are read-only.
    ''' </summary>
    Public Class TrustRelationshipInformation
        Public Property TargetName As String
        Public Property TrustDirection As TrustDirection
    End Class

    Public Class Domain
        Implements IDisposable

        Private ReadOnly _Context As DirectoryContext
        Public ReadOnly Property Name As String

        Private Sub New(Context As DirectoryContext, Name As String)
            _Context = Context
            Me.Name = Name
        End Sub

        ''' <summary>Binds to the domain through its DNS name, which fails on a wrong name or wrong credentials</summary>
        Public Shared Function GetDomain(Context As DirectoryContext) As Domain
            If String.IsNullOrEmpty(Context.Name) Then Return GetCurrentDomain()
            Dim DomainName As String = Context.Name.TrimEnd("."c)
            Try
                Context.RootDse(DomainName, "defaultNamingContext")
            Catch ex As Exception
                Throw New ActiveDirectoryObjectNotFoundException("The specified domain does not exist or cannot be contacted (" & ex.Message & ")")
            End Try
            Return New Domain(Context, DomainName)
        End Function

        ''' <summary>The logged-on user's domain; fails as on a computer outside a domain when there is none</summary>
        Public Shared Function GetCurrentDomain() As Domain
            Dim UserDomain As String = Environment.GetEnvironmentVariable("USERDNSDOMAIN")
            If String.IsNullOrEmpty(UserDomain) Then Throw New ActiveDirectoryOperationException("Current security context is not associated with an Active Directory domain or forest.")
            Return GetDomain(New DirectoryContext(DirectoryContextType.Domain, UserDomain.ToLower))
        End Function

        Public ReadOnly Property Forest As Forest
            Get
                Dim RootDn As String = _Context.RootDse(Name, "rootDomainNamingContext")
                Return New Forest(New DirectoryContext(DirectoryContextType.Forest, RootDn.Substring(3).Replace(",DC=", "."), _Context.UserName, _Context.Password))
            End Get
        End Property

        Public ReadOnly Property DomainControllers As ReadOnlyCollection(Of DomainController)
            Get
                Dim DomainDn As String = DirectoryContext.ToDn(Name)
                Dim Dcs As New List(Of DomainController)
                Dim Searcher As New DirectorySearcher(_Context.Entry(Name, "CN=Sites," & _Context.RootDse(Name, "configurationNamingContext")), "(&(objectClass=server)(dNSHostName=*))", {"dNSHostName", "serverReference"})
                For Each Server As SearchResult In Searcher.FindAll
                    If Server.Properties.Contains("serverReference") AndAlso CStr(Server.Properties("serverReference")(0)).EndsWith(DomainDn, StringComparison.OrdinalIgnoreCase) Then
                        Dcs.Add(New DomainController(CStr(Server.Properties("dNSHostName")(0))))
                    End If
                Next
                Return Dcs.AsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' The first domain controller listed in the configuration partition is returned, with no
        ''' check that it answers; the real method uses the domain controller locator, which returns
        ''' a reachable one. DomainControllers is read twice, so the search runs twice.
        ''' </summary>
        Public Function FindDomainController() As DomainController
            If DomainControllers.Count = 0 Then Throw New ActiveDirectoryObjectNotFoundException("A domain controller could not be found for " & Name)
            Return DomainControllers(0)
        End Function

        Public Function GetDirectoryEntry() As DirectoryEntry
            Return _Context.Entry(Name, DirectoryContext.ToDn(Name))
        End Function

        Public Function GetAllTrustRelationships() As ReadOnlyCollection(Of TrustRelationshipInformation)
            Dim Trusts As New List(Of TrustRelationshipInformation)
            Dim Searcher As New DirectorySearcher(_Context.Entry(Name, "CN=System," & DirectoryContext.ToDn(Name)), "(objectClass=trustedDomain)", {"trustPartner", "trustDirection"})
            For Each Result As SearchResult In Searcher.FindAll
                Trusts.Add(New TrustRelationshipInformation With {.TargetName = CStr(Result.Properties("trustPartner")(0)), .TrustDirection = CType(CInt(Result.Properties("trustDirection")(0)), TrustDirection)})
            Next
            Return Trusts.AsReadOnly
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Forest
        Implements IDisposable

        Private ReadOnly _Context As DirectoryContext

        Friend Sub New(Context As DirectoryContext)
            _Context = Context
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _Context.Name
            End Get
        End Property

        Public Shared Function GetForest(Context As DirectoryContext) As Forest
            Return Domain.GetDomain(New DirectoryContext(DirectoryContextType.Domain, Context.Name, Context.UserName, Context.Password)).Forest
        End Function

        Public Shared Function GetCurrentForest() As Forest
            Return Domain.GetCurrentDomain.Forest
        End Function

        Public ReadOnly Property Domains As ReadOnlyCollection(Of Domain)
            Get
                Dim Names = _Context.Find(Name, "CN=Partitions,CN=Configuration," & DirectoryContext.ToDn(Name), "(&(objectClass=crossRef)(systemFlags:1.2.840.113556.1.4.803:=2))", "dnsRoot")
                Return Names.Select(Function(N) Domain.GetDomain(New DirectoryContext(DirectoryContextType.Domain, N, _Context.UserName, _Context.Password))).ToList.AsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' The first global catalog listed in the configuration partition is returned, with no
        ''' check that it can be reached, unlike the real method, which locates a responding server.
        ''' </summary>
        Public Function FindGlobalCatalog() As GlobalCatalog
            Dim Gcs = _Context.Servers(Name, "CN=Configuration," & DirectoryContext.ToDn(Name), "(&(objectClass=nTDSDSA)(options:1.2.840.113556.1.4.803:=1))")
            If Gcs.Count = 0 Then Throw New ActiveDirectoryObjectNotFoundException("A global catalog server could not be found in forest " & Name)
            Return New GlobalCatalog(Gcs(0))
        End Function

        Public ReadOnly Property Schema As ActiveDirectorySchema
            Get
                Return New ActiveDirectorySchema(_Context, "CN=Schema,CN=Configuration," & DirectoryContext.ToDn(Name))
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Only a few of the real enum's members are here, and they have other numbers, so a value cast
    ''' from an integer does not match the real syntax.
    ''' </summary>
    Public Enum ActiveDirectorySyntax
        DirectoryString = 0
        Bool = 1
        DN = 2
        Int = 3
        Int64 = 4
        OctetString = 5
        Sid = 6
    End Enum

    Public Class ActiveDirectorySchemaProperty
        Implements IDisposable
        Public Property Name As String
        Public Property CommonName As String
        Public Property Syntax As ActiveDirectorySyntax
        Public Property IsSingleValued As Boolean

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ReadOnlyActiveDirectorySchemaPropertyCollection
        Inherits ReadOnlyCollection(Of ActiveDirectorySchemaProperty)
        Friend Sub New(Properties As IList(Of ActiveDirectorySchemaProperty))
            MyBase.New(Properties)
        End Sub
    End Class

    Public Class ActiveDirectorySchema
        Private ReadOnly _Context As DirectoryContext
        Private ReadOnly _SchemaDn As String

        Friend Sub New(Context As DirectoryContext, SchemaDn As String)
            _Context = Context
            _SchemaDn = SchemaDn
        End Sub

        Private Function Search(Filter As String) As List(Of ActiveDirectorySchemaProperty)
            Dim Properties As New List(Of ActiveDirectorySchemaProperty)
            Dim Searcher As New DirectorySearcher(_Context.Entry(_Context.Name, _SchemaDn), "(&(objectClass=attributeSchema)" & Filter & ")", {"lDAPDisplayName", "cn", "attributeSyntax", "oMSyntax", "isSingleValued"}, SearchScope.OneLevel)
            Searcher.PageSize = 1000
            For Each Result As SearchResult In Searcher.FindAll
                Dim Syntax As ActiveDirectorySyntax
                Select Case CStr(Result.Properties("attributeSyntax")(0))
                    Case "2.5.5.1" : Syntax = ActiveDirectorySyntax.DN
                    Case "2.5.5.8" : Syntax = ActiveDirectorySyntax.Bool
                    Case "2.5.5.9" : Syntax = If(CStr(Result.Properties("oMSyntax")(0)) = "2", ActiveDirectorySyntax.Int, ActiveDirectorySyntax.DirectoryString)
                    Case "2.5.5.10" : Syntax = ActiveDirectorySyntax.OctetString
                    Case "2.5.5.16" : Syntax = ActiveDirectorySyntax.Int64
                    Case "2.5.5.17" : Syntax = ActiveDirectorySyntax.Sid
                    ' Syntaxes not matched above, such as times, OIDs, security descriptors and
                    ' case-exact or numeric strings, all come out as DirectoryString, where the
                    ' real schema gives each its own value. An integer syntax with an oMSyntax
                    ' other than 2 also gives DirectoryString, where the real class would report
                    ' Enumeration.
                    Case Else : Syntax = ActiveDirectorySyntax.DirectoryString
                End Select
                Properties.Add(New ActiveDirectorySchemaProperty With {.Name = CStr(Result.Properties("lDAPDisplayName")(0)), .CommonName = CStr(Result.Properties("cn")(0)),
                               .Syntax = Syntax, .IsSingleValued = CStr(Result.Properties("isSingleValued")(0)).ToUpper = "TRUE"})
            Next
            Return Properties
        End Function

        Public Function FindAllProperties() As ReadOnlyActiveDirectorySchemaPropertyCollection
            Return New ReadOnlyActiveDirectorySchemaPropertyCollection(Search(String.Empty))
        End Function

        Public Function FindProperty(LdapDisplayName As String) As ActiveDirectorySchemaProperty
            Dim Found = Search("(lDAPDisplayName=" & LdapDisplayName.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29") & ")")
            If Found.Count = 0 Then Throw New ActiveDirectoryObjectNotFoundException("The attribute " & LdapDisplayName & " was not found in the schema")
            Return Found(0)
        End Function
    End Class

End Namespace
