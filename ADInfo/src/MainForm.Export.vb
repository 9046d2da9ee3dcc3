Imports System.IO
Imports ADInfo.ADInfoLibrary
Imports ADInfo.ADInfoStandardLibrary
Imports C1.WPF.Excel

Partial Public Class MainForm
    Inherits Form

#Region "Exporting"

    Private Sub ExportResults()
        ' An empty grid stops here, before the export dialog is shown.
        If OutputDGV.RowCount < 1 Then
            MessageBox.Show("There are no results to be exported, please run a query that returns at least one result before attempting to use this feature", "No Results", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Using exportDialog As New ExportForm()
                If exportDialog.ShowDialog() = DialogResult.OK Then
                    ' These strings must match the values ExportForm returns exactly. Each format
                    ' has its own block, and a failing block exits before the success message.
                    If exportDialog.SelectedFormat = "CSV File" Then
                        'export to a CSV file
                        Try
                            ' With Append set, rows go after the file's existing content, and
                            ' headers are written again if IncludeHeaders is set. Only CSV export
                            ' honours the Append option.
                            Using OutputFile As New StreamWriter(exportDialog.FilePath, exportDialog.Append, System.Text.Encoding.UTF8)
                                'write headers
                                If exportDialog.IncludeHeaders = True Then
                                    For i = 0 To OutputDGV.ColumnCount - 1
                                        If i = 0 Then
                                            OutputFile.Write("""" & OutputDGV.Columns(i).HeaderText & """")
                                        Else
                                            'Comma prefix
                                            OutputFile.Write(",""" & OutputDGV.Columns(i).HeaderText & """")
                                        End If
                                    Next ' i = 0 To OutputDGV.ColumnCount
                                    'Add a line break to fininsh the line
                                    OutputFile.WriteLine()
                                End If

                                'write each row
                                For i = 0 To OutputDGV.RowCount - 1
                                    'write to each cell in the current row
                                    For j = 0 To OutputDGV.ColumnCount - 1
                                        ' Quotes are doubled below so they stay inside the quoted
                                        ' field, e.g. He said "hi" becomes "He said ""hi""".
                                        Dim CellValue As String = CStr(OutputDGV.Rows(i).Cells(j).Value)
                                        If String.IsNullOrEmpty(CellValue) = True Then
                                            ' An empty value is written as a quoted single space,
                                            ' so every field in the line is quoted and non-empty.
                                            CellValue = " "
                                        Else
                                            'we need to strip out any line breaks or quotes from the Cell,
                                            'otherwise it ruins the layout of the CSV file.
                                            CellValue = CellValue.Replace(vbCrLf, " ").Replace("""", """""")
                                        End If
                                        If j = 0 Then
                                            'first column in the line, don't write a preceding comma
                                            OutputFile.Write("""" & CellValue & """")
                                        Else
                                            'each other column should have a preceding comma
                                            OutputFile.Write(",""" & CellValue & """")
                                        End If
                                    Next ' j = 0 To DGV.ColumnCount
                                    'Add a line break to fininsh the line
                                    OutputFile.WriteLine()
                                Next 'i = 0 To DGV.RowCount
                            End Using 'OutputFile
                        Catch ex As Exception
                            ' The using block closes the writer, so rows written before the
                            ' failure stay in the file. Exit Sub skips the success message.
                            MessageBox.Show("Error writing to CSV file: " & ex.Message, "Error Exporting Results", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                    End If 'SelectedFormat = CSV File

                    If exportDialog.SelectedFormat = "Text File" Then
                        'export to a text file
                        Try
                            ' The edition check comes before the file is opened, so nothing is
                            ' written in the free edition.
                            If Helper.IsFreeEdition = True Then
                                'Not available in the free version
                                MessageBox.Show("Exporting to text file is not available in the free edition. Please use the CSV export option or consider upgrading to the standard edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' This always overwrites and ignores the Append option.
                            Using OutputFile As New StreamWriter(exportDialog.FilePath, False)
                                OutputFile.WriteLine("AD Info - Query Results Export")
                                OutputFile.WriteLine()
                                OutputFile.WriteLine(QueryTitleLbl.Text)
                                OutputFile.WriteLine("Query run by: " & Environment.UserName)
                                ' Now().ToString uses the current culture's date format, so the
                                ' layout varies by machine.
                                OutputFile.WriteLine("Exported at: " & Now().ToString)
                                OutputFile.WriteLine()
                                OutputFile.WriteLine()
                                OutputFile.WriteLine()
                                'loop through each row
                                For i = 0 To OutputDGV.RowCount - 1
                                    'Each result has the object distinguished name in the first column
                                    OutputFile.WriteLine(CStr(OutputDGV.Rows(i).Cells(0).Value))
                                    'Loop through the rest of the columns
                                    For c = 0 To OutputDGV.ColumnCount - 1
                                        ' Column 0 is already written as the object heading line,
                                        ' so only columns from 1 on become "Header: value" lines.
                                        ' With a single column, each object is just its heading.
                                        If c > 0 Then
                                            'Column 0 has the Distinguished Name that we've already added
                                            Dim CellValue As String = CStr(OutputDGV.Rows(i).Cells(c).Value)
                                            If String.IsNullOrEmpty(CellValue) = True Then
                                                CellValue = " "
                                            Else
                                                'replace line breaks
                                                CellValue = CellValue.Replace(vbCrLf, " ")
                                            End If
                                            'Format the following on one line
                                            'schemaAttribute: value1, value2, value3
                                            OutputFile.Write(OutputDGV.Columns(c).HeaderText & ": " & CellValue & vbCrLf)
                                        End If
                                    Next 'c = 0 to DGV.ColumnCount
                                    'after done with one object, put an empty line
                                    OutputFile.WriteLine()
                                    'draw a horizontal-ish line for easy reading
                                    OutputFile.WriteLine("-----------------------")
                                    'add another linebreak ready for the next object
                                    OutputFile.WriteLine()
                                Next ' i = 0 to OutputDGV.RowCount
                            End Using 'OutputFile
                        Catch ex As Exception
                            MessageBox.Show("Error writing to text file: " & ex.Message, "Error Exporting Results", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                    End If 'SelectedFormat = Text File

                    If exportDialog.SelectedFormat = "HTML File" Then
                        'export to HTML
                        Try
                            If Helper.IsFreeEdition = True Then
                                'Not available in the free version
                                MessageBox.Show("Exporting to HTML file is not available in the free edition. Please use the CSV export option or consider upgrading to the standard edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' This always overwrites and ignores the Append option.
                            Using OutputFile As New StreamWriter(exportDialog.FilePath, False)
                                OutputFile.WriteLine("<html>")
                                OutputFile.WriteLine("<head>")
                                OutputFile.WriteLine("<title>AD Info - Query Results Export</title>")
                                OutputFile.WriteLine("<STYLE TYPE=""text/css"">")
                                OutputFile.WriteLine("body{font-family:arial;}")
                                OutputFile.WriteLine("</STYLE>")
                                OutputFile.WriteLine("</head>")
                                OutputFile.WriteLine("<body>")
                                OutputFile.WriteLine("<h2>AD Info - Query Results Export</h2>")
                                OutputFile.WriteLine("<strong>" & FixHtmlSpecialChars(QueryTitleLbl.Text) & "</strong><br>")
                                OutputFile.WriteLine("<strong>Query run by: </strong>" & FixHtmlSpecialChars(Environment.UserName) & "<br>")
                                OutputFile.WriteLine("<strong>Exported at: </strong>" & FixHtmlSpecialChars(Now().ToString) & "<br>")
                                OutputFile.WriteLine("<br><hr><br><br>")
                                OutputFile.WriteLine("<table cellpadding=""1"">")
                                'write column headers
                                OutputFile.WriteLine("<tr>")
                                For h = 0 To OutputDGV.ColumnCount - 1
                                    ' HTML headers are written whatever IncludeHeaders is set to.
                                    OutputFile.WriteLine("<th bgcolor=""#A7C8F2"" nowrap=""nowrap"">" & FixHtmlSpecialChars(OutputDGV.Columns(h).HeaderText) & "</th>")
                                Next 'h
                                OutputFile.WriteLine("</tr>")
                                'loop through each row
                                Dim CurrentRowColor As String = "#FFFFFF" 'by default we'll have alternating colors, starting with white.
                                For i = 0 To OutputDGV.RowCount - 1
                                    OutputFile.WriteLine("<tr>")
                                    'Loop through each column
                                    For c = 0 To OutputDGV.ColumnCount - 1
                                        'Write each column
                                        Dim CellValue As String = FixHtmlSpecialChars(CStr(OutputDGV.Rows(i).Cells(c).Value))
                                        'replace line breaks
                                        If String.IsNullOrEmpty(CellValue) = False Then
                                            ' Line breaks become <br /> only after escaping. Done
                                            ' the other way round, the inserted tag would be
                                            ' escaped to &lt;br /&gt;.
                                            CellValue = CellValue.Replace(vbCrLf, "<br />")
                                        End If
                                        ' Empty cells get an en space entity, so no td is left
                                        ' without content.
                                        If String.IsNullOrEmpty(CellValue) = True Then
                                            CellValue = "&ensp;"
                                        End If
                                        OutputFile.WriteLine("<td bgcolor=""" & CurrentRowColor & """ valign=""top"" nowrap=""nowrap"">" & CellValue & "</td>")
                                    Next 'c = 0 to DGV.ColumnCount
                                    OutputFile.WriteLine("</tr>")
                                    ' Rows alternate colours, starting with white for the first
                                    ' row and light blue for the second.
                                    If CurrentRowColor = "#FFFFFF" Then
                                        CurrentRowColor = "#DEEEFA" 'light blue shade
                                    Else
                                        CurrentRowColor = "#FFFFFF" ' white
                                    End If
                                Next 'i = 0 To OutputDGV.RowCount
                                OutputFile.WriteLine("</table>")
                                OutputFile.WriteLine("</body>")
                                OutputFile.WriteLine("</html>")
                            End Using 'OutputFile
                        Catch ex As Exception
                            MessageBox.Show("Error writing to HTML file: " & ex.ToString, "Error Exporting Results", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                    End If 'SelectedFormat = HTML File

                    If exportDialog.SelectedFormat = "Excel File" Then
                        ' Export to Excel file
                        Try
                            If Helper.IsFreeEdition = True Then
                                'Not available in the free version
                                MessageBox.Show("Exporting to Excel file is not available in the free edition. Please use the CSV export option or consider upgrading to the standard edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            'Build a C1XLBook to use for Excel output
                            Using excelBook As New C1XLBook
                                Dim FileFormat As FileFormat = FileFormat.OpenXml
                                ' The extension check ignores case, so ".XLS" or ".Xls" is also
                                ' saved in the Biff8 format with Excel 2003 compatibility.
                                If String.Equals(Path.GetExtension(exportDialog.FilePath), ".xls", StringComparison.OrdinalIgnoreCase) Then
                                    FileFormat = FileFormat.Biff8
                                    excelBook.CompatibilityMode = CompatibilityMode.Excel2003
                                Else
                                    excelBook.CompatibilityMode = CompatibilityMode.Excel2007
                                End If
                                ' The header block uses sheet rows 1 to 5 and column headers use
                                ' row 7. Grid rows start at row 8, plus any rows added by split
                                ' values.
                                Dim excelSheet As XLSheet = excelBook.Sheets(0)
                                excelSheet(1, 1).Value = "AD Info Results Export"
                                excelSheet(1, 1).Style = New XLStyle(excelBook) With {.Font = New XLFont("Arial", 13)}
                                ' The title and the three information lines each span columns 1 to
                                ' 3.
                                excelSheet.MergedCells.Add(New XLCellRange(1, 1, 1, 3))
                                excelSheet(3, 1).Value = QueryTitleLbl.Text
                                ' The short date and time formats follow the current culture.
                                excelSheet(4, 1).Value = "Exported at:  " & Now().ToShortDateString() & " " & Now().ToShortTimeString()
                                excelSheet(5, 1).Value = "Exported by:  " & Environment.UserName
                                excelSheet.MergedCells.Add(New XLCellRange(3, 3, 1, 3))
                                excelSheet.MergedCells.Add(New XLCellRange(4, 4, 1, 3))
                                excelSheet.MergedCells.Add(New XLCellRange(5, 5, 1, 3))
                                Dim headerStyle As New XLStyle(excelBook) With {
                                    .Font = New XLFont("Arial", 10, True, False),
                                    .BackColor = CType(System.Windows.Media.ColorConverter.ConvertFromString("#FFC1D5EB"), System.Windows.Media.Color),
                                    .BorderBottom = XLLineStyleEnum.Thin,
                                    .BorderLeft = XLLineStyleEnum.Thin,
                                    .BorderRight = XLLineStyleEnum.Thin,
                                    .BorderTop = XLLineStyleEnum.Thin}
                                ' WordWrap and top alignment let values with line breaks or split
                                ' chunks show in full. One style object is shared by every data
                                ' cell.
                                Dim contentStyle As New XLStyle(excelBook) With {
                                    .WordWrap = True,
                                    .AlignVert = XLAlignVertEnum.Top,
                                    .Font = New XLFont("Arial", 10),
                                    .BorderBottom = XLLineStyleEnum.Thin,
                                    .BorderLeft = XLLineStyleEnum.Thin,
                                    .BorderRight = XLLineStyleEnum.Thin,
                                    .BorderTop = XLLineStyleEnum.Thin}
                                ' Keys are sheet column numbers (grid column + 1), and values are
                                ' the widest measured text in pixels.
                                Dim columnMaxWidths As New Dictionary(Of Integer, Single)
                                Using cellFont As New Drawing.Font("Arial", 10)
                                    ' The form's Graphics and an Arial 10 font, matching
                                    ' contentStyle, are used to measure text in pixels, so column
                                    ' widths follow the rendered text.
                                    Using g As Drawing.Graphics = CreateGraphics()
                                        'Loop through each column to see how wide it should be
                                        For c = 0 To OutputDGV.ColumnCount - 1
                                            Dim cellData As String = OutputDGV.Columns(c).HeaderText
                                            'Add cell with data to worksheet
                                            excelSheet(7, c + 1).Value = cellData
                                            'the header width is the starting max width for this column
                                            columnMaxWidths.Add(c + 1, g.MeasureString(cellData, cellFont).Width + 5)
                                            excelSheet(7, c + 1).Style = headerStyle
                                        Next 'c = 0 To DGV.ColumnCount
                                        'Add the rows
                                        Dim extraRows As Integer = 0
                                        For i = 0 To OutputDGV.RowCount - 1
                                            ' cellOffset is fixed at the start of each grid row.
                                            ' Normal cells in this row all land on the same sheet
                                            ' row, even after a long cell in this row has pushed
                                            ' extraRows further down. Example: a 15,000-character
                                            ' value gives chunks of 7000, 7000 and 1000 on sheet
                                            ' rows i+8, i+9 and i+10, and extraRows rises by 2.
                                            Dim cellOffset As Integer = extraRows
                                            'Add each column on this row
                                            For j = 0 To OutputDGV.ColumnCount - 1
                                                'column cells added on top of each other will line up if one cell 
                                                'has more lines than the other cells. This is expected, so just apply the same 
                                                'Excel style to each cell in the current line of the spreadsheet
                                                'Make sure there's no string.empty values, Especially if the cell was marked as ReadOnly and
                                                'we're trying to pull a value from it - it will be DBnull
                                                Dim cellData As String = CStr(OutputDGV.Rows(i).Cells(j).Value)
                                                ' CStr of an empty cell can give Nothing. Turning it
                                                ' into String.Empty keeps the Length, Contains and
                                                ' Split calls below from failing.
                                                If String.IsNullOrEmpty(cellData) = True Then
                                                    cellData = String.Empty
                                                End If
                                                'To avoid Excel file corruption we need to make sure there are no more than 7,000 characters added to a cell.
                                                'If text added is longer then it splits it up into multiple cells. We can then wrap these.
                                                If cellData.Length > 7000 Then
                                                    'Text is too long, split into multiple cells...
                                                    Dim c As Integer = 0
                                                    Dim r As Integer = cellOffset
                                                    While c < cellData.Length
                                                        Dim l As Integer = 7000
                                                        If cellData.Length - c < l Then
                                                            l = cellData.Length - c
                                                        End If
                                                        excelSheet(i + 8 + r, j + 1).Value = cellData.Substring(c, l)
                                                        excelSheet(i + 8 + r, j + 1).Style = contentStyle
                                                        ' Only a full 7000-character chunk with more text
                                                        ' after it moves the following text down a row. The
                                                        ' last chunk adds no row, so the next grid row
                                                        ' starts directly under it.
                                                        If l = 7000 AndAlso c + l < cellData.Length Then
                                                            'add comment to explain why two cells were added
                                                            excelSheet.Comments.Add(i + 8 + r, j + 1, "AD Info", "Value has been split into the cell below as it was too large for a single cell")
                                                            'There's text left to be added, move down a line then loop
                                                            r = r + 1
                                                        End If
                                                        c += l
                                                    End While
                                                    If r > extraRows Then extraRows = r
                                                Else
                                                    'Normal cell
                                                    excelSheet(i + 8 + cellOffset, j + 1).Value = cellData
                                                    excelSheet(i + 8 + cellOffset, j + 1).Style = contentStyle
                                                End If
                                                'Now work out pixel width of the cell contents for setting column width later...
                                                Dim cellPixelWidth As Single = 0
                                                'To measure the width of a cell either get the single line length of text, or if there are multiple
                                                'lines loop through each line and find the longest - otherwise the width returned is the length of
                                                'all the lines in the text and will be too wide for the column.
                                                If cellData.Contains(vbCrLf) Then
                                                    ' Each line is measured on its own and the widest is
                                                    ' kept, because measuring the whole text would give
                                                    ' the combined length of all lines. Empty lines are
                                                    ' dropped.
                                                    Dim splitText() As String = cellData.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                                                    For Each textLine As String In splitText
                                                        If g.MeasureString(textLine, cellFont).Width > cellPixelWidth Then
                                                            cellPixelWidth = g.MeasureString(textLine, cellFont).Width
                                                        End If
                                                    Next
                                                Else
                                                    cellPixelWidth = g.MeasureString(cellData, cellFont).Width
                                                End If


                                                'if the column is wider than our stored max width, update it
                                                If cellPixelWidth > columnMaxWidths.Item(j + 1) Then columnMaxWidths.Item(j + 1) = cellPixelWidth
                                            Next 'RowCells

                                        Next 'i = 0 to DGV.RowCount
                                        'Set column widths
                                        For Each columnNumber As Integer In columnMaxWidths.Keys
                                            ' Widths are kept in pixels and converted to twips
                                            ' here, with 10 twips added as padding.
                                            excelSheet.Columns(columnNumber).Width = C1XLBook.PixelsToTwips(columnMaxWidths.Item(columnNumber)) + 10
                                        Next
                                    End Using
                                End Using
                                'Save the spreadsheet to disk...
                                Using f As New FileStream(exportDialog.FilePath, FileMode.Create)
                                    ' The file is only opened here, after every cell has been
                                    ' built. A failure while building the sheet leaves any
                                    ' existing file untouched, while FileMode.Create truncates it
                                    ' once saving starts.
                                    excelBook.Save(f, FileFormat)
                                End Using
                            End Using
                        Catch ex As Exception
                            MessageBox.Show("Error writing to Excel file: " & ex.Message, "Error Exporting Results", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                    End If 'Selected Format = Excel File 
                    ' This is reached whenever the dialog returned OK and no block exited early.
                    MessageBox.Show("Results exported successfully", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If ' DialogResult = OK
            End Using 'New ExportForm()
        End If 'DGV Has results
    End Sub
    ''' <summary>
    ''' Only &amp;, &lt; and &gt; are replaced, so the result is for element text; quotes are left
    ''' as they are. Null or empty input gives String.Empty.
    ''' </summary>
    Private Function FixHtmlSpecialChars(OriginalString As String) As String
        If String.IsNullOrEmpty(OriginalString) = True Then
            Return String.Empty
        Else
            'replace ampersand first since we'll be adding more ampersands later,
            'otherwise it would convert those to "&amp;amp;"
            'Convert opening and closing angle brackets to their html entities
            Return OriginalString.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
        End If
    End Function
#End Region
End Class 'MainForm
