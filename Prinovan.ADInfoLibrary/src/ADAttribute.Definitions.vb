''' <summary>
''' The built-in attribute definitions: how each AttributeType is named, loaded, filtered and shown
''' </summary>
''' <remarks></remarks>
Partial Public Class ADAttribute

    ''' <summary>
    ''' Returns the fully described attribute for a unique ID: the name of an AttributeType member, or the
    ''' unique ID of one of the CustomAttributes
    ''' </summary>
    ''' <param name="AttributeId">An AttributeType name or a custom attribute's unique ID</param>
    ''' <returns>The attribute, or Nothing if the ID is not recognised</returns>
    ''' <remarks>Flags: P = plain LDAP string allowed, S = special case plain LDAP (filtered through LDAP, value
    ''' worked out per object), M = multi-value, R = required (the name column), G = requires global catalog,
    ''' L = potentially long running, N = non-replicated (read from every DC)</remarks>
    Public Shared Function FromString(ByVal AttributeId As String) As ADAttribute
        ' Nothing or an empty ID returns Nothing at once, before either the enum parse or the
        ' custom attribute search runs.
        If String.IsNullOrEmpty(AttributeId) Then Return Nothing

        ' T is only read once TryParse has succeeded; on failure OrElse stops at the first test
        ' and T is not used.
        Dim T As AttributeType
        ' TryParse ignores case, so "CN" and "cn" both give Cn, but it also accepts digit strings
        ' such as "7" as a raw enum value; the IsNumeric test sends those to the custom search
        ' instead, as it does the name Custom itself. Example: "city" returns the built-in City
        ' definition, while "7" can only match a custom attribute's UniqueID.
        If Not [Enum].TryParse(AttributeId, True, T) OrElse IsNumeric(AttributeId) OrElse T = AttributeType.Custom Then
            ' Custom attributes are matched by UniqueID without regard to case, and the first
            ' match in CustomAttributes wins; the object returned is the element held in that
            ' collection, not a new one.
            For Each Att As ADAttribute In CustomAttributes
                If String.Compare(Att.UniqueID, AttributeId, True) = 0 Then Return Att
            Next
            ' An ID that is neither a built-in name nor a known custom UniqueID gives Nothing, so
            ' callers must check the result.
            Return Nothing
        End If

        ' Every built-in case builds a fresh ADAttribute through Define, so changes a caller makes
        ' to one result are not seen by later calls. The flag string and any LDAP names after it
        ' follow the letters explained in the remarks above.
        Select Case T
            ' The names after the flags are extra LDAP attributes passed to the constructor
            ' alongside memberOf. The M flag limits this attribute to Contains and DoesNotContain
            ' whatever its value type, and L marks it potentially long running.
            Case AttributeType.AllGroupMembership : Return Define(T, "All Group Memberships", "memberOf", AttributeCategory.GroupMembership, ExpectedValueType.ADObjectNameValue, "ML", "primaryGroupID", "objectSid")
            ' MGL adds the global catalog requirement to multi-value and long running; there is no
            ' P, so no plain LDAP string is allowed.
            Case AttributeType.AllGroupMembers : Return Define(T, "All Group Members", "member", AttributeCategory.GroupMembers, ExpectedValueType.ADObjectNameValue, "MGL")
            ' userWorkstations is a PlainStringValue without M, so this definition gets all ten
            ' string operators, and P allows a plain LDAP string.
            Case AttributeType.AllowLogOnTo : Return Define(T, "Log On To", "userWorkstations", AttributeCategory.Account, ExpectedValueType.PlainStringValue, "P")
            ' An empty flag string sets none of the flag properties; DateValue alone picks
            ' IsBefore and IsMoreRecentThan, and Not Flags.Contains("N") passes True.
            Case AttributeType.AccountExpires : Return Define(T, "Account Expires", "accountExpires", AttributeCategory.Account, ExpectedValueType.DateValue, "")
            ' N is the only flag that turns its constructor argument to False, marking a
            ' non-replicated value read from every DC; IntegerValue gives the four integer
            ' operators.
            Case AttributeType.BadPasswordCount : Return Define(T, "Bad Password Count", "badPwdCount", AttributeCategory.NonReplicated, ExpectedValueType.IntegerValue, "N")
            Case AttributeType.BadPasswordTime : Return Define(T, "Last Bad Password Attempt", "badPasswordTime", AttributeCategory.NonReplicated, ExpectedValueType.DateValue, "N")
            ' The LDAP attribute does not pick the operators: objectSid here is a BooleanValue, so
            ' Define falls through to Equals and DoesNotEqual.
            Case AttributeType.CannotChangePassword : Return Define(T, "User Cannot Change Password", "objectSid", AttributeCategory.Account, ExpectedValueType.BooleanValue, "")
            Case AttributeType.City : Return Define(T, "City", "l", AttributeCategory.Address, ExpectedValueType.PlainStringValue, "P")
            ' R marks this as the required name column; GPOName, Name and PrinterName use PR the
            ' same way.
            Case AttributeType.Cn : Return Define(T, "Name", "cn", AttributeCategory.General, ExpectedValueType.PlainStringValue, "PR")
            Case AttributeType.Company : Return Define(T, "Company", "company", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "P")
            ' Unlike AllGroupMembers on the same member attribute, this definition has no M flag,
            ' so as a BooleanValue it gets Equals and DoesNotEqual rather than Contains.
            Case AttributeType.ContainsMemberFromExternalDomain : Return Define(T, "Contains Member From External Domain", "member", AttributeCategory.GroupMembers, ExpectedValueType.BooleanValue, "GL")
            Case AttributeType.Country : Return Define(T, "Country", "c", AttributeCategory.Address, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.CreationDate : Return Define(T, "Creation Date", "whenCreated", AttributeCategory.General, ExpectedValueType.DateValue, "")
            Case AttributeType.Department : Return Define(T, "Department", "department", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.Description : Return Define(T, "Description", "description", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            ' DialInValue has no case of its own in Define, so it gets only Equals and
            ' DoesNotEqual.
            Case AttributeType.DialInPermission : Return Define(T, "Dial-in Permission", "msNPAllowDialin", AttributeCategory.Account, ExpectedValueType.DialInValue, "")
            ' PM lets this membership list be filtered by a plain LDAP string while it still gets
            ' only Contains and DoesNotContain.
            Case AttributeType.DirectGroupMembership : Return Define(T, "Direct Group Memberships", "memberOf", AttributeCategory.GroupMembership, ExpectedValueType.ADObjectNameValue, "PM", "primaryGroupID", "objectSid")
            ' S together with P marks a special case: filtered through LDAP, with the shown value
            ' worked out for each object.
            Case AttributeType.DisabledUserComputer : Return Define(T, "Disabled", "userAccountControl", AttributeCategory.Account, ExpectedValueType.BooleanValue, "PS")
            Case AttributeType.DisplayName : Return Define(T, "Display Name", "displayName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.DistinguishedName : Return Define(T, "Distinguished Name", "distinguishedName", AttributeCategory.System, ExpectedValueType.PlainStringValue, "")
            ' DistributionGroupMembership and SecurityGroupMembership differ from
            ' AllGroupMembership only in T, display name and the added G, which requires the
            ' global catalog.
            Case AttributeType.DistributionGroupMembership : Return Define(T, "Distribution Group Memberships", "memberOf", AttributeCategory.GroupMembership, ExpectedValueType.ADObjectNameValue, "MGL", "primaryGroupID", "objectSid")
            Case AttributeType.Division : Return Define(T, "Division", "division", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.DnsHostName : Return Define(T, "DNS Host Name", "dNSHostName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.EmailAddress : Return Define(T, "Email Address", "mail", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.EmployeeID : Return Define(T, "Employee ID", "employeeID", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.ExchangeAlias : Return Define(T, "Exchange Alias", "mailNickname", AttributeCategory.Exchange, ExpectedValueType.PlainStringValue, "P")
            ' ExchangePrimarySmtp and ExchangeAllSmtp read the same proxyAddresses attribute; only
            ' the M flag on the next line makes their operator sets differ, ten string operators
            ' here against two there.
            Case AttributeType.ExchangePrimarySmtp : Return Define(T, "Exchange Primary SMTP Address", "proxyAddresses", AttributeCategory.Exchange, ExpectedValueType.PlainStringValue, "")
            Case AttributeType.ExchangeAllSmtp : Return Define(T, "Exchange All SMTP Addresses", "proxyAddresses", AttributeCategory.Exchange, ExpectedValueType.PlainStringValue, "M")
            Case AttributeType.ExchangeMailboxStore : Return Define(T, "Exchange Mailbox Store", "homeMDB", AttributeCategory.Exchange, ExpectedValueType.PlainStringValue, "")
            Case AttributeType.ExchangeStorageUseDefaults : Return Define(T, "Exchange Use Default Storage Limits", "mDBUseDefaults", AttributeCategory.Exchange, ExpectedValueType.BooleanValue, "P")
            ' mDBUseDefaults is loaded as the one extra attribute for each of the three storage
            ' limit definitions.
            Case AttributeType.ExchangeStorageWarning : Return Define(T, "Exchange Storage Warning Level (KB)", "mDBStorageQuota", AttributeCategory.Exchange, ExpectedValueType.IntegerValue, "", "mDBUseDefaults")
            Case AttributeType.ExchangeStoragePreventSend : Return Define(T, "Exchange Prevent Send Level (KB)", "mDBOverQuotaLimit", AttributeCategory.Exchange, ExpectedValueType.IntegerValue, "", "mDBUseDefaults")
            Case AttributeType.ExchangeStoragePreventSendReceive : Return Define(T, "Exchange Prevent Send And Receive Level (KB)", "mDBOverHardQuotaLimit", AttributeCategory.Exchange, ExpectedValueType.IntegerValue, "", "mDBUseDefaults")
            Case AttributeType.ExchangeDeletedRetentionUseDefaults : Return Define(T, "Exchange Use Default Deleted Item Retention", "deletedItemFlags", AttributeCategory.Exchange, ExpectedValueType.BooleanValue, "")
            ' The retention days carry deletedItemFlags as an extra attribute, the attribute the
            ' use-defaults definition above reads.
            Case AttributeType.ExchangeDeletedRetentionDays : Return Define(T, "Exchange Deleted Item Retention (Days)", "garbageCollPeriod", AttributeCategory.Exchange, ExpectedValueType.IntegerValue, "", "deletedItemFlags")
            Case AttributeType.ExchangeForwardTo : Return Define(T, "Exchange Forwarding Address", "altRecipient", AttributeCategory.Exchange, ExpectedValueType.ADObjectNameValue, "")
            ' P on a BooleanValue allows a plain LDAP string but does not widen the operators
            ' beyond Equals and DoesNotEqual.
            Case AttributeType.ExchangeHideFromGal : Return Define(T, "Exchange Hidden From Address Lists", "msExchHideFromAddressLists", AttributeCategory.Exchange, ExpectedValueType.BooleanValue, "P")
            Case AttributeType.Fax : Return Define(T, "Fax", "facsimileTelephoneNumber", AttributeCategory.Telephone, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.FirstName : Return Define(T, "First Name", "givenName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            ' GPOComputerVersion and GPOUserVersion pass identical arguments apart from T and
            ' display name, so Define treats them alike.
            Case AttributeType.GPOComputerVersion : Return Define(T, "Computer Version", "versionNumber", AttributeCategory.General, ExpectedValueType.IntegerValue, "")
            Case AttributeType.GPOFilePath : Return Define(T, "File Path", "gPCFileSysPath", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            ' The GPO GUID is taken from the name attribute, while GPOName below reads
            ' displayName.
            Case AttributeType.GPOGUID : Return Define(T, "GPO GUID", "name", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.GPOName : Return Define(T, "Name", "displayName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "PR")
            Case AttributeType.GPOUserVersion : Return Define(T, "User Version", "versionNumber", AttributeCategory.General, ExpectedValueType.IntegerValue, "")
            Case AttributeType.GPOStatus : Return Define(T, "GPO Status", "flags", AttributeCategory.General, ExpectedValueType.GpoStatusValue, "P")
            Case AttributeType.GroupNamePre2000 : Return Define(T, "Group Name (Pre-Windows 2000)", "sAMAccountName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            ' GroupMembers and GroupMembersIndirect both read member with MG; the indirect one
            ' adds L for potentially long running.
            Case AttributeType.GroupMembers : Return Define(T, "Direct Group Members", "member", AttributeCategory.GroupMembers, ExpectedValueType.ADObjectNameValue, "MG")
            Case AttributeType.GroupMembersIndirect : Return Define(T, "Indirect Group Members", "member", AttributeCategory.GroupMembers, ExpectedValueType.ADObjectNameValue, "MGL")
            ' GroupScope and GroupType both read groupType; GroupScopeValue and BooleanValue each
            ' fall to the Equals and DoesNotEqual case.
            Case AttributeType.GroupScope : Return Define(T, "Group Scope", "groupType", AttributeCategory.General, ExpectedValueType.GroupScopeValue, "")
            Case AttributeType.GroupType : Return Define(T, "Group Type", "groupType", AttributeCategory.General, ExpectedValueType.BooleanValue, "")
            Case AttributeType.GUID : Return Define(T, "GUID", "objectGUID", AttributeCategory.System, ExpectedValueType.PlainStringValue, "")
            Case AttributeType.HasGPOLinked : Return Define(T, "Has GPO Linked", "gPLink", AttributeCategory.General, ExpectedValueType.BooleanValue, "")
            Case AttributeType.HasThumbnailPhoto : Return Define(T, "Has Thumbnail Photo", "thumbnailPhoto", AttributeCategory.General, ExpectedValueType.BooleanValue, "")
            Case AttributeType.HomeDriveLetter : Return Define(T, "Home Drive Letter", "homeDrive", AttributeCategory.Profile, ExpectedValueType.DriveLetterValue, "P")
            Case AttributeType.HomeFolder : Return Define(T, "Home Folder", "homeDirectory", AttributeCategory.Profile, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.HomePhone : Return Define(T, "Home Phone", "homePhone", AttributeCategory.Telephone, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.IndirectGroupMembership : Return Define(T, "Indirect Group Memberships", "memberOf", AttributeCategory.GroupMembership, ExpectedValueType.ADObjectNameValue, "ML", "primaryGroupID", "objectSid")
            Case AttributeType.Initials : Return Define(T, "Initials", "initials", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.IpPhone : Return Define(T, "IP Phone", "ipPhone", AttributeCategory.Telephone, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.IsCriticalSystemObject : Return Define(T, "Is Critical System Object", "isCriticalSystemObject", AttributeCategory.System, ExpectedValueType.BooleanValue, "P")
            Case AttributeType.IsDeleted : Return Define(T, "Is Deleted", "isDeleted", AttributeCategory.System, ExpectedValueType.BooleanValue, "P")
            Case AttributeType.IsPrimaryGroup : Return Define(T, "Is A Primary Group", "objectSid", AttributeCategory.GroupMembers, ExpectedValueType.BooleanValue, "")
            Case AttributeType.JobTitle : Return Define(T, "Job Title", "title", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "P")
            ' ContainerValue has no case of its own, so this and the two parent container
            ' definitions get Equals and DoesNotEqual.
            Case AttributeType.LastKnownParent : Return Define(T, "Last Known Parent", "lastKnownParent", AttributeCategory.System, ExpectedValueType.ContainerValue, "P")
            ' LastLogon and LastLogonDC pass the same four extra attributes; they differ in T and
            ' in value type, DateValue against PlainStringValue, which gives them different
            ' operators.
            Case AttributeType.LastLogon : Return Define(T, "Last Logon", "lastLogon", AttributeCategory.NonReplicated, ExpectedValueType.DateValue, "N", "lastLogonTimestamp", "pwdLastSet", "whenCreated", "sAMAccountType")
            Case AttributeType.LastLogonDC : Return Define(T, "Last Logon Domain Controller", "lastLogon", AttributeCategory.NonReplicated, ExpectedValueType.PlainStringValue, "N", "lastLogonTimestamp", "pwdLastSet", "whenCreated", "sAMAccountType")
            Case AttributeType.LinkedGPONames : Return Define(T, "Linked GPOs", "gPLink", AttributeCategory.General, ExpectedValueType.PlainStringValue, "L")
            ' LockedOut and LockoutDate both read lockoutTime; the Boolean gets Equals and
            ' DoesNotEqual, the date IsBefore and IsMoreRecentThan.
            Case AttributeType.LockedOut : Return Define(T, "Locked Out", "lockoutTime", AttributeCategory.Account, ExpectedValueType.BooleanValue, "")
            Case AttributeType.LockoutDate : Return Define(T, "Lockout Date", "lockoutTime", AttributeCategory.Account, ExpectedValueType.DateValue, "")
            Case AttributeType.LogonScript : Return Define(T, "Logon Script", "scriptPath", AttributeCategory.Profile, ExpectedValueType.PlainStringValue, "P")
            ' distinguishedName is the LDAP name here; ML gives Contains and DoesNotContain and
            ' marks the attribute potentially long running.
            Case AttributeType.ManagedObjects : Return Define(T, "Managed Objects", "distinguishedName", AttributeCategory.Organization, ExpectedValueType.ADObjectNameValue, "ML")
            Case AttributeType.Manager : Return Define(T, "Manager", "manager", AttributeCategory.Organization, ExpectedValueType.ADObjectNameValue, "")
            ' The three manager detail definitions all read manager as a PlainStringValue with no
            ' flags, so they get the ten string operators but no plain LDAP filtering.
            Case AttributeType.ManagerLocation : Return Define(T, "Manager Location", "manager", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "")
            Case AttributeType.ManagerObjectType : Return Define(T, "Manager Object Type", "manager", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "")
            Case AttributeType.ManagerDescription : Return Define(T, "Manager Description", "manager", AttributeCategory.Organization, ExpectedValueType.PlainStringValue, "")
            Case AttributeType.MobilePhone : Return Define(T, "Mobile Phone", "mobile", AttributeCategory.Telephone, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.ModificationDate : Return Define(T, "Modification Date", "whenChanged", AttributeCategory.General, ExpectedValueType.DateValue, "")
            Case AttributeType.MustChangePassword : Return Define(T, "User Must Change Password At Next Logon", "pwdLastSet", AttributeCategory.Account, ExpectedValueType.BooleanValue, "")
            Case AttributeType.Name : Return Define(T, "Name", "name", AttributeCategory.General, ExpectedValueType.PlainStringValue, "PR")
            Case AttributeType.Notes : Return Define(T, "Notes", "info", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            ' The four child object counts share every argument except T and display name:
            ' IntegerValue gives Equals, DoesNotEqual, LargerThan and LessThan, and L marks them
            ' long running.
            Case AttributeType.NumberOfChildObjects : Return Define(T, "Number Of Child Objects", "distinguishedName", AttributeCategory.Other, ExpectedValueType.IntegerValue, "L")
            Case AttributeType.NumberOfChildUserObjects : Return Define(T, "Number Of Child User Objects", "distinguishedName", AttributeCategory.Other, ExpectedValueType.IntegerValue, "L")
            Case AttributeType.NumberOfChildComputerObjects : Return Define(T, "Number Of Child Computer Objects", "distinguishedName", AttributeCategory.Other, ExpectedValueType.IntegerValue, "L")
            Case AttributeType.NumberOfChildGroupObjects : Return Define(T, "Number Of Child Group Objects", "distinguishedName", AttributeCategory.Other, ExpectedValueType.IntegerValue, "L")
            Case AttributeType.NumberOfManagedObjects : Return Define(T, "Number Of Managed Objects", "distinguishedName", AttributeCategory.Organization, ExpectedValueType.IntegerValue, "L")
            ' Unlike the member lists above, this count has no M flag, so it gets the integer
            ' operators; G still requires the global catalog.
            Case AttributeType.NumberOfMembers : Return Define(T, "Number Of Members", "member", AttributeCategory.GroupMembers, ExpectedValueType.IntegerValue, "G")
            Case AttributeType.Office : Return Define(T, "Office", "physicalDeliveryOfficeName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.OperatingSystem : Return Define(T, "Operating System", "operatingSystem", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.OperatingSystemVersionNumber : Return Define(T, "Operating System Version", "operatingSystemVersion", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            ' The reversed parent container on the next line differs from this one only in T and
            ' display name.
            Case AttributeType.ParentContainer : Return Define(T, "Parent Container", "distinguishedName", AttributeCategory.General, ExpectedValueType.ContainerValue, "")
            Case AttributeType.ParentContainerReversed : Return Define(T, "Parent Container (Reversed)", "distinguishedName", AttributeCategory.General, ExpectedValueType.ContainerValue, "")
            ' Four definitions name pwdLastSet as their LDAP attribute; only
            ' PasswordExpirationDate also loads userAccountControl, and PasswordAge, as an
            ' IntegerValue, gets the integer operators.
            Case AttributeType.PasswordAge : Return Define(T, "Password Age (Days)", "pwdLastSet", AttributeCategory.Account, ExpectedValueType.IntegerValue, "")
            Case AttributeType.PasswordExpirationDate : Return Define(T, "Password Expiration Date", "pwdLastSet", AttributeCategory.Account, ExpectedValueType.DateValue, "", "userAccountControl")
            Case AttributeType.PasswordLastChanged : Return Define(T, "Password Last Changed", "pwdLastSet", AttributeCategory.Account, ExpectedValueType.DateValue, "")
            Case AttributeType.PasswordNeverExpires : Return Define(T, "Password Never Expires", "userAccountControl", AttributeCategory.Account, ExpectedValueType.BooleanValue, "")
            Case AttributeType.PasswordNotRequired : Return Define(T, "Password Not Required", "userAccountControl", AttributeCategory.Account, ExpectedValueType.BooleanValue, "")
            Case AttributeType.PoBox : Return Define(T, "PO Box", "postOfficeBox", AttributeCategory.Address, ExpectedValueType.PlainStringValue, "P")
            ' PrimaryGroup is an ADObjectNameValue without M, so it gets Equals and DoesNotEqual,
            ' with objectSid loaded alongside primaryGroupID.
            Case AttributeType.PrimaryGroup : Return Define(T, "Primary Group", "primaryGroupID", AttributeCategory.GroupMembership, ExpectedValueType.ADObjectNameValue, "PS", "objectSid")
            Case AttributeType.PrinterComment : Return Define(T, "Comment", "description", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.PrinterDriverName : Return Define(T, "Driver Name", "driverName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.PrinterLocation : Return Define(T, "Location", "location", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.PrinterName : Return Define(T, "Name", "printerName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "PR")
            Case AttributeType.PrinterPortName : Return Define(T, "Port Name", "portName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.PrinterServerName : Return Define(T, "Server Name", "serverName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.PrinterShareName : Return Define(T, "Share Name", "uNCName", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.ProfilePath : Return Define(T, "Profile Path", "profilePath", AttributeCategory.Profile, ExpectedValueType.PlainStringValue, "P")
            ' ProtectedFromDeletion names distinguishedName as its LDAP attribute yet is a
            ' BooleanValue, so it gets Equals and DoesNotEqual.
            Case AttributeType.ProtectedFromDeletion : Return Define(T, "Protected From Accidental Deletion", "distinguishedName", AttributeCategory.System, ExpectedValueType.BooleanValue, "")
            Case AttributeType.RequireSmartCard : Return Define(T, "Smart Card Required For Logon", "userAccountControl", AttributeCategory.Account, ExpectedValueType.BooleanValue, "")
            Case AttributeType.ReversibleEncryption : Return Define(T, "Store Password Using Reversible Encryption", "userAccountControl", AttributeCategory.Account, ExpectedValueType.BooleanValue, "")
            Case AttributeType.SecurityGroupMembership : Return Define(T, "Security Group Memberships", "memberOf", AttributeCategory.GroupMembership, ExpectedValueType.ADObjectNameValue, "MGL", "primaryGroupID", "objectSid")
            Case AttributeType.ServicePack : Return Define(T, "Service Pack", "operatingSystemServicePack", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            ' SIDValue shares the string operator list in Define, and SIDHistory below gets the
            ' same list because it has no M flag.
            Case AttributeType.SID : Return Define(T, "SID", "objectSid", AttributeCategory.System, ExpectedValueType.SIDValue, "")
            Case AttributeType.SIDHistory : Return Define(T, "SID History", "sIDHistory", AttributeCategory.System, ExpectedValueType.SIDValue, "")
            Case AttributeType.ShowInAdvancedViewOnly : Return Define(T, "Show In Advanced View Only", "showInAdvancedViewOnly", AttributeCategory.System, ExpectedValueType.BooleanValue, "P")
            Case AttributeType.State : Return Define(T, "State/Province", "st", AttributeCategory.Address, ExpectedValueType.PlainStringValue, "P")
            ' Street is the only address definition here that adds S to P.
            Case AttributeType.Street : Return Define(T, "Street", "streetAddress", AttributeCategory.Address, ExpectedValueType.PlainStringValue, "PS")
            Case AttributeType.Surname : Return Define(T, "Last Name", "sn", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.TelephoneNumber : Return Define(T, "Telephone Number", "telephoneNumber", AttributeCategory.Telephone, ExpectedValueType.PlainStringValue, "P")
            ' Username and UsernamePre2000 read different attributes, userPrincipalName and
            ' sAMAccountName, and both allow plain LDAP strings.
            Case AttributeType.Username : Return Define(T, "User Logon Name", "userPrincipalName", AttributeCategory.Account, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.UsernamePre2000 : Return Define(T, "User Logon Name (Pre-Windows 2000)", "sAMAccountName", AttributeCategory.Account, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.WebPage : Return Define(T, "Web Page", "wWWHomePage", AttributeCategory.General, ExpectedValueType.PlainStringValue, "P")
            Case AttributeType.ZipCode : Return Define(T, "Zip/Postal Code", "postalCode", AttributeCategory.Address, ExpectedValueType.PlainStringValue, "P")
        End Select

        ' Reached when TryParse yields a value that none of the cases above names.
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a built-in attribute, choosing its operators from the kind of value it holds
    ''' </summary>
    Private Shared Function Define(ByVal T As AttributeType, ByVal Display As String, ByVal Ldap As String, ByVal Cat As AttributeCategory,
                                   ByVal ValueType As ExpectedValueType, ByVal Flags As String, ByVal ParamArray Additional() As String) As ADAttribute
        ' Operators are chosen in two stages: the M flag decides first, and only single-value
        ' attributes are sorted by ExpectedValueType.
        Dim Ops() As QueryParameterOperator.ParameterOperator
        ' Flags are tested by single-letter Contains, which is case-sensitive and ignores order
        ' and unknown letters, so "LM" and "ML" mean the same and "m" sets nothing.
        If Flags.Contains("M") Then
            ' Every multi-value definition gets just these two operators whatever its value type.
            ' Example: AllGroupMembers, flags MGL and ADObjectNameValue, gets Contains and
            ' DoesNotContain.
            Ops = {QueryParameterOperator.ParameterOperator.Contains, QueryParameterOperator.ParameterOperator.DoesNotContain}
        Else
            Select Case ValueType
                ' SIDValue shares this list with PlainStringValue.
                Case ExpectedValueType.PlainStringValue, ExpectedValueType.SIDValue
                    ' The ten operators reach the constructor in this order, each wrapped in its
                    ' own QueryParameterOperator.
                    Ops = {QueryParameterOperator.ParameterOperator.BeginsWith, QueryParameterOperator.ParameterOperator.EndsWith, QueryParameterOperator.ParameterOperator.ShorterThan,
                           QueryParameterOperator.ParameterOperator.LongerThan, QueryParameterOperator.ParameterOperator.Equals, QueryParameterOperator.ParameterOperator.DoesNotEqual,
                           QueryParameterOperator.ParameterOperator.Contains, QueryParameterOperator.ParameterOperator.DoesNotContain,
                           QueryParameterOperator.ParameterOperator.DoesNotBeginWith, QueryParameterOperator.ParameterOperator.DoesNotEndWith}
                Case ExpectedValueType.DateValue
                    ' Dates get only the two ordering operators, with no equality test.
                    Ops = {QueryParameterOperator.ParameterOperator.IsBefore, QueryParameterOperator.ParameterOperator.IsMoreRecentThan}
                ' LargeIntegerValue shares the integer list: Equals, DoesNotEqual, LargerThan and
                ' LessThan.
                Case ExpectedValueType.IntegerValue, ExpectedValueType.LargeIntegerValue
                    Ops = {QueryParameterOperator.ParameterOperator.Equals, QueryParameterOperator.ParameterOperator.DoesNotEqual,
                           QueryParameterOperator.ParameterOperator.LargerThan, QueryParameterOperator.ParameterOperator.LessThan}
                ' Every other value type, among them BooleanValue, DialInValue, GroupScopeValue,
                ' GpoStatusValue, DriveLetterValue, ContainerValue and ADObjectNameValue without
                ' M, gets Equals and DoesNotEqual.
                Case Else
                    Ops = {QueryParameterOperator.ParameterOperator.Equals, QueryParameterOperator.ParameterOperator.DoesNotEqual}
            End Select
        End If

        ' No extra LDAP names become Nothing rather than an empty array. The seventh argument is
        ' True unless N is present, and P and S become the two trailing Booleans. Example:
        ' BadPasswordCount, flags N and IntegerValue, gets four operators, False for the seventh
        ' argument and False for both P and S.
        Dim Attribute As New ADAttribute(Display, Ldap, If(Additional.Length = 0, Nothing, Additional), Cat,
                                         Ops.Select(Function(O) New QueryParameterOperator(O)).ToList, T, Not Flags.Contains("N"), ValueType,
                                         Flags.Contains("P"), Flags.Contains("S"))
        ' The remaining four flags are set as properties after construction rather than passed in;
        ' each is False when its letter is absent.
        Attribute.MultiValue = Flags.Contains("M")
        Attribute.IsRequired = Flags.Contains("R")
        Attribute.RequiresGC = Flags.Contains("G")
        Attribute.PotentiallyLongRunning = Flags.Contains("L")
        Return Attribute
    End Function

End Class
