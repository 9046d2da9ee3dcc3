' Collects export settings in a modal dialog and hands them back through public properties. The
' caller reads those properties after ShowDialog returns OK. The format combo decides which
' options are enabled and what the description label says. The header and append check boxes
' cancel each other out, so at most one stays checked. OK copies the control state into the
' properties only when a path has been entered.
#Region "Imports"
Imports System.Windows.Forms
#End Region

Public Class ExportForm

#Region "Properties"
    Public Property SelectedFormat As String

    Public Property FilePath As String

    Public Property IncludeHeaders As Boolean

    ''' <summary>
    ''' Stays False unless CSV is the chosen format, because OK forces it off for every other
    ''' format.
    ''' </summary>
    Public Property Append As Boolean = False
#End Region

#Region "Private Methods"

    Private Sub FormatCbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormatCbo.SelectedIndexChanged
        If Not FormatCbo.SelectedItem Is Nothing Then
            ' Headings are checked whenever CSV is chosen. That check raises the headings handler,
            ' which clears Append, so switching to CSV always starts with headings on and append
            ' off.
            ColumnHeadingsChk.Enabled = (CStr(FormatCbo.SelectedItem) = "CSV File")
            ColumnHeadingsChk.Checked = ColumnHeadingsChk.Enabled
            AppendChk.Enabled = (CStr(FormatCbo.SelectedItem) = "CSV File")
            Select Case CStr(FormatCbo.SelectedItem)
                Case "CSV File"
                    DescriptionLbl.Text = "A comma separated list that can be viewed in spreadsheet format in Microsoft Excel and can be used to import the results into another program."
                Case "Text File"
                    DescriptionLbl.Text = "A plain text file with the results in an easily readable format. Includes details of who ran the query and when the results were exported."
                Case "HTML File"
                    DescriptionLbl.Text = "A web page that can be viewed in any web browser, with the results displayed in a table format with details of when the results were exported and who ran the query."
                Case "Excel File"
                    DescriptionLbl.Text = "A native Microsoft Excel spreadsheet containing results in a formatted table and including details of who ran the query and when the results were exported."
            End Select
        End If
    End Sub

    Private Sub ExportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selecting the first item raises SelectedIndexChanged, which sets the check boxes and the
        ' description before the form is shown.
        FormatCbo.SelectedIndex = 0
    End Sub

    Private Sub BrowseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseBtn.Click
        Using saveFileDlg As SaveFileDialog = New SaveFileDialog()
            If CStr(FormatCbo.SelectedItem) = "CSV File" Then
                saveFileDlg.Filter = "CSV Files (*.csv)|*.csv"
                ' When appending, the overwrite prompt is switched off because an existing file is
                ' an expected target.
                saveFileDlg.OverwritePrompt = (Not AppendChk.Checked)
            ElseIf CStr(FormatCbo.SelectedItem) = "HTML File" Then
                saveFileDlg.Filter = "HTML Files (*.html,*.htm)|*.html;*.htm"
            ElseIf CStr(FormatCbo.SelectedItem) = "Text File" Then
                saveFileDlg.Filter = "Text Files (*.txt)|*.txt"
            ElseIf CStr(FormatCbo.SelectedItem) = "Excel File" Then
                saveFileDlg.Filter = "Excel Files (*.xlsx)|*.xlsx|Excel 97-2003 Files (*.xls)|*.xls"
            End If
            ' Cleared so the dialog opens with no file name filled in.
            saveFileDlg.FileName = String.Empty
            If saveFileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FilePathBox.Text = saveFileDlg.FileName
            End If
        End Using
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        ' Only an empty box is rejected here. The dialog stays open, and the properties keep their
        ' previous values.
        If FilePathBox.TextLength < 1 Then
            MessageBox.Show("Please enter the full path to the file that you would like to export the results to", "No File Path", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            FilePath = FilePathBox.Text
            IncludeHeaders = ColumnHeadingsChk.Checked
            SelectedFormat = CStr(FormatCbo.SelectedItem)
            ' A disabled AppendChk can still be checked after switching away from CSV, so Append
            ' is forced off for the other formats.
            If CStr(FormatCbo.SelectedItem) = "CSV File" Then
                Append = AppendChk.Checked
            Else
                Append = False
            End If
            ' Setting DialogResult closes the modal form, and ShowDialog returns this value to the
            ' caller.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub AppendChk_CheckedChanged(sender As Object, e As EventArgs) Handles AppendChk.CheckedChanged
        If AppendChk.Checked Then
            AppendLbl.ForeColor = Color.Black
            ' Turning on append clears headings. The resulting headings handler does nothing on an
            ' uncheck, so the two handlers don't loop.
            ColumnHeadingsChk.Checked = False
        Else
            AppendLbl.ForeColor = Color.DimGray
        End If
    End Sub

    Private Sub ColumnHeadingsChk_CheckedChanged(sender As Object, e As EventArgs) Handles ColumnHeadingsChk.CheckedChanged
        If ColumnHeadingsChk.Checked Then
            ' This is the other half of the mutual exclusion: turning on headings clears append,
            ' which also greys its label.
            AppendChk.Checked = False
        End If
    End Sub
#End Region

End Class
