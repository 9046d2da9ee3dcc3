' Loads query definitions from embedded resources and, outside the free edition, from the user and
' GPO query folders, then files each one under the list view for its object type; it also lets the
' user view or delete the selected query. LoadQueryFiles may run off the UI thread, so each method
' it calls that touches controls checks InvokeRequired and re-invokes itself through Invoke.
' Problems found while loading are gathered in the shared _ErrorList and shown together only when
' LoadFilesFinished runs, which also re-enables the query buttons. ShowQueryProperties and
' DeleteQuery both read the Query stored in the selected list item's Tag through GetSelectedQuery.
Imports System.IO
Imports Prinovan.ADInfoLibrary


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built-in queries get their own Try, so a resource failure is recorded and the folder
    ''' locations still load. The outer Catch makes sure LoadFilesFinished still runs, now with the
    ''' error text, so the buttons are re-enabled either way.
    ''' </summary>
    Private Sub LoadQueryFiles()

        Try

            Try

                Dim resourceData = Helper.GetMyResourcesDictionary()

                Dim queries As New List(Of Query)

                For Each key In resourceData.Keys

                    ' Only resource keys that start with QUERY, in any letter case, are treated as
                    ' query XML; "QueryUsers" and "queryX" both match.
                    If key.StartsWith("QUERY", StringComparison.CurrentCultureIgnoreCase) Then

                        ' If any resource fails to parse, control jumps to the Catch before
                        ' AddQueriesToListViews runs, so none of the built-in queries are added.
                        queries.Add(QueryFile.LoadFromString(CStr(resourceData(key))))

                    End If

                Next

                AddQueriesToListViews(queries)

            Catch ex As Exception

                _ErrorList.Add(New StartupErrorInfo("Error loading built in queries: " & ex.Message, StartupErrorInfo.OperationType.LoadingQueryFiles))

            End Try

            If Helper.IsFreeEdition = False Then

                ' Merges the user and GPO locations into one list, user locations first, so a path
                ' that appears in both is searched once. Contains compares strings exactly, so
                ' paths that differ only in case are both kept.
                Dim allLocations As New List(Of String)

                For l As Integer = 0 To Helper.UserQueryFileLocations.Count - 1
                    If allLocations.Contains(Helper.UserQueryFileLocations(l)) = False Then allLocations.Add(Helper.UserQueryFileLocations(l))
                Next

                For l As Integer = 0 To Helper.GpoQueryFileLocations.Count - 1
                    If allLocations.Contains(Helper.GpoQueryFileLocations(l)) = False Then allLocations.Add(Helper.GpoQueryFileLocations(l))
                Next

                For Each queryLocation In allLocations

                    UpdateStatusLabel("Loading files from " & queryLocation)

                    Dim QueryList As New List(Of Query)

                    ' Each location has its own Try, so one unreadable location is recorded and
                    ' the remaining ones are still searched.
                    Try

                        If Directory.Exists(queryLocation) = True Then

                            Dim queryFiles As String() = Nothing

                            Try
                                ' Also searches all subfolders for .xml files.
                                queryFiles = Directory.GetFiles(queryLocation, "*.xml", SearchOption.AllDirectories)
                            Catch ex As Exception
                                _ErrorList.Add(New StartupErrorInfo("Unable to find XML files in " & queryLocation & " due to the following error: " & ex.Message, StartupErrorInfo.OperationType.LoadingQueryFiles))
                                ' Skips straight to the next location, so AddQueriesToListViews is
                                ' not called for this one.
                                Continue For
                            End Try

                            If queryFiles Is Nothing OrElse queryFiles.Length < 1 Then
                                Log.WriteDebugEntry("No XML files found in " & queryLocation)
                            End If

                            For Each filePath In queryFiles

                                Dim loadedQuery As Query = Nothing
                                Try
                                    loadedQuery = QueryFile.LoadFromFile(filePath)
                                Catch ex As Exception
                                    ' A file that fails to parse becomes a placeholder Query
                                    ' holding its path and the error text in Problem.
                                    ' AddQueriesToListViews turns it into a startup error rather
                                    ' than a list item.
                                    loadedQuery = New Query With {.FilePath = filePath, .Problem = ex.Message}
                                End Try

                                QueryList.Add(loadedQuery)

                            Next

                        Else
                            _ErrorList.Add(New StartupErrorInfo("The query file location " & queryLocation & " does not exist or could not be accessed", StartupErrorInfo.OperationType.LoadingQueryFiles))
                        End If

                    Catch ex As Exception
                        _ErrorList.Add(New StartupErrorInfo("Error loading query files from location " & queryLocation & " : " & ex.Message, StartupErrorInfo.OperationType.LoadingQueryFiles))
                    End Try
                    ' Called even after a caught error, adding whatever queries were collected for
                    ' this location before the error. Each location is added as its own batch.
                    AddQueriesToListViews(QueryList)

                Next
            End If

            LoadFilesFinished(String.Empty)

        Catch ex As Exception

            Log.WriteDebugEntry("Error in LoadQueryFiles background thread: " & ex.Message)
            LoadFilesFinished(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Invoke blocks the loading thread until the UI thread has added the batch. Each item's Tag
    ''' holds its Query, which GetSelectedQuery reads back later.
    ''' </summary>
    Private Sub AddQueriesToListViews(QueryList As List(Of Query))

        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of List(Of Query))(AddressOf AddQueriesToListViews), QueryList)
            Exit Sub
        End If

        For Each loadedQuery In QueryList

            ' A placeholder from a failed load is deferred to the startup errors dialog instead of
            ' being listed.
            If String.IsNullOrEmpty(loadedQuery.Problem) = False Then

                _ErrorList.Add(New StartupErrorInfo("The query file """ & loadedQuery.FilePath & """ could not be loaded as the following problem was found: " & vbNewLine & loadedQuery.Problem _
                    & vbNewLine & vbNewLine & "Please correct this error with the XML file or remove it, and then try launching the application again", StartupErrorInfo.OperationType.LoadingQueryFiles))

            Else

                Select Case loadedQuery.Type
                    Case Query.ObjectType.Computers

                        ComputerListView.Items.Add(New ListViewItem(loadedQuery.Name, loadedQuery.IconIndex) With {.Tag = loadedQuery})

                    Case Query.ObjectType.Contacts

                        ContactsListView.Items.Add(New ListViewItem(loadedQuery.Name, loadedQuery.IconIndex) With {.Tag = loadedQuery})

                    Case Query.ObjectType.Containers

                        ContainersListView.Items.Add(New ListViewItem(loadedQuery.Name, loadedQuery.IconIndex) With {.Tag = loadedQuery})

                    Case Query.ObjectType.GroupPolicyObjects

                        GroupPolicyListView.Items.Add(New ListViewItem(loadedQuery.Name, loadedQuery.IconIndex) With {.Tag = loadedQuery})

                    Case Query.ObjectType.Groups

                        GroupsListView.Items.Add(New ListViewItem(loadedQuery.Name, loadedQuery.IconIndex) With {.Tag = loadedQuery})

                    Case Query.ObjectType.Printers

                        PrintersListView.Items.Add(New ListViewItem(loadedQuery.Name, loadedQuery.IconIndex) With {.Tag = loadedQuery})

                    Case Query.ObjectType.Users

                        UsersListView.Items.Add(New ListViewItem(loadedQuery.Name, loadedQuery.IconIndex) With {.Tag = loadedQuery})

                    Case Else

                        ' Unlike load problems, an unrecognised type is reported at once, with one
                        ' message box for each such query.
                        MessageBox.Show("The query file """ & loadedQuery.FilePath & """ could not be loaded as it does not contain a valid QueryType value", "Invalid Query File",
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End Select

            End If

        Next

    End Sub

    ''' <summary>
    ''' An empty ErrorMessage means loading completed; any other text is shown as the failure reason
    ''' in the status label.
    ''' </summary>
    Private Sub LoadFilesFinished(ErrorMessage As String)

        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf LoadFilesFinished), ErrorMessage)
            Exit Sub
        End If

        ProgBar.Visible = False
        RunQueryBtn.Enabled = True
        GenerateCmdBtn.Enabled = True
        QueryToolStripMenuItem.Enabled = True
        NewQueryBtn.Enabled = True
        EditQueryBtn.Enabled = True
        DeleteQueryBtn.Enabled = True

        If String.IsNullOrEmpty(ErrorMessage) = True Then

            ' Counts items across all seven list views, so built-in queries are included; 5
            ' built-in plus 3 from files reads "8 query files loaded successfully".
            StatusLbl.Text = CStr(ComputerListView.Items.Count + ContactsListView.Items.Count + ContainersListView.Items.Count + GroupsListView.Items.Count + GroupPolicyListView.Items.Count + PrintersListView.Items.Count + UsersListView.Items.Count) &
                " query files loaded successfully"
            StatusLbl.Image = Nothing

        Else

            StatusLbl.Text = "Error loading query files: " & ErrorMessage
            StatusLbl.Image = My.Resources.hijack_16

        End If

        ' Shows every deferred error from loading and from AddQueriesToListViews in one modal
        ' dialog, after the controls have been re-enabled.
        If _ErrorList.Count > 0 Then

            Using ErrorsForm As New StartupErrorsForm
                ErrorsForm.ErrorList = _ErrorList
                ErrorsForm.ShowDialog()
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Lets the loading thread report progress, such as the location currently being read.
    ''' </summary>
    Private Sub UpdateStatusLabel(Message As String)

        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf UpdateStatusLabel), Message)
            Exit Sub
        End If

        StatusLbl.Text = Message

    End Sub

    ''' <summary>
    ''' Marshals a message box onto the UI thread so it can be called from the loading thread.
    ''' </summary>
    Private Sub ShowMessage(Message As String, Title As String, icon As MessageBoxIcon)

        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, String, MessageBoxIcon)(AddressOf ShowMessage), Message, Title, icon)
            Exit Sub
        End If

        MessageBox.Show(Message, Title, MessageBoxButtons.OK, icon)

    End Sub

    Private Sub ShowQueryProperties()

        Dim SelectedQuery = GetSelectedQuery()

        If SelectedQuery Is Nothing Then

            MessageBox.Show("No query data associated with selected query", "Query Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else

            Using infoForm As New ViewQueryPropertiesForm

                infoForm.TitleLbl.Text = SelectedQuery.Name
                infoForm.TypeBox.Text = SelectedQuery.Type.ToString
                infoForm.AuthorBox.Text = SelectedQuery.Author
                infoForm.CreatedBox.Text = SelectedQuery.CreationDate
                infoForm.LocationBox.Text = SelectedQuery.FilePath

                ' Each parameter is caught on its own, so one failing description shows an error
                ' and the remaining parameters are still listed.
                For Each param In SelectedQuery.Parameters

                    Try
                        infoForm.ParametersListBox.Items.Add(param.GetDescription(Helper.ShowFullDNs))
                    Catch ex As Exception
                        MessageBox.Show("Error generating description for a parameter: " & ex.Message, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                Next

                infoForm.ShowDialog()

            End Using

        End If

    End Sub

    ''' <summary>
    ''' Expects the selected tab's first control to contain a ListView. Returns Nothing when zero or
    ''' several items are selected, or when the lookup throws, for example because that container
    ''' holds no ListView and First fails.
    ''' </summary>
    Private Function GetSelectedQuery() As Query

        Dim SelectedQuery As Query = Nothing

        Try
            If ReportsTabControl.SelectedTab.Controls(0).Controls.OfType(Of ListView).First().SelectedItems.Count <> 1 Then
                SelectedQuery = Nothing

            Else
                ' The Tag is converted implicitly to Query; it was set by AddQueriesToListViews.
                SelectedQuery = ReportsTabControl.SelectedTab.Controls(0).Controls.OfType(Of ListView).First().SelectedItems(0).Tag
            End If

        Catch ex As Exception
            Log.WriteDebugEntry("Error getting selected query: " & ex.Message)
            SelectedQuery = Nothing
        End Try

        Return SelectedQuery

    End Function

    ''' <summary>
    ''' The file is deleted first and the list item removed afterwards. If the removal fails, the
    ''' file is already gone but its entry stays in the list until the application restarts.
    ''' </summary>
    Private Sub DeleteQuery()

        Dim SelectedQuery = GetSelectedQuery()

        If SelectedQuery Is Nothing Then

            MessageBox.Show("Please select a query before attempting to perform this action", "No Query Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub

        End If

        Dim AnswerVal = MessageBox.Show("This will permanently delete the XML file that defines this query from the file system." & vbNewLine & vbNewLine &
            "Are you sure you want to delete this query?", "Confirm Query File Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If AnswerVal = DialogResult.Yes Then

            Try

                QueryFile.DeleteFile(SelectedQuery)
                MessageBox.Show("Query file deleted successfully", "File Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Try
                    ' Exactly one item was selected when GetSelectedQuery ran, so SelectedItems(0)
                    ' is the item whose query was just deleted.
                    ReportsTabControl.SelectedTab.Controls(0).Controls.OfType(Of ListView).First().SelectedItems(0).Remove()
                Catch ex As Exception
                    MessageBox.Show("Error removing query from query list, please restart the application to remove the query from the list of available query items", "Error Removing Query", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try

            Catch ex As Exception
                MessageBox.Show("The query file could not be deleted due to the following error: " & ex.Message, "Delete Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

End Class
