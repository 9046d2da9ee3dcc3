''' <summary>
''' Round-trips queries through QueryFile: SaveToFile writes a query as XML, and LoadFromFile or
''' LoadFromString reads it back into a Query whose Problem property carries any load error. The
''' tests check three things. Parameters with operators, prompts and relative dates survive the
''' trip. A save that throws leaves the earlier file in place. An unknown attribute id in the XML
''' comes back as Problem rather than as an exception.
''' </summary>
Public Class QueryFileTests

    <Fact>
    Public Sub AQueryWithParametersSavesAndLoadsBackEqual()
        Dim Original As New Query With {.Name = "Users by surname", .Type = Query.ObjectType.Users, .Author = "Tester", .CreationDate = "15/12/2026", .IconIndex = 3}
        Original.Parameters.Add(New QueryParameter With {.Attribute = ADAttribute.FromString("Surname"), .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.BeginsWith), .Value = "Sm"})
        Original.Parameters.Add(New QueryParameter With {.Attribute = ADAttribute.FromString("CreationDate"), .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.IsMoreRecentThan), .RelativeDateDays = 30, .RelativeDateDirection = False, .Value = Today})
        ' A prompted parameter carries no value, so only its Prompt and NoValue flags are compared
        ' after loading.
        Original.Parameters.Add(New QueryParameter With {.Attribute = ADAttribute.FromString("Description"), .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals), .Prompt = True})

        Dim FilePath = Path.Combine(Path.GetTempPath, "QueryFileTests.xml")
        QueryFile.SaveToFile(FilePath, Original)
        Dim Loaded = QueryFile.LoadFromFile(FilePath)
        ' The file is deleted before the asserts, so a failing assert does not leave it behind.
        File.Delete(FilePath)

        ' An empty Problem means the load succeeded.
        Assert.Equal(String.Empty, Loaded.Problem)
        Assert.Equal(Original.Name, Loaded.Name)
        Assert.Equal(Original.Type, Loaded.Type)
        Assert.Equal(Original.IconIndex, Loaded.IconIndex)
        Assert.Equal(3, Loaded.Parameters.Count)
        For I = 0 To 2
            ' The parameters come back in the order they were added, so they are compared by
            ' index.
            Assert.Equal(Original.Parameters(I).Attribute, Loaded.Parameters(I).Attribute)
            Assert.Equal(Original.Parameters(I).SpecifiedOperator, Loaded.Parameters(I).SpecifiedOperator)
            Assert.Equal(Original.Parameters(I).Prompt, Loaded.Parameters(I).Prompt)
            Assert.Equal(Original.Parameters(I).NoValue, Loaded.Parameters(I).NoValue)
        Next
        Assert.Equal("Sm", CStr(Loaded.Parameters(0).Value))
        Assert.Equal(30, Loaded.Parameters(1).RelativeDateDays)
    End Sub

    <Fact>
    Public Sub AFailedSaveOverAQueryKeepsTheSavedOne()
        Dim FilePath = Path.Combine(Path.GetTempPath, "QueryFileTests.Failed.xml")
        QueryFile.SaveToFile(FilePath, New Query With {.Name = "Saved", .Type = Query.ObjectType.Users})
        Dim Failing As New Query With {.Name = "Failing", .Type = Query.ObjectType.Users}
        ' This Equals parameter has neither a value nor a prompt, and SaveToFile rejects it with
        ' ApplicationException.
        Failing.Parameters.Add(New QueryParameter With {.Attribute = ADAttribute.FromString("Surname"), .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.Equals)})

        Assert.Throws(Of ApplicationException)(Sub() QueryFile.SaveToFile(FilePath, Failing))
        ' Reading the file back shows that the earlier query survived the failed save.
        Dim Loaded = QueryFile.LoadFromFile(FilePath)
        File.Delete(FilePath)
        Assert.Equal("Saved", Loaded.Name)
    End Sub

    <Fact>
    Public Sub AnUnknownParameterAttributeIsReportedAsTheQueryProblem()
        ' Only the Attribute element holds an unknown id, so the problem reported has to be about
        ' that id.
        Dim Loaded = QueryFile.LoadFromString("<Query><QueryType>7</QueryType><Name>Q</Name><AllowModify>True</AllowModify><CreatedOn>1/1/2026</CreatedOn><Author>A</Author>" &
                                              "<Parameters><Parameter><Attribute>NoSuchAttribute</Attribute><Operator>is</Operator><Prompt>False</Prompt><Value>x</Value></Parameter></Parameters></Query>")
        ' StartsWith leaves room for further text after the id in the message.
        Assert.StartsWith("Unrecognised attribute NoSuchAttribute", Loaded.Problem)
    End Sub

End Class
