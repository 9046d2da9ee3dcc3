' Converts saved query definitions between XML and Query objects, each holding a list of
' QueryParameter entries. Loading checks the elements in a fixed order and stops at the first
' problem it finds. It records that problem as a message in Query.Problem rather than throwing, so
' callers must check Problem before using the result. Saving goes through GenerateXml, which
' writes the layout the loader reads and closes the writer it is given. LoadFromFile records the
' source path in FilePath, which DeleteFile later uses; DeleteFile refuses any query whose
' AllowModify is False.
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class QueryFile
    ''' <summary>
    ''' Rewrites the first Name element found anywhere in the file and saves the file in place. When
    ''' RenameXml is True, it then moves the file to NewName plus ".xml" in the same folder.
    ''' File.Move throws if a file with that name already exists there. AllowModify is not checked
    ''' here.
    ''' </summary>
    Public Shared Sub RenameQuery(CurrentPath As String, NewName As String, RenameXml As Boolean)
        Dim FileXml As New XmlDocument
        FileXml.Load(CurrentPath)
        Dim QueryNode As XmlNode = FileXml.SelectSingleNode("//Name")
        QueryNode.InnerText = NewName
        FileXml.Save(CurrentPath)
        If RenameXml Then
            Dim CurrentDir As String = Path.GetDirectoryName(CurrentPath)
            File.Move(CurrentPath, Path.Combine(CurrentDir, NewName & ".xml"))
        End If
    End Sub

    ''' <summary>
    ''' Each required element is looked up with "//", so only the first match anywhere in the
    ''' document counts and element order does not matter. On the first failed check the partly
    ''' filled query comes back with Problem set, and any parameters already added stay in its list.
    ''' </summary>
    Public Shared Function LoadFromString(XmlContents As String) As Query
        Dim LoadedQuery As New Query

        Dim FileXml As New XmlDocument
        FileXml.LoadXml(XmlContents)

        With FileXml
            Dim QueryTypeNode As XmlNode = .SelectSingleNode("//QueryType")

            If QueryTypeNode Is Nothing Then
                LoadedQuery.Problem = "QueryType node not found"
                Return LoadedQuery
            End If

            Try
                ' GenerateXml writes the type as its integer value, for example "2", and this
                ' converts that text back to the enum. Non-numeric text throws and is reported
                ' through Problem.
                LoadedQuery.Type = CType(QueryTypeNode.InnerText, Query.ObjectType)
            Catch ex As Exception
                LoadedQuery.Problem = "QueryType node found but error encountered whilst trying to convert the given value to a valid query type: " & ex.Message
                Return LoadedQuery
            End Try

            Dim NameNode As XmlNode = .SelectSingleNode("//Name")
            If NameNode Is Nothing Then
                LoadedQuery.Problem = "Name node not found"
                Return LoadedQuery
            Else
                LoadedQuery.Name = NameNode.InnerText
                If String.IsNullOrEmpty(LoadedQuery.Name) Then
                    LoadedQuery.Problem = "Name node found but no name found within"
                    Return LoadedQuery
                End If
            End If

            ' IconIndex is optional. A missing node or unreadable number only writes a debug log
            ' entry, and IconIndex keeps whatever value the new Query already had.
            Dim IconIndexNode As XmlNode = .SelectSingleNode("//IconIndex")
            If IconIndexNode IsNot Nothing Then
                Try
                    LoadedQuery.IconIndex = CInt(IconIndexNode.InnerText)
                Catch ex As Exception
                    Log.WriteDebugEntry("Error loading icon index: " & ex.Message)
                End Try
            End If

            Dim AllowModifyNode As XmlNode = .SelectSingleNode("//AllowModify")
            If AllowModifyNode Is Nothing Then
                LoadedQuery.Problem = "AllowModify node not found"
                Return LoadedQuery
            Else
                Try
                    ' CBool accepts "True" and "False", as written by Boolean.ToString in
                    ' GenerateXml. It also accepts numeric text, where "0" gives False and any
                    ' other number gives True.
                    LoadedQuery.AllowModify = CBool(AllowModifyNode.InnerText)
                Catch ex As Exception
                    LoadedQuery.Problem = "AllowModify node found but error encountered whilst trying to convert the given value to a valid boolean value: " & ex.Message
                    Return LoadedQuery
                End Try
            End If

            Dim CreatedOnNode As XmlNode = .SelectSingleNode("//CreatedOn")
            If CreatedOnNode Is Nothing Then
                LoadedQuery.Problem = "CreatedOn node not found"
                Return LoadedQuery
            Else
                LoadedQuery.CreationDate = CreatedOnNode.InnerText
                If String.IsNullOrEmpty(LoadedQuery.CreationDate) Then
                    LoadedQuery.Problem = "CreatedOn node found but no date found within"
                    Return LoadedQuery
                End If
            End If

            Dim AuthorNode As XmlNode = .SelectSingleNode("//Author")
            If AuthorNode Is Nothing Then
                LoadedQuery.Problem = "Author node not found"
                Return LoadedQuery
            Else
                LoadedQuery.Author = AuthorNode.InnerText
                If String.IsNullOrEmpty(LoadedQuery.Author) Then
                    LoadedQuery.Problem = "Author node found but no name found within"
                    Return LoadedQuery
                End If
            End If

            Dim ParametersNode As XmlNode = .SelectSingleNode("//Parameters")
            If ParametersNode IsNot Nothing AndAlso ParametersNode.HasChildNodes Then
                ' Every child of Parameters is treated as a parameter, whatever its name. One with
                ' no children fails the whole load (see the Else branch below).
                For Each ParameterNode As XmlNode In ParametersNode.ChildNodes
                    If ParameterNode.HasChildNodes Then
                        ' These flags record which of the five required children appeared, because
                        ' the children can come in any order. Unknown child names fall through the
                        ' Select Case and are ignored. A repeated child overwrites the value set
                        ' by the earlier one.
                        Dim IncludesAttribute As Boolean = False
                        Dim IncludesOperator As Boolean = False
                        Dim IncludesPrompt As Boolean = False
                        Dim IncludesValue As Boolean = False
                        Dim IncludesNoValue As Boolean = False
                        Dim CurrentParameter As New QueryParameter
                        For Each ChildNode As XmlNode In ParameterNode.ChildNodes
                            Select Case ChildNode.LocalName
                                Case "Attribute"
                                    IncludesAttribute = True
                                    CurrentParameter.Attribute = Nothing
                                    If String.IsNullOrEmpty(ChildNode.InnerText) Then
                                        LoadedQuery.Problem = "No attribute specified"
                                        Return LoadedQuery
                                    Else
                                        ' The text is resolved through ADAttribute.FromString, and
                                        ' a Nothing result means the name matched no known or
                                        ' custom attribute.
                                        CurrentParameter.Attribute = ADAttribute.FromString(ChildNode.InnerText)
                                        If CurrentParameter.Attribute Is Nothing Then
                                            LoadedQuery.Problem = "Unrecognised attribute " & ChildNode.InnerText & ". Either this is an attribute introduced in a newer version of AD Info or it is a custom attribute that is not defined in your custom attributes list (if this is the case, you need to add the custom attribute in the Options window and then re-create the query)"
                                            Return LoadedQuery
                                        End If
                                    End If
                                Case "Operator"
                                    IncludesOperator = True
                                    CurrentParameter.SpecifiedOperator = Nothing
                                    CurrentParameter.SpecifiedOperator = QueryParameterOperator.FromString(ChildNode.InnerText)
                                    If CurrentParameter.SpecifiedOperator Is Nothing Then
                                        LoadedQuery.Problem = "Unrecognised parameter operator"
                                        Return LoadedQuery
                                    End If
                                Case "Prompt"
                                    IncludesPrompt = True
                                    Try
                                        CurrentParameter.Prompt = CBool(ChildNode.InnerText)
                                    Catch ex As Exception
                                        LoadedQuery.Problem = "Invalid value found in the Prompt node for a parameter"
                                        Return LoadedQuery
                                    End Try
                                Case "Value"
                                    IncludesValue = True

                                    ' A Value holding plain text, or nothing at all, is a literal
                                    ' value. A Value whose first child is an element holds the
                                    ' relative-date pair that GenerateXml writes. For example,
                                    ' <Value><RelativeDateDays>7</RelativeDateDays><RelativeDateDirection>True</RelativeDateDirection></Value>
                                    ' sets RelativeDateDays to 7 and RelativeDateDirection to
                                    ' True.
                                    If ChildNode.HasChildNodes AndAlso ChildNode.FirstChild.NodeType <> XmlNodeType.Text Then
                                        'If we get to here, we should be looking at the RelativeData nodes
                                        Dim FoundRelativeDays As Boolean = False
                                        Dim FoundRelativeDirection As Boolean = False

                                        For Each DataNode As XmlNode In ChildNode.ChildNodes
                                            If DataNode.LocalName = "RelativeDateDays" Then
                                                Try
                                                    Dim IntegerValue As Integer = CInt(DataNode.InnerText)

                                                    ' Zero or more days is accepted. The later checks
                                                    ' treat a RelativeDateDays of -1 or less as meaning
                                                    ' no relative date.
                                                    If IntegerValue < 0 Then
                                                        LoadedQuery.Problem = "RelativeDateDays node cannot hold a negative number of days"
                                                        Return LoadedQuery
                                                    End If

                                                    CurrentParameter.RelativeDateDays = IntegerValue
                                                    FoundRelativeDays = True
                                                Catch ex As Exception
                                                    LoadedQuery.Problem = "Invalid value found in the RelativeDateDays node for a parameter"
                                                    Return LoadedQuery
                                                End Try
                                            End If
                                            If DataNode.LocalName = "RelativeDateDirection" Then
                                                Try
                                                    CurrentParameter.RelativeDateDirection = CBool(DataNode.InnerText)
                                                    FoundRelativeDirection = True
                                                Catch ex As Exception
                                                    LoadedQuery.Problem = "Invalid value found in the RelativeDateDirection node for a parameter"
                                                    Return LoadedQuery
                                                End Try
                                            End If
                                        Next

                                        ' Both relative-date children must be present. In that
                                        ' case Continue For moves on to the next child of the
                                        ' Parameter element, because the inner For Each over
                                        ' DataNode has already ended. Any other mix falls through
                                        ' to the error below.
                                        If FoundRelativeDays Then
                                            If FoundRelativeDirection Then
                                                Continue For
                                            End If
                                        End If

                                        LoadedQuery.Problem = "Child nodes were found under the Value node but they were not the RelativeDateDirection and RelativeDateDays nodes"
                                        Return LoadedQuery
                                    Else
                                        CurrentParameter.Value = ChildNode.InnerText
                                    End If

                                Case "NoValue"
                                    IncludesNoValue = True
                                    ' Unlike Prompt, this conversion has no Try block of its own,
                                    ' so an unreadable NoValue throws out of LoadFromString
                                    ' instead of setting Problem.
                                    CurrentParameter.NoValue = CBool(ChildNode.InnerText)
                            End Select
                        Next

                        ' The Attribute check must come first, because the messages after it read
                        ' CurrentParameter.Attribute.DisplayName.
                        If IncludesAttribute = False Then
                            LoadedQuery.Problem = "Attribute node not found for a parameter"
                            Return LoadedQuery
                        End If
                        If IncludesOperator = False Then
                            LoadedQuery.Problem = "Operator node not found for a parameter (attribute = " & CurrentParameter.Attribute.DisplayName & ")"
                            Return LoadedQuery
                        End If
                        If IncludesPrompt = False Then
                            LoadedQuery.Problem = "Prompt node not found for a parameter (attribute = " & CurrentParameter.Attribute.DisplayName & ")"
                            Return LoadedQuery
                        End If
                        If IncludesValue = False Then
                            LoadedQuery.Problem = "Value node not found for a parameter (attribute = " & CurrentParameter.Attribute.DisplayName & ")"
                            Return LoadedQuery
                        End If
                        If IncludesNoValue = False Then
                            LoadedQuery.Problem = "NoValue node not found for a parameter (attribute = " & CurrentParameter.Attribute.DisplayName & ")"
                            Return LoadedQuery
                        End If

                        ' The literal value is converted only after the loop, because Prompt and
                        ' NoValue may appear after Value. Conversion happens only when the
                        ' parameter neither prompts, uses NoValue, nor carries a relative date.
                        ' For an attribute that expects dates, the text "2020-01-31" becomes a
                        ' Date. Text that Date.TryParse rejects under the current culture fails
                        ' the load.
                        If CurrentParameter.Prompt = False AndAlso CurrentParameter.NoValue = False AndAlso CurrentParameter.RelativeDateDays <= -1 Then
                            Try
                                If CurrentParameter.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.DateValue Then
                                    Dim ValueAsDate As New Date
                                    If Date.TryParse(CStr(CurrentParameter.Value), ValueAsDate) Then
                                        CurrentParameter.Value = ValueAsDate
                                    Else
                                        LoadedQuery.Problem = "The specified value (" & CStr(CurrentParameter.Value) & ") cannot be converted to the type of data that is required by the " & CurrentParameter.Attribute.DisplayName & " attribute. This attribute expects a date value."
                                        Return LoadedQuery
                                    End If
                                ElseIf CurrentParameter.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.BooleanValue Then
                                    Dim DesiredBool As Boolean = False
                                    If Boolean.TryParse(CStr(CurrentParameter.Value), DesiredBool) Then
                                        CurrentParameter.Value = DesiredBool
                                    Else
                                        LoadedQuery.Problem = "The specified value (" & CStr(CurrentParameter.Value) & ") cannot be converted to the type of data that is required by the " & CurrentParameter.Attribute.DisplayName & " attribute. This value expects a value of True or False."
                                        Return LoadedQuery
                                    End If
                                Else
                                    ' Any other value type is stored as a String.
                                    CurrentParameter.Value = CStr(CurrentParameter.Value)
                                End If
                            Catch ex As Exception
                                LoadedQuery.Problem = "Error converting specified parameter value to the correct type for the specified attribute: " & ex.Message
                                Return LoadedQuery
                            End Try
                        End If

                        ' A parameter reaches the query's list only after its operator is
                        ' confirmed as valid for its attribute. Every earlier failure returns
                        ' before this point.
                        If CurrentParameter.Attribute.ValidOperators.Contains(CurrentParameter.SpecifiedOperator) = False Then
                            LoadedQuery.Problem = "The specified operator (" & CurrentParameter.SpecifiedOperator.ToString & ") is not valid for the " & CurrentParameter.Attribute.DisplayName & " attribute"
                            Return LoadedQuery
                        Else
                            LoadedQuery.Parameters.Add(CurrentParameter)
                        End If
                    Else
                        LoadedQuery.Problem = "Parameter node found under Parameters node but no child nodes found within"
                        Return LoadedQuery
                    End If
                Next
            End If

        End With

        Return LoadedQuery
    End Function

    Public Shared Function LoadFromFile(FilePath As String) As Query
        ' File read errors are not caught here and propagate to the caller. FilePath is set even
        ' when Problem reports a load failure, so the caller can still tell which file failed.
        Dim QueryFile As Query = LoadFromString(File.ReadAllText(FilePath))
        QueryFile.FilePath = FilePath
        Return QueryFile
    End Function

    Public Shared Sub SaveToString(CurrentString As StringBuilder, QueryToSave As Query)
        ' The writer uses default settings, so there is no indentation. Because GenerateXml closes
        ' the writer, the builder holds the complete document once this returns.
        GenerateXml(XmlWriter.Create(CurrentString), QueryToSave)
    End Sub

    Public Shared Sub SaveToFile(XmlLocation As String, QueryToSave As Query)
        ' The query is written to a temporary file beside the target first. Any earlier version
        ' is deleted only once writing has succeeded, so a failed save leaves it in place.
        Dim TempLocation As String = XmlLocation & ".tmp"
        ' The temporary name is the target path with ".tmp" appended, so "Q.xml" is written first
        ' as "Q.xml.tmp".
        Dim XmlWriter As XmlWriter = XmlWriter.Create(TempLocation, New XmlWriterSettings() With {.Indent = True})
        Try
            GenerateXml(XmlWriter, QueryToSave)
        Catch ex As Exception
            Try
                ' The writer is closed first because it still holds the temporary file open, and
                ' File.Delete would otherwise fail on it.
                XmlWriter.Close()
                If File.Exists(TempLocation) Then
                    File.Delete(TempLocation)
                End If
            Catch eEx As Exception
                ' If the cleanup also fails, both messages are combined into one exception, so the
                ' original write error is not lost.
                Throw New ApplicationException("Error encountered whilst writing to XML file: " & ex.Message & " " & vbNewLine & "An error was also encountered whilst attempting to delete the incomplete XML file: " & eEx.Message)
            End Try
            Throw New ApplicationException("Error encountered whilst writing to XML file: " & ex.Message)
        End Try

        Try
            ' The old file is removed first because File.Move throws when the destination already
            ' exists.
            If File.Exists(XmlLocation) Then
                File.Delete(XmlLocation)
            End If
        Catch ex As Exception
            Throw New ApplicationException("Error deleting existing XML file: " & ex.Message)
        End Try
        File.Move(TempLocation, XmlLocation)
    End Sub

    ''' <summary>
    ''' Writes Query as the root element, with the scalar fields first, then one Parameter element
    ''' per parameter inside Parameters. The last step closes the writer, so neither caller can
    ''' write to it afterwards.
    ''' </summary>
    Private Shared Sub GenerateXml(XmlWriter As XmlWriter, QueryToSave As Query)
        With XmlWriter
            .WriteStartDocument()
            ' The application version goes into an XML comment only. LoadFromString never reads
            ' it.
            .WriteComment("AD Info Query - Application Version " & My.Application.Info.Version.ToString)
            .WriteStartElement("Query")
            ' The enum is stored as its integer text, which matches the CType conversion in
            ' LoadFromString.
            .WriteElementString("QueryType", CStr(CInt(QueryToSave.Type)))
            .WriteElementString("Name", QueryToSave.Name)
            .WriteElementString("IconIndex", CStr(QueryToSave.IconIndex))
            .WriteElementString("AllowModify", QueryToSave.AllowModify.ToString)
            .WriteElementString("CreatedOn", QueryToSave.CreationDate)
            .WriteElementString("Author", QueryToSave.Author)

            .WriteStartElement("Parameters")

            For Each Parameter As QueryParameter In QueryToSave.Parameters
                .WriteStartElement("Parameter")
                ' The attribute is saved as its UniqueID. The loader passes that same text to
                ' ADAttribute.FromString.
                .WriteElementString("Attribute", Parameter.Attribute.UniqueID)
                .WriteElementString("Operator", Parameter.SpecifiedOperator.ToString)
                .WriteElementString("Prompt", Parameter.Prompt.ToString)
                .WriteElementString("NoValue", Parameter.NoValue.ToString)

                ' Prompted and NoValue parameters get an empty Value element. LoadFromString
                ' requires a Value element to exist but skips type conversion for these
                ' parameters.
                If Parameter.Prompt OrElse Parameter.NoValue Then
                    .WriteElementString("Value", String.Empty)
                Else
                    ' A RelativeDateDays of 0 or more means a relative date, so the nested form is
                    ' written in place of a literal value. This is the same -1 boundary the loader
                    ' uses.
                    If Parameter.RelativeDateDays > -1 Then
                        .WriteStartElement("Value")
                        .WriteElementString("RelativeDateDays", CStr(Parameter.RelativeDateDays))
                        .WriteElementString("RelativeDateDirection", Parameter.RelativeDateDirection.ToString)
                        .WriteEndElement()
                    Else
                        ' Dates and booleans are written with ToString. On load they are read back
                        ' with Date.TryParse and Boolean.TryParse.
                        .WriteElementString("Value", Parameter.Value.ToString)
                    End If
                End If

                .WriteEndElement()
            Next

            .WriteEndElement()

            .WriteEndElement()
            .WriteEndDocument()
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' FilePath is set by LoadFromFile, so this applies to queries that were loaded from disk. A
    ''' query with AllowModify False is refused before any file is touched.
    ''' </summary>
    Public Shared Sub DeleteFile(QueryToDelete As Query)
        If QueryToDelete.AllowModify = False Then
            Throw New ApplicationException("This is a built in query and is not allowed to be removed or modified")
        Else
            File.Delete(QueryToDelete.FilePath)
        End If
    End Sub
End Class
