Imports Prinovan.WindowsApi

''' <summary>
''' Represents an Active Directory attribute and stores information about the attribute, primarily used when executing Active Directory queries
''' </summary>
''' <remarks></remarks>
Partial Public Class ADAttribute
    Implements IComparable(Of ADAttribute)

#Region "Public enumerations"

    ''' <summary>
    ''' Represents a general type of value expected for a specific attribute - callers can use this to determine how to retrieve
    ''' additional information from the user and also for formatting the value in user interfaces
    ''' </summary>
    ''' <remarks></remarks>
    Enum ExpectedValueType
        ''' <summary>
        ''' These members have no explicit values, so each one's number follows its position in the
        ''' list. Inserting or reordering members changes the number of every later member, for
        ''' anything that stores or compares the numbers.
        ''' </summary>
        ADObjectNameValue
        BooleanValue
        ContainerValue
        DateValue
        DriveLetterValue
        GroupScopeValue
        GpoStatusValue
        PlainStringValue
        IntegerValue
        DialInValue
        SIDValue
        LargeIntegerValue
        ByteArrayValue
    End Enum

    ''' <summary>
    ''' Provides a category for attributes - used for organising attribute selection
    ''' </summary>
    ''' <remarks></remarks>
    Enum AttributeCategory
        ''' <summary>
        ''' The values run from 1 to 13 and none is zero. A field of this type that was never
        ''' assigned holds 0, which matches no named category.
        ''' </summary>
        General = 1
        Account = 2
        System = 3
        Other = 4
        NonReplicated = 5
        GroupMembers = 6
        GroupMembership = 7
        Telephone = 8
        Organization = 9
        Address = 10
        Exchange = 11
        Custom = 12
        Profile = 13
    End Enum

    ''' <summary>
    ''' An enumeration of possible attribute types - each type represents an individual attribute in the Active Directory schema (or a special case
    ''' for attribute retrieval)
    ''' </summary>
    ''' <remarks></remarks>
    Enum AttributeType
        ''' <remarks>A special case attribute which retrieves all group memberships (i.e. recursive)</remarks>
        AllGroupMembership

        ''' <remarks>A special case attribute which retrieves all group members (i.e. recursive)</remarks>
        AllGroupMembers

        ''' <summary>
        ''' Member names also serve as attribute identifiers: UniqueID returns Type.ToString for
        ''' every type except Custom. Renaming a member therefore changes the ID that query
        ''' definitions use to refer to that attribute. The numbers follow declaration order, as
        ''' with the other implicit enums here.
        ''' </summary>
        AllowLogOnTo

        AccountExpires
        BadPasswordCount
        BadPasswordTime
        CannotChangePassword

        ''' <remarks>The city that an object belongs to (the "l" or "locality" LDAP attribute)</remarks>
        City

        ''' <remarks>The Relative Distinguished Name (or "name only") of an object</remarks>
        Cn

        ''' <remarks>The primary organisation that an object belongs to (the "company" LDAP attribute)</remarks>
        Company

        ''' <remarks>A special case attribute which indicates whether a group contains members which belong to another domain</remarks>
        ContainsMemberFromExternalDomain

        ''' <remarks>The country that an object belongs to (an "abbreviated name" from the "c" LDAP attribute)</remarks>
        Country

        ''' <remarks>The creation date of an object</remarks>
        CreationDate

        ''' <remarks>A custom LDAP attribute which cannot otherwise be classified</remarks>
        Custom

        ''' <remarks>The department that an object belongs to (the "department" LDAP attribute)</remarks>
        Department

        ''' <remarks>The description of an object</remarks>
        Description
        DialInPermission

        ''' <remarks>A special case attribute which retrieves only direct group memberships</remarks>
        DirectGroupMembership

        DisabledUserComputer

        ''' <remarks>An object's display name - for users, this is the name displayed in Exchange</remarks>
        DisplayName

        ''' <remarks>The distinguished name of an object</remarks>
        DistinguishedName

        ''' <remarks>The distribution group membership of an object</remarks>
        DistributionGroupMembership

        ''' <remarks>The unit/division that an object belongs to (the "division" LDAP attribute)</remarks>
        Division

        ''' <remarks>The DNS host name of an object</remarks>
        DnsHostName

        ''' <remarks>The email address of an object (the "mail" LDAP attribute)</remarks>
        EmailAddress

        ''' <remarks>The employee ID of an object (the "employeeID" LDAP attribute)</remarks>
        EmployeeID

        ''' <remarks>The alias (mail nickname) of an Exchange recipient (Exchange extension attribute)</remarks>
        ExchangeAlias

        ''' <remarks>The primary SMTP address of an Exchange recipient (Exchange extension attribute)</remarks>
        ExchangePrimarySmtp

        ''' <remarks>All SMTP addresses of an Exchange recipient (Exchange extension attribute)</remarks>
        ExchangeAllSmtp

        ''' <remarks>The Exchange mailbox store of the user or system mailbox (Exchange extension attribute)</remarks>
        ExchangeMailboxStore

        ''' <remarks>Returns true if storage defaults should be used for the Exchange recipient (Exchange extension attribute)</remarks>
        ExchangeStorageUseDefaults

        ''' <remarks>The warn storage level for an Exchange recipient or zero if not specified (Exchange extension attribute)</remarks>
        ExchangeStorageWarning

        ''' <remarks>The prevent send storage level for an Exchange recipient or zero if not specified (Exchange extension attribute)</remarks>
        ExchangeStoragePreventSend

        ''' <remarks>The prevent send receive storage level for an Exchange recipient or zero if not specified (Exchange extension attribute)</remarks>
        ExchangeStoragePreventSendReceive

        ''' <remarks>Returns true if defaults should be used for the deleted item retention window</remarks>
        ExchangeDeletedRetentionUseDefaults

        ''' <remarks>Returns the number of days the deleted item retention window is set to, or zero if defaults should be used</remarks>
        ExchangeDeletedRetentionDays

        ''' <remarks>Returns the forwarding address of an Exchange recipient if it has one or an empty string if not (Exchange extension attribute)</remarks>
        ExchangeForwardTo

        ''' <remarks>Returns true if the Exchange recipient is hidden from the Global Address List (Exchange extension attribute)</remarks>
        ExchangeHideFromGal

        ''' <remarks>The fax number of an object (the "facsimileTelephoneNumber" LDAP attribute)</remarks>
        Fax

        ''' <remarks>The first name of an object (the "givenName" LDAP attribute)</remarks>
        FirstName

        ''' <remarks>The computer policy version number of a GPO</remarks>
        GPOComputerVersion

        ''' <remarks>The file path of a GPO (the "gPCFileSysPath" LDAP attribute)</remarks>
        GPOFilePath

        ''' <remarks>The unique GUID of a GPO</remarks>
        GPOGUID

        ''' <remarks>The name of a GPO (the "displayName" LDAP attribute)</remarks>
        GPOName

        ''' <remarks>The user policy version number of a GPO</remarks>
        GPOUserVersion

        ''' <remarks>The enabled/disabled status of the object</remarks>
        GPOStatus

        ''' <remarks>The pre 2000 name of a group</remarks>
        GroupNamePre2000

        ''' <remarks>The direct members of a group only</remarks>
        GroupMembers

        ''' <remarks>All members of the group (i.e. recursive group memberships)</remarks>
        GroupMembersIndirect

        ''' <remarks>The scope of a group</remarks>
        GroupScope

        ''' <remarks>The type of group (security or distribution)</remarks>
        GroupType

        ''' <remarks>The unique GUID of an object</remarks>
        GUID

        ''' <remarks>Whether or not an object has at least one GPO linked to it</remarks>
        HasGPOLinked

        ''' <remarks>Whether or not a user or contact has a thumbnail photo</remarks>
        HasThumbnailPhoto

        ''' <remarks>The drive letter that the "homeDirectory" LDAP attribute is mapped to (where the "homeDrive" attribute contains the drive letter)</remarks>
        HomeDriveLetter

        ''' <remarks>The home directory of a user (the "homeDirectory" LDAP attribute)</remarks>
        HomeFolder

        ''' <remarks>The home phone number of an object (the "homePhone" LDAP attribute)</remarks>
        HomePhone

        ''' <remarks>The indirect group memberships of an object</remarks>
        IndirectGroupMembership

        ''' <remarks>The initials of an object (the "initials" LDAP attribute)</remarks>
        Initials

        ''' <remarks>The IP Phone setting of an object (the "ipPhone" LDAP attribute)</remarks>
        IpPhone

        ''' <remarks>Whether or not an object is flagged as a critical system object</remarks>
        IsCriticalSystemObject

        ''' <remarks>Whether or not an object is flagged as deleted or is in a deleted state</remarks>
        IsDeleted

        ''' <remarks>Whether or not a group is the user's primary group</remarks>
        IsPrimaryGroup

        ''' <remarks>The job title of an object (the "title" LDAP attribute)</remarks>
        JobTitle

        ''' <remarks>The LDAP attribute which stores the previous parent of a deleted object</remarks>
        LastKnownParent

        ''' <remarks>The last logon date of an object (all domain controllers in a domain, non-replicated)</remarks>
        LastLogon

        ''' <remarks>The last domain controller used by a logon event for a computer or user</remarks>
        LastLogonDC

        ''' <remarks>Lists the names (display name) of all linked GPOs</remarks>
        LinkedGPONames

        ''' <remarks>Whether or not an object is locked out</remarks>
        LockedOut

        ''' <remarks>The lockout date of an object</remarks>
        LockoutDate

        ''' <remarks>The logon script of an object (the "scriptPath" LDAP attribute)</remarks>
        LogonScript

        ''' <remarks>An "is managed by" collection - the objects managed by this object</remarks>
        ManagedObjects

        ''' <remarks>The manager of an object (the "manager" LDAP attribute)</remarks>
        Manager

        ''' <remarks>The location of an object's manager (the "physicalDeliveryOfficeName" LDAP attribute on the manager object)</remarks>
        ManagerLocation

        ''' <remarks>The (friendly) object type of an object's manager</remarks>
        ManagerObjectType

        ''' <remarks>The description of an object's manager (the "description" LDAP attribute on the manager object)</remarks>
        ManagerDescription

        ''' <remarks>The mobile phone number of an object (the "mobile" LDAP attribute)</remarks>
        MobilePhone

        ''' <remarks>The last modified date of an object</remarks>
        ModificationDate
        MustChangePassword

        ''' <remarks>The name of an object (the "name" LDAP attribute)</remarks>
        Name

        ''' <remarks>The information field of an object (the "info" LDAP attribute)</remarks>
        Notes

        ''' <remarks>The number of child objects of all types, non-recursive</remarks>
        NumberOfChildObjects

        ''' <remarks>The number of child objects of type "user", non-recursive</remarks>
        NumberOfChildUserObjects

        ''' <remarks>The number of child objects of type "computer", non-recursive</remarks>
        NumberOfChildComputerObjects

        ''' <remarks>The number of child objects of type "group", non-recursive</remarks>
        NumberOfChildGroupObjects

        ''' <remarks>The "is managed by" count for an object</remarks>
        NumberOfManagedObjects

        ''' <remarks>The number of members in a group</remarks>
        NumberOfMembers

        ''' <remarks>The physical office location of an object (the "physicalDeliveryOfficeName" LDAP attribute)</remarks>
        Office

        ''' <remarks>The operating system name of a computer</remarks>
        OperatingSystem

        ''' <remarks>The operating system version number of a computer</remarks>
        OperatingSystemVersionNumber

        ''' <remarks>Retrieves the position of an object in the domain "tree" (i.e. the object's container in distinguished name format)</remarks>
        ParentContainer

        ''' <remarks>Retrieves the parent container of an object but with reversed components so that the object's domain is at the start, but the OU structure is from top to bottom</remarks>
        ParentContainerReversed

        ''' <remarks>The span of time since the password was last changed</remarks>
        PasswordAge

        ''' <remarks>The date that the password expires (calculated using the domain password policy and the pwdLastSet LDAP attribute)</remarks>
        PasswordExpirationDate

        ''' <remarks>The date that the password was last changed</remarks>
        PasswordLastChanged

        ''' <remarks>Whether or not the password never expires</remarks>
        PasswordNeverExpires

        ''' <remarks>Whether or not the password for a user is not required</remarks>
        PasswordNotRequired

        ''' <remarks>The PO Box of an object (the "postOfficeBox" LDAP attribute)</remarks>
        PoBox

        ''' <remarks>The primary group of an object (the "primaryGroupID" LDAP attribute)</remarks>
        PrimaryGroup

        ''' <remarks>The printer comment of a printer object (the "comment" LDAP attribute)</remarks>
        PrinterComment

        ''' <remarks>The printer driver name of a printer object (the "driverName" LDAP attribute)</remarks>
        PrinterDriverName

        ''' <remarks>The printer location of a printer object</remarks>
        PrinterLocation

        ''' <remarks>The printer name of a printer object (the "printerName" LDAP attribute)</remarks>
        PrinterName

        ''' <remarks>The printer port name of a printer object (the "portName" LDAP attribute)</remarks>
        PrinterPortName

        ''' <remarks>The printer server name of a printer object</remarks>
        PrinterServerName

        ''' <remarks>The printer share name of a printer object (the "uNCName" LDAP attribute)</remarks>
        PrinterShareName

        ''' <remarks>The path of the users roaming or mandatory profile (the "profilePath" LDAP attribute)</remarks>
        ProfilePath

        ''' <remarks>Whether or not an object is protected from accidental deletion</remarks>
        ProtectedFromDeletion

        ''' <remarks>Whether or not a user has to use a smart card to log on</remarks>
        RequireSmartCard

        ''' <remarks>Whether or not a user password is stored using reversible encryption</remarks>
        ReversibleEncryption

        ''' <remarks>The security group membership of an object</remarks>
        SecurityGroupMembership

        ''' <remarks>The service pack version of a computer's operating system</remarks>
        ServicePack

        ''' <remarks>The security identifier (SID) of an object</remarks>
        SID

        ''' <remarks>The SID history field of an object</remarks>
        SIDHistory

        ''' <remarks>Whether or not an object is set to display only to users with "advanced view" option turned on</remarks>
        ShowInAdvancedViewOnly

        ''' <remarks>The state of an object (the "st" LDAP attribute)</remarks>
        State

        ''' <remarks>The street of an object (the "streetAddress" LDAP attribute)</remarks>
        Street

        ''' <remarks>The last name of an object (the "sn" LDAP attribute)</remarks>
        Surname

        ''' <remarks>The telephone number of an object (the "telephoneNumber" LDAP attribute)</remarks>
        TelephoneNumber

        ''' <remarks>The SAM account name of a security principal object</remarks>
        Username

        ''' <remarks>The pre-2000 name of a security principal object</remarks>
        UsernamePre2000

        ''' <remarks>The web page of an object (the "wWWHomePage" LDAP attribute)</remarks>
        WebPage

        ''' <remarks>The zip code or postal code of an object (the "postalCode" LDAP attribute)</remarks>
        ZipCode
    End Enum

    ''' <summary>
    ''' Returns a "display name" for a given value based on the associated attribute type
    ''' </summary>
    ''' <param name="Value">The value to parse</param>
    ''' <param name="Type">The type of value to convert</param>
    ''' <param name="IsGroupType">Whether or not the value corresponds to the group type attribute (only used for boolean values)</param>
    ''' <param name="FullDn">Used when converting distinguished names into common name only format; if True, the full distinguished name is returned instead</param>
    ''' <param name="RelativeDays">A number of days relative to today's date, or a negative number if the date is absolute</param>
    ''' <param name="RelativeDirection">True if the relative days are after today's date, False if before</param>
    ''' <param name="IsTextLengthOperator">Whether or not the value is a text length</param>
    ''' <returns>The "friendly" value, such as "Security" for a True value if IsGroupType was True, or the supplied value as a string or
    ''' "[No Value]" if no value was supplied</returns>
    ''' <remarks></remarks>
    Public Shared Function GetValueDisplayName(Value As Object, Type As ExpectedValueType, IsGroupType As Boolean, FullDn As Boolean,
                                                RelativeDays As Integer, RelativeDirection As Boolean, IsTextLengthOperator As Boolean) As String

        ' If we've got a text length operator, the value is the number of characters

        If IsTextLengthOperator Then Return CStr(Value) + " characters"

        ' The text length check above takes precedence over every type. A length comparison on a
        ' date or object-name attribute still reads as "<n> characters", and relative-date
        ' settings are ignored in that case.
        Select Case Type
            ' The value is expected to be a distinguished name. When FullDn is False, only the
            ' common name part is shown.
            Case ExpectedValueType.ADObjectNameValue
                ' If we want the full DN, just return it (cast the object as a string)
                If FullDn Then Return CStr(Value)

                ' If we want the CN part of the DN, return that
                Return ActiveDirectoryHelper.GetCnFromDistinguishedName(CStr(Value))

            ' IsGroupType only matters here. For any other type, that flag has no effect on the
            ' result.
            Case ExpectedValueType.BooleanValue
                ' If we have a group type, we need to convert it into something meaningful; otherwise, just convert the boolean
                ' value to a string and return that

                If IsGroupType Then
                    ' True yields "Security", False yields "Distribution"
                    If CBool(Value) Then
                        ' For a group type, True is shown as "Security" and False as
                        ' "Distribution", instead of a raw boolean.
                        Return "Security"
                    Else
                        Return "Distribution"
                    End If
                Else
                    ' The value is shown in upper case. For example, True becomes "TRUE" and False
                    ' becomes "FALSE".
                    Return CBool(Value).ToString.ToUpper
                End If

            ' Status numbers outside 0 to 3 come back as "Unknown" from GpoFlagToString.
            Case ExpectedValueType.GpoStatusValue
                ' GPO status is stored as a number, so use the static value -> text method here to return what we want
                Return GpoFlagToString(CInt(Value))

            ' When RelativeDays is zero or more, the date is relative and Value is not consulted
            ' at all. Only a negative RelativeDays falls through to the absolute date.
            Case ExpectedValueType.DateValue
                ' The date may be relative to today's date, in which case we return the number of days and the direction
                ' in preference to just returning the date/time.

                If RelativeDays >= 0 Then
                    ' For example, 7 with direction True gives "7 days after today's date". Zero
                    ' with direction False gives "0 days before today's date".
                    If RelativeDirection Then
                        Return CStr(RelativeDays) + " days after today's date"
                    Else
                        Return CStr(RelativeDays) + " days before today's date"
                    End If
                Else
                    ' The date is absolute so just convert it to a string and return it
                    Return CStr(Value)
                End If

            ' VB string comparison treats Nothing as equal to an empty string, so a null Value
            ' also produces "[No Value]" here.
            Case Else
                ' For the rest of the types, just work out if the value is empty or not - if it is empty, return "[No Value]" and if not, just return the same value as we started with
                If CStr(Value) = String.Empty Then Return "[No Value]"
                Return CStr(Value)
        End Select

    End Function

    ''' <summary>
    ''' Returns the display name for a GPO status flag
    ''' </summary>
    ''' <param name="Flag">An integer value that represents a GPO status</param>
    ''' <returns>A string representing the GPO status</returns>
    ''' <remarks></remarks>
    Public Shared Function GpoFlagToString(Flag As Integer) As String
        ' The strings read as two independent bits: 1 for user settings and 2 for computer
        ' settings. 3 is both together (1 + 2), which is why it reads "All settings disabled".
        Select Case Flag
            Case 0 : Return "Enabled"
            Case 1 : Return "User settings disabled"
            Case 2 : Return "Computer settings disabled"
            Case 3 : Return "All settings disabled"
            Case Else : Return "Unknown"
        End Select
    End Function

#End Region

#Region "Private members"

#End Region

#Region "Public properties"

    ''' <remarks>The friendly display name of this attribute</remarks>
    Public Property DisplayName() As String
        Get
            Return _DisplayName
        End Get
        Set(value As String)
            _DisplayName = value
        End Set
    End Property

    ''' <remarks>Unique identifier used when parsing query string definitions to refer to a specific attribute</remarks>
    Public Property UniqueID() As String
        Get
            ' The ID of the attribute is the name of the type, unless this is a custom
            ' attribute (i.e. is of type "Custom")
            If Type = AttributeType.Custom Then Return _UniqueID Else Return Type.ToString
        End Get
        Set(value As String)
            ' The value is stored whatever the type, but the getter only returns it for Custom
            ' attributes. For other types, setting it changes nothing visible.
            _UniqueID = value
        End Set
    End Property

    ''' <remarks>The object types that this attribute applies to</remarks>
    Public Property AppliesToObjectTypes() As List(Of Query.ObjectType)
        Get
            Return _AppliesToObjectTypes
        End Get
        Set(value As List(Of Query.ObjectType))
            _AppliesToObjectTypes = value
        End Set
    End Property

    ''' <remarks>Whether or not a plain LDAP string is allowable for this attribute</remarks>
    Public Property PlainLdapStringAllowed() As Boolean
        Get
            Return _PlainLdapStringAllowed
        End Get
        Set(value As Boolean)
            _PlainLdapStringAllowed = value
        End Set
    End Property

    ''' <remarks>The valid logical operators for this attribute</remarks>
    Public Property ValidOperators() As List(Of QueryParameterOperator)
        Get
            Return _ValidOperators
        End Get
        Set(value As List(Of QueryParameterOperator))
            _ValidOperators = value
        End Set
    End Property

    ''' <remarks>Whether or not this attribute is a special case when used as a plain LDAP string</remarks>
    Public Property SpecialCasePlainLdap() As Boolean
        Get
            Return _SpecialCasePlainLdap
        End Get
        Set(value As Boolean)
            _SpecialCasePlainLdap = value
        End Set
    End Property

    ''' <remarks>The attribute type</remarks>
    Public Property Type() As AttributeType
        Get
            Return _Type
        End Get
        Set(value As AttributeType)
            ' Changing Type also changes UniqueID for non-custom attributes. That in turn changes
            ' how Equals matches this instance.
            _Type = value
        End Set
    End Property

    ''' <remarks>Whether or not the attribute may result in an operation which takes more time to complete than others (such as recursive group
    ''' operations)</remarks>
    Public Property PotentiallyLongRunning() As Boolean
        Get
            Return _PotentiallyLongRunning
        End Get
        Set(value As Boolean)
            _PotentiallyLongRunning = value
        End Set
    End Property

    ''' <remarks>The primary LDAP name for this attribute</remarks>
    Public Property LdapName() As String
        Get
            Return _LdapName
        End Get
        Set(value As String)
            _LdapName = value
        End Set
    End Property

    ''' <remarks>Additional LDAP names which map to this attribute</remarks>
    Public Property AdditionalLdapNames() As String()
        Get
            Return _AdditionalLdapNames
        End Get
        Set(value() As String)
            ' The array is kept by reference, like the list properties.
            _AdditionalLdapNames = value
        End Set
    End Property

    ''' <remarks>Whether or not the attribute is required</remarks>
    Public Property IsRequired() As Boolean
        Get
            Return _IsRequired
        End Get
        Set(value As Boolean)
            _IsRequired = value
        End Set
    End Property

    ''' <remarks>Whether or not the attribute can contain multiple values</remarks>
    Public Property MultiValue() As Boolean
        Get
            Return _MultiValue
        End Get
        Set(value As Boolean)
            _MultiValue = value
        End Set
    End Property

    ''' <remarks>Whether or not the attribute value is specific to a single domain controller (i.e. non-replicated)</remarks>
    Public Property SingleDC() As Boolean
        Get
            Return _SingleDC
        End Get
        Set(value As Boolean)
            _SingleDC = value
        End Set
    End Property

    ''' <remarks>Specifies the basic type of value this attribute represents and accepts (i.e. a string, number, date or object name)</remarks>
    Public Property TypeOfValue() As ExpectedValueType
        Get
            Return _TypeOfValue
        End Get
        Set(value As ExpectedValueType)
            _TypeOfValue = value
        End Set
    End Property

    ''' <remarks>The category that this attribute belongs to, used for organising attribute selection</remarks>
    Public Property Category() As AttributeCategory
        Get
            Return _Category
        End Get
        Set(value As AttributeCategory)
            _Category = value
        End Set
    End Property

    ''' <remarks>Whether or not the global catalog must be queried to retrieve the attribute</remarks>
    Public Property RequiresGC() As Boolean
        Get
            Return _RequiresGC
        End Get
        Set(value As Boolean)
            _RequiresGC = value
        End Set
    End Property

#End Region

#Region "Public methods and functions"

    ''' <remarks>The friendly display name of this attribute</remarks>
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function

    ''' <remarks>Equality based on the unique ID - if both instances are of the same type and have the same unique ID (ignoring case), they are considered to be equal</remarks>
    Public Overrides Function Equals(obj As Object) As Boolean
        ' Instances match only when they have exactly the same runtime type and UniqueIDs that are
        ' equal ignoring case. For example, two Custom attributes with IDs "Foo" and "foo" are
        ' equal.
        Return obj IsNot Nothing AndAlso obj.GetType Is Me.GetType AndAlso String.Compare(CType(obj, ADAttribute).UniqueID, UniqueID, True) = 0
    End Function

    ''' <remarks>Implements IComparable such that it can be used by List(Of T).Sort, etc - sorts alphabetically by friendly name</remarks>
    Public Function CompareTo(other As ADAttribute) As Integer _
        Implements IComparable(Of ADAttribute).CompareTo
        ' String.Compare here is culture-sensitive and case-sensitive. A Nothing display name
        ' sorts before any non-null name.
        Return String.Compare(DisplayName, other.DisplayName)
    End Function

#End Region

End Class
