Option Explicit On

Imports System.DirectoryServices.ActiveDirectory
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Class for holding details about an Active Directory attribute
''' </summary>
<Serializable()> Partial Public Class ADAttribute
    Implements IComparable(Of ADAttribute)

    'custom attributes added by user
    Public Shared Property CustomAttributes As List(Of ADAttribute) = New List(Of ADAttribute)

    ''' <summary>
    ''' Name that the attribute should be displayed as on-screen - for ADAttribute objects created by user from schema, matches LDAP name of attribute
    ''' </summary>
    ''' <remarks></remarks>
    Private _DisplayName As String = String.Empty

    ''' <summary>
    ''' Unique ID of the attribute
    ''' </summary>
    ''' <remarks></remarks>
    Private _UniqueID As String = String.Empty

    ''' <summary>
    ''' List of object types to which the attribute applies
    ''' </summary>
    ''' <remarks></remarks>
    Private _AppliesToObjectTypes As New List(Of Query.ObjectType)

    ''' <summary>
    ''' This attribute supports receiving a plain LDAP string as the value in an LDAP query
    ''' </summary>
    ''' <remarks></remarks>
    Private _PlainLdapStringAllowed As Boolean

    ''' <summary>
    ''' Valid operators which should be displayed to user for this attribute in filters
    ''' </summary>
    ''' <remarks></remarks>
    Private _ValidOperators As New List(Of QueryParameterOperator)

    ''' <summary>
    ''' If no plain LDAP equivalent specified but plain LDAP queries are supported then filters on this parameter will do a standard LDAP query and then evaluate the filter
    ''' </summary>
    ''' <remarks></remarks>
    Private _SpecialCasePlainLdap As Boolean = False

    ''' <summary>
    ''' Type of attribute
    ''' </summary>
    ''' <remarks></remarks>
    Private _Type As AttributeType

    ''' <summary>
    ''' Attribute should execute query in separate thread as it can be a long-running query
    ''' </summary>
    ''' <remarks></remarks>
    Private _PotentiallyLongRunning As Boolean = False

    ''' <summary>
    ''' LDAP name of attribute associated with this object
    ''' </summary>
    ''' <remarks></remarks>
    Private _LdapName As String = String.Empty

    ''' <summary>
    ''' Array containing any additional LDAP names which this attribute should be stored as
    ''' </summary>
    ''' <remarks></remarks>
    Private _AdditionalLdapNames() As String

    ''' <summary>
    ''' True if the attribute is required for the associated object
    ''' </summary>
    ''' <remarks></remarks>
    Private _IsRequired As Boolean

    ''' <summary>
    ''' If True then attribute can have multiple values
    ''' </summary>
    ''' <remarks></remarks>
    Private _MultiValue As Boolean = False

    ''' <summary>
    ''' For multi-value, gets from a single DC to save time
    ''' </summary>
    ''' <remarks></remarks>
    Private _SingleDC As Boolean = True

    ''' <summary>
    ''' Indicates what kind of value the attribute can have
    ''' </summary>
    ''' <remarks></remarks>
    Private _TypeOfValue As ExpectedValueType

    ''' <summary>
    ''' Indicates the attribute grouping - used to group computer attributes in UI
    ''' </summary>
    ''' <remarks></remarks>
    Private _Category As AttributeCategory

    ''' <summary>
    ''' Get attribute from Global Catalog
    ''' </summary>
    ''' <remarks></remarks>
    Private _RequiresGC As Boolean = False


#Region "Constructors"
    ''' <summary>
    ''' Creates a new blank ADAttribute object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Creates a new ADAttribute object
    ''' </summary>
    ''' <param name="AttributeDisplayName"></param>
    ''' <param name="AttributeLdapName"></param>
    ''' <param name="AttributeAdditionalLdapNames"></param>
    ''' <param name="AttributeCategoryType"></param>
    ''' <param name="AttributeValidOperators"></param>
    ''' <param name="AttributeT"></param>
    ''' <param name="AttributeSingleDC"></param>
    ''' <param name="ExpectedType"></param>
    ''' <param name="PlainLdap"></param>
    ''' <param name="SpecialPlainLdap"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal AttributeDisplayName As String,
               ByVal AttributeLdapName As String,
               ByVal AttributeAdditionalLdapNames() As String,
               ByVal AttributeCategoryType As AttributeCategory,
               ByVal AttributeValidOperators As List(Of QueryParameterOperator),
               ByVal AttributeT As AttributeType,
               ByVal AttributeSingleDC As Boolean,
               ByVal ExpectedType As ExpectedValueType,
               ByVal PlainLdap As Boolean,
               ByVal SpecialPlainLdap As Boolean)

        ' Chains to the nine-argument constructor first, then sets the one extra flag. Every
        ' other constructor leaves SpecialCasePlainLdap at its False default.
        Me.New(AttributeDisplayName, AttributeLdapName, AttributeAdditionalLdapNames, AttributeCategoryType, AttributeValidOperators, AttributeT, AttributeSingleDC, ExpectedType, PlainLdap)
        Me.SpecialCasePlainLdap = SpecialPlainLdap
    End Sub

    ''' <summary>
    ''' Creates a new ADAttribute object
    ''' </summary>
    ''' <param name="AttributeDisplayName"></param>
    ''' <param name="AttributeLdapName"></param>
    ''' <param name="AttributeAdditionalLdapNames"></param>
    ''' <param name="AttributeCategoryType"></param>
    ''' <param name="AttributeValidOperators"></param>
    ''' <param name="AttributeT"></param>
    ''' <param name="AttributeSingleDC"></param>
    ''' <param name="ExpectedType"></param>
    ''' <param name="PlainLdap"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal AttributeDisplayName As String,
                   ByVal AttributeLdapName As String,
                   ByVal AttributeAdditionalLdapNames() As String,
                   ByVal AttributeCategoryType As AttributeCategory,
                   ByVal AttributeValidOperators As List(Of QueryParameterOperator),
                   ByVal AttributeT As AttributeType,
                   ByVal AttributeSingleDC As Boolean,
                   ByVal ExpectedType As ExpectedValueType,
                   ByVal PlainLdap As Boolean)

        ' Only these nine fields are set here. UniqueID stays empty, AppliesToObjectTypes
        ' stays an empty list, and IsRequired, RequiresGC and PotentiallyLongRunning stay
        ' False.
        _DisplayName = AttributeDisplayName
        _LdapName = AttributeLdapName
        _SingleDC = AttributeSingleDC
        _Type = AttributeT
        ' Stores the caller's list reference, not a copy, so later changes to that list show
        ' up in this attribute. Passing Nothing replaces the empty default list with Nothing.
        _ValidOperators = AttributeValidOperators
        _TypeOfValue = ExpectedType
        _PlainLdapStringAllowed = PlainLdap
        ' The array is stored by reference and may be Nothing.
        _AdditionalLdapNames = AttributeAdditionalLdapNames
        _Category = AttributeCategoryType
    End Sub
#End Region

#Region "Functions"

#Region "Serialisation"
    ''' <summary>
    ''' Serializes the ADAttribute object to XML and saves to the stream
    ''' </summary>
    ''' <param name="Attributes">List of attributes to convert</param>
    ''' <param name="StreamToWriteTo">Stream to write XML to</param>
    ''' <remarks></remarks>
    Public Shared Sub ConvertToXML(ByVal Attributes As List(Of ADAttribute), ByVal StreamToWriteTo As Stream)
        'write custom attributes to output stream
        Dim writer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(List(Of ADAttribute)))
        ' XmlSerializer writes only public read/write members, so a value kept in a field
        ' without a public property is not saved. The stream is left open, and the caller
        ' stays responsible for closing it.
        writer.Serialize(StreamToWriteTo, Attributes)
    End Sub

    ''' <summary>
    ''' Converts the ADAttributes object from XML and returns the result
    ''' </summary>
    ''' <param name="XmlFileStream">Stream to read attribute info from</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertFromXML(ByVal XmlFileStream As Stream) As List(Of ADAttribute)
        ' XmlSerializer builds each item through the public parameterless constructor, so the
        ' field initializers run before the XML values are applied. That constructor has to
        ' stay public and parameterless for loading to work.
        Dim reader As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(List(Of ADAttribute)))
        ' Deserialize throws InvalidOperationException if the XML does not hold a list of
        ' ADAttribute. The stream is not closed here.
        Return CType(reader.Deserialize(XmlFileStream), List(Of ADAttribute))
    End Function

#End Region

    ''' <summary>
    ''' Returns a list of all available attribute names in the schema
    ''' </summary>
    ''' <param name="DomainName">Domain to connect to, leave blank if this computer is a member of a domain</param>
    ''' <param name="Username">Username to connect to domain with, leave blank if this computer is a member of a domain</param>
    ''' <param name="Password">Password to connect to domain with, leave blank if this computer is a member of a domain</param>
    ''' <returns></returns>
    ''' <remarks>Throws exception if unable to get schema info</remarks>
    Public Shared Function GetAllAvailableAttributes(ByVal DomainName As String, ByVal Username As String, ByVal Password As String) As List(Of String)
        'list of all attributes
        Dim AvailableAttributes As New List(Of String)

        ' Errors in this method are logged, not thrown. On failure the caller gets whatever
        ' names were collected before the error, which may be an empty list.
        Log.WriteDebugEntry("Attempting to get list of all available attributes from schema...")

        Try
            'connect to AD schema
            Using Dom As Domain = Domain.GetDomain(ActiveDirectoryHelper.GetDomainContext(DomainName, Username, Password))
                ' The schema belongs to the forest, so a forest context is built from the
                ' domain's forest name, using the same credentials.
                Using Fst As Forest = Forest.GetForest(ActiveDirectoryHelper.GetForestContext(Dom.Forest.Name, Username, Password))

                    'get list of all attributes
                    Dim AllAttributes As System.DirectoryServices.ActiveDirectory.ReadOnlyActiveDirectorySchemaPropertyCollection = Fst.Schema.FindAllProperties()

                    'loop through list of attributes, add LDAP name for each attribute to the list of attribute names
                    For Each Prop As System.DirectoryServices.ActiveDirectory.ActiveDirectorySchemaProperty In AllAttributes
                        ' Each attribute gets its own Try, so one unreadable schema entry is
                        ' skipped and the rest of the list is still built.
                        Try
                            AvailableAttributes.Add(Prop.Name)
                        Catch ex As Exception
                            ' Reading CommonName can fail too. Without this inner Try, that
                            ' failure would escape to the outer Catch and stop the loop,
                            ' losing all the remaining attributes.
                            Try
                                Log.WriteDebugEntry("Error getting LDAP name from attribute " & Prop.CommonName & " : " & ex.Message)
                            Catch exNested As Exception
                                Log.WriteDebugEntry("Unexpected error getting LDAP name or common name from attribute during schema lookup : " & exNested.Message)
                            End Try
                        End Try
                    Next
                End Using
            End Using
        Catch ex As Exception
            ' Any failure to bind or to enumerate ends up here. Names added before the failure
            ' are still returned.
            Log.WriteDebugEntry("Error getting attributes from schema: " & ex.Message)
        End Try

        ' Runs after a failure as well, so a count of 0 in the log can mean the schema lookup
        ' failed.
        Log.WriteDebugEntry("Found " & AvailableAttributes.Count & " attributes in schema")

        Return AvailableAttributes
    End Function

    ''' <summary>
    ''' Looks up the Active Directory schema for the details of a custom attribute
    ''' </summary>
    ''' <param name="LdapName"></param>
    ''' <param name="DomainName"></param>
    ''' <param name="Username"></param>
    ''' <param name="Password"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LookupAttributeDetails(ByVal LdapName As String, ByVal DomainName As String, ByVal Username As String, ByVal Password As String) As ADAttribute
        ' Stays Nothing only if an exception is thrown. That case leaves the method through
        ' the Throw below, not through the Return.
        Dim NewAttribute As ADAttribute = Nothing

        'connect to AD schema
        Try
            Log.WriteDebugEntry("Looking up attribute " & LdapName)
            Log.WriteDebugEntry("Binding to domain " & DomainName)

            ' The domain is bound first only to learn its forest name. The schema lookup
            ' itself is done against the forest.
            Using Dom As Domain = Domain.GetDomain(ActiveDirectoryHelper.GetDomainContext(DomainName, Username, Password))
                Log.WriteDebugEntry("Binding to forest " & Dom.Forest.Name)

                Using Fst As Forest = Forest.GetForest(ActiveDirectoryHelper.GetForestContext(Dom.Forest.Name, Username, Password))
                    Log.WriteDebugEntry("Looking up attribute in schema")

                    'lookup attribute details from schema
                    Using Prop As System.DirectoryServices.ActiveDirectory.ActiveDirectorySchemaProperty = Fst.Schema.FindProperty(LdapName)
                        ' Syntax is the only schema value used below to choose the value type
                        ' and the operators.
                        Log.WriteDebugEntry("Found attribute with syntax " & Prop.Syntax.ToString)

                        ' A new GUID makes every lookup produce a distinct UniqueID, even when
                        ' the same LDAP name is looked up twice.
                        NewAttribute = New ADAttribute() With {.LdapName = LdapName, .Type = AttributeType.Custom, .UniqueID = Guid.NewGuid.ToString}
                        ' This has to be set before the syntax branches, because each branch
                        ' reads MultiValue to choose its operators.
                        NewAttribute.MultiValue = Not Prop.IsSingleValued
                        ' True by default. The DN, Sid and OctetString branches below set it
                        ' back to False.
                        NewAttribute.PlainLdapStringAllowed = True
                        NewAttribute.SingleDC = True
                        NewAttribute.Category = AttributeCategory.Custom

                        'set value type and valid operators based on schema info for that attribute
                        If Prop.Syntax = System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Bool Then
                            ' Boolean attributes get only Equals and DoesNotEqual, whether
                            ' single or multi-valued.
                            NewAttribute.TypeOfValue = ExpectedValueType.BooleanValue
                            NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals))
                            NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEqual))

                        ElseIf Prop.Syntax = System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.DN Then
                            NewAttribute.TypeOfValue = ExpectedValueType.ADObjectNameValue
                            ' DN values are matched as directory object names, so a plain LDAP
                            ' string is not accepted for them.
                            NewAttribute.PlainLdapStringAllowed = False

                            'DN type objects can be multi-valued
                            If NewAttribute.MultiValue Then
                                ' A multi-valued attribute gets only Contains and
                                ' DoesNotContain. The same rule holds in every branch below
                                ' except Bool.
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                            Else
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEqual))
                            End If

                        ElseIf Prop.Syntax = System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Int Then
                            ' Int and Int64 get the same operator sets and differ only in
                            ' TypeOfValue. LargerThan and LessThan are offered only when the
                            ' attribute is single-valued.
                            NewAttribute.TypeOfValue = ExpectedValueType.IntegerValue

                            If NewAttribute.MultiValue Then
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                            Else
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEqual))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.LargerThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.LessThan))
                            End If

                        ElseIf Prop.Syntax = System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Int64 Then
                            NewAttribute.TypeOfValue = ExpectedValueType.LargeIntegerValue

                            If NewAttribute.MultiValue Then
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                            Else
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEqual))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.LargerThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.LessThan))
                            End If

                        ElseIf Prop.Syntax = System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Sid Then
                            NewAttribute.TypeOfValue = ExpectedValueType.SIDValue
                            ' SID values are not accepted as a plain LDAP string.
                            NewAttribute.PlainLdapStringAllowed = False

                            If NewAttribute.MultiValue Then
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                            Else
                                ' A single-valued Sid gets the same ten operators as
                                ' single-valued OctetString and plain string attributes.
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.BeginsWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.EndsWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.ShorterThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.LongerThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEqual))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotBeginWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEndWith))
                            End If

                        ElseIf Prop.Syntax = System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.OctetString Then
                            NewAttribute.TypeOfValue = ExpectedValueType.ByteArrayValue
                            ' Byte array values are not accepted as a plain LDAP string.
                            NewAttribute.PlainLdapStringAllowed = False

                            If NewAttribute.MultiValue Then
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                            Else
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.BeginsWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.EndsWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.ShorterThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.LongerThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEqual))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotBeginWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEndWith))
                            End If
                        Else
                            ' Any syntax not matched above falls back to a plain string value.
                            ' This includes the date and time syntaxes. PlainLdapStringAllowed
                            ' stays True.
                            NewAttribute.TypeOfValue = ExpectedValueType.PlainStringValue

                            If NewAttribute.MultiValue Then
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                            Else
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.BeginsWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.EndsWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.ShorterThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.LongerThan))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEqual))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Contains))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotBeginWith))
                                NewAttribute.ValidOperators.Add(New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotEndWith))
                            End If

                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Every failure, including an LDAP name missing from the schema, leaves as
            ' ApplicationException. Only the original message is carried over; the original
            ' exception is not attached as the inner exception.
            Throw New ApplicationException("Error getting details for attribute " & LdapName & " from Active Directory schema: " & ex.Message)
        End Try

        ' Reached only after the attribute was found and filled in, so this normal return is
        ' never Nothing.
        Return NewAttribute

    End Function

    ''' <summary>
    ''' Returns all custom attributes of a given object type
    ''' </summary>
    ''' <param name="ObjectType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetCustomAttributesByObjectType(ByVal ObjectType As Query.ObjectType) As List(Of ADAttribute)
        ' A new list is returned each time, but its items are the same objects held in
        ' CustomAttributes. The list is empty when nothing matches.
        Dim AttributesOfType As New List(Of ADAttribute)

        ' Reads the shared CustomAttributes list, so the result reflects whatever has been
        ' added to it up to this call.
        For Each Att As ADAttribute In CustomAttributes
            ' An attribute with an empty AppliesToObjectTypes list never matches any object
            ' type.
            If Att.AppliesToObjectTypes.Contains(ObjectType) Then
                AttributesOfType.Add(Att)
            End If
        Next

        Return AttributesOfType

    End Function

#End Region

End Class
