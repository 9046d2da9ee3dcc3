Imports System.Reflection
Imports C1.WPF.Excel

''' <summary>
''' ADInfoCmd from Main: the licence check refuses; behind it (MainModule's own members called through
''' reflection, never with a made-up key) a config as CmdLineConfigForm writes it runs against the Samba
''' domain, exports and emails the results.
''' </summary>
<Collection("Registry")>
Public Class MainModuleTests

    ''' <summary>Writes a config file as CmdLineConfigForm does</summary>
    Private Shared Function WriteConfig(Folder As String, ExportPath As String, Optional Query As Query = Nothing, Optional EmailPort As Integer = 0) As String
        ' These tests check ADInfoCmd in two ways. Refusals run the real executable through
        ' RunProgram, and those runs stop before any query. The other tests write a config with
        ' CommandLineFile.ConvertToXML into a fresh temporary folder and run it through
        ' RunBehindLicenceCheck, which sets MainModule's static _ConfigFilePath and _CmdFile
        ' fields. They then read the results back: exported files from the folder, the Excel
        ' workbook with NPOI, and mail from the directory of a local SMTP server. The long-value
        ' part of the Excel test reads the _CmdFile left behind by the run just before it, so it
        ' must come after that run.
        If Query Is Nothing Then
            ' The default query takes users whose surname begins with Smith, so Alice Smith and
            ' Bob Smithers match and Carol Jones does not.
            Query = New Query With {.Name = "Staff users", .Type = Query.ObjectType.Users, .Author = "Tester", .CreationDate = "15/12/2026"}
            Query.Parameters.Add(New QueryParameter With {.Attribute = ADAttribute.FromString("Surname"), .SpecifiedOperator = New QueryParameterOperator(QueryParameterOperator.ParameterOperator.BeginsWith), .Value = "Smith"})
        End If
        Dim QueryString As New System.Text.StringBuilder
        QueryFile.SaveToString(QueryString, Query)
        ' The password is stored encrypted, as in a saved config. Cn, DisplayName and Surname come
        ' out under the headings Name, Display Name and Last Name in the assertions below.
        Dim Cmd As New CommandLineFile With {.QueryString = QueryString.ToString, .Domain = DomainName, .Username = Username, .EncryptedPassword = Keys.EncryptString(Password),
                                             .IncludedAttributeIds = New List(Of String) From {"Surname", "Cn", "DisplayName"}, .ContainerPath = "OU=Staff,DC=adinfo,DC=test",
                                             .IncludeSubContainers = True, .ExportPath = ExportPath, .LdapPort = 389, .GcPort = 3268}
        If EmailPort <> 0 Then
            Cmd.EmailRecipient = "reports@adinfo.test"
            Cmd.EmailAttachmentExtension = "CSV"
            Cmd.EmailAttachmentName = "Staff_%DATE%"
            Cmd.EmailSettings = New SmtpServerSettings With {.Server = "127.0.0.1", .Port = EmailPort, .FromAddress = "adinfo@adinfo.test"}
        End If
        ' The file is always named config.xml, and the refusal test opens it again by that name.
        Dim ConfigPath = Path.Combine(Folder, "config.xml")
        Using Stream As New FileStream(ConfigPath, FileMode.Create)
            CommandLineFile.ConvertToXML(Cmd, Stream)
        End Using
        Return ConfigPath
    End Function

    Private Shared Function NewFolder() As String
        ' The "N" format gives 32 hex digits with no dashes, so each test gets its own folder and
        ' never sees another test's files.
        Dim Folder = Path.Combine(Path.GetTempPath, "CmdTests" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    <Fact>
    Public Sub WithoutAKeyTheRunIsRefused()
        Dim Folder = NewFolder()
        ' The executable is run with no key, so it stops at the licence check and out.csv must not
        ' be written.
        Dim Run = RunProgram(Exe, "/config """ & WriteConfig(Folder, Path.Combine(Folder, "out.csv")) & """")
        Assert.Contains("No valid product key found in either command line arguments or registry", Run.Output)
        Assert.False(File.Exists(Path.Combine(Folder, "out.csv")))
        ' A made-up /key value is refused with the same message.
        Assert.Contains("No valid product key found", RunProgram(Exe, "/config """ & Path.Combine(Folder, "config.xml") & """ /key 1234").Output)
    End Sub

    <Fact>
    Public Sub AMissingConfigFileOrTooFewArgumentsAreRefused()
        Assert.Contains("Error: The config file specified could not be found", RunProgram(Exe, "/config /no/such/config.xml").Output)
        Assert.Contains("Invalid command line arguments specified", RunProgram(Exe, "/debug").Output)
    End Sub

    <Theory>
    <InlineData("csv")>
    <InlineData("txt")>
    <InlineData("html")>
    Public Sub TheResultsAreExportedAsText(Format As String)
        Dim Folder = NewFolder()
        ' %DATE% is replaced in the file name, so the file is found with a wildcard, and Single
        ' requires exactly one match.
        RunBehindLicenceCheck(WriteConfig(Folder, Path.Combine(Folder, "Staff_%DATE%." & Format)))

        Dim Exported = File.ReadAllText(Directory.GetFiles(Folder, "Staff_*." & Format).Single)
        Assert.Contains("Alice Smith", Exported)
        Assert.Contains("Bob Smithers", Exported)
        Assert.DoesNotContain("Carol Jones", Exported)
        ' A byte order mark at the start of the file is trimmed before the CSV headings are
        ' checked.
        If Format = "csv" Then Assert.StartsWith("""Name"",""Display Name"",""Last Name""", Exported.TrimStart(ChrW(&HFEFF)))
    End Sub

    <Fact>
    Public Sub TheResultsAreExportedToExcel()
        Dim Folder = NewFolder()
        RunBehindLicenceCheck(WriteConfig(Folder, Path.Combine(Folder, "Staff.xlsx")))

        Using Stream = File.OpenRead(Path.Combine(Folder, "Staff.xlsx"))
            Dim Sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(Stream).GetSheetAt(0)
            ' NPOI rows and cells are 0-based. The query name is in row 3, the headings in row 7
            ' and results from row 8. The results are sorted before comparing because their order
            ' is not fixed.
            Assert.Equal("Staff users", Sheet.GetRow(3).GetCell(1).StringCellValue)
            Assert.Equal("Name", Sheet.GetRow(7).GetCell(1).StringCellValue)
            Dim Names = {Sheet.GetRow(8).GetCell(1).StringCellValue, Sheet.GetRow(9).GetCell(1).StringCellValue}
            Assert.Equal({"Alice Smith", "Bob Smithers"}, Names.OrderBy(Function(N) N))
        End Using

        ' A value over 7000 characters goes down the rows of its own result: each starts on the result's row,
        ' and the next result follows right under the last chunk
        Dim Cmd = CType(Main.GetField("_CmdFile", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), CommandLineFile)
        Dim LongItem As New QueryResultItem, NextItem As New QueryResultItem
        For Each Attribute In Cmd.IncludedAttributes
            ' Every included attribute gets 8000 characters, and then Cn is raised to 14000.
            LongItem.Attributes(Attribute.UniqueID) = New String("d"c, 8000)
            NextItem.Attributes(Attribute.UniqueID) = "Next"
        Next
        LongItem.Attributes("Cn") = New String("n"c, 14000)
        ' The returned stream is disposed before the file is opened again for reading.
        CType(CallPrivate("ExportResults", "xlsx", Path.Combine(Folder, "Long.xlsx"), New List(Of QueryResultItem) From {LongItem, NextItem}), Stream).Dispose()
        Using Stream = File.OpenRead(Path.Combine(Folder, "Long.xlsx"))
            Dim Sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(Stream).GetSheetAt(0)
            Dim Lengths = Function(Heading As String)
                              ' The column is found by its heading among columns 1 to 3, so the
                              ' test does not depend on the column order.
                              Dim Column = Enumerable.Range(1, 3).Single(Function(C) Sheet.GetRow(7).GetCell(C).StringCellValue = Heading)
                              Return Enumerable.Range(8, 3).Select(Function(R) Sheet.GetRow(R).GetCell(Column).StringCellValue.Length)
                          End Function
            ' Cn holds 14000 characters, split as 7000 + 7000 over rows 8 and 9. "Next" (4
            ' characters) then starts in row 10, right under the last chunk.
            Assert.Equal({7000, 7000, 4}, Lengths("Name"))
            ' DisplayName holds 8000 characters, split as 7000 + 1000. The next result still
            ' starts in row 10 because the longest value of the first result took two rows.
            Assert.Equal({7000, 1000, 4}, Lengths("Display Name"))
        End Using
    End Sub

    <Fact>
    Public Sub TheResultsAreEmailedAsAnAttachment()
        Dim Folder = NewFolder()
        Dim MailDir = Path.Combine(Folder, "mail")
        Dim Port = FreePort()
        ' Killing the server in Finally stops it even when the run throws. The mail is read from
        ' MailDir afterwards.
        Dim Server = StartSmtpServer(Port, MailDir)
        Try
            ' With no export path the results are only emailed.
            RunBehindLicenceCheck(WriteConfig(Folder, Nothing, EmailPort:=Port))
        Finally
            Server.Kill()
        End Try

        Dim Mail = ReceivedMail(MailDir).Single
        Assert.Contains("To: reports@adinfo.test", Mail)
        Assert.Contains("Subject: AD Info Query Results (Staff users)", Mail)
        ' The file name may or may not be quoted, and its extension is the upper-case CSV set in
        ' WriteConfig.
        Assert.Matches("filename=""?Staff_.*\.CSV", Mail)
        ' The regex takes the base64 body that follows the filename header line and the blank line
        ' after it. Line breaks are removed before decoding.
        Dim Attachment = Text.RegularExpressions.Regex.Match(Mail, "filename=[^\n]*\n\r?\n([A-Za-z0-9+/=\r\n]+)").Groups(1).Value
        Dim Csv = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Attachment.Replace(vbCr, "").Replace(vbLf, "")))
        Assert.Contains("""Alice Smith""", Csv)
    End Sub

    <Fact>
    Public Sub AConfigWithoutAQueryIsRefused()
        Dim Folder = NewFolder()
        Dim ConfigPath = WriteConfig(Folder, Path.Combine(Folder, "out.csv"))
        ' Renaming the element leaves the config without a QueryString, so ParseConfigFile returns
        ' Nothing.
        File.WriteAllText(ConfigPath, File.ReadAllText(ConfigPath).Replace("<QueryString>", "<NoQueryString>").Replace("</QueryString>", "</NoQueryString>"))
        Main.GetField("_ConfigFilePath", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, ConfigPath)
        Dim Output As New StringWriter
        Dim Original = Console.Out
        ' Console output is captured to read the error message. The original writer is restored in
        ' Finally so that later output is not swallowed.
        Console.SetOut(Output)
        Try
            Assert.Null(CallPrivate("ParseConfigFile"))
        Finally
            Console.SetOut(Original)
        End Try
        Assert.StartsWith("Error parsing config file", Output.ToString)
    End Sub

End Class
