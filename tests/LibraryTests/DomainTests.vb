''' <summary>
''' Runs the library against the Samba domain that stubs/samba/domain.sh starts (realm ADINFO.TEST)
''' </summary>
Public Class DomainTests

    ''' <summary>
    ''' Sorts the Cn values so that expected names can be written alphabetically, whatever order the
    ''' directory returns them in.
    ''' </summary>
    Private Shared Function Names(Results As List(Of QueryResultItem)) As List(Of String)
        Return Results.Select(Function(R) CStr(R.Attributes("Cn"))).OrderBy(Function(N) N).ToList
    End Function

    <Fact>
    Public Sub AllUsersAreFoundWithTheirDisplayNames()
        ' RunQuery resolves each name through FromString; Cn must be included because Names and
        ' the lookups below read it.
        Dim Run = RunQuery(New Query With {.Name = "All users", .Type = Query.ObjectType.Users}, {"Cn", "DisplayName", "DisabledUserComputer", "ParentContainer"})

        ' Failures arrive as ErrorUpdate progress events rather than exceptions, so the updates
        ' are checked for them.
        Assert.DoesNotContain(Run.Updates, Function(U) U.Type = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate)
        Assert.Contains("Alice Smith", Names(Run.Results))
        Dim Alice = Run.Results.First(Function(R) CStr(R.Attributes("Cn")) = "Alice Smith")
        Assert.Equal("Alice Smith", Alice.Attributes("DisplayName"))
        ' Comparing the boxed value with False checks that a Boolean came back, not the text
        ' "False".
        Assert.Equal(False, Alice.Attributes("DisabledUserComputer"))
        ' Dave Brown is the disabled account in the test domain.
        Assert.Equal(True, Run.Results.First(Function(R) CStr(R.Attributes("Cn")) = "Dave Brown").Attributes("DisabledUserComputer"))
    End Sub

    <Fact>
    Public Sub AParameterNarrowsTheResults()
        Dim Query As New Query With {.Name = "Surname begins with", .Type = Query.ObjectType.Users}
        ' BeginsWith is a prefix match, so Smithers also matches Smith.
        Query.Parameters.Add(New QueryParameter With {.Attribute = ADAttribute.FromString("Surname"), .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.BeginsWith), .Value = "Smith"})
        Query.Parameters.Add(New QueryParameter With {.Attribute = ADAttribute.FromString("DisabledUserComputer"), .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals), .Value = False})

        ' The expected names are listed in sorted order because Names sorts them.
        Assert.Equal({"Alice Smith", "Bob Smithers"}, Names(RunQuery(Query, {"Cn", "Surname"}).Results))
    End Sub

    <Fact>
    Public Sub AnIncludedMultiValuedNameParameterKeepsObjectsWithoutAValue()
        ' The seeAlso definition is read from the domain schema, and the entry is added to the
        ' shared list so that FromString inside RunQuery can resolve its UniqueID.
        Dim SeeAlso = ADAttribute.LookupAttributeDetails("seeAlso", DomainName, Username, Password)
        ADAttribute.CustomAttributes.Add(SeeAlso)
        Try
            Dim Query As New Query With {.Name = "See also does not contain", .Type = Query.ObjectType.Users}
            ' Alice has no seeAlso value at all, yet a DoesNotContain test on a multi-valued name
            ' must still keep her.
            Query.Parameters.Add(New QueryParameter With {.Attribute = SeeAlso, .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.DoesNotContain), .Value = "CN=Nobody,DC=adinfo,DC=test"})
            Dim Run = RunQuery(Query, {"Cn", SeeAlso.UniqueID})

            Assert.DoesNotContain(Run.Updates, Function(U) U.Type = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate)
            ' An absent value is reported as an empty string, not Nothing.
            Assert.Equal("", Run.Results.First(Function(R) CStr(R.Attributes("Cn")) = "Alice Smith").Attributes(SeeAlso.UniqueID))
        Finally
            ADAttribute.CustomAttributes.Remove(SeeAlso)
        End Try
    End Sub

    <Fact>
    Public Sub NonReplicatedLastLogonIsReadFromEveryDomainController()
        Dim Run = RunQuery(New Query With {.Name = "Last logon", .Type = Query.ObjectType.Users}, {"Cn", "LastLogon", "LastLogonDC"})

        ' The progress text names each domain controller it queries along with a count; this
        ' domain has one, so it reads 1 of 1.
        Assert.Contains(Run.Updates, Function(U) U.Details.StartsWith("Querying dc1.adinfo.test for non replicated attributes (1 of 1)"))
        Dim Administrator = Run.Results.First(Function(R) CStr(R.Attributes("Cn")) = "Administrator")
        Assert.IsType(Of Date)(Administrator.Attributes("LastLogon"))
        ' LastLogonDC names the controller that supplied the LastLogon value.
        Assert.Equal("dc1.adinfo.test", Administrator.Attributes("LastLogonDC"))
    End Sub

    <Fact>
    Public Sub AWrongPasswordEndsInAnErrorUpdate()
        ' The third argument replaces the configured password.
        Dim Run = RunQuery(New Query With {.Name = "All users", .Type = Query.ObjectType.Users}, {"Cn"}, "wrong password")
        Assert.Contains(Run.Updates, Function(U) U.Type = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate)
        ' Completed still delivers a list, and it is empty.
        Assert.Empty(Run.Results)
    End Sub

    <Fact>
    Public Sub TheDomainControllersAreListed()
        Assert.Equal({"dc1.adinfo.test"}, ActiveDirectoryHelper.GetDomainControllers(DomainName, Username, TestDomain.Password))
    End Sub

    <Fact>
    Public Sub SchemaAttributesAreListedAndLookedUp()
        ' The schema listing includes names that have no built-in entry, such as carLicense.
        Assert.Contains("carLicense", ADAttribute.GetAllAvailableAttributes(DomainName, Username, Password))

        Dim Looked = ADAttribute.LookupAttributeDetails("employeeNumber", DomainName, Username, Password)
        Assert.Equal(ADAttribute.ExpectedValueType.PlainStringValue, Looked.TypeOfValue)
        ' A plain string attribute looked up from the schema gets 10 operators.
        Assert.Equal(10, Looked.ValidOperators.Count)
        Assert.Equal(ADAttribute.ExpectedValueType.ADObjectNameValue, ADAttribute.LookupAttributeDetails("manager", DomainName, Username, Password).TypeOfValue)
        ' An unknown name throws ApplicationException rather than returning Nothing.
        Assert.Throws(Of ApplicationException)(Function() ADAttribute.LookupAttributeDetails("noSuchAttribute", DomainName, Username, Password))
    End Sub

End Class
