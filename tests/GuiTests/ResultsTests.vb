''' <summary>
''' Runs the built-in all-users query against the test domain and checks what leaves the results
''' grid: file exports in each format and copies to the clipboard. A second class checks the query
''' name search and the custom-only filter on the query lists. Export drives the Export window
''' through Answering and returns the titles of the windows it saw. A refusal message is detected
''' through those titles.
''' </summary>
<Collection("Gui")>
Public Class ResultsTests

    ''' <summary>
    ''' Any window after the Export window has no answer left, so Answering closes it; its title is
    ''' still returned.
    ''' </summary>
    Private Shared Function Export(Main As MainForm, Format As String, FilePath As String) As List(Of String)
        Return Answering(Sub() Main.ExportResultsBtn.PerformClick(),
                         Sub(Window)
                             Dim Choose = CType(Window, ExportForm)
                             ' Selected by the format's display text, which must match an item
                             ' exactly.
                             Choose.FormatCbo.SelectedItem = Format
                             Choose.FilePathBox.Text = FilePath
                             Choose.OKBtn.PerformClick()
                         End Sub)
    End Function

    <Fact>
    Public Sub CsvIsExportedAndTheOtherFormatsOnlyBehindTheEditionCheck()
        Dim Folder = NewFolder()
        Using Main = StartMainForm()
            Connect(Main)
            RunAllUsers(Main)

            Export(Main, "CSV File", Path.Combine(Folder, "users.csv"))
            Dim Csv = File.ReadAllText(Path.Combine(Folder, "users.csv"))
            ' A byte order mark, if present, is trimmed before checking that the quoted header
            ' comes first.
            Assert.StartsWith("""Name""", Csv.TrimStart(ChrW(&HFEFF)))
            Assert.Contains("""Alice Smith""", Csv)

            ' Each refused format opens the edition message, which Answering closes because no
            ' answer is left.
            For Each Format As String In {"Text File", "HTML File", "Excel File"}
                Assert.Contains("Sorry, Standard Edition Only", Export(Main, Format, Path.Combine(Folder, "refused")))
            Next
            ' No refused export wrote its target file.
            Assert.False(File.Exists(Path.Combine(Folder, "refused")))

            ' Restored in Finally even if an export throws.
            Helper.IsFreeEdition = False
            Try
                Export(Main, "Text File", Path.Combine(Folder, "users.txt"))
                Export(Main, "HTML File", Path.Combine(Folder, "users.html"))
                Export(Main, "Excel File", Path.Combine(Folder, "users.xlsx"))
            Finally
                Helper.IsFreeEdition = True
            End Try
        End Using

        ' The text export puts this name alone on its own line.
        Assert.Contains(vbLf & "Alice Smith" & vbLf, File.ReadAllText(Path.Combine(Folder, "users.txt")))
        Assert.Contains("<td bgcolor=""#FFFFFF"" valign=""top"" nowrap=""nowrap"">Administrator</td>", File.ReadAllText(Path.Combine(Folder, "users.html")))
        Using Stream = File.OpenRead(Path.Combine(Folder, "users.xlsx"))
            Dim Sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(Stream).GetSheetAt(0)
            ' Zero-based row and cell indexes: the header at row 7, column 1, and Administrator in
            ' the row below it.
            Assert.Equal("Name", Sheet.GetRow(7).GetCell(1).StringCellValue)
            Assert.Equal("Administrator", Sheet.GetRow(8).GetCell(1).StringCellValue)
        End Using
    End Sub

    <Fact>
    Public Sub ACellARowAndAColumnAreCopied()
        Using Main = StartMainForm()
            Connect(Main)
            RunAllUsers(Main)
            ' Cleared so that only the one cell in row 1 is selected for all three copy commands.
            Main.OutputDGV.ClearSelection()
            Main.OutputDGV.Rows(1).Cells(0).Selected = True

            Main.CopyToolStripMenuItem.PerformClick()
            Dim Cell = Clipboard.GetText
            Main.CopyRowToolStripMenuItem.PerformClick()
            Dim Row = Clipboard.GetText
            Main.CopyColumnMenuItem.PerformClick()
            Dim Column = Clipboard.GetText

            Assert.Equal(CStr(Main.OutputDGV.Rows(1).Cells(0).Value), Cell)
            ' The row copy starts with that cell's value followed by a space.
            Assert.StartsWith(Cell & " ", Row)
            ' Each value in the column copy ends with CRLF, so splitting gives one more piece than
            ' there are rows, the last piece empty.
            Assert.Equal(Main.OutputDGV.RowCount, Column.Split({vbCrLf}, StringSplitOptions.None).Length - 1)
            Assert.Contains(Cell & vbCrLf, Column)
        End Using
    End Sub

End Class

<Collection("Gui")>
Public Class QueryListTests

    <Fact>
    Public Sub QueriesAreFoundByNameAndBuiltInOnesHiddenByCustomOnly()
        Using Main = StartMainForm()
            Main.ReportsTabControl.SelectedTab = Main.ReportsTabControl.TabPages("SearchTab")
            ' Upper case, so the search must ignore case to find the one query.
            Main.QueryNameBox.Text = "LAST NAME"
            Main.SearchBtn.PerformClick()
            Assert.Equal({"Users with specified last name"}, Main.QuerySearchResultsListView.Items.Cast(Of ListViewItem).Select(Function(Item) Item.Text))

            Dim BuiltIn = Main.UsersListView.Items.Count
            ' With custom-only checked and no custom queries saved, both lists are empty;
            ' unchecking restores the same count.
            Main.CustomOnlyUsersChk.Checked = True
            Assert.Equal(0, Main.UsersListView.Items.Count)
            Assert.Equal(0, Main.ComputerListView.Items.Count)
            Main.CustomOnlyUsersChk.Checked = False
            Assert.Equal(BuiltIn, Main.UsersListView.Items.Count)
        End Using
    End Sub

End Class
