' Stand-in for the maker's Windows API library (Prinovan.WindowsApi), which can't be had here.
' Only the members the AD Info library calls: a blank icon of the asked size in place of the
' icons of dsuiext.dll, and a SID look-up done over LDAP against the given domain controller.
' Searchers are not disposed: now and then Mono's DirectorySearcher.Dispose fails in its LDAP client.
Imports System.DirectoryServices
Imports System.Drawing
Imports System.Security.Principal

Namespace Global.Prinovan.WindowsApi

    Friend NotInheritable Class NativeIcon

        ''' <summary>Returns a blank (transparent) icon, 32 pixels square if Large, else 16</summary>
        Public Shared Function GetIconAtIndex(ByVal FilePath As String, ByVal Index As Integer, ByVal Large As Boolean) As Icon
            Dim Size As Integer = If(Large, 32, 16)
            Using Blank As New Bitmap(Size, Size)
                Return Icon.FromHandle(Blank.GetHicon())
            End Using
        End Function

    End Class

    Friend NotInheritable Class NativeSecurity

        Friend Class SecurityPrincipalInfo
            Public Property Domain As String
            Public Property Name As String
        End Class

        ''' <summary>
        ''' Looks the SID up on the domain controller (objectSid) and returns the account's NetBIOS domain
        ''' name and sAMAccountName, or Nothing if no object has that SID
        ''' </summary>
        Public Shared Function TranslateSidToPrincipal(ByVal Sid As SecurityIdentifier, ByVal DomainController As String) As SecurityPrincipalInfo
            Dim SidBytes(Sid.BinaryLength - 1) As Byte
            Sid.GetBinaryForm(SidBytes, 0)
            Dim SidFilter As New System.Text.StringBuilder
            For Each B As Byte In SidBytes
                SidFilter.Append("\" & B.ToString("x2"))
            Next

            Dim Searcher As New DirectorySearcher(New DirectoryEntry("LDAP://" & DomainController), "(objectSid=" & SidFilter.ToString & ")", {"sAMAccountName", "distinguishedName"})
            Dim Account As SearchResult = Searcher.FindOne
            If Account Is Nothing Then Return Nothing

            Dim Dn As String = CStr(Account.Properties("distinguishedName")(0))
            Dim DomainDn As String = Dn.Substring(Dn.IndexOf("DC=", StringComparison.OrdinalIgnoreCase))
            Dim DomainName As String = DomainDn.Split(","c)(0).Substring(3).ToUpper

            ' The NetBIOS name of the domain is kept on its cross-reference object
            Searcher.SearchRoot = New DirectoryEntry("LDAP://" & DomainController & "/CN=Partitions,CN=Configuration," & DomainDn)
            Searcher.Filter = "(&(objectClass=crossRef)(nCName=" & DomainDn & "))"
            Searcher.PropertiesToLoad.Clear()
            Searcher.PropertiesToLoad.Add("nETBIOSName")
            Dim CrossRef As SearchResult = Searcher.FindOne
            If CrossRef IsNot Nothing AndAlso CrossRef.Properties.Contains("nETBIOSName") Then DomainName = CStr(CrossRef.Properties("nETBIOSName")(0))

            Return New SecurityPrincipalInfo With {.Domain = DomainName, .Name = CStr(Account.Properties("sAMAccountName")(0))}
        End Function

    End Class

End Namespace
