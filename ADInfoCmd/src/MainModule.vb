' Command-line runner that loads an XML configuration, runs one directory query and then exports
' and optionally emails its results. Main parses the arguments, checks the product key and builds
' a CommandLineFile, which is kept in the module field _CmdFile. It then configures a QueryRunner
' and wires its ProgressUpdated and Completed events. The progress handler collects warnings and
' errors in _Warnings, and the completion handler reads them to choose the email body.
' ExportResults writes TXT, CSV, HTML or Excel files and reopens them as streams. SendEmail
' attaches those streams and reads SMTP settings from _CmdFile, so every handler depends on
' ParseConfigFile having filled that field first.
Imports System.IO
Imports System.Net.Mail
Imports Prinovan.ADInfoLibrary
Imports Prinovan.AdInfo
Imports C1.WPF.Excel
Imports System.Text
Imports System.Drawing
Imports System.Net

Module MainModule

    ''' <summary>
    ''' Product key from the /key argument; empty unless that switch is followed by a value.
    ''' </summary>
    Private _ProdKey As String = String.Empty
    ''' <summary>
    ''' Path taken from the argument after /config; ParseCommandLineArgs returns True only when it
    ''' is non-empty and the file exists.
    ''' </summary>
    Private _ConfigFilePath As String = String.Empty
    ''' <summary>
    ''' Text of every warning and error progress update from the query, one per line; a non-empty
    ''' buffer switches the results email to the "errors/warnings were encountered" wording.
    ''' </summary>
    Private _Warnings As New StringBuilder
    ''' <summary>
    ''' Parsed configuration shared by the event handlers, SendEmail and ExportResults; stays
    ''' Nothing until ParseConfigFile succeeds.
    ''' </summary>
    Private _CmdFile As CommandLineFile = Nothing

    ''' <summary>
    ''' Steps run in a fixed order: arguments, then product key, then config file, then the query.
    ''' Each stage logs and exits early on failure, so the query never starts without a loaded
    ''' configuration.
    ''' </summary>
    Sub Main()

        Try
            If Not ParseCommandLineArgs() Then
                LogMessage("Invalid command line arguments specified. Example valid command line: ADInfoCmd.exe /config ""C:\Query Config.xml"" /debug", True)
                Exit Sub
            End If
        Catch ex As Exception
            LogMessage("Error parsing command line arguments: " & ex.Message)
            Exit Sub
        End Try

        If Not ValidProductKeyFound() Then
            LogMessage("No valid product key found in either command line arguments or registry")
            Exit Sub
        End If

        _CmdFile = ParseConfigFile()
        If _CmdFile Is Nothing Then Exit Sub

        ' Connection values are copied from the config, with the standard LDAP port 389 and global
        ' catalog port 3268 used when no port is set.
        Dim q As New QueryRunner()
        q.DomainName = _CmdFile.Domain
        If _CmdFile.LdapPort = Nothing Then
            q.LdapPort = 389
        Else
            q.LdapPort = _CmdFile.LdapPort
        End If
        If _CmdFile.GcPort = Nothing Then
            q.GcPort = 3268
        Else
            q.GcPort = _CmdFile.GcPort
        End If
        q.UseSsl = _CmdFile.UseSsl
        q.IncludedAttributes = _CmdFile.IncludedAttributes
        ' With no container path the search is not limited to one container, and sub-containers
        ' are always included.
        If Not String.IsNullOrEmpty(_CmdFile.ContainerPath) Then
            q.ContainerPath = _CmdFile.ContainerPath
            q.IncludeSubContainers = _CmdFile.IncludeSubContainers
        Else
            q.IncludeSubContainers = True
        End If

        ' Alternate credentials are used only when a username is configured; the password was
        ' already decrypted by ParseConfigFile.
        If Not String.IsNullOrEmpty(_CmdFile.Username) Then
            q.ConnectAsUsername = _CmdFile.Username
            q.ConnectAsPassword = _CmdFile.Password
        End If

        q.IgnoreNonReplicatedErrors = True

        ' Handlers are attached before Run so that no progress or completion event raised during
        ' the run is missed.
        AddHandler q.ProgressUpdated, AddressOf Query_ProgressUpdated
        AddHandler q.Completed, AddressOf Query_Completed

        Console.WriteLine("Executing query...")
        Try
            q.Run(_CmdFile.Query)
        Catch ex As Exception
            LogMessage("Fatal error running query """ & _CmdFile.Query.Name & """: " & ex.Message)
            SendEmail("Fatal error running query """ & _CmdFile.Query.Name & """", "The following fatal error was encountered whilst attempting to run the query " & _CmdFile.Query.Name & vbNewLine & vbNewLine & ex.Message, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Sends one message using the SMTP settings from _CmdFile. It checks only that a recipient is
    ''' set, because ParseConfigFile has already rejected configs with a recipient and invalid
    ''' settings. Any failure is logged, not thrown.
    ''' </summary>
    Private Sub SendEmail(Subject As String, Body As String, Attachment As Stream)
        Try

            If Not String.IsNullOrEmpty(_CmdFile.EmailRecipient) Then
                Dim client As New System.Net.Mail.SmtpClient(_CmdFile.EmailSettings.Server, _CmdFile.EmailSettings.Port)

                client.EnableSsl = _CmdFile.EmailSettings.RequiresSsl
                ' Explicit credentials replace the default ones only when an SMTP username is
                ' configured; the stored password is decrypted at send time.
                If Not String.IsNullOrEmpty(_CmdFile.EmailSettings.Username) Then
                    client.UseDefaultCredentials = False
                    client.Credentials = New System.Net.NetworkCredential(_CmdFile.EmailSettings.Username, Keys.DecryptString(_CmdFile.EmailSettings.EncryptedPassword))
                End If

                Dim m As New MailMessage(_CmdFile.EmailSettings.FromAddress, _CmdFile.EmailRecipient, Subject, Body)
                If Attachment IsNot Nothing Then
                    ' Rewinds the stream so the attachment is read from its first byte whatever
                    ' the stream's current position.
                    Attachment.Seek(0, SeekOrigin.Begin)
                    ' The attachment file name is the configured name, a dot and the extension,
                    ' e.g. "ADInfoResults" and "csv" give "ADInfoResults.csv".
                    m.Attachments.Add(New Net.Mail.Attachment(Attachment, _CmdFile.EmailAttachmentName & "." & _CmdFile.EmailAttachmentExtension))
                End If

                client.Send(m)
            End If

        Catch ex As Exception
            ' The inner exception's message is preferred when present, since it usually holds the
            ' underlying SMTP or network cause.
            If ex.InnerException Is Nothing Then
                LogMessage("Error sending email: " & ex.Message)
            Else
                LogMessage("Error sending email: " & ex.InnerException.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Warnings and errors are kept for the email body. Every update is logged but not shown on the
    ''' console.
    ''' </summary>
    Private Sub Query_ProgressUpdated(e As QueryRunner.QueryProgressUpdatedEventArgs)
        If e.Type = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate OrElse e.Type = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate Then
            _Warnings.AppendLine(e.Details)
        End If
        LogMessage(e.Details, False)
    End Sub

    ''' <summary>
    ''' Runs when the query finishes. It reorders the columns, writes the export file if one is
    ''' configured, and then emails the results, either reusing the export stream or writing a
    ''' temporary file in the attachment format. Streams are disposed and the temporary file is
    ''' deleted in Finally blocks, even when sending fails.
    ''' </summary>
    Private Sub Query_Completed(e As QueryRunner.QueryCompletedEventArgs)
        LogMessage("Query completed. Exporting/emailing results")

        Dim r As Stream = Nothing

        ' Scans backwards, so if several attributes are marked required, the last one is moved to
        ' the first column. For example, with [A, Id, B] and Id required, the list becomes [Id, A,
        ' B].
        Dim IdAttribute As ADAttribute = Nothing
        For i = _CmdFile.IncludedAttributes.Count - 1 To 0 Step -1
            If _CmdFile.IncludedAttributes(i).IsRequired Then
                IdAttribute = _CmdFile.IncludedAttributes(i)
                _CmdFile.IncludedAttributes.RemoveAt(i)
                Exit For
            End If
        Next
        If IdAttribute IsNot Nothing Then _CmdFile.IncludedAttributes.Insert(0, IdAttribute)

        Try
            Try
                ' The export format comes from the path's extension without its dot, e.g.
                ' "C:\out\report.csv" gives "csv".
                If Not String.IsNullOrEmpty(_CmdFile.ExportPath) Then
                    r = ExportResults(Path.GetExtension(_CmdFile.ExportPath).TrimStart("."c), _CmdFile.ExportPath, e.Results)
                End If
            Catch ex As Exception
                SendEmail("Error exporting results from query """ & _CmdFile.Query.Name & """", "The following error was encountered whilst attempting to export the results from query " & _CmdFile.Query.Name & vbNewLine & vbNewLine & ex.Message, Nothing)
            End Try

            ' The results email needs a recipient and valid SMTP settings; otherwise no results
            ' email is sent.
            If Not String.IsNullOrEmpty(_CmdFile.EmailRecipient) AndAlso _CmdFile.EmailSettings IsNot Nothing AndAlso _CmdFile.EmailSettings.ValidSettings Then
                Try
                    Dim EmailBody As String = String.Empty
                    If _Warnings.Length > 0 Then
                        EmailBody = "The query """ & _CmdFile.Query.Name & """ completed and results are attached to this email, but the following errors/warnings were encountered: " & vbNewLine & vbNewLine & _Warnings.ToString
                    Else
                        EmailBody = "The query """ & _CmdFile.Query.Name & """ completed successfully and results are attached to this email"
                    End If

                    ' When there is no export stream, or the export extension and the attachment
                    ' extension compare unequal, the results are written again to a temporary file
                    ' in the attachment format.
                    If r Is Nothing OrElse String.Compare(Path.GetExtension(_CmdFile.ExportPath), _CmdFile.EmailAttachmentExtension, True) <> 0 Then
                        Dim AttachStream As Stream = Nothing
                        Dim TempFile As String = GetTempFilePath(_CmdFile.EmailAttachmentExtension)
                        Try
                            AttachStream = ExportResults(_CmdFile.EmailAttachmentExtension, TempFile, e.Results)
                            SendEmail("AD Info Query Results (" & _CmdFile.Query.Name & ")", EmailBody, AttachStream)
                        Finally
                            ' The stream is disposed before the file is deleted, since an open
                            ' FileStream would block File.Delete. A failed delete is logged and
                            ' does not abort.
                            If AttachStream IsNot Nothing Then AttachStream.Dispose()
                            Try
                                If File.Exists(TempFile) Then
                                    File.Delete(TempFile)
                                End If
                            Catch ex As Exception
                                LogMessage("Error deleting temp attachment file: " & ex.Message)
                            End Try
                        End Try
                    Else
                        SendEmail("AD Info Query Results (" & _CmdFile.Query.Name & ")", EmailBody, r)
                    End If
                Catch ex As Exception
                    LogMessage("Error exporting results for email attachment: " & ex.Message)
                End Try
            End If
        Finally
            ' r is the read stream returned by ExportResults. It is disposed here whether or not
            ' emailing succeeded.
            If r IsNot Nothing Then r.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Picks an unused path in the temp folder, checking the TEMP variable first, then TMP, then
    ''' the user's application data folder. Names are tried from AdInfoTemp0 upward. For example, if
    ''' AdInfoTemp0.csv and AdInfoTemp1.csv exist, the result is AdInfoTemp2.csv. The method throws
    ''' once all 1000 names are taken.
    ''' </summary>
    Private Function GetTempFilePath(Extension As String) As String
        Dim TempFolderPath As String = Environment.GetEnvironmentVariable("TEMP")
        If String.IsNullOrEmpty(TempFolderPath) Then
            TempFolderPath = Environment.GetEnvironmentVariable("TMP")
        End If
        If String.IsNullOrEmpty(TempFolderPath) Then
            TempFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End If
        If String.IsNullOrEmpty(TempFolderPath) Then
            Throw New ApplicationException("Unable to get temp folder path from environmental variables")
        End If

        For i = 0 To 999
            If Not File.Exists(Path.Combine(TempFolderPath, "AdInfoTemp" & i.ToString & "." & Extension)) Then
                Return Path.Combine(TempFolderPath, "AdInfoTemp" & i.ToString & "." & Extension)
            End If
        Next
        Throw New ApplicationException("Temp file could not be created for email attachment. Check temp folder " & TempFolderPath)
    End Function

    ''' <summary>
    ''' Writes Results to FilePath in the format named by ExportFileFormat (compared
    ''' case-insensitively) and returns a newly opened stream over that file, which the caller must
    ''' dispose. Columns follow the order of _CmdFile.IncludedAttributes, and each cell value is
    ''' read from the result's Attributes by the attribute's UniqueID.
    ''' </summary>
    Private Function ExportResults(ExportFileFormat As String, FilePath As String, Results As List(Of Prinovan.ADInfoLibrary.QueryResultItem)) As Stream
        If String.Compare(ExportFileFormat, "txt", True) = 0 Then
            Using sw As New StreamWriter(FilePath, False)
                sw.WriteLine("AD Info - Query Results Export")
                sw.WriteLine()
                sw.WriteLine(_CmdFile.Query.Name)
                sw.WriteLine("Query run by: " & Environment.UserName)
                sw.WriteLine("Exported at: " & Now.ToString)
                sw.WriteLine()
                sw.WriteLine()
                sw.WriteLine()

                ' Each result becomes a block headed by the first required attribute's value. All
                ' attributes follow as "DisplayName: value" lines, and a dashed separator ends the
                ' block.
                For i = 0 To Results.Count - 1
                    For j = 0 To _CmdFile.IncludedAttributes.Count - 1
                        If _CmdFile.IncludedAttributes(j).IsRequired Then
                            sw.WriteLine(CStr(Results(i).Attributes(_CmdFile.IncludedAttributes(j).UniqueID)))
                            Exit For
                        End If
                    Next
                    For j = 0 To _CmdFile.IncludedAttributes.Count - 1
                        Dim Val As String = CStr(Results(i).Attributes(_CmdFile.IncludedAttributes(j).UniqueID))
                        ' An empty or missing value is written as a single space, and embedded
                        ' CRLF line breaks become spaces so each attribute stays on one line.
                        If String.IsNullOrEmpty(Val) Then
                            Val = " "
                        Else
                            Val = Val.Replace(vbNewLine, " ")
                        End If
                        sw.Write(_CmdFile.IncludedAttributes(j).DisplayName & ": " & Val & vbNewLine)

                    Next

                    sw.WriteLine()
                    sw.WriteLine("-----------------------")
                    sw.WriteLine()
                Next
            End Using
        ElseIf String.Compare(ExportFileFormat, "csv", True) = 0 Then
            ' The CSV file is UTF-8. The header row and every field are wrapped in double quotes
            ' and separated by commas.
            Using sw As New StreamWriter(FilePath, False, Encoding.UTF8)
                For j = 0 To _CmdFile.IncludedAttributes.Count - 1
                    If j = 0 Then
                        sw.Write("""" & _CmdFile.IncludedAttributes(j).DisplayName & """")
                    Else
                        sw.Write(",""" & _CmdFile.IncludedAttributes(j).DisplayName & """")
                    End If
                Next
                sw.WriteLine()

                For i = 0 To Results.Count - 1
                    For j = 0 To _CmdFile.IncludedAttributes.Count - 1
                        Dim Val As String = CStr(Results(i).Attributes(_CmdFile.IncludedAttributes(j).UniqueID))
                        If String.IsNullOrEmpty(Val) Then
                            Val = " "
                        Else
                            ' Newlines are flattened, and each embedded quote is doubled so the
                            ' field stays quoted. For example, He said "hi" is written as "He said
                            ' ""hi""".
                            Val = Val.Replace(vbNewLine, " ").Replace("""", """""")
                        End If
                        If j = 0 Then
                            sw.Write("""" & Val & """")
                        Else
                            sw.Write(",""" & Val & """")
                        End If
                    Next
                    sw.WriteLine()
                Next
            End Using
        ElseIf String.Compare(ExportFileFormat, "html", True) = 0 Then
            Using sw As New StreamWriter(FilePath, False)
                sw.WriteLine("<html>")
                sw.WriteLine("<head>")
                sw.WriteLine("<title>AD Info - Query Results Export</title>")
                sw.WriteLine("<STYLE TYPE=""text/css"">")
                sw.WriteLine("body{font-family:arial;}")
                sw.WriteLine("</STYLE>")
                sw.WriteLine("</head>")
                sw.WriteLine("<body>")
                sw.WriteLine("<h2>AD Info - Query Results Export</h2>")
                ' Every text taken from the query, user, date or attribute names is escaped before
                ' being placed in the markup.
                sw.WriteLine("<strong>" & FixHtmlSpecialChars(_CmdFile.Query.Name) & "</strong><br>")
                sw.WriteLine("<strong>Query run by: </strong>" & FixHtmlSpecialChars(Environment.UserName) & "<br>")
                sw.WriteLine("<strong>Exported at: </strong>" & FixHtmlSpecialChars(Now.ToString) & "<br>")
                sw.WriteLine("<br><hr><br><br>")
                sw.WriteLine("<table cellpadding=""1"">")

                sw.WriteLine("<tr>")
                For j = 0 To _CmdFile.IncludedAttributes.Count - 1
                    sw.WriteLine("<th bgcolor=""#A7C8F2"" nowrap=""nowrap"">" & FixHtmlSpecialChars(_CmdFile.IncludedAttributes(j).DisplayName) & "</th>")
                Next
                sw.WriteLine("</tr>")

                ' Row background alternates between white and light blue, starting with white for
                ' the first result.
                Dim BackgroundColour As String = "#FFFFFF"

                For i = 0 To Results.Count - 1
                    sw.WriteLine("<tr>")

                    For j = 0 To _CmdFile.IncludedAttributes.Count - 1
                        ' Escaping happens before the newline replacement, so the inserted <br />
                        ' tags are not escaped. An empty value becomes an en-space so the cell
                        ' still renders.
                        Dim Val As String = FixHtmlSpecialChars(CStr(Results(i).Attributes(_CmdFile.IncludedAttributes(j).UniqueID)))
                        If Not String.IsNullOrEmpty(Val) Then
                            Val = Val.Replace(vbNewLine, "<br />")
                        End If
                        If String.IsNullOrEmpty(Val) Then
                            Val = "&ensp;"
                        End If
                        sw.WriteLine("<td bgcolor=""" & BackgroundColour & """ valign=""top"" nowrap=""nowrap"">" & Val & "</td>")
                    Next

                    sw.WriteLine("</tr>")

                    If BackgroundColour = "#FFFFFF" Then
                        BackgroundColour = "#DEEEFA"
                    Else
                        BackgroundColour = "#FFFFFF"
                    End If
                Next

                sw.WriteLine("</table>")
                sw.WriteLine("</body>")
                sw.WriteLine("</html>")
            End Using
        ElseIf String.Equals(ExportFileFormat, "xlsx", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(ExportFileFormat, "xls", StringComparison.OrdinalIgnoreCase) Then
            Using Wb As New C1XLBook
                ' OpenXml is the default used for xlsx, and xls switches to the older Biff8 format
                ' with Excel 2003 compatibility.
                Dim FileFormat As FileFormat = FileFormat.OpenXml
                If String.Equals(ExportFileFormat, "xlsx", StringComparison.OrdinalIgnoreCase) Then
                    Wb.CompatibilityMode = CompatibilityMode.Excel2007
                Else
                    FileFormat = FileFormat.Biff8
                    Wb.CompatibilityMode = CompatibilityMode.Excel2003
                End If
                ' Layout: a title in row 1, the query name, export time and user in rows 3 to 5
                ' (each merged across columns 1 to 3), headings in row 7 and results from row 8
                ' on.
                Dim Ws As XLSheet = Wb.Sheets(0)

                Ws(1, 1).Value = "AD Info Results Export"
                Ws(1, 1).Style = New XLStyle(Wb) With {.Font = New XLFont("Arial", 13.0!)}
                Ws.MergedCells.Add(New XLCellRange(1, 1, 1, 3))
                Ws(3, 1).Value = _CmdFile.Query.Name
                Ws(4, 1).Value = "Exported at:  " & Now.ToShortDateString & " " & Now.ToShortTimeString
                Ws(5, 1).Value = "Exported by:  " & Environment.UserName
                Ws.MergedCells.Add(New XLCellRange(3, 3, 1, 3))
                Ws.MergedCells.Add(New XLCellRange(4, 4, 1, 3))
                Ws.MergedCells.Add(New XLCellRange(5, 5, 1, 3))

                Dim HeaderStyle As New XLStyle(Wb) With {.Font = New XLFont("Arial", 10.0!, True, False), .BackColor = CType(System.Windows.Media.ColorConverter.ConvertFromString("#FFC1D5EB"), System.Windows.Media.Color), .BorderBottom = XLLineStyleEnum.Thin, .BorderLeft = XLLineStyleEnum.Thin, .BorderRight = XLLineStyleEnum.Thin, .BorderTop = XLLineStyleEnum.Thin}
                Dim CellStyle As New XLStyle(Wb) With {.WordWrap = True, .AlignVert = XLAlignVertEnum.Top, .Font = New XLFont("Arial", 10.0!), .BorderBottom = XLLineStyleEnum.Thin, .BorderLeft = XLLineStyleEnum.Thin, .BorderRight = XLLineStyleEnum.Thin, .BorderTop = XLLineStyleEnum.Thin}
                ' Maps each column number to the widest measured text in it, in pixels, so the
                ' column can later be sized to fit.
                Dim ColumnsWidthAdjust As New Dictionary(Of Integer, Single)

                Using f As New Font("Arial", 10)
                    ' A temporary form supplies a Graphics object so MeasureString can measure
                    ' text in the same Arial 10 font used for the cells.
                    Using o As New System.Windows.Forms.Form()	'Create temporary form
                        Using g As Graphics = o.CreateGraphics()	'Create a temporary graphics object
                            'Populate the initial column headings
                            For i = 0 To _CmdFile.IncludedAttributes.Count - 1
                                Dim Heading As String = _CmdFile.IncludedAttributes(i).DisplayName
                                Ws(7, i + 1).Value = Heading
                                ' Headings start with their own width plus 5 pixels of padding as
                                ' the minimum column width.
                                ColumnsWidthAdjust.Add(i + 1, g.MeasureString(Heading, f).Width + 5)
                                Ws(7, i + 1).Style = HeaderStyle
                            Next

                            ' Total number of extra rows added so far by split values; every later
                            ' result is pushed down by this amount.
                            Dim LastCellOffset As Integer = 0

                            'Loop through each result, loop through each attribute and add in the value
                            'If something exceeds 7000 chars then insert an additional row and continue with that, unfortunately there is a workaround in excel of adding additional control characters but this is apparently not supported when using this import library
                            For i = 0 To Results.Count - 1
                                ' Frozen for this result so all its columns start on the same row,
                                ' even if one column has already split and raised LastCellOffset.
                                ' If two columns split, the larger row count sets the offset for
                                ' later results. Example: after a result that added 2 rows, result
                                ' 1 starts at row 1 + 8 + 2 = 11.
                                Dim CurrentLastCellOffset As Integer = LastCellOffset

                                For j = 0 To _CmdFile.IncludedAttributes.Count - 1
                                    Dim Val As String = CStr(Results(i).Attributes(_CmdFile.IncludedAttributes(j).UniqueID))
                                    If String.IsNullOrEmpty(Val) Then Val = String.Empty
                                    ' Long values are split into 7000-character chunks down
                                    ' consecutive rows. A chunk with more following gets a cell
                                    ' comment and pushes every later row down by one. Example: 15000 chars
                                    ' gives 7000, 7000 and 1000 on three rows, two comments, and
                                    ' LastCellOffset grows by 2.
                                    If Val.Length > 7000 Then
                                        Dim LoopOffset As Integer = 0
                                        Dim RowOffset As Integer = CurrentLastCellOffset
                                        Do While LoopOffset < Val.Length
                                            Dim CharSize As Integer = 7000
                                            If Val.Length - LoopOffset < CharSize Then CharSize = Val.Length - LoopOffset
                                            Ws(i + 8 + RowOffset, j + 1).Value = Val.Substring(LoopOffset, CharSize)
                                            Ws(i + 8 + RowOffset, j + 1).Style = CellStyle
                                            If CharSize = 7000 AndAlso LoopOffset + CharSize < Val.Length Then
                                                Ws.Comments.Add(i + 8 + RowOffset, j + 1, "AD Info", "Value has been split into the cell below as it was too large for a single cell")
                                                RowOffset += 1
                                            End If
                                            LoopOffset += CharSize
                                        Loop
                                        If RowOffset > LastCellOffset Then LastCellOffset = RowOffset
                                    Else
                                        Ws(i + 8 + CurrentLastCellOffset, j + 1).Value = Val
                                        Ws(i + 8 + CurrentLastCellOffset, j + 1).Style = CellStyle
                                    End If

                                    'Find out if the column width needs to be adjusted
                                    Dim this_width As Single = 0
                                    If Val.Contains(vbNewLine) Then
                                        ' For multi-line values, the width is that of the longest
                                        ' line, since the cells wrap at line breaks.
                                        For Each stringpart In Val.Split(New String() {vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
                                            Dim string_width As Single = g.MeasureString(stringpart, f).Width
                                            If string_width > this_width Then
                                                this_width = g.MeasureString(stringpart, f).Width
                                            End If
                                        Next
                                    Else
                                        this_width = g.MeasureString(Val, f).Width
                                    End If
                                    ' A column only widens; it keeps the largest width seen across
                                    ' the heading and all values.
                                    If this_width > ColumnsWidthAdjust(j + 1) Then
                                        ColumnsWidthAdjust(j + 1) = this_width
                                    End If
                                Next
                            Next

                            For Each colwidth In ColumnsWidthAdjust.Keys
                                ' Measured pixel widths are converted to twips, the unit used for
                                ' sheet column widths, with 10 added as padding.
                                Ws.Columns(colwidth).Width = C1XLBook.PixelsToTwips(ColumnsWidthAdjust(colwidth)) + 10
                            Next
                        End Using
                    End Using
                End Using

                'Save excel sheet
                Using f1 As New FileStream(FilePath, FileMode.Create)
                    Wb.Save(f1, FileFormat)
                End Using
            End Using
        Else
            ' Any extension other than the five handled above ends here without creating a file;
            ' callers catch and log or email the error.
            Throw New ApplicationException("Unrecognised export format. Must be CSV, TXT, HTML, or XLSX")
        End If

        ' The file is reopened for reading after its writer is closed. The caller owns this stream
        ' and must dispose it.
        Return New FileStream(FilePath, FileMode.Open)
    End Function

    ''' <summary>
    ''' Escapes only &amp;, &lt; and &gt; for HTML text. A null or empty input returns an empty
    ''' string, which the HTML export then replaces with an en-space.
    ''' </summary>
    Private Function FixHtmlSpecialChars(OriginalString As String) As String
        If String.IsNullOrEmpty(OriginalString) Then Return String.Empty
        ' & must be replaced first, or the & inside &lt; and &gt; would be escaped again.
        Return OriginalString.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
    End Function

    ''' <summary>
    ''' A key given on the command line is checked first, then the stored activation. Any exception
    ''' from either check counts as no valid key.
    ''' </summary>
    Private Function ValidProductKeyFound() As Boolean
        Try
            If Not String.IsNullOrEmpty(_ProdKey) AndAlso Keys.IsValidKey(_ProdKey) Then Return True
            If Keys.IsActivated() Then Return True
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Loads and completes the configuration from _ConfigFilePath. It fills derived fields such as
    ''' the parsed query, attribute objects, decrypted password, dated names and relative dates.
    ''' Each validation failure logs its own message and returns Nothing, and Main stops on Nothing.
    ''' </summary>
    Private Function ParseConfigFile() As CommandLineFile
        Try
            Dim CmdFile As CommandLineFile = Nothing

            CmdFile = CommandLineFile.ConvertFromXML(_ConfigFilePath)
            If CmdFile Is Nothing Then
                LogMessage("Invalid config file (" & _ConfigFilePath & ")")
                Return Nothing
            Else
                If CmdFile.CustomAttributes IsNot Nothing Then
                    ' Custom attributes are stored in a shared ADAttribute property before the
                    ' query and attribute IDs are parsed below.
                    ADAttribute.CustomAttributes = CmdFile.CustomAttributes
                End If
                CmdFile.Query = Prinovan.ADInfoLibrary.QueryFile.LoadFromString(CmdFile.QueryString)
                If CmdFile.Query Is Nothing Then
                    LogMessage("No query specified in config file")
                    Return Nothing
                End If
                ' An unnamed query gets a default name, because the query name appears in log
                ' lines, email subjects and every export header.
                If String.IsNullOrEmpty(CmdFile.Query.Name) Then CmdFile.Query.Name = "Untitled Query"

                If Not String.IsNullOrEmpty(CmdFile.ExportPath) AndAlso CmdFile.ExportPath.Contains("%DATE%") Then
                    ' %DATE% becomes today's short date, with any characters not allowed in file
                    ' names replaced by underscores, e.g. slashes in the date.
                    CmdFile.ExportPath = CmdFile.ExportPath.Replace("%DATE%", FixIllegalFileChars(Today.ToShortDateString))
                End If

                ' Without a configured name the attachment is called ADInfoResults; a %DATE% token
                ' in a given name is expanded as for the export path.
                If String.IsNullOrEmpty(CmdFile.EmailAttachmentName) Then
                    CmdFile.EmailAttachmentName = "ADInfoResults"
                ElseIf CmdFile.EmailAttachmentName.Contains("%DATE%") Then
                    CmdFile.EmailAttachmentName = CmdFile.EmailAttachmentName.Replace("%DATE%", FixIllegalFileChars(Today.ToShortDateString))
                End If

                ' At least one attribute ID is required. Each ID is turned into an ADAttribute in
                ' the order given, and that order sets the column order in every export.
                If CmdFile.IncludedAttributeIds Is Nothing OrElse CmdFile.IncludedAttributeIds.Count = 0 Then
                    LogMessage("No included attributes specified")
                    Return Nothing
                Else
                    For Each AttId In CmdFile.IncludedAttributeIds
                        CmdFile.IncludedAttributes.Add(ADAttribute.FromString(AttId))
                    Next
                End If

                If Not String.IsNullOrEmpty(CmdFile.Username) AndAlso Not String.IsNullOrEmpty(CmdFile.EncryptedPassword) Then
                    CmdFile.Password = Keys.DecryptString(CmdFile.EncryptedPassword)
                End If

                If CmdFile.Query IsNot Nothing AndAlso CmdFile.Query.Parameters IsNot Nothing Then
                    For Each p In CmdFile.Query.Parameters
                        ' A RelativeDateDays of -1 or less leaves the parameter's stored value
                        ' unchanged. Otherwise the value is set relative to today at midnight:
                        ' True adds the days and False subtracts them. For example, 7 with False
                        ' gives the date one week ago.
                        If p.RelativeDateDays > -1 Then
                            Try
                                If p.RelativeDateDirection Then
                                    p.Value = Today.Date.Add(TimeSpan.FromDays(p.RelativeDateDays))
                                Else
                                    p.Value = Today.Date.Subtract(TimeSpan.FromDays(p.RelativeDateDays))
                                End If
                            Catch ex As Exception
                                LogMessage("Error converting relative date to real date: " & ex.Message)
                                Return Nothing
                            End Try
                        End If
                    Next
                End If

                ' Having a recipient without usable SMTP settings is treated as a config error, so
                ' SendEmail can assume EmailSettings is valid whenever a recipient is set.
                If Not String.IsNullOrEmpty(CmdFile.EmailRecipient) Then
                    If CmdFile.EmailSettings Is Nothing OrElse CmdFile.EmailSettings.ValidSettings = False Then
                        LogMessage("Error: Email recipient specified but invalid SMTP server settings specified")
                        Return Nothing
                    End If
                End If

                Return CmdFile
            End If
        Catch ex As Exception
            LogMessage("Error parsing config file: " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces each character that the platform forbids in file names with an underscore and
    ''' leaves all other characters as they are.
    ''' </summary>
    Private Function FixIllegalFileChars(OriginalFileName As String) As String
        Dim temp As String = OriginalFileName
        For Each c In System.IO.Path.GetInvalidFileNameChars()
            temp = temp.Replace(c, "_"c)
        Next
        Return temp
    End Function

    'Reads the command line args, returns false if invalid args specified.
    Private Function ParseCommandLineArgs() As Boolean

        ' At least two arguments are needed, since /config and its path are both required.
        If My.Application.CommandLineArgs.Count < 2 Then
            LogMessage("Invalid number of command line arguments specified. Must be at least 2 arguments (/config and the path to the config file)")
            Return False
        End If

        ' Debug logging is turned on before the other switches are read, so the messages logged
        ' below also reach the log file. The log is written beside the executable.
        If My.Application.CommandLineArgs.Contains("/debug", StringComparer.CurrentCultureIgnoreCase) Then
            Log.DebugEnabled = True
            Log.AppDataPath = My.Application.Info.DirectoryPath
            Log.WriteDebugEntry("****  ADINFOCMD.EXE LAUNCHED (Version: " & My.Application.Info.Version.ToString & ")  ****")
        End If

        ' Switch names are matched case-insensitively, and each switch takes the next argument as
        ' its value. If /config appears more than once, the last one wins, but every path given
        ' must exist.
        For i = 0 To My.Application.CommandLineArgs.Count - 1
            If String.Compare(My.Application.CommandLineArgs(i), "/config", True) = 0 Then
                If My.Application.CommandLineArgs.Count > i + 1 Then
                    _ConfigFilePath = My.Application.CommandLineArgs(i + 1)
                    If Not File.Exists(_ConfigFilePath) Then
                        LogMessage("Error: The config file specified could not be found  (" & _ConfigFilePath & ")")
                        Return False
                    End If
                Else
                    LogMessage("/config argument found but no further arguments found to specify config file path")
                    Return False
                End If
            ElseIf String.Compare(My.Application.CommandLineArgs(i), "/key", True) = 0 Then
                ' A /key at the very end of the arguments is ignored, leaving _ProdKey empty so
                ' only the stored activation is checked.
                If My.Application.CommandLineArgs.Count > i + 1 Then
                    _ProdKey = My.Application.CommandLineArgs(i + 1)
                End If
            End If
        Next

        If Not String.IsNullOrEmpty(_ConfigFilePath) Then
            Return True
        Else
            LogMessage("Valid config file arguments not found")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Shortcut that always also writes the message to the console.
    ''' </summary>
    Private Sub LogMessage(Message As String)
        LogMessage(Message, True)
    End Sub

    Private Sub LogMessage(Message As String, ShowInConsole As Boolean)
        If ShowInConsole Then
            Console.WriteLine(Message)
        End If
        ' A failure to write to the log is reported on the console instead of being thrown, so
        ' logging never stops the run.
        Try
            Log.WriteDebugEntry(Message)
        Catch ex As Exception
            Console.WriteLine("Error writing to log file: " & ex.Message)
        End Try
    End Sub

End Module
