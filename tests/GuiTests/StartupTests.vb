''' <summary>
''' Loads every built-in query whose resource key starts with QUERY in any case. It checks that each
''' parses with no problem, that seven object types have an All query, and that the last-name query
''' prompts for a surname.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub EveryBuiltInQueryParsesWithItsParameters()
        Dim Queries = Helper.GetMyResourcesDictionary.Where(Function(R) R.Key.StartsWith("QUERY", StringComparison.CurrentCultureIgnoreCase)).
                      Select(Function(R) QueryFile.LoadFromString(CStr(R.Value))).ToList

        Assert.True(Queries.Count >= 7)
        Assert.All(Queries, Sub(Q) Assert.Equal(String.Empty, Q.Problem))
        Assert.Equal(7, Queries.Where(Function(Q) Q.Name.StartsWith("All ")).Select(Function(Q) Q.Type).Distinct.Count)
        Dim ByLastName = Queries.Single(Function(Q) Q.Name = "Users with specified last name")
        Assert.True(ByLastName.Parameters.Single.Prompt)
        Assert.Equal(ADAttribute.AttributeType.Surname, ByLastName.Parameters.Single.Attribute.Type)
    End Sub

End Class
