''' <summary>
''' Checks how ADAttribute.FromString maps attribute identifiers to their built-in entries,
''' asserting LDAP names, value types, allowed operators and flags such as SingleDC and RequiresGC.
''' OperatorsOf reduces an attribute's ValidOperators to bare operator types so that whole lists can
''' be compared in order against array literals. One test walks every AttributeType name except
''' Custom. Another adds to the shared CustomAttributes list and removes the entry again in a
''' Finally, so later tests see the list unchanged. The last test checks GetAvailableAttributes for
''' each Query.ObjectType.
''' </summary>
Public Class ADAttributeTests

    Private Shared Function OperatorsOf(Attribute As ADAttribute) As QueryParameterOperator.ParameterOperator()
        ' Order matters: Assert.Equal on arrays compares element by element, so the operators must
        ' come back in the listed order.
        Return Attribute.ValidOperators.Select(Function(O) O.OperatorType).ToArray
    End Function

    <Fact>
    Public Sub ADateIsReadFromItsLdapAttributeAndComparedByDate()
        Dim Created = ADAttribute.FromString("CreationDate")
        Assert.Equal("whenCreated", Created.LdapName)
        Assert.Equal(ADAttribute.ExpectedValueType.DateValue, Created.TypeOfValue)
        Assert.False(Created.PlainLdapStringAllowed)
        ' Dates allow only the two relative comparisons, and no plain LDAP string can be entered
        ' for them.
        Assert.Equal({QueryParameterOperator.ParameterOperator.IsBefore, QueryParameterOperator.ParameterOperator.IsMoreRecentThan}, OperatorsOf(Created))
    End Sub

    <Fact>
    Public Sub DisabledIsFilteredInLdapButWorkedOutFromTheAccountFlags()
        Dim Disabled = ADAttribute.FromString("DisabledUserComputer")
        Assert.Equal("userAccountControl", Disabled.LdapName)
        Assert.Equal(ADAttribute.ExpectedValueType.BooleanValue, Disabled.TypeOfValue)
        ' The filter uses userAccountControl, and SpecialCasePlainLdap marks that a plain LDAP
        ' string for this attribute needs handling of its own.
        Assert.True(Disabled.PlainLdapStringAllowed AndAlso Disabled.SpecialCasePlainLdap)
        Assert.Equal({QueryParameterOperator.ParameterOperator.Equals, QueryParameterOperator.ParameterOperator.DoesNotEqual}, OperatorsOf(Disabled))
    End Sub

    <Fact>
    Public Sub GroupMembershipIsAMultiValuedObjectName()
        Dim Direct = ADAttribute.FromString("DirectGroupMembership")
        Assert.Equal("memberOf", Direct.LdapName)
        ' primaryGroupID is listed as an additional LDAP name that comes with memberOf.
        Assert.Contains("primaryGroupID", Direct.AdditionalLdapNames)
        Assert.True(Direct.MultiValue AndAlso Direct.PlainLdapStringAllowed)
        Assert.Equal(ADAttribute.ExpectedValueType.ADObjectNameValue, Direct.TypeOfValue)
        Assert.Equal({QueryParameterOperator.ParameterOperator.Contains, QueryParameterOperator.ParameterOperator.DoesNotContain}, OperatorsOf(Direct))
        Assert.True(ADAttribute.FromString("SecurityGroupMembership").RequiresGC)
    End Sub

    <Fact>
    Public Sub ExchangeAddressesComeFromProxyAddresses()
        Dim Primary = ADAttribute.FromString("ExchangePrimarySmtp")
        Assert.Equal("proxyAddresses", Primary.LdapName)
        Assert.Equal(ADAttribute.AttributeCategory.Exchange, Primary.Category)
        ' Both Exchange entries read proxyAddresses; the primary address is a single value while
        ' ExchangeAllSmtp is multi-valued.
        Assert.False(Primary.MultiValue)
        Assert.True(ADAttribute.FromString("ExchangeAllSmtp").MultiValue)
    End Sub

    <Fact>
    Public Sub LastLogonIsReadFromEveryDomainController()
        Dim LastLogon = ADAttribute.FromString("LastLogon")
        ' LastLogon is not read from a single domain controller; Cn is the contrasting case that
        ' is.
        Assert.False(LastLogon.SingleDC)
        Assert.Equal(ADAttribute.AttributeCategory.NonReplicated, LastLogon.Category)
        Assert.True(ADAttribute.FromString("Cn").SingleDC)
    End Sub

    <Fact>
    Public Sub EveryAttributeTypeResolvesToItself()
        ' Custom is skipped because custom entries carry their own UniqueID rather than the enum
        ' name, as the next test shows.
        For Each Name In [Enum].GetNames(GetType(ADAttribute.AttributeType)).Where(Function(N) N <> "Custom")
            Dim Attribute = ADAttribute.FromString(Name)
            ' The name is passed as the message, so a failure says which attribute did not
            ' resolve.
            Assert.True(Attribute IsNot Nothing, Name)
            Assert.Equal(Name, Attribute.UniqueID)
            Assert.False(String.IsNullOrEmpty(Attribute.DisplayName), Name)
            Assert.NotEmpty(Attribute.ValidOperators)
        Next
    End Sub

    <Fact>
    Public Sub ACustomIdResolvesToTheCustomEntryAndAnUnknownIdToNothing()
        Dim Custom As New ADAttribute With {.Type = ADAttribute.AttributeType.Custom, .UniqueID = "6f1e-custom", .LdapName = "carLicense", .DisplayName = "carLicense"}
        ' CustomAttributes is shared across tests, so the entry is removed in Finally whatever the
        ' asserts do.
        ADAttribute.CustomAttributes.Add(Custom)
        Try
            ' The lookup ignores case: the upper-case id returns the very same instance.
            Assert.Same(Custom, ADAttribute.FromString("6F1E-CUSTOM"))
            Assert.Null(ADAttribute.FromString("NoSuchAttribute"))
            ' An empty id resolves to Nothing, just as an unknown one does.
            Assert.Null(ADAttribute.FromString(String.Empty))
        Finally
            ADAttribute.CustomAttributes.Remove(Custom)
        End Try
    End Sub

    <Fact>
    Public Sub EachObjectTypeListsOnlyResolvedAttributesWithOneNameColumn()
        For Each Type As Query.ObjectType In [Enum].GetValues(GetType(Query.ObjectType))
            Dim Attributes = ADAttribute.GetAvailableAttributes(Type)
            ' A Nothing in the list would mean a name that failed to resolve; exactly one
            ' attribute per object type is marked IsRequired.
            Assert.DoesNotContain(Nothing, Attributes)
            Assert.Single(Attributes.Where(Function(A) A.IsRequired))
        Next
    End Sub

End Class
