' Connects the main window's menus, buttons, query list views and results grid to shared query
' operations. Many handlers just forward to one routine such as RunQuery, EditQuery, DeleteQuery
' or ExportResults, and those routines act on whatever GetSelectedQuery returns. Other handlers
' work directly on OutputDGV and copy a cell, a row or a column to the clipboard. Seven per-type
' checkboxes share one hide/show state: built-in queries move between the seven query list views
' and _HiddenQueryList, and _ProcessingQueryVisibilityChange keeps the checkbox events from
' re-entering that work. GenerateCmdLine takes the user through parameter entry, domain choice and
' attribute selection, then passes a CommandLineFile to a configuration dialog.
Imports Prinovan.ADInfoLibrary
Imports Prinovan.AdInfo

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Menu items, buttons and context-menu entries with the same purpose call the same routine, so
    ''' the behaviour for running, exporting, deleting, editing and renaming is defined in one
    ''' place.
    ''' </summary>
    Private Sub RunSelectedQueryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunSelectedQueryToolStripMenuItem.Click
        RunQuery(GetSelectedQuery())
    End Sub

    Private Sub ExportOutputBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportResultsBtn.Click
        ExportResults()
    End Sub

    Private Sub DeleteQueryBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteQueryBtn.Click
        DeleteQuery()
    End Sub

    Private Sub ListViewContextMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ListViewContextMenu.Opening
        ' The five query actions are enabled only when GetSelectedQuery returns a query. When it
        ' returns Nothing, for example when the menu opens with no item selected, they all stay
        ' greyed out.
        Dim SelectedQuery As Query = Nothing
        SelectedQuery = GetSelectedQuery()
        RunToolStripMenuItem.Enabled = SelectedQuery IsNot Nothing
        PropertiesToolStripMenuItem.Enabled = SelectedQuery IsNot Nothing
        EditToolStripMenuItem.Enabled = SelectedQuery IsNot Nothing
        DeleteToolStripMenuItem.Enabled = SelectedQuery IsNot Nothing
        RenameToolStripMenuItem.Enabled = SelectedQuery IsNot Nothing
    End Sub

    Private Sub RunToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunToolStripMenuItem.Click
        RunQuery(GetSelectedQuery())
    End Sub

    Private Sub ViewQueryPropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewQueryPropertiesToolStripMenuItem.Click
        ShowQueryProperties()
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PropertiesToolStripMenuItem.Click
        ShowQueryProperties()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub NewQueryBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewQueryBtn.Click
        NewQuery()
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsToolStripMenuItem.Click
        ShowOptionsDialog(0)
    End Sub

    Private Sub DeleteSelectedQueryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteSelectedQueryToolStripMenuItem.Click
        DeleteQuery()
    End Sub

    Private Sub NewQueryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewQueryToolStripMenuItem.Click
        NewQuery()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem.Click
        DeleteQuery()
    End Sub

    Private Sub ExportOutputToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ExportResults()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        CheckForUpdatesManual()
    End Sub

    Private Sub EditQueryBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditQueryBtn.Click
        EditQuery()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' Using disposes the modal about box as soon as ShowDialog returns.
        Using AboutDialog As New AboutForm
            AboutDialog.ShowDialog()
        End Using
    End Sub

    Private Sub UserGuideToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UserGuideToolStripMenuItem.Click
        Try
            ' Process.Start hands the address to the system's default handler. If that throws, the
            ' message repeats the address so the user can open it by hand.
            Process.Start("http://www.vendor.example/Software/ADReportingTool/UserGuide.html")
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "Please manually launch your web browser and navigate to http://www.vendor.example/Software/ADReportingTool/UserGuide.html", "Error Launching Browser", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub VisitMyWebsiteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VisitMyWebsiteToolStripMenuItem.Click
        Try
            Process.Start("https://www.vendor.example")
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "Please manually launch your web browser and navigate to www.vendor.example", "Error Launching Browser", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Copies a single cell's text to the clipboard.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            ' Copies only when exactly one cell is selected and its value converts to a non-empty
            ' string. If several cells are selected or the cell is empty, the clipboard is left as
            ' it was. Clipboard errors are shown to the user rather than thrown.
            If OutputDGV.SelectedCells IsNot Nothing AndAlso OutputDGV.SelectedCells.Count = 1 AndAlso Not String.IsNullOrEmpty(CStr(OutputDGV.SelectedCells(0).Value)) Then
                My.Computer.Clipboard.SetText(CStr(OutputDGV.SelectedCells(0).Value))
            End If
        Catch ex As Exception
            MessageBox.Show("Error copying selected cell text to clipboard: " & ex.Message, "Error Adding To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditToolStripMenuItem.Click
        EditQuery()
    End Sub

    Private Sub EditSelectedQueryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditSelectedQueryToolStripMenuItem.Click
        EditQuery()
    End Sub

    Private Sub RenameSelectedQueryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RenameSelectedQueryToolStripMenuItem.Click
        RenameQuery()
    End Sub

    Private Sub RenameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RenameToolStripMenuItem.Click
        RenameQuery()
    End Sub

    Private Sub SendFeedbackToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SendFeedbackToolStripMenuItem.Click
        Try
            ' Opens the default mail client with the running application's version in the subject
            ' line. If no mail client can be started, the user only gets a message box.
            Process.Start("mailto:support@vendor.example?Subject=AD Info Feedback (Version " & My.Application.Info.Version.ToString() & ")")
        Catch ex As Exception
            MessageBox.Show("Unable to create email message, please manually send your feedback support@vendor.example", "Error Creating Email", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub OutputDGV_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles OutputDGV.ColumnWidthChanged
        ' Caps every column width at 2500, whether the user dragged it or the grid autosized it; a
        ' drag to 3000 is reset to 2500. Setting Width raises this event again, but that second
        ' call finds exactly 2500 and changes nothing, so it does not loop.
        If e.Column.Width > 2500 Then
            e.Column.Width = 2500
        End If
    End Sub

    Private Sub ComputerListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ComputerListView.MouseDoubleClick
        ' Each query list view, and the search results list further down, sends double-clicks to
        ' QueryDoubleClick with the list view and the click position.
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub ContactsListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ContactsListView.MouseDoubleClick
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub ContainersListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ContainersListView.MouseDoubleClick
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub GroupsListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GroupsListView.MouseDoubleClick
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub GroupPolicyListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GroupPolicyListView.MouseDoubleClick
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub PrintersListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PrintersListView.MouseDoubleClick
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub UsersListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles UsersListView.MouseDoubleClick
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub ExportResultsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportResultsToolStripMenuItem.Click
        ExportResults()
    End Sub

    Private Sub ExportBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportBtn.Click
        ExportResults()
    End Sub

    Private Sub LowNewQueryBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LowNewQueryBtn.Click
        NewQuery()
    End Sub

    ''' <summary>
    ''' Copies the whole row of the current cell as one line of text.
    ''' </summary>
    Private Sub CopyRowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyRowToolStripMenuItem.Click
        Try
            If OutputDGV.SelectedCells IsNot Nothing AndAlso OutputDGV.SelectedCells.Count > 0 Then
                Dim RowText As String = String.Empty
                ' Only the row of the first selected cell is used, even when the selected cells
                ' span several rows.
                Dim RowIndex As Integer = OutputDGV.SelectedCells(0).RowIndex
                For ColIndex As Integer = 0 To OutputDGV.ColumnCount - 1
                    Dim CellText As String = CStr(OutputDGV.Rows(RowIndex).Cells(ColIndex).Value)
                    If Not String.IsNullOrEmpty(CellText) Then
                        ' Multi-value cells may contain "; " followed by a line break. Replacing
                        ' that with "; " alone keeps the copied row on a single line.
                        RowText &= CellText.Replace("; " & vbCrLf, "; ")
                    End If
                    ' A space follows every column, including empty ones. Cells "A", empty and "B"
                    ' therefore give "A  B " with a double space and a trailing space.
                    RowText &= " "
                Next
                My.Computer.Clipboard.SetText(RowText)
            End If
        Catch ex As Exception
            MessageBox.Show("Error copying selected cell text to clipboard: " & ex.Message, "Error Adding To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' All seven CustomOnly checkboxes act as one switch. Checking any of them hides built-in
    ''' queries in every list, and unchecking any of them restores them. The flag test ignores the
    ''' CheckedChanged events that HideBuiltInQueries and ShowAllQueries raise when they set the
    ''' other six boxes.
    ''' </summary>
    Private Sub CustomOnlyCompChk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomOnlyCompChk.CheckedChanged
        If Not _ProcessingQueryVisibilityChange Then
            If CustomOnlyCompChk.Checked Then
                HideBuiltInQueries()
            Else
                ShowAllQueries()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes every query whose AllowModify is False from all seven query list views and keeps the
    ''' removed items so ShowAllQueries can put them back.
    ''' </summary>
    Private Sub HideBuiltInQueries()
        ' The flag must be set before the checkboxes change below, or each assignment would call
        ' back into this method through its CheckedChanged handler.
        _ProcessingQueryVisibilityChange = True
        For Each QueryListView As ListView In New List(Of ListView) From {ComputerListView, ContactsListView, ContainersListView, GroupsListView, GroupPolicyListView, PrintersListView, UsersListView}
            ' Loops backwards because removing an item shifts the indexes of the items after it. A
            ' forward loop would skip the item that follows each removal.
            For i As Integer = QueryListView.Items.Count - 1 To 0 Step -1
                ' DirectCast requires every item's Tag to be a Query. An item with any other Tag
                ' makes this throw InvalidCastException.
                If Not DirectCast(QueryListView.Items(i).Tag, Query).AllowModify Then
                    ' The ListViewItem itself is kept, with its Tag, image and text, so the same
                    ' object can be added back later.
                    _HiddenQueryList.Add(QueryListView.Items(i))
                    QueryListView.Items(i).Remove()
                End If
            Next
        Next
        ' Checks all seven boxes so every tab shows the same state. The flag set above stops these
        ' assignments from triggering another hide.
        CustomOnlyCompChk.Checked = True
        CustomOnlyContactsChk.Checked = True
        CustomOnlyContainersChk.Checked = True
        CustomOnlyGpoChk.Checked = True
        CustomOnlyGroupsChk.Checked = True
        CustomOnlyPrintersChk.Checked = True
        CustomOnlyUsersChk.Checked = True
        ' Cleared last so that the user's next click on any of the checkboxes is handled again.
        _ProcessingQueryVisibilityChange = False
    End Sub

    ''' <summary>
    ''' Returns each hidden item to the list view that matches its query's Type. The items are
    ''' appended to the end of each list's Items collection.
    ''' </summary>
    Private Sub ShowAllQueries()
        _ProcessingQueryVisibilityChange = True
        ' Walks backwards so that RemoveAt(i) never shifts an entry that has not been visited yet.
        ' Every pass removes one entry, so _HiddenQueryList is empty when the loop ends.
        For i As Integer = _HiddenQueryList.Count - 1 To 0 Step -1
            Select Case DirectCast(_HiddenQueryList(i).Tag, Query).Type
                Case Query.ObjectType.Computers
                    ComputerListView.Items.Add(_HiddenQueryList(i))
                Case Query.ObjectType.Contacts
                    ContactsListView.Items.Add(_HiddenQueryList(i))
                Case Query.ObjectType.Containers
                    ContainersListView.Items.Add(_HiddenQueryList(i))
                Case Query.ObjectType.GroupPolicyObjects
                    GroupPolicyListView.Items.Add(_HiddenQueryList(i))
                Case Query.ObjectType.Groups
                    GroupsListView.Items.Add(_HiddenQueryList(i))
                Case Query.ObjectType.Printers
                    PrintersListView.Items.Add(_HiddenQueryList(i))
                Case Query.ObjectType.Users
                    UsersListView.Items.Add(_HiddenQueryList(i))
            End Select
            _HiddenQueryList.RemoveAt(i)
        Next
        ' Unchecks all seven boxes under the same flag so their handlers do not call
        ' HideBuiltInQueries or ShowAllQueries again.
        CustomOnlyCompChk.Checked = False
        CustomOnlyContactsChk.Checked = False
        CustomOnlyContainersChk.Checked = False
        CustomOnlyGpoChk.Checked = False
        CustomOnlyGroupsChk.Checked = False
        CustomOnlyPrintersChk.Checked = False
        CustomOnlyUsersChk.Checked = False
        _ProcessingQueryVisibilityChange = False
    End Sub

    Private Sub CustomOnlyContactsChk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomOnlyContactsChk.CheckedChanged
        ' Same shared toggle as CustomOnlyCompChk_CheckedChanged; the other per-type checkboxes
        ' below repeat this pattern.
        If Not _ProcessingQueryVisibilityChange Then
            If CustomOnlyContactsChk.Checked Then
                HideBuiltInQueries()
            Else
                ShowAllQueries()
            End If
        End If
    End Sub

    Private Sub CustomOnlyContainersChk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomOnlyContainersChk.CheckedChanged
        If Not _ProcessingQueryVisibilityChange Then
            If CustomOnlyContainersChk.Checked Then
                HideBuiltInQueries()
            Else
                ShowAllQueries()
            End If
        End If
    End Sub

    Private Sub CustomOnlyGroupsChk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomOnlyGroupsChk.CheckedChanged
        If Not _ProcessingQueryVisibilityChange Then
            If CustomOnlyGroupsChk.Checked Then
                HideBuiltInQueries()
            Else
                ShowAllQueries()
            End If
        End If
    End Sub

    Private Sub CustomOnlyGpoChk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomOnlyGpoChk.CheckedChanged
        If Not _ProcessingQueryVisibilityChange Then
            If CustomOnlyGpoChk.Checked Then
                HideBuiltInQueries()
            Else
                ShowAllQueries()
            End If
        End If
    End Sub

    Private Sub CustomOnlyPrintersChk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomOnlyPrintersChk.CheckedChanged
        If Not _ProcessingQueryVisibilityChange Then
            If CustomOnlyPrintersChk.Checked Then
                HideBuiltInQueries()
            Else
                ShowAllQueries()
            End If
        End If
    End Sub

    Private Sub CustomOnlyUsersChk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomOnlyUsersChk.CheckedChanged
        If Not _ProcessingQueryVisibilityChange Then
            If CustomOnlyUsersChk.Checked Then
                HideBuiltInQueries()
            Else
                ShowAllQueries()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies one column from every row of the grid, one line per row.
    ''' </summary>
    Private Sub CopyColumnMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyColumnMenuItem.Click
        Try
            If OutputDGV.SelectedCells IsNot Nothing AndAlso OutputDGV.SelectedCells.Count > 0 Then
                Dim ColumnText As String = String.Empty
                ' The column comes from the first selected cell, and all rows are read whether
                ' they are selected or not.
                Dim ColIndex As Integer = OutputDGV.SelectedCells(0).ColumnIndex
                For RowIndex As Integer = 0 To OutputDGV.RowCount - 1
                    Dim CellText As String = CStr(OutputDGV.Rows(RowIndex).Cells(ColIndex).Value)
                    If Not String.IsNullOrEmpty(CellText) Then
                        ColumnText &= CellText
                    End If
                    ' Every row adds a line break even when its cell is empty, so pasted lines
                    ' stay aligned with the grid rows. Rows "a", empty and "c" give "a", then a
                    ' blank line, then "c", each followed by CRLF.
                    ColumnText &= vbCrLf
                Next
                My.Computer.Clipboard.SetText(ColumnText)
            End If
        Catch ex As Exception
            MessageBox.Show("Error copying selected cell text to clipboard: " & ex.Message, "Error Adding To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub SearchBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchBtn.Click
        ' Rebuilds the results from scratch on every search. Only items currently in the seven
        ' list views are searched, so built-in queries hidden in _HiddenQueryList are not found.
        QuerySearchResultsListView.Items.Clear()
        For Each QueryListView As ListView In New List(Of ListView) From {ComputerListView, ContactsListView, ContainersListView, GroupPolicyListView, GroupsListView, PrintersListView, UsersListView}
            For Each QueryItem As ListViewItem In QueryListView.Items
                ' This is a case-insensitive substring match using the current culture. For
                ' example, "lock" matches a query named "Locked Accounts".
                If QueryItem.Text.IndexOf(QueryNameBox.Text, 0, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                    ' The result item gets the original item's Tag, so both refer to the same
                    ' Query object. Running or viewing a search result therefore acts on the
                    ' listed query.
                    Dim ResultItem As New ListViewItem(QueryItem.Text) With {.Tag = QueryItem.Tag, .ImageIndex = QueryItem.ImageIndex}
                    ' The second column shows the name of the query's ObjectType value, such as
                    ' "Users".
                    ResultItem.SubItems.Add(DirectCast(QueryItem.Tag, Query).Type.ToString())
                    QuerySearchResultsListView.Items.Add(ResultItem)
                End If
            Next
        Next
        ' Stays disabled after a search until the text changes again, when
        ' QueryNameBox_TextChanged re-enables it.
        SearchBtn.Enabled = False
    End Sub

    Private Sub QueryNameBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles QueryNameBox.GotFocus
        ' While the search box has focus, Enter runs the search. Losing focus clears AcceptButton,
        ' so Enter in other controls does not start a search.
        AcceptButton = SearchBtn
    End Sub

    Private Sub QueryNameBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles QueryNameBox.LostFocus
        AcceptButton = Nothing
    End Sub

    Private Sub QueryNameBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles QueryNameBox.TextChanged
        ' Keeps SearchBtn disabled while the box is empty, which also stops an empty-text search
        ' from being started with the button.
        SearchBtn.Enabled = Not String.IsNullOrEmpty(QueryNameBox.Text)
    End Sub

    Private Sub ClearSearchResultsBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearSearchResultsBtn.Click
        QuerySearchResultsListView.Items.Clear()
        QueryNameBox.Clear()
    End Sub

    Private Sub RunSearchToolstripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunSearchToolstripMenuItem.Click
        RunQuery(GetSelectedQuery())
    End Sub

    Private Sub PropertiesSearchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PropertiesSearchToolStripMenuItem.Click
        ShowQueryProperties()
    End Sub

    Private Sub QuerySearchResultsListView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles QuerySearchResultsListView.MouseDoubleClick
        QueryDoubleClick(sender, e.Location)
    End Sub

    Private Sub ReportsTabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ReportsTabControl.SelectedIndexChanged
        ' Focusing the box when the search tab opens raises GotFocus, which makes SearchBtn the
        ' AcceptButton so the user can type and press Enter.
        If ReportsTabControl.SelectedTab.Name = "SearchTab" Then
            QueryNameBox.Focus()
        End If
    End Sub

    Private Sub ManageAttributesBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ManageAttributesBtn.Click
        ShowOptionsDialog(2)
    End Sub

    Private Sub GenerateCmdBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GenerateCmdBtn.Click
        GenerateCmdLine()
    End Sub

    Private Sub GenerateCommandLineToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GenerateCommandLineToolStripMenuItem.Click
        GenerateCmdLine()
    End Sub

    Private Sub GenerateCommandLineToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GenerateCommandLineToolStripMenuItem1.Click
        GenerateCmdLine()
    End Sub

    ''' <summary>
    ''' Builds a command-line configuration for the selected query. The order is: edition check,
    ''' one-time explanation, query copy, parameter values, domain, attribute and container
    ''' selection, and finally CmdLineConfigForm. Cancelling or failing at any step leaves the
    ''' method without creating a file.
    ''' </summary>
    Private Sub GenerateCmdLine()
        ' In the free edition this stops before any query or dialog work is done.
        If Helper.IsFreeEdition Then
            MessageBox.Show("Command line support is not available in the free edition, however you can still view the command line help and examples from the Help menu to see how this works in the Standard Edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        Dim SelectedQuery As Query
        Try
            ' The explanation appears once. The flag is saved right after it is shown, and any
            ' load or save failure is only logged, so generation carries on either way.
            If Not SettingsEditor.UserCmdPromptShown Then
                MessageBox.Show("To generate a config file that can be used with the command line version of AD Info (ADInfoCmd.exe), you will go through the process of running a query as normal - entering any required parameter values and selecting the attributes to be included in the results. You can then select additional options specific to the command line version, such as emailing results, and will then be able to save this configuration as an XML file which can be passed in to ADInfoCmd.exe as an argument." & vbCrLf & vbCrLf & "You will not be shown this prompt again, but further help can be found by going to the Help menu and selecting Command Line Help", "Command Line Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
            SettingsEditor.UserCmdPromptShown = True
        Catch ex As Exception
            Log.WriteDebugEntry("Error loading/saving command line prompt value: " & ex.Message)
        End Try
        SelectedQuery = GetSelectedQuery()
        ' Stops with a message when no query is selected.
        If SelectedQuery Is Nothing Then
            MessageBox.Show("No query data associated with selected query", "Query Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' From here on the method works on the object returned by Copy(), and the parameter and
        ' Prompt changes below are made to it.
        SelectedQuery = SelectedQuery.Copy()
        ' Continues only if GetQueryParameterValues returns True; a False result ends the method
        ' with nothing shown.
        If GetQueryParameterValues(SelectedQuery) Then
            If SelectedQuery.Parameters IsNot Nothing Then
                ' The values have just been collected, so every parameter's Prompt flag is cleared
                ' on the copy before it is stored in the command-line file.
                For Each Param As QueryParameter In SelectedQuery.Parameters
                    Param.Prompt = False
                Next
            End If
            Using AttribDialog As New SelectAttributesAndContainerDialog
                ' An empty DomainName means none has been chosen yet. The name picked in
                ' GetDomainDialog is then stored in QueryExecutor, Helper, the status label and
                ' the attribute dialog.
                If QueryExecutor.DomainName = String.Empty Then
                    Using DomainDialog As New GetDomainDialog
                        If DomainDialog.ShowDialog() = DialogResult.OK Then
                            QueryExecutor.DomainName = DomainDialog.DomainName
                            Helper.DomainName = DomainDialog.DomainName
                            DomainLbl.Text = DomainDialog.DomainName
                            AttribDialog.DomainName = DomainDialog.DomainName
                        Else
                            ' Exiting here disposes both dialogs through their Using blocks, and
                            ' no file is created.
                            Exit Sub
                        End If
                    End Using
                Else
                    AttribDialog.DomainName = QueryExecutor.DomainName
                End If
                Try
                    ' The current connection credentials are passed on so the dialog can use them
                    ' together with the domain name.
                    AttribDialog.ConnectionUsername = QueryExecutor.ConnectAsUsername
                    AttribDialog.ConnectionPassword = QueryExecutor.ConnectAsPassword
                    For Each Attrib As ADAttribute In ADAttribute.GetAvailableAttributes(SelectedQuery.Type)
                        ' Each attribute is placed in the group whose key is its Category name
                        ' plus "Category". When a group key is missing, Groups returns Nothing and
                        ' the item is shown without a group.
                        AttribDialog.AttributesListBox.Items.Add(New ListViewItem(Attrib.DisplayName) With {.Tag = Attrib, .Group = AttribDialog.AttributesListBox.Groups(Attrib.Category.ToString() & "Category")})
                    Next
                    If Not Helper.GroupAttributes Then
                        ' Clearing the groups after they are assigned shows the attributes as one
                        ' flat list when grouping is turned off.
                        AttribDialog.AttributesListBox.Groups.Clear()
                    End If
                    AttribDialog.AttributesListBox.Columns(0).Text = Query.GetFriendlyObjectTypeName(SelectedQuery.Type) & " Attributes"
                    AttribDialog.MainImage.Image = Helper.GetImageFromObjectType(SelectedQuery.Type)
                    ' With no default container, the whole domain is preselected. With a default
                    ' container, the OU option and its path are preselected instead.
                    AttribDialog.EntireDomainRadio.Checked = String.IsNullOrEmpty(Helper.DefaultContainer)
                    AttribDialog.OUChk.Checked = Not String.IsNullOrEmpty(Helper.DefaultContainer)
                    AttribDialog.OUBox.Text = Helper.DefaultContainer
                    ' The include-sub-containers box is set only when a default container exists;
                    ' otherwise it keeps the dialog's own default.
                    If Not String.IsNullOrEmpty(Helper.DefaultContainer) Then
                        AttribDialog.IncludeSubChk.Checked = Helper.DefaultContainerIncludeSub
                    End If
                    If Helper.RememberAttributeSelections Then
                        ' Earlier attribute choices are looked up by query name, so queries with
                        ' the same name share a saved selection.
                        AttribDialog.SelectedAttributes = Helper.GetSelectedAttributes(SelectedQuery.Name)
                    End If
                Catch ex As Exception
                    ' Any setup failure is reported and ends the method before the dialog is
                    ' shown.
                    MessageBox.Show("Error setting up attribute selection form: " & ex.Message, "Attribute Selection Form Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End Try
                If AttribDialog.ShowDialog() = DialogResult.OK Then
                    ' A CommandLineFile is built only when the user confirms the attribute dialog
                    ' with OK.
                    Dim CmdFile As New CommandLineFile
                    CmdFile.Query = SelectedQuery
                    CmdFile.ContainerPath = AttribDialog.SelectedPath
                    CmdFile.IncludeSubContainers = AttribDialog.IncludeSub
                    For Each Attrib As ADAttribute In AttribDialog.SelectedAttributes
                        ' Every selected attribute is recorded by UniqueID, and attributes of type
                        ' Custom are also added as whole objects to CustomAttributes.
                        CmdFile.IncludedAttributeIds.Add(Attrib.UniqueID)
                        If Attrib.Type = ADAttribute.AttributeType.Custom Then
                            CmdFile.CustomAttributes.Add(Attrib)
                        End If
                    Next
                    Using CmdConfigDialog As New CmdLineConfigForm
                        ' The dialog receives Helper.DomainName, which the domain prompt above
                        ' also set when no domain had been chosen.
                        CmdConfigDialog.Domain = Helper.DomainName
                        CmdConfigDialog.CmdFile = CmdFile
                        CmdConfigDialog.ShowDialog()
                    End Using
                End If
            End Using
        End If
    End Sub

    Private Sub CommandLineHelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CommandLineHelpToolStripMenuItem.Click
        ' Shown modeless, so the main window stays usable while the help is open.
        Dim HelpForm As New CmdLineHelpForm
        HelpForm.Show()
    End Sub

    Private Sub EnterProductKeyToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EnterProductKeyToolStripMenuItem1.Click
        Dim ActivateDialog As New ActivationForm
        ' A successful activation closes the main form.
        If ActivateDialog.ShowDialog() = DialogResult.OK Then
            Close()
        End If
    End Sub

    Private Sub UpgradeToStandardEditionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpgradeToStandardEditionToolStripMenuItem.Click
        Helper.LaunchPurchaseWebPage()
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form's Dispose runs even if disposing components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
