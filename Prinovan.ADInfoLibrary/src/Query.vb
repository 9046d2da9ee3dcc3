''' <summary>
''' Represents a query
''' </summary>
''' <remarks></remarks>
Public Class Query

    Private _Name As String = String.Empty
    Private _FilePath As String = String.Empty
    Private _IconIndex As Integer = 0
    Private _Type As ObjectType
    Private _Parameters As New List(Of QueryParameter)
    Private _Problem As String = String.Empty
    Private _AllowModify As Boolean = True
    Private _Author As String = String.Empty
    ''' <summary>
    ''' Unlike the other string fields, this has no initialiser. It stays Nothing until it is set.
    ''' </summary>
    Private _CreationDate As String
    ''' <remarks>Indicates which object type this query should be used with</remarks>
    Enum ObjectType
        ''' <summary>
        ''' The values run from 1 to 7. An unset Type is 0, for which the two shared functions below
        ''' return "Unrecognised Object Type" and an empty filter.
        ''' </summary>
        Computers = 1
        Contacts = 2
        Containers = 3
        GroupPolicyObjects = 4
        Groups = 5
        Printers = 6
        Users = 7
    End Enum

    ''' <remarks>Returns the friendly name for a given object type (i.e. user for users)</remarks>
    Public Shared Function GetFriendlyObjectTypeName(Type As ObjectType) As String
        Select Case Type
            Case ObjectType.Computers : Return "Computer"
            Case ObjectType.Contacts : Return "Contact"
            Case ObjectType.Containers : Return "Container"
            Case ObjectType.GroupPolicyObjects : Return "GPO"
            Case ObjectType.Groups : Return "Group"
            Case ObjectType.Printers : Return "Printer"
            Case ObjectType.Users : Return "User"
            Case Else
                Return "Unrecognised Object Type"
        End Select
    End Function

    ''' <remarks>Returns the base query filter to read out all objects of a given type (as specified in an LDAP query).  The Deleted parameter specifies
    ''' whether the filter should be suitable for deleted objects</remarks>
    Public Shared Function GetFilterFromType(Type As ObjectType, Deleted As Boolean) As String
        ' Several of the returned strings are two or three adjacent clauses rather than a single
        ' filter. They only form a valid LDAP filter when placed inside an enclosing "(&...)".
        If Deleted Then
            Select Case Type
                Case ObjectType.Computers : Return "(objectClass=computer)"
                Case ObjectType.Contacts : Return "(objectClass=contact)"
                ' The explicit exclusion keeps GPO objects out of the deleted container results.
                Case ObjectType.Containers : Return "(&(|(objectClass=container)(objectClass=organizationalUnit)(objectClass=builtinDomain)))(!(objectClass=groupPolicyContainer))"
                Case ObjectType.GroupPolicyObjects : Return "(objectClass=groupPolicyContainer)"
                Case ObjectType.Groups : Return "(objectClass=group)"
                Case ObjectType.Printers : Return "(objectClass=printQueue)"
                ' Computer objects also carry the user class, which is why they are excluded here.
                Case ObjectType.Users : Return "(objectClass=user)(objectClass=person)(!(objectClass=computer))"
                Case Else : Return String.Empty
            End Select
        Else
            ' Live computers and users are matched by samAccountType, while deleted ones are
            ' matched by objectClass only.
            Select Case Type
                ' SAM account type values based on
                ' http://msdn.microsoft.com/en-us/library/cc220943(v=prot.10).aspx
                Case ObjectType.Computers : Return "(samAccountType=805306369)(!(objectClass=msDS-ManagedServiceAccount))(!(objectClass=msDS-GroupManagedServiceAccount))"
                Case ObjectType.Contacts : Return "(objectClass=contact)"
                ' Unlike the deleted filter, live containers flagged as advanced-view-only are
                ' hidden.
                Case ObjectType.Containers : Return "(&(|(objectClass=container)(objectClass=organizationalUnit)(objectClass=builtinDomain))(!showInAdvancedViewOnly=TRUE))"
                Case ObjectType.GroupPolicyObjects : Return "(objectClass=groupPolicyContainer)"
                Case ObjectType.Groups : Return "(objectClass=group)"
                Case ObjectType.Printers : Return "(objectClass=printQueue)"
                Case ObjectType.Users : Return "(samAccountType=805306368)"
                Case Else : Return String.Empty
            End Select
        End If
    End Function

    ''' <remarks>Name of a query, usable for display purposes only (not necessarily a unique identifier for the query)</remarks>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    ''' <remarks>The path to the file that contains the query, or empty if the query instance was constructed manually</remarks>
    Public Property FilePath() As String
        Get
            Return _FilePath
        End Get
        Set(value As String)
            _FilePath = value
        End Set
    End Property

    ''' <remarks>The index of the icon to use when representing this query on the user interface</remarks>
    Public Property IconIndex() As Integer
        Get
            Return _IconIndex
        End Get
        Set(value As Integer)
            _IconIndex = value
        End Set
    End Property

    ''' <remarks>Indicates what type of object this query should be used with</remarks>
    Public Property Type() As ObjectType
        Get
            Return _Type
        End Get
        Set(value As ObjectType)
            _Type = value
        End Set
    End Property

    ''' <remarks>Returns a list of query parameters used to compose the query</remarks>
    Public Property Parameters() As List(Of QueryParameter)
        Get
            Return _Parameters
        End Get
        Set(value As List(Of QueryParameter))
            _Parameters = value
        End Set
    End Property

    ''' <remarks>If a query could not be loaded as required, it can be marked as problematic by setting the
    ''' optional problem value (otherwise, it contains an empty string value and should be treated as functional)</remarks>
    Public Property Problem() As String
        Get
            Return _Problem
        End Get
        Set(value As String)
            _Problem = value
        End Set
    End Property

    ''' <remarks>Indicates whether the user should be prevented from editing the query (False) or allowed to edit the query (True)</remarks>
    Public Property AllowModify() As Boolean
        Get
            Return _AllowModify
        End Get
        Set(value As Boolean)
            _AllowModify = value
        End Set
    End Property

    ''' <remarks>The author of the query as specified in the query document (string value only)</remarks>
    Public Property Author() As String
        Get
            Return _Author
        End Get
        Set(value As String)
            _Author = value
        End Set
    End Property

    ''' <remarks>The creation date of the query (if present in the query document)</remarks>
    Public Property CreationDate() As String
        Get
            Return _CreationDate
        End Get
        Set(value As String)
            _CreationDate = value
        End Set
    End Property

    ''' <remarks>Makes a duplicate of this query</remarks>
    Public Function Copy() As Query
        ' Parameters are stored in a reference type so must be copied manually
        Dim clonedQuery As Query = New Query()
        ' Problem is not copied, so the copy always starts with an empty Problem.
        clonedQuery.Name = Name
        clonedQuery.AllowModify = AllowModify
        clonedQuery.Author = Author
        clonedQuery.CreationDate = CreationDate
        clonedQuery.FilePath = FilePath
        clonedQuery.IconIndex = IconIndex
        clonedQuery.Type = Type

        ' When Parameters is Nothing, the copy keeps the empty list created by its own field
        ' initialiser.
        If Parameters IsNot Nothing Then
            clonedQuery.Parameters = New List(Of QueryParameter)

            For Each Param As QueryParameter In Parameters
                ' Each parameter is a new instance. However, Attribute, SpecifiedOperator and
                ' Value still refer to the same objects as the source, so changing one of those
                ' objects affects both queries.
                clonedQuery.Parameters.Add(New QueryParameter() With {.Attribute = Param.Attribute, .NoValue = Param.NoValue,
                                           .Prompt = Param.Prompt, .RelativeDateDays = Param.RelativeDateDays,
                                           .RelativeDateDirection = Param.RelativeDateDirection, .SpecifiedOperator = Param.SpecifiedOperator,
                                           .Value = Param.Value})
            Next
        End If

        Return clonedQuery
    End Function

End Class
