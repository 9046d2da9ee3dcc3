Option Strict On
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.Drawing
Imports System.Security.AccessControl
Imports System.Security.Principal

' Helper for AD functions
Public Class ActiveDirectoryHelper

    ''' <summary>
    ''' The value of the sam account type property for user accounts
    ''' </summary>
    Public Const USER_SAM_TYPE As Integer = &H30000000
    ''' <summary>
    ''' The value of the sam account type property for computer accounts
    ''' </summary>
    Public Const COMPUTER_SAM_TYPE As Integer = &H30000001
    ''' <summary>
    ''' Value for an account expiration date that indicates the account will never expire
    ''' </summary>
    Public Const ACCOUNT_NEVER_EXPIRES As Long = &H7FFFFFFFFFFFFFFFL

    ' COM interface for large integer values in AD
    <ComImport(), Guid("9068270b-0939-11D1-8be1-00c04fd8d503"), InterfaceType(ComInterfaceType.InterfaceIsDual)> Public Interface IADsLargeInteger
        ''' <summary>
        ''' In a ComImport interface the declaration order sets the COM slot order, so HighPart
        ''' must stay declared before LowPart.
        ''' </summary>
        Property HighPart() As Integer
        Property LowPart() As Integer
    End Interface

    ''' <summary>
    ''' The username to bind to the domain with
    ''' </summary>
    Public Property Username As String
    ''' <summary>
    ''' The password to bind to the domain with
    ''' </summary>
    Public Property Password As String
    ''' <summary>
    ''' Value indicating whether a secure LDAP connection (using SSL) should be used
    ''' </summary>
    Public Property UseSsl As Boolean

    ''' <summary>
    ''' Takes a directory entry and sets up its directory bind authentication options as appropriate
    ''' </summary>
    ''' <param name="entry">The directory entry to work with</param>
    Public Sub ConfigureAuthentication(entry As DirectoryEntry)
        ' Always use signing and sealing in a non-ssl LDAP session
        entry.AuthenticationType = AuthenticationTypes.Secure Or AuthenticationTypes.Signing Or AuthenticationTypes.Sealing

        ' Change bind options if a secure LDAP connection is requested.
        If UseSsl Then entry.AuthenticationType = AuthenticationTypes.Secure Or AuthenticationTypes.Encryption

        ' Set authentication credentials if requested.
        If Not String.IsNullOrEmpty(Username) Then
            ' Username and password are set together; with no username the entry binds as the
            ' current process identity.
            entry.Username = Username
            entry.Password = Password
        End If
    End Sub

    ''' <summary>
    ''' Takes the state string of a GPO link and gets a displayable string for the state
    ''' </summary>
    ''' <param name="State">The state string as held in the Active Directory object</param>
    ''' <returns>A displayable string of the GPO's state</returns>
    Public Shared Function GetGpoStateDisplayName(State As String) As String
        ' A missing state gives an empty string, not "All settings enabled".
        If String.IsNullOrEmpty(State) Then
            Return String.Empty
        Else
            ' CInt throws on text that is not a number. Any number other than 1 to 3, 0
            ' included, reads as all settings enabled.
            Select Case CInt(State)
                Case 1 : Return "User settings disabled"
                Case 2 : Return "Computer settings disabled"
                Case 3 : Return "All settings disabled"
                Case Else : Return "All settings enabled"
            End Select
        End If
    End Function

    ''' <summary>
    ''' Searches a domain and returns a list of domain controllers
    ''' </summary>
    ''' <param name="DomainName">The name of the domain to search</param>
    ''' <returns>A list of strings indicating the domain controllers for the specified domain</returns>
    Public Shared Function GetDomainControllers(DomainName As String) As List(Of String)
        ' Call the version of the function that handles connection creds with empty strings
        Return GetDomainControllers(DomainName, String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Searches a domain and returns a list of domain controllers
    ''' </summary>
    ''' <param name="DomainName">The name of the domain to search</param>
    ''' <param name="ConnectionUsername">The username to bind to the domain with</param>
    ''' <param name="ConnectionPassword">The password to bind to the domain with</param>
    ''' <returns>A list of strings indicating the domain controllers for the specified domain</returns>
    Public Shared Function GetDomainControllers(DomainName As String, ConnectionUsername As String, ConnectionPassword As String) As List(Of String)
        Dim Results As New List(Of String)

        ' If no domain was specified, assume the user's domain
        If String.IsNullOrEmpty(DomainName) Then
            ' An empty name falls back to the domain of the current security context.
            DomainName = GetUserDomainName()
        End If

        ' Connect to the domain and get the domain controllers
        Dim DomainContext As DirectoryContext = GetDomainContext(DomainName, ConnectionUsername, ConnectionPassword)

        ' Process any DCs in the domain
        Using DomainObject As Domain = System.DirectoryServices.ActiveDirectory.Domain.GetDomain(DomainContext)
        For Each DC As DomainController In DomainObject.DomainControllers
            ' Add the domain controller to the list
            Try
                ' A failure for one DC is logged and skipped, so the list can hold fewer names
                ' than the domain has DCs.
                Results.Add(DC.Name)
            Catch ex As Exception
                Log.WriteDebugEntry("Error getting list of domain controllers: " & ex.Message)
            End Try

            ' Release the domain controller resources
            DC.Dispose()
        Next
        End Using

        ' Sort the list alphabetically.
        Results.Sort()

        ' Return the list of DCs found
        Return Results
    End Function

    ''' <summary>
    ''' Takes a full distinguished name and a part of it to retrieve (by startindex and node depth) and returns the value
    ''' </summary>
    ''' <param name="StartIndex">The character index to start at in the full distinguished name</param>
    ''' <param name="DistinguishedName">The full distinguished name to parse</param>
    ''' <param name="OutLastIndex">When the routine finishes, contains the character index of the comma at the end of the node value</param>
    ''' <returns>A string containing the node value found in the specified part of the full distinguished name</returns>
    Public Shared Function GetNodeAtIndexFromDn(StartIndex As Integer, DistinguishedName As String, ByRef OutLastIndex As Integer) As String
        ' OutLastIndex is only written when a separating comma is found. For empty input or
        ' the last node the caller's value is left as it was.
        If String.IsNullOrEmpty(DistinguishedName) Then
            Return String.Empty
        End If

        ' Find the next comma in the string after the start index
        Dim LastIndex As Integer = DistinguishedName.IndexOf(","c, StartIndex)

        ' If no comma was found, then we're already at the last node
        If LastIndex = -1 Then Return DistinguishedName.Substring(StartIndex)

        ' If a comma was found, look for another one if the first was escaped.
        Do
            ' Update the index to that of the next comma
            LastIndex = DistinguishedName.IndexOf(",", LastIndex)
            ' No unescaped comma remains, so this is the last node.
            If LastIndex = -1 Then Return DistinguishedName.Substring(StartIndex).Replace("\,", ",")
            ' A comma preceded by a backslash belongs to the value, so the search resumes
            ' after it. For "CN=Smith\, John,OU=Staff" from index 0, the comma at 9 is skipped
            ' and the node ends at 15. OutLastIndex becomes 16, and "CN=Smith, John" is
            ' returned with its "CN=" prefix kept.
            If DistinguishedName.Chars(LastIndex - 1) <> "\"c Then Exit Do
            ' Step past the escaped comma so the next IndexOf does not find it again.
            LastIndex += 1
        Loop

        ' Update the last index pointer as a new start index since we found a comma.
        OutLastIndex = LastIndex + 1

        ' Get the node value in between the start index and the comma we found
        Dim NodeValue As String = DistinguishedName.Substring(StartIndex, LastIndex - StartIndex)

        ' Remove backslash escapes for any embedded commas to get the natural display value before reurning the string
        Return NodeValue.Replace("\,", ",")
    End Function

    ''' <summary>
    ''' Enumerates Active Directory trusts and returns a list of domains
    ''' </summary>
    ''' <returns>A sorted list of strings containing the FQDN for domains discovered through enumerated AD trusts</returns>
    Public Shared Function GetAvailableDomains() As List(Of String)
        ' Add the user's domain to the list as nothing stops users from seeing it
        Dim Results As New List(Of String)
        ' This object supplies both the first entry and the trust list below, so it stays open
        ' until the trusts are read.
        Using CurrentDomain As Domain = Domain.GetCurrentDomain()
            ' Add the user's domain to the list of results
            Results.Add(CurrentDomain.Name)

            ' First, bind to the local forest since this should list all domains found within the forest
            Log.WriteDebugEntry("Binding to local forest")
            Using LocalForest As Forest = Forest.GetCurrentForest()
                ' Scan the domains list for the forest and add them to the list
                Log.WriteDebugEntry("Enumerating domains in forest...")
                For Each tmpDomain As Domain In LocalForest.Domains
                    ' List.Contains compares case-sensitively, so names differing only in case
                    ' are both kept. The current domain is in its own forest, so this check is
                    ' what keeps it from appearing twice.
                    If Not Results.Contains(tmpDomain.Name) Then Results.Add(tmpDomain.Name)
                Next
            End Using
            ' The count includes the current domain.
            Log.WriteDebugEntry(Results.Count & " domains found in forest")

            ' Now we've added domains in the forest, locate any domains that were listed in an outbound trust.
            Log.WriteDebugEntry("Enumerating trusted domains...")
            ' Inbound-only trusts are skipped; only domains reached through an outbound or
            ' two-way trust are listed.
            For Each tmpTrust As TrustRelationshipInformation In CurrentDomain.GetAllTrustRelationships()
                ' Make sure we haven't already listed this domain as part of the forest or if we've already processed it as part of a previous trust.
                If Not Results.Contains(tmpTrust.TargetName) Then
                    ' Make sure the trust relationship is outbound or bidirectional
                    If (tmpTrust.TrustDirection = TrustDirection.Outbound OrElse tmpTrust.TrustDirection = TrustDirection.Bidirectional) Then
                        ' Add the target domain as a valid trust
                        Results.Add(tmpTrust.TargetName)
                    End If
                End If
            Next
        End Using
        Log.WriteDebugEntry(Results.Count & " domains found in total (forest + trusts)")

        ' Now sort the list by name
        Results.Sort()

        ' Return the disovered domains and the user's domain
        Return Results
    End Function

    ''' <summary>
    ''' Attempts to find a single domain controller for the specified domain.  Assumes we don't need any other specific DCs.
    ''' </summary>
    ''' <param name="DomainName">The FQDN of the domain to locate a DC in</param>
    ''' <returns>The name of the DC located</returns>
    Public Shared Function GetSingleDomainController(DomainName As String) As String
        ' Empty credentials make GetDomainContext build a context for the current identity.
        Return GetSingleDomainController(DomainName, String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Attempts to find a single domain controller for the specified domain.  Assumes we don't need any other specific DCs.
    ''' </summary>
    ''' <param name="DomainName">The FQDN of the domain to locate a DC in</param>
    ''' <returns>The name of the DC located</returns>
    Public Shared Function GetSingleDomainController(DomainName As String, ConnectionUsername As String, ConnectionPassword As String) As String
        ' Returns whichever DC the locator finds; no particular DC is preferred.
        Using DomainObject As Domain = System.DirectoryServices.ActiveDirectory.Domain.GetDomain(GetDomainContext(DomainName, ConnectionUsername, ConnectionPassword))
            Using DC As DomainController = DomainObject.FindDomainController()
                Return DC.Name
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Gets a directory context for a domain
    ''' </summary>
    ''' <param name="DomainName">The name of the domain to get a context for</param>
    ''' <param name="ConnectionUsername">The user name to use, if any, to connect to the domain with</param>
    ''' <param name="ConnectionPassword">The password to use, if any, to connect to the domain with</param>
    ''' <returns>The domain context</returns>
    Public Shared Function GetDomainContext(DomainName As String, ConnectionUsername As String, ConnectionPassword As String) As DirectoryContext
        ' Only the username decides: a password given without a username is ignored, and a
        ' username with an empty password is passed on as is.
        If String.IsNullOrEmpty(ConnectionUsername) Then
            Return New DirectoryContext(DirectoryContextType.Domain, DomainName)
        Else
            Return New DirectoryContext(DirectoryContextType.Domain, DomainName, ConnectionUsername, ConnectionPassword)
        End If
    End Function

    ''' <summary>
    ''' Gets a forest directory context from connection parameters
    ''' </summary>
    ''' <param name="ForestName">The name of the forest to get the directory context from</param>
    ''' <param name="ConnectionUsername">The username to connect to the forest with</param>
    ''' <param name="ConnectionPassword">The password to connect to the forest with</param>
    ''' <returns>The directory context to use to access the forest</returns>
    Public Shared Function GetForestContext(ForestName As String, ConnectionUsername As String, ConnectionPassword As String) As DirectoryContext
        ' Same rule as GetDomainContext: only the username decides whether credentials are
        ' used.
        If String.IsNullOrEmpty(ConnectionUsername) Then
            Return New DirectoryContext(DirectoryContextType.Forest, ForestName)
        End If

        Return New DirectoryContext(DirectoryContextType.Forest, ForestName, ConnectionUsername, ConnectionPassword)
    End Function

    ''' <summary>
    ''' Find the user's Active Directory domain name
    ''' </summary>
    ''' <returns>A String representing the user's Active Directory domain name</returns>
    Public Shared Function GetUserDomainName() As String
        ' Check the Active Directory domain of the logged-on user
        Return System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain.Name
    End Function

    ''' <summary>
    ''' Takes a user's search result object and returns the user's last logon time to the specified domain
    ''' </summary>
    ''' <param name="UserSearchResult">A search result object for the user</param>
    ''' <returns>The user's last logon time</returns>
    Public Shared Function GetUserLastLogonTime(UserSearchResult As SearchResult) As DateTime
        ' Start with the lastLogon value
        Dim LastLogonTime As DateTime = GetDateFromADInterval(UserSearchResult, "lastLogon")

        ' Check to see if the lastLogonTimeStamp value is more recent
        Dim lastLogonTimeStamp As DateTime = GetDateFromADInterval(UserSearchResult, "lastLogonTimeStamp")
        ' lastLogon is not replicated and reflects only the DC that answered, while
        ' lastLogonTimeStamp is replicated but updated with a delay, so the later of the two
        ' is taken. A missing attribute gives DateTime.MinValue and always loses. A difference
        ' under one whole second keeps lastLogon.
        If DateDiff(DateInterval.Second, LastLogonTime, lastLogonTimeStamp) > 0 Then
            LastLogonTime = lastLogonTimeStamp
        End If

        ' DateTime.MinValue here means neither attribute was present or set.
        Return LastLogonTime
    End Function

    ''' <summary>
    ''' Gets the iADsLargeInteger Value as an Int64 convertible value
    ''' </summary>
    Public Shared Function GetTicksFromIADSLargeInteger(ByVal RawValue As IADsLargeInteger) As Int64
        ' Convert the high and low values to byte arrays
        Dim FirstArray As Byte() = BitConverter.GetBytes(RawValue.LowPart)
        ' The halves are joined byte-wise rather than as HighPart * 2^32 + LowPart because
        ' LowPart is signed and its bits must be taken as unsigned. HighPart 0 and LowPart -1
        ' give 4294967295; HighPart 1 and LowPart 0 give 4294967296. BitConverter uses the
        ' machine byte order, which is little-endian on x86 and x64, so the low part fills the
        ' first four bytes.
        Dim SecondArray As Byte() = BitConverter.GetBytes(RawValue.HighPart)

        ' Create the resulting array
        Dim ResultArray(7) As Byte

        ' Copy them into the output array
        Array.Copy(FirstArray, 0, ResultArray, 0, 4)
        Array.Copy(SecondArray, 0, ResultArray, 4, 4)

        Return BitConverter.ToInt64(ResultArray, 0)
    End Function

    ''' <summary>
    ''' Takes a computer's search result object and returns the computer's last logon time to the specified domain
    ''' </summary>
    ''' <param name="ComputerSearchResult">A search result object for the computer</param>
    ''' <returns>The computer's last logon time</returns>
    Public Shared Function GetComputerLastLogonTime(ComputerSearchResult As SearchResult) As DateTime
        ' First check the lastLogon value vs the pwdLastSet value
        Dim LastLogonTime As DateTime = GetDateFromADInterval(ComputerSearchResult, "lastLogon")
        ' pwdLastSet counts as activity because a running domain member changes its machine
        ' account password periodically. It is skipped when it equals whenCreated, compared as
        ' formatted text and so to the second, since then it only records the account's
        ' creation.
        Dim PwdLastSet As DateTime = GetDateFromADInterval(ComputerSearchResult, "pwdLastSet")
        Dim lastLogonTimeStamp As DateTime = GetDateFromADInterval(ComputerSearchResult, "lastLogonTimeStamp")
        ' Requires whenCreated in the result, or Item(0) fails. Parse gives an
        ' unspecified-kind value, which ToLocalTime treats as UTC, so it ends up in local time
        ' like the other dates.
        Dim WhenCreated As DateTime = DateTime.Parse(CStr(ComputerSearchResult.Properties("whenCreated")(0)).Replace(".0Z", String.Empty)).ToLocalTime

        ' Only use the pwdLastSet date if it's later than the lastLogon date and the last password reset date is NOT the same as the when created date
        If CStr(PwdLastSet) <> CStr(WhenCreated) AndAlso DateDiff(DateInterval.Second, LastLogonTime, PwdLastSet) > 0 Then
            LastLogonTime = PwdLastSet
        End If

        ' Check to see if the lastlogontimestamp value is later than the date from the above code
        If DateDiff(DateInterval.Second, LastLogonTime, lastLogonTimeStamp) > 0 Then
            ' The same whole-second rule applies: lastLogonTimeStamp wins only if it is at
            ' least a second later than the date picked above.
            LastLogonTime = lastLogonTimeStamp
        End If

        ' Return the result
        Return LastLogonTime
    End Function

    ''' <summary>
    ''' Takes a search result object and attribute name and returns the date the interval value in the specified attribute represents on the account.
    ''' </summary>
    ''' <param name="Account">The account object to get the provided date interval value for</param>
    ''' <param name="AttributeName">The name of the attribute the interval value is stored in</param>
    ''' <returns>The DateTime value of the date interval for the selected account attribute.  If the attribute is not present on the account, returns the minimum DateTime value.</returns>
    Public Shared Function GetDateFromADInterval(Account As SearchResult, AttributeName As String) As DateTime
        ' Ensure the attribute exists
        If Account.Properties.Contains(AttributeName) Then
            ' Yes - get the value
            Dim ADTimeValue = CLng(Account.Properties.Item(AttributeName).Item(0))

            ' Check for non-standard value indicating the account never logged on
            If ADTimeValue = 0L Then
                ' Yes - return the minimum date
                Return DateTime.MinValue
            End If

            ' Check the ADTimeValue and see if passing it to DateTime.FromFileTime will raise an argument exception.
            If ADTimeValue > DateTime.MaxValue.Ticks Then
                ' Int64.MaxValue, the ACCOUNT_NEVER_EXPIRES value, lands here, so it also
                ' comes back as DateTime.MinValue, the same as an attribute that was never
                ' set.
                Log.WriteDebugEntry("ERROR: Invalid date value found in " & AttributeName & " attribute on object " & Account.Path & " . The tick value found was: " & ADTimeValue.ToString() & " and this is too large to represent a DateTime object. Returning minimum date value " & DateTime.MinValue.ToShortDateString())
                ' Logged rather than thrown, so one bad attribute does not stop the caller
                ' from reading the rest of the result.
                Return DateTime.MinValue
            End If

            ' Attribute exists, return the date for the specified attribute.
            Return TimeZone.CurrentTimeZone.ToLocalTime(DateTime.FromFileTime(ADTimeValue))

        End If

        ' Attribute does not exist - return the lowest available DateTime value
        Return DateTime.MinValue

    End Function

    ''' <summary>
    ''' Returns a boolean indicating whether two distinguished names are in the same domain
    ''' </summary>
    ''' <param name="FirstDN">The first distinguished name</param>
    ''' <param name="SecondDN">The second distinguished name</param>
    ''' <returns>A boolean indicating whether both distinguished names are in the same domain</returns>
    Public Shared Function IsSameDomain(FirstDN As String, SecondDN As String) As Boolean
        ' Any empty argument gives False, even when both are empty.
        If String.IsNullOrEmpty(FirstDN) OrElse String.IsNullOrEmpty(SecondDN) Then
            Return False
        Else
            ' Both names are turned into dotted domains and compared ignoring case, so
            ' "CN=Jo,OU=x,DC=a,DC=b" and "CN=Al,DC=A,DC=B" count as the same domain. Two DNs
            ' with no DC= part both give an empty string and also compare equal.
            Return (String.Compare(GetDomainFromDn(FirstDN), GetDomainFromDn(SecondDN), True) = 0)
        End If
    End Function

    ''' <summary>
    ''' Takes a distinguished name and extracts the domain from it.
    ''' </summary>
    ''' <param name="Dn">The distinguished name to process</param>
    ''' <returns>A string representation of the domain the distinguished name points to</returns>
    Public Shared Function GetDomainFromDn(Dn As String) As String
        ' Handle invalid parameters
        If String.IsNullOrEmpty(Dn) Then Return String.Empty

        Dim DcIndex As Integer = -1

        ' Find the first DC= in the distinguished name.  This is almost always the domain designator
        ' unless someone is trying to break the naming convention somehow.
        DcIndex = Dn.IndexOf("DC=", 0)
        ' IndexOf here is case-sensitive, so a lowercase "dc=" is not found and the result is
        ' empty. For "CN=Jo,OU=Staff,DC=a,DC=b" the result is "a.b".
        If DcIndex > -1 Then
            ' Found a DC= portion, return everything after the first one, minus the "DC=" prefix 
            ' and with .s replacing the ,DC= separators.
            Return Dn.Substring(DcIndex + 3).Replace(",DC=", ".")
        End If

        ' No DC portion found, return an empty string
        Return String.Empty
    End Function

    ''' <summary>
    ''' Takes a search result object for an account and returns the account's direct group membership list
    ''' </summary>
    ''' <param name="Account">The account to return the group membership for</param>
    ''' <returns>String array containing a list of direct group member DNs for the account.  Does not walk nested group membership.</returns>
    Public Shared Function GetDirectGroupMembership(Account As SearchResult) As List(Of String)
        Try
            ' Create the string list to house the group membership
            Dim Result As New List(Of String)

            ' Process each group in the group property
            For Each GroupEntry As Object In Account.Properties("memberOf")
                ' memberOf does not list the account's primary group; GetPrimaryGroup resolves
                ' that separately.
                Result.Add(CStr(GroupEntry))
            Next

            ' Return the found directly-related group membership of the user
            Return Result
        Catch ex As Exception
            ' Callers receive ApplicationException with the original message only.
            Throw New ApplicationException("Error getting direct group membership: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Takes a full distinguished name and extracts the CN= value from the content to return
    ''' </summary>
    ''' <param name="DistinguishedName">The full distinguished name to examine</param>
    ''' <returns>A String containing the value of the CN= value at the beginning of the DN</returns>
    Public Shared Function GetCnFromDistinguishedName(DistinguishedName As String) As String
        ' Handle invalid object distinguished name strings
        If String.IsNullOrEmpty(DistinguishedName) Then Return String.Empty

        ' Get rid of the unnecessary LDAP://CN= at the beginning of the object's distinguished name string
        Dim tmpDistinguishedName = DistinguishedName.Replace("LDAP://", String.Empty).Remove(0, 3)

        ' Find the next , following the beginning of the CN= block
        Dim NextSeparatorIndex = 0

        For i = 1 To (tmpDistinguishedName.Length - 1)
            If tmpDistinguishedName(i) = ","c AndAlso tmpDistinguishedName(i - 1) <> "\"c Then
                NextSeparatorIndex = i
                Exit For
            End If
        Next

        ' Remove everything after the next comma.  This is the object's common name + any escape sequences.
        tmpDistinguishedName = tmpDistinguishedName.Remove(NextSeparatorIndex)

        ' Return the string after sanitizing out any escape sequences.
        Return RemoveDnSpecialChars(tmpDistinguishedName)
    End Function

    ''' <summary>
    ''' Takes in the original string form and removes the various distinguished name escape sequences from it,
    ''' including the escaped backslash sequences.
    ''' </summary>
    ''' <param name="OriginalString">The original string with escape sequences backslashes in it</param>
    ''' <returns>The string with escape characters removed for displaying in the UI</returns>
    Public Shared Function RemoveDnSpecialChars(OriginalString As String) As String
        ' Only these single-character escapes are undone; hex escapes such as "\0A" stay as
        ' they are.
        Return OriginalString _
        .Replace("\\", "\") _
        .Replace("\,", ",") _
        .Replace("\+", "+") _
        .Replace("\""", """") _
        .Replace("\<", "<") _
        .Replace("\>", ">") _
        .Replace("\;", ";") _
        .Replace("\=", "=") _
        .Replace("\#", "#")
    End Function

    ''' <summary>
    ''' Takes in a string containing the value for an LDAP query and replaces breaking characters with their proper 
    ''' representation for inclusion in an LDAP query
    ''' </summary>
    ''' <param name="OriginalString">The original through-the-UI string value from the user</param>
    ''' <returns>A string that is fit for inclusion in an LDAP query</returns>
    Public Shared Function ReplaceLdapValueSpecialChars(OriginalString As String) As String
        ' Backslash must be escaped first, because the later replacements add backslashes that
        ' would otherwise be escaped again. "a*b" becomes "a\2Ab"; with "\" handled last it
        ' would become "a\5C2Ab".
        Return OriginalString _
        .Replace("\", "\5C") _
        .Replace(",", "\2C") _
        .Replace("+", "\2B") _
        .Replace("""", "\22") _
        .Replace("<", "\3C") _
        .Replace(">", "\3E") _
        .Replace(";", "\3B") _
        .Replace("=", "\3D") _
        .Replace("/", "\2F") _
        .Replace("*", "\2A") _
        .Replace("(", "\28") _
        .Replace(")", "\29")
    End Function

    ''' <summary>
    ''' Takes a search result object from a group lookup and determines whether or not the group is used as a primary group
    ''' </summary>
    ''' <param name="DomainToSearch">The domain to search for primary group usage in</param>
    ''' <param name="Group">The group to examine the primary group membership of</param>
    ''' <returns>A boolean indicating whether the specified group is being used as a primary group by any account in the domain</returns>
    Public Shared Function IsUsedAsPrimaryGroup(DomainToSearch As DirectoryEntry, Group As SearchResult) As Boolean
        Try
            ' objectSid must be among the loaded properties of the search result, or this
            ' throws before any search.
            If Not Group.Properties.Contains("objectSid") Then
                Throw New ApplicationException("The group's SID could not be found so it is not possible to determine whether or not this group is used as a primary group")
            End If

            ' Get the SID for the group
            Dim GroupSidSplit() As String = New SecurityIdentifier(DirectCast(Group.Properties("objectSid").Item(0), Byte()), 0).ToString().Split("-"c)

            ' If the SID is invalid (or blank), then don't continue.
            If GroupSidSplit.Length < 2 Then
                Throw New ApplicationException("Error checking to see if this group is used as a primary group: Group SID was not in expected format")
            End If

            ' The RID is the piece after the last hyphen in the SID
            Dim GroupRid As String = GroupSidSplit(GroupSidSplit.Length - 1)

            ' Create the searcher and set up the search filter
            Using MySearcher As New DirectorySearcher(DomainToSearch)
                ' The RID is the last piece of the SID string and is digits only, so the
                ' filter needs no escaping. The search covers DomainToSearch and everything
                ' below it, so accounts in other domains are not seen. FindOne stops at the
                ' first match.
                MySearcher.Filter = "primaryGroupID=" & GroupRid

                ' Return whether or not any matching LDAP entries were returned
                Return (Not MySearcher.FindOne Is Nothing)
            End Using
        Catch ex As Exception
            ' The messages thrown above are wrapped again here, so they arrive with this
            ' prefix added.
            Throw New ApplicationException("Error checking to see if this group is used as a primary group: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Takes an object's full distinguished name and returns the parent container path.  Assumes DC= is only at the beginning of the string 
    ''' or immediately follows the first CN= portion of the string.
    ''' </summary>
    ''' <param name="FullDistinguishedName">The full ADSI path to process</param>
    ''' <returns>A string containing the parent container</returns>
    Public Shared Function GetParentContainerFromPath(FullDistinguishedName As String) As String
        ' Create a string builder to assemble the parent
        Dim ParentPath As New StringBuilder

        ' Find the next , following the beginning of the CN= block
        Dim NextSeparatorIndex = 0

        ' Track the DN index where the domain portion starts
        Dim LastIndex As Integer = 0

        ' For "CN=Jo,OU=Staff,OU=East,DC=a,DC=b" the first unescaped comma is at index 5. The
        ' loop below copies "Staff" and "East" and stops at the comma before DC= with
        ' LastIndex 26. The result is "Staff/East/a.b", nearest container first and the dotted
        ' domain last. For "CN=Jo,DC=a,DC=b" the result is just "a.b".
        For i = 1 To (FullDistinguishedName.Length - 1)
            If FullDistinguishedName(i) = ","c AndAlso FullDistinguishedName(i - 1) <> "\"c Then
                NextSeparatorIndex = i
                Exit For
            End If
        Next

        ' Check to see if the DC portion follows this comma, which means the object is at the domain root level
        Dim DomainIsParent = FullDistinguishedName.Substring(NextSeparatorIndex).StartsWith(",DC=")

        ' If this object is at the root of the domain, set the "domain root" and return with just the DC=name replacement performed
        If DomainIsParent Then
            ' Skips the ",DC=" after the object's own name, so "a,DC=b" is left to become
            ' "a.b".
            ParentPath.Append(FullDistinguishedName.Remove(0, NextSeparatorIndex + 4).Replace(",DC=", "."))
        Else
            ' The DC group isn't found directly above this container so we need to process the comma groups one at a time.

            ' Update the index of the first separator past the CN= block and past the next ,OU= group if found.
            NextSeparatorIndex += 4

            ' Process the rest of the full distinguished name and build the path from the result
            For i = NextSeparatorIndex To (FullDistinguishedName.Length - 1)
                ' Check to see if the next comma is found - if so, mark it and append the / notation to the result.
                ' Otherwise, add the character we're on to the return string.
                If FullDistinguishedName(i) = ","c AndAlso FullDistinguishedName(i - 1) <> "\"c Then
                    ' Examine the next few characters.  If the start of the next piece is DC=, then we've reached the 
                    ' end of the usable distinguished name elements in the string.  Handle that and exit the routine.
                    If FullDistinguishedName(i + 1) = "D" AndAlso FullDistinguishedName(i + 2) = "C" AndAlso FullDistinguishedName(i + 3) = "=" Then
                        ' Save the index and exit the loop
                        LastIndex = i + 4
                        Exit For
                    Else
                        ' Add the slash and update the index pointer over the comma and equals
                        ParentPath.Append("/")
                        ' Together with the loop's own step this skips four characters: the
                        ' comma, a two-letter type and "=". Every container type in the path
                        ' must therefore be two letters, such as OU or CN.
                        i += 3
                        Continue For
                    End If
                Else
                    ' Escape backslashes are copied as they are here and only removed by
                    ' RemoveDnSpecialChars at the end.
                    ParentPath.Append(FullDistinguishedName(i))
                End If
            Next

            ' Finish with the domain root on the end
            ParentPath.Append("/" & FullDistinguishedName.Remove(0, LastIndex).Replace(",DC=", "."))
        End If

        ' Return the result, sans escape sequences
        Return RemoveDnSpecialChars(ParentPath.ToString)
    End Function

    ''' <summary>
    ''' Takes a search result object for a group and returns the list of users/computers/groups that have their primary groupID set to that group
    ''' </summary>
    ''' <param name="DomainToSearch">The domain to search for primary group members in</param>
    ''' <param name="Group">The search result object of the group to examine for primary group members</param>
    ''' <returns>A string array containing the list of primary group members assigned to the group</returns>
    Public Shared Function GetGroupPrimaryMembers(DomainToSearch As DirectoryEntry, Group As SearchResult) As List(Of String)
        Try
            If Not Group.Properties.Contains("objectSid") Then
                Throw New ApplicationException("The group's SID could not be found so it is not possible to determine who is using this group as a primary group")
            End If

            ' Get the SID for the group
            Dim GroupSidSplit() As String = New SecurityIdentifier(DirectCast(Group.Properties("objectSid").Item(0), Byte()), 0).ToString().Split("-"c)

            ' If the SID is invalid (or blank), then don't continue.
            If GroupSidSplit.Length < 2 Then
                Throw New ApplicationException("Error checking to see if any objects are using this group as their primary group: Group SID was not in expected format")
            End If

            ' The RID is the piece after the last hyphen in the SID
            Dim GroupRid As String = GroupSidSplit(GroupSidSplit.Length - 1)

            ' Create the string collection to keep track of primary group members
            Dim Results As New List(Of String)

            ' Locate the objects in the domain that use this group as their primary group
            Using MySearcher As New DirectorySearcher(DomainToSearch)
                ' Set the filter
                MySearcher.Filter = "primaryGroupID=" & GroupRid
                ' A nonzero PageSize turns on paged search, so all matches come back instead
                ' of stopping at the server's size limit.
                MySearcher.PageSize = 1000
                ' Each result is read once, so no client-side cache is kept.
                MySearcher.CacheResults = False
                ' Only the DN is needed; loading just this attribute keeps each page small.
                MySearcher.PropertiesToLoad.Add("distinguishedName")

                ' Process the objects found 
                Using Matches As SearchResultCollection = MySearcher.FindAll
                    For Each Match As SearchResult In Matches
                        Results.Add(CStr(Match.Properties("distinguishedName")(0)))
                    Next
                End Using
            End Using

            ' Return the collection containing the found memberships
            Return Results

        Catch ex As Exception
            Throw New ApplicationException("Error locating accounts that use this group as their primary group: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Takes a Domain object reference and a search result and returns the distinguished name of the object's primary group
    ''' </summary>
    ''' <param name="DomainToSearch">The domain to search for the object and get its primary group</param>
    ''' <param name="Account">The directory object to search for the primary group of</param>
    ''' <param name="Cache">A dictionary that is checked for cached SIDs - if one is not found, the SID is placed in the list</param>
    ''' <param name="UseCache">Determines whether to use the cache dictionary to get a cached primary group value or resolve the primary group every time</param>
    ''' <returns>A String containing the distinguished name of the account's primary group.  If the account's primary group is not present in the domain found in the SID, it will return an empty string.</returns>
    Public Shared Function GetPrimaryGroup(DomainToSearch As Domain, Account As SearchResult, Cache As Dictionary(Of Integer, String), UseCache As Boolean) As String
        ' Cache must not be Nothing even when UseCache is False, because it is read on every
        ' call; UseCache only controls whether new results are added. Keys are bare RIDs
        ' without the domain part, so one dictionary must only be used with one
        ' DomainToSearch, or another domain's group would be returned.
        Try
            ' Ensure the account has a primary group ID value set
            If Not Account.Properties.Contains("primaryGroupID") Then
                Return String.Empty
            End If

            ' Get the primary group SID for the account
            Dim GroupSidValue = CInt(Account.Properties("primaryGroupID").Item(0))

            ' Check the group ID and see if it exists already in the cache.
            If Cache.ContainsKey(GroupSidValue) Then
                ' Yes - return the cached value for the group DN instead of searching AD for it
                Return Cache.Item(GroupSidValue)
            End If

            ' The group ID is not in the cache.  Perform the AD search.

            ' Bind to the domain's LDAP 
            Using BaseDirectoryEntry As DirectoryEntry = DomainToSearch.GetDirectoryEntry()
                Using MySearcher As New DirectorySearcher(BaseDirectoryEntry)
                    MySearcher.PageSize = 1000
                    MySearcher.CacheResults = False
                    MySearcher.PropertiesToLoad.Add("distinguishedName")

                    ' Build the group's SID from the domain SID followed by the primary group RID
                    Dim SearchSid As New SecurityIdentifier(New SecurityIdentifier(CType(BaseDirectoryEntry.Properties("objectSid").Value, Byte()), 0).ToString & "-" & CStr(GroupSidValue))
                    Dim GroupSidHexBuilder As New StringBuilder

                    Dim SidBinaryContents(0 To SearchSid.BinaryLength - 1) As Byte
                    SearchSid.GetBinaryForm(SidBinaryContents, 0)

                    Dim GroupSearchResult As SearchResult

                    ' Build the hex form of every binary octet of the primary group's SID so it can be searched for
                    For SidByte As Integer = 0 To SidBinaryContents.Length - 1
                        ' Binary values in an LDAP filter are written as one \xx escape per
                        ' byte. Hex drops leading zeros, so PadLeft keeps two digits: byte 5
                        ' becomes "\05" and byte 255 becomes "\FF".
                        GroupSidHexBuilder.Append("\" & Hex(SidBinaryContents(SidByte)).PadLeft(2, "0"c))
                    Next

                    ' Get the first search result.  SIDs are unique so can only return one object
                    MySearcher.Filter = "(objectSid=" & GroupSidHexBuilder.ToString & ")"
                    GroupSearchResult = MySearcher.FindOne()

                    ' No match throws an ApplicationException rather than returning an empty
                    ' string. An empty string comes back only when the found object has no
                    ' distinguishedName, and that case is not cached.
                    If GroupSearchResult IsNot Nothing Then
                        If GroupSearchResult.Properties.Contains("distinguishedName") Then
                            Dim GroupDistinguishedName = CStr(GroupSearchResult.Properties("distinguishedName")(0))

                            ' Add the group DN to the cache if requested.
                            If UseCache AndAlso Not Cache.ContainsKey(GroupSidValue) Then
                                ' The ContainsKey check keeps Add from throwing on a key that
                                ' is already present.
                                Cache.Add(GroupSidValue, GroupDistinguishedName)
                            End If

                            ' Return the group's distinguished name.
                            Return GroupDistinguishedName
                        Else
                            Return String.Empty
                        End If
                    Else
                        ' The group wasn't found in the domain the object exists in.
                        Throw New ApplicationException("Failed to locate primary group - no results returned for the LDAP query " & MySearcher.Filter)
                    End If
                End Using ' End of Searcher
            End Using ' End of BaseDirectoryEntry
        Catch ex As Exception
            ' Every failure, including the not-found case above, reaches the caller as
            ' ApplicationException carrying only the trimmed message; the original exception
            ' is not kept.
            Throw New ApplicationException("Error getting primary group: " & ex.Message.Trim)
        End Try
    End Function

    ''' <summary>
    ''' Takes the distinguished name of a group and returns the known primary group ID for the group
    ''' </summary>
    ''' <param name="GroupPath">The distinguished name of the group to get the primary group SID for</param>
    ''' <returns>The primary group ID for the specified distinguished name</returns>
    ''' <param name="DomainToSearch">The name of the domain to search for the primary group.</param>
    Public Function GetPrimaryGroupID(GroupPath As String, DomainToSearch As Domain) As String
        Try
            ' Bind to the domain's LDAP 
            Using BaseDirectoryEntry As DirectoryEntry = DomainToSearch.GetDirectoryEntry()
                ' Applied after GetDirectoryEntry so this instance's credentials, signing and
                ' SSL settings replace those the entry came with; this is why the method is
                ' not Shared.
                ConfigureAuthentication(BaseDirectoryEntry)

                ' Prepare the searcher object
                Using MySearcher As New DirectorySearcher(BaseDirectoryEntry)
                    MySearcher.PageSize = 1000
                    MySearcher.CacheResults = False
                    MySearcher.PropertiesToLoad.Add("objectSid")
                    MySearcher.PropertiesToLoad.Add("distinguishedName")

                    ' Tightly target the group so the returned results are as small and precise as possible to improve performance
                    MySearcher.Filter = "(&(objectClass=group)(distinguishedName=" & ReplaceLdapValueSpecialChars(GroupPath) & "))"

                    ' Perform the search and get the managed object
                    Dim ResultGroup As SearchResult = Nothing

                    ResultGroup = MySearcher.FindOne()

                    ' Ensure we found a group
                    If ResultGroup Is Nothing Then Throw New ApplicationException("No group with a distinguished name of " & GroupPath & " could be found in the domain")

                    ' Get the group SID, split it into segments, and then get the final segment (which is the RID)
                    Dim GroupSegments() As String = New SecurityIdentifier(DirectCast(ResultGroup.Properties("objectSid")(0), Byte()), 0).ToString().Split("-"c)
                    ' Returns the RID as text, e.g. "1105" for S-1-5-21-1-2-3-1105.
                    Return GroupSegments(GroupSegments.Length - 1)
                End Using

            End Using ' End of BaseDirectoryEntry
        Catch ex As Exception
            Throw New ApplicationException("Error getting SID for specified primary group: " & ex.Message.Trim)
        End Try
    End Function

    ''' <summary>
    ''' Searches the root of the domain for objects matching the specified name and returns any found objects
    ''' </summary>
    Public Function FindObjectsWithName(SearchFilter As String, Domainname As String) As List(Of QueryResultItem)
        ' Bind to the domain's LDAP 
        Using BaseDirectoryEntry As DirectoryEntry = System.DirectoryServices.ActiveDirectory.Domain.GetDomain(GetDomainContext(Domainname, Username, Password)).GetDirectoryEntry()
            ' The helper's credentials reach both the domain lookup above and this bind.
            ConfigureAuthentication(BaseDirectoryEntry)

            ' Prepare the searcher object
            Using MySearcher As New DirectorySearcher(BaseDirectoryEntry)
                MySearcher.PageSize = 1000
                MySearcher.CacheResults = False
                ' The filter is used as given; values inside it must already be escaped, for
                ' example with ReplaceLdapValueSpecialChars.
                MySearcher.Filter = SearchFilter

                ' Specify the properties to return in the found objects
                MySearcher.PropertiesToLoad.AddRange(New String() {"cn", "distinguishedName", "description"})

                Dim ResultsList As New List(Of QueryResultItem)

                ' Process the objects found
                Using Matches As SearchResultCollection = MySearcher.FindAll
                    For Each Match As SearchResult In Matches
                        ' Every item gets all three keys. An attribute missing from the match
                        ' is stored as an empty string, and only the first value of each is
                        ' kept.
                        Dim tmpProperties As New Dictionary(Of String, Object)

                        ' Get the DN if set
                        Dim tmpDn As String = String.Empty
                        If Match.Properties.Contains("distinguishedName") Then
                            tmpDn = CStr(Match.Properties("distinguishedName")(0))
                        End If
                        tmpProperties.Add("distinguishedName", tmpDn)

                        ' Get the common name, most important for display
                        Dim tmpName As String = String.Empty
                        If Match.Properties.Contains("cn") Then
                            tmpName = CStr(Match.Properties("cn")(0))
                        End If
                        tmpProperties.Add("cn", tmpName)

                        ' Get the description if it is present
                        Dim tmpDescription As String = String.Empty
                        If Match.Properties.Contains("description") Then
                            tmpDescription = CStr(Match.Properties("description")(0))
                        End If
                        tmpProperties.Add("description", tmpDescription)

                        ' Add the result object to the results
                        ResultsList.Add(New QueryResultItem With {.Attributes = tmpProperties})
                    Next
                End Using

                ' Return the results
                Return ResultsList

            End Using
        End Using ' End of BaseDirectoryEntry
    End Function

    ''' <summary>
    ''' Takes a directory object that is a user or computer and determines whether or not the object is protected from accidental deletion.
    ''' </summary>
    ''' <param name="AdObject">The directory object (user or computer) to check the accidental deletion protection of</param>
    ''' <returns>A boolean indicating whether or not the object is protected from accidental deletion or not</returns>
    Public Shared Function IsProtectedFromDeletion(AdObject As System.DirectoryServices.SearchResult) As Boolean
        ' Bind to the object using a directory entry
        Using UserEntry As DirectoryEntry = AdObject.GetDirectoryEntry()
            ' Set the result marking whether the accidental deletion protection is set for this user
            Dim DeleteDenied As Boolean = False
            ' The object counts as protected only when both Delete and DeleteTree are denied
            ' to Everyone, possibly in separate entries. Inherited entries are included, so a
            ' deny set on a parent container and inherited here also counts.
            Dim DeleteTreeDenied As Boolean = False

            ' Get every access control rule for the user and only look at the deny everyone entires
            Dim accessRules As AuthorizationRuleCollection = UserEntry.ObjectSecurity.GetAccessRules(True, True, GetType(SecurityIdentifier))

            ' Find every deny ACE for the current object and determine whether both the delete and deletetree flags are set.  If they are, then
            ' the object is protected from deletion.
            For Each ActiveDirectoryRule As System.DirectoryServices.ActiveDirectoryAccessRule In accessRules
                ' Process deny ACEs that apply to everyone 
                If ActiveDirectoryRule.AccessControlType = System.Security.AccessControl.AccessControlType.Deny AndAlso ActiveDirectoryRule.IdentityReference.Value = "S-1-1-0" Then
                    ' Check the deletion flags
                    If (ActiveDirectoryRule.ActiveDirectoryRights And ActiveDirectoryRights.Delete) <> 0 Then
                        DeleteDenied = True
                    End If

                    If (ActiveDirectoryRule.ActiveDirectoryRights And ActiveDirectoryRights.DeleteTree) <> 0 Then
                        DeleteTreeDenied = True
                    End If
                End If
            Next

            ' Return whether the account is protected from deletion
            Return (DeleteTreeDenied AndAlso DeleteDenied)
        End Using
    End Function

    ''' <summary>
    ''' Takes a directory object that is a user and determines whether or not the object can change its own password.
    ''' </summary>
    ''' <param name="AdObject">The directory object (user) to check the password change ability on</param>
    ''' <returns>A boolean indicating whether or not the object is permitted to change its password</returns>
    Public Shared Function UserCanChangePassword(AdObject As System.DirectoryServices.SearchResult) As Boolean
        ' Bind to the object using a directory entry
        Using UserEntry As DirectoryEntry = AdObject.GetDirectoryEntry()
            ' Set the result marking whether changing the password is allowed for this object
            Dim DeleteDenied As Boolean = False

            ' Get the object's SID
            Dim UserSid As New SecurityIdentifier(CType(UserEntry.Properties("objectSid").Value, Byte()), 0)

            ' Get every access control rule for the user
            Dim accessRules As AuthorizationRuleCollection = UserEntry.ObjectSecurity.GetAccessRules(True, True, UserSid.GetType())

            ' Find every change password ACE for the current object and determine whether changePassword is allowed or denied
            For Each ActiveDirectoryRule As System.DirectoryServices.ActiveDirectoryAccessRule In accessRules
                ' Process change password ACEs that apply to everyone, self or the user
                If ActiveDirectoryRule.ObjectType = CHANGE_PASSWORD_GUID AndAlso (ActiveDirectoryRule.IdentityReference.Value = "S-1-1-0" Or ActiveDirectoryRule.IdentityReference.Value = "S-1-5-10" Or ActiveDirectoryRule.IdentityReference.Value = UserSid.ToString()) Then
                    ' A Deny entry for Everyone, Self or the user's own SID returns False at
                    ' once, whatever Allow entries came before. An Allow only sets the result,
                    ' so with no matching entries the answer is False. Only entries whose
                    ' ObjectType equals CHANGE_PASSWORD_GUID are considered.
                    Select Case ActiveDirectoryRule.AccessControlType
                        Case AccessControlType.Allow
                            ' Changing the password is allowed for this identity
                            DeleteDenied = True
                        Case AccessControlType.Deny
                            ' The change password right is denied - return false
                            Return False
                    End Select
                End If
            Next

            ' Return whether the user can change the password
            Return DeleteDenied
        End Using
    End Function

    ''' <summary>
    ''' Loaded from dsuiext.dll on first read, then kept in a Shared field for the life of the
    ''' process; the other icon properties follow the same pattern.
    ''' </summary>
    Private Shared _DomainIcon As Icon
    Public Shared Property DomainIcon() As System.Drawing.Icon
        Get
            If _DomainIcon Is Nothing Then _DomainIcon = GetIcon(ActiveDirectoryIconType.Domain)
            Return _DomainIcon
        End Get
        Set(ByVal value As Global.System.Drawing.Icon)
            ' Assigning Nothing makes the next read load the icon from the file again.
            _DomainIcon = value
        End Set
    End Property

    Private Shared _OUIcon As Icon
    Public Shared Property OUIcon() As System.Drawing.Icon
        Get
            If _OUIcon Is Nothing Then _OUIcon = GetIcon(ActiveDirectoryIconType.OU)
            Return _OUIcon
        End Get
        Set(ByVal value As Global.System.Drawing.Icon)
            _OUIcon = value
        End Set
    End Property

    Private Shared _ComputerIcon As Icon
    Public Shared Property ComputerIcon() As System.Drawing.Icon
        Get
            If _ComputerIcon Is Nothing Then _ComputerIcon = GetIcon(ActiveDirectoryIconType.Computer)
            Return _ComputerIcon
        End Get
        Set(ByVal value As Global.System.Drawing.Icon)
            _ComputerIcon = value
        End Set
    End Property

    Private Shared _UserIcon As Icon
    Public Shared Property UserIcon() As System.Drawing.Icon
        Get
            If _UserIcon Is Nothing Then _UserIcon = GetIcon(ActiveDirectoryIconType.User)
            Return _UserIcon
        End Get
        Set(ByVal value As Global.System.Drawing.Icon)
            _UserIcon = value
        End Set
    End Property

    Private Shared _ContainerIcon As Icon
    Public Shared Property ContainerIcon() As System.Drawing.Icon
        Get
            If _ContainerIcon Is Nothing Then _ContainerIcon = GetIcon(ActiveDirectoryIconType.Container)
            Return _ContainerIcon
        End Get
        Set(ByVal value As Global.System.Drawing.Icon)
            _ContainerIcon = value
        End Set
    End Property

    Private Shared Function GetIcon(ByVal IconType As ActiveDirectoryIconType) As System.Drawing.Icon
        ' The enum value is passed unchanged as the icon index into dsuiext.dll in the Windows
        ' system folder.
        Return Prinovan.WindowsApi.NativeIcon.GetIconAtIndex(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "dsuiext.dll"), CType(IconType, Int32), True)
    End Function

    ''' <summary>
    ''' Enum giving indexes to specific icons in the dsuiext.dll file distributed with Windows.
    ''' </summary>
    Public Enum ActiveDirectoryIconType As Integer
        ''' <summary>
        ''' Values are positions in dsuiext.dll and must match its icon order. Gaps are indexes
        ''' with no member here, and renumbering would load different icons.
        ''' </summary>
        [Computer] = 1
        [Contact] = 3
        [Container] = 4
        [Domain] = 5
        [Group] = 7
        [User] = 12
        [OU] = 13
        [GPO] = 14
    End Enum

    ''' <summary>
    ''' Matched by equality against ActiveDirectoryAccessRule.ObjectType in
    ''' UserCanChangePassword.
    ''' </summary>
    Private Shared CHANGE_PASSWORD_GUID As New Guid("{ab721a53-1e2f-11d0-9819-00aa0040529b}")

End Class
