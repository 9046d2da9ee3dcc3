' Hosts the main form's dialog-driven actions and its Load handler. The options dialog is filled
' from Helper and SettingsEditor, shown modally and, on OK, written back to those same stores,
' skipping any setting that group policy has set. Update checks run on a background thread at
' startup or synchronously on demand, and both lead to a prompt that moves to the UI thread before
' offering a download. Credential entry keeps Helper, QueryExecutor and the saved default username
' in step, and the edit and rename actions replace the selected list item by reloading the query
' file from disk. The Load handler reads preferences, ports, domain controllers and the default
' domain into QueryExecutor, collects non-fatal failures in _ErrorList, and loads query files on a
' background thread.
Imports Prinovan.ADInfoLibrary

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Runs LDAP queries against the AD environment and returns the results

#Region " Shared Procedures "

    ''' <summary>
    ''' Displays the options form to the user and saves changes if the user clicks OK
    ''' </summary>
    Private Sub ShowOptionsDialog(ByVal StartOnTabIndex As Integer)

        ' The Using block disposes the options form on every exit path, including the early Exit
        ' Sub when setup fails, so the dialog's controls never outlive this call.
        Using OpsForm As New OptionsForm

            Try
                ' StartOnTabIndex selects which tab is visible when the dialog opens, so callers
                ' can land on a specific page of the same dialog.
                OpsForm.OptionsTabControl.SelectedIndex = StartOnTabIndex

                OpsForm.UpdatesChk.Checked = Helper.CheckForUpdates
                OpsForm.GetDomainChk.Checked = Helper.GetDomainAtStartup
                ' The checkbox is phrased negatively, so the stored flag is inverted here and
                ' inverted again at the matching save step.
                OpsForm.DontAskToCopyQueryChk.Checked = Not Helper.ShowNewQueryOptionsDialog

                ' An empty or Nothing default container means the whole domain, so exactly one
                ' radio is checked: "" checks EntireDomainRadio, while a path such as OU=Staff
                ' checks ContainerRadio and shows the path in the box.
                OpsForm.EntireDomainRadio.Checked = String.IsNullOrEmpty(Helper.DefaultContainer)
                OpsForm.ContainerRadio.Checked = Not String.IsNullOrEmpty(Helper.DefaultContainer)
                OpsForm.ContainerPathBox.Text = Helper.DefaultContainer
                OpsForm.IncludeSubChk.Checked = Helper.DefaultContainerIncludeSub

                OpsForm.RememberAttributesChk.Checked = Helper.RememberAttributeSelections
                OpsForm.EnableCategoriesChk.Checked = Helper.GroupAttributes
                OpsForm.SeparateLinesChk.Checked = Helper.SeparateLines
                OpsForm.CustomAttributesXmlFilePathBox.Text = Helper.CustomAttributeFilePath

                OpsForm.AppendContainersChk.Checked = Helper.AppendParentContainers

                ' Each user location is wrapped in a QueryFileLocation, and the one matching the
                ' default path gets DefaultLocation ORed in; the save loop later reads that flag
                ' to recover the default path.
                For Each L As String In Helper.UserQueryFileLocations
                    ' String.Compare with ignoreCase True returns 0 for C:\Q and c:\q, and in that
                    ' case the stored default path text is used rather than the listed spelling.
                    If String.Compare(L, Helper.DefaultUserQueryFilePath, True) = 0 Then
                        OpsForm.QueryLocationsListBox.Items.Add(New QueryFileLocation(Helper.DefaultUserQueryFilePath, QueryFileLocation.LocationType.UserLocation Or QueryFileLocation.LocationType.DefaultLocation))
                    Else
                        OpsForm.QueryLocationsListBox.Items.Add(New QueryFileLocation(L, QueryFileLocation.LocationType.UserLocation))
                    End If
                Next

                ' Group-policy locations go into the same list box but carry GpoLocation instead
                ' of UserLocation, so they are shown to the user but filtered out when the user
                ' list is rebuilt on save.
                For Each L As String In Helper.GpoQueryFileLocations
                    If String.Compare(L, Helper.DefaultUserQueryFilePath, True) = 0 Then
                        OpsForm.QueryLocationsListBox.Items.Add(New QueryFileLocation(Helper.DefaultUserQueryFilePath, QueryFileLocation.LocationType.GpoLocation Or QueryFileLocation.LocationType.DefaultLocation))
                    Else
                        OpsForm.QueryLocationsListBox.Items.Add(New QueryFileLocation(L, QueryFileLocation.LocationType.GpoLocation))
                    End If

                Next

                ' Custom attributes are reloaded from their XML file so the dialog edits current
                ' contents; a failure only warns, and the loop below then works with whatever
                ' ADAttribute.CustomAttributes already holds.
                Try
                    Helper.RefreshCustomAttributes()
                Catch ex As Exception
                    MessageBox.Show("Error loading custom attributes from XML file: " & ex.Message, "Error Refreshing Attribute List", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try

                ' Each attribute is copied into a new ADAttribute, so edits in the dialog touch
                ' the copies and the shared CustomAttributes list changes only if the save step
                ' below decides to overwrite it.
                For Each ad As ADAttribute In ADAttribute.CustomAttributes
                    Dim A As New ADAttribute

                    A.LdapName = ad.LdapName
                    ' AppliesToObjectTypes is appended item by item into the new object's own
                    ' list, while ValidOperators below is assigned directly.
                    A.AppliesToObjectTypes.AddRange(ad.AppliesToObjectTypes)
                    ' Category and Type are forced to Custom whatever the source values, so every
                    ' copy appears as a custom attribute in the dialog.
                    A.Category = ADAttribute.AttributeCategory.Custom
                    A.DisplayName = ad.DisplayName
                    A.MultiValue = ad.MultiValue
                    A.PlainLdapStringAllowed = ad.PlainLdapStringAllowed
                    A.SingleDC = ad.SingleDC
                    A.Type = ADAttribute.AttributeType.Custom
                    A.TypeOfValue = ad.TypeOfValue
                    A.UniqueID = ad.UniqueID
                    A.ValidOperators = ad.ValidOperators

                    OpsForm.CustomAttributes.Add(A)
                Next

                OpsForm.ShowFullDnChk.Checked = Helper.ShowFullDNs
                OpsForm.FailOnSingleDCChk.Checked = Helper.StopOnSingleDCFailure

                Dim UseProxy As Boolean = False

                ' Proxy use has no separate stored flag; a non-empty saved proxy address is what
                ' turns UseProxyChk on.
                OpsForm.ProxyBox.Text = SettingsEditor.UserProxyAddress
                UseProxy = Not String.IsNullOrEmpty(OpsForm.ProxyBox.Text)

                OpsForm.UseProxyChk.Checked = UseProxy

                ' Port and authentication settings are only loaded when an address exists, so with
                ' no proxy the port box keeps whatever text it already had.
                If UseProxy Then
                    OpsForm.ProxyPortBox.Text = CStr(SettingsEditor.UserProxyPort)
                    OpsForm.ProxyAuthChk.Checked = SettingsEditor.UserProxyAuthRequired

                    If OpsForm.ProxyAuthChk.Checked Then

                        ' An empty saved username stands for the logged-on user's credentials; any
                        ' username selects the alternate radio and fills the username, password
                        ' and domain boxes.
                        If String.IsNullOrEmpty(SettingsEditor.UserProxyUsername) Then
                            OpsForm.ProxyLogonRadio.Checked = True
                        Else
                            OpsForm.ProxyAltRadio.Checked = True
                            OpsForm.ProxyPasswordBox.Text = SettingsEditor.UserProxyPassword
                            OpsForm.ProxyUsernameBox.Text = SettingsEditor.UserProxyUsername
                            OpsForm.ProxyDomainBox.Text = SettingsEditor.UserProxyDomain
                        End If

                    End If

                End If

            Catch ex As Exception
                ' Any setup failure returns before ShowDialog, so no settings can be saved from a
                ' half-filled form.
                MessageBox.Show("Error setting up options form: " & ex.Message, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' Only OK saves; any other result skips the whole save block and leaves every setting
            ' as it was.
            If OpsForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                'Save the general options
                Try
                    ' Each setting is written back only when group policy has not set it, so a
                    ' policy value is never overwritten by the checkbox state; the same pattern
                    ' repeats for every general option below.
                    If Not Helper.ShowFullDNsSetViaGpo Then
                        Helper.ShowFullDNs = OpsForm.ShowFullDnChk.Checked
                    End If

                    If Not Helper.StopOnSingleDCFailureSetViaGpo Then
                        Helper.StopOnSingleDCFailure = OpsForm.FailOnSingleDCChk.Checked
                    End If

                    If Not Helper.CheckForUpdatesSetViaGpo Then
                        Helper.CheckForUpdates = OpsForm.UpdatesChk.Checked
                    End If

                    If Not Helper.GetDomainAtStartupSetViaGpo Then
                        Helper.GetDomainAtStartup = OpsForm.GetDomainChk.Checked
                    End If

                    If Not Helper.ShowNewQueryOptionsDialogSetViaGpo Then
                        ' Inverts the checkbox back, matching the inversion applied when the form
                        ' was filled.
                        Helper.ShowNewQueryOptionsDialog = Not OpsForm.DontAskToCopyQueryChk.Checked
                    End If

                    If Not Helper.DefaultContainerSetViaGpo Then
                        Helper.DefaultContainer = OpsForm.ContainerPathBox.Text
                    End If

                    If Not Helper.DefaultContainerIncludeSubSetViaGpo Then
                        Helper.DefaultContainerIncludeSub = OpsForm.IncludeSubChk.Checked
                    End If

                    If Not Helper.GroupAttributesSetViaGpo Then
                        Helper.GroupAttributes = OpsForm.EnableCategoriesChk.Checked
                    End If

                    If Not Helper.RememberAttributesSetViaGpo Then
                        Helper.RememberAttributeSelections = OpsForm.RememberAttributesChk.Checked
                    End If

                    If Not Helper.SeparateLinesSetViaGpo Then
                        Helper.SeparateLines = OpsForm.SeparateLinesChk.Checked
                    End If

                    If Not Helper.AppendParentContainersSetViaGpo Then
                        Helper.AppendParentContainers = OpsForm.AppendContainersChk.Checked
                    End If

                    Try

                        ' Starts from whether the dialog reports custom attributes as edited;
                        ' moving the file onto an existing one can then force the flag either way.
                        Dim NewOverwriteCustomAttributeDefinitionsFlag As Boolean = OpsForm.CustomAttributesEdited

                        ' The case-insensitive compare means changing only letter case is not
                        ' treated as a move, and a policy-set path is never changed here.
                        If Not Helper.CustomAttributeFilePathSetViaGpo AndAlso String.Compare(Helper.CustomAttributeFilePath, OpsForm.CustomAttributesXmlFilePathBox.Text, True) <> 0 Then

                            'The user is changing the location of the custom attribute file, if the new location has an existing file then ask the user if they wish to overwrite it
                            'with their existing custom attribute definitions

                            If IO.File.Exists(OpsForm.CustomAttributesXmlFilePathBox.Text) Then
                                Dim R As DialogResult = MessageBox.Show("You have changed the custom attribute definition file location and a file already exists in the new location. Would you like to overwrite the existing file with your current custom attribute definitions?" & vbNewLine & vbNewLine &
                                "If you select No then your current custom attributes will be discarded and the application will then load attributes from the file that already exists in this location",
                                                                        "Overwrite Existing File?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                                ' Yes writes the current definitions over the existing file, and
                                ' No discards them so the refresh below loads that file. Cancel
                                ' puts the old path back in the box, so the assignment after this
                                ' If leaves the path unchanged and the flag keeps its earlier
                                ' value.
                                If R = Windows.Forms.DialogResult.Yes Then
                                    NewOverwriteCustomAttributeDefinitionsFlag = True
                                ElseIf R = Windows.Forms.DialogResult.No Then
                                    NewOverwriteCustomAttributeDefinitionsFlag = False
                                Else
                                    OpsForm.CustomAttributesXmlFilePathBox.Text = Helper.CustomAttributeFilePath
                                End If
                            End If

                            'Apply the change in location
                            Helper.CustomAttributeFilePath = OpsForm.CustomAttributesXmlFilePathBox.Text
                        End If

                        'Save any new custom attributes to the file
                        If NewOverwriteCustomAttributeDefinitionsFlag Then
                            ' The shared list is cleared and refilled from the dialog's copies
                            ' before it is serialised, so memory and file match; FileMode.Create
                            ' truncates any existing file, so its old contents are fully replaced.
                            ADAttribute.CustomAttributes.Clear()
                            ADAttribute.CustomAttributes.AddRange(OpsForm.CustomAttributes)

                            Using S As New IO.FileStream(Helper.CustomAttributeFilePath, IO.FileMode.Create)
                                ADAttribute.ConvertToXML(ADAttribute.CustomAttributes, S)
                            End Using
                        End If

                    Catch ex As Exception
                        ' Attribute save errors are reported on their own so the remaining
                        ' preferences below are still saved.
                        MessageBox.Show("Error saving custom attribute definitions: " & ex.Message, "Error Saving Custom Attributes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try

                    'Refresh the list of custom attributes
                    Try
                        ' Reloading from CustomAttributeFilePath picks up either the file just
                        ' written or, after a No answer, the file found at the new location.
                        Helper.RefreshCustomAttributes()
                    Catch ex As Exception
                        MessageBox.Show("Error re-loading custom attribute definitions: " & ex.Message, "Error Refreshing Custom Attributes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try

                    ' The user location list is rebuilt from the list box, so removed entries drop
                    ' out and the order follows the list box.
                    Dim NewUserLocations As New List(Of String)

                    For Each LI As QueryFileLocation In OpsForm.QueryLocationsListBox.Items
                        ' Only items whose Type includes the UserLocation bit are written
                        ' back. Any item without that bit is never saved to
                        ' UserQueryFileLocations.
                        If (LI.Type And QueryFileLocation.LocationType.UserLocation) <> 0 Then
                            NewUserLocations.Add(LI.Path)
                        End If

                        'Each item in the list should either be a user defined location or the default location, not both so it's ok to do the
                        'following should the other "if" evaluate to true.
                        'If it did evaluate to true then the user defined locations list won't contain the default location
                        'anyway so the path to the new default location is cleared anyway
                        If (LI.Type And QueryFileLocation.LocationType.DefaultLocation) <> 0 Then
                            Helper.DefaultUserQueryFilePath = LI.Path
                        End If
                    Next

                    ' Assigned once, after the loop; GPO entries are absent because they lack the
                    ' UserLocation bit.
                    Helper.UserQueryFileLocations = NewUserLocations

                    ' CInt on the port text throws on non-numeric input, and the outer catch then
                    ' reports a preferences save error after the general settings above have
                    ' already been written.
                    If OpsForm.UseProxyChk.Checked Then
                        SettingsEditor.UserProxyAddress = OpsForm.ProxyBox.Text
                        SettingsEditor.UserProxyPort = CInt(OpsForm.ProxyPortBox.Text)

                        If OpsForm.ProxyAuthChk.Checked Then
                            SettingsEditor.UserProxyAuthRequired = True

                            ' Logon credentials are stored as an empty username, password and
                            ' domain, the same empty username that selects ProxyLogonRadio when
                            ' the form is filled.
                            If OpsForm.ProxyLogonRadio.Checked Then
                                SettingsEditor.UserProxyUsername = String.Empty
                                SettingsEditor.UserProxyPassword = String.Empty
                                SettingsEditor.UserProxyDomain = String.Empty
                            Else
                                SettingsEditor.UserProxyPassword = OpsForm.ProxyPasswordBox.Text
                                SettingsEditor.UserProxyUsername = OpsForm.ProxyUsernameBox.Text
                                SettingsEditor.UserProxyDomain = OpsForm.ProxyDomainBox.Text
                            End If
                        End If
                    Else
                        ' Disabling the proxy clears the address, which on the next load is what
                        ' leaves UseProxyChk unchecked.
                        SettingsEditor.UserProxyAddress = String.Empty
                        SettingsEditor.UserProxyAuthRequired = False
                        SettingsEditor.UserProxyPassword = String.Empty
                        SettingsEditor.UserProxyPort = 0
                        SettingsEditor.UserProxyUsername = String.Empty
                    End If

                Catch ex As Exception
                    MessageBox.Show("Error saving user preferences: " & ex.Message, "Error Saving Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Checks for updates
    ''' </summary>
    Private Sub CheckForUpdatesAsync()

        ' The startup check runs on a background thread so network delays don't hold up the form,
        ' and IsBackground lets the process exit without waiting for it.
        Dim T As New Threading.Thread(AddressOf CheckForUpdatesStartup)
        T.IsBackground = True
        T.Start()

    End Sub

    ''' <summary>
    ''' Checks for updates
    ''' </summary>
    Private Sub CheckForUpdatesStartup()

        ' Passes True where the manual check passes False; no message appears when no update is
        ' found, and any prompt goes through ShowDownloadLatestVersionPrompt, which switches to
        ' the UI thread.
        If Helper.IsUpdateAvailable(True) Then
            ShowDownloadLatestVersionPrompt()
        End If

    End Sub
    ''' <summary>
    ''' Checks for updates
    ''' </summary>
    Private Sub CheckForUpdatesManual()

        ' The manual check reports every outcome, and its error text sends the user to the proxy
        ' options that ShowOptionsDialog edits.
        Try
            If Helper.IsUpdateAvailable(False) Then
                ShowDownloadLatestVersionPrompt()
            Else
                MessageBox.Show("No updates available, you are using the latest version of AD Info", "No Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Error checking for updates: " & ex.Message & vbNewLine & vbNewLine & "Ensure your proxy settings are configured correctly in the Tools -> Options window", "Error Checking For Updates", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Displays the credentials entry form
    ''' </summary>
    Private Sub ShowCredentialsDialog()

        Using CredForm As New EnterCredentialsDialog
            ' The dialog always opens on the alternate option, prefilled with the current
            ' connection username.
            CredForm.AltRadio.Checked = True
            CredForm.UsernameBox.Text = QueryExecutor.ConnectAsUsername

            ' Credentials are kept only on OK with the alternate option chosen, and they are
            ' copied to Helper, QueryExecutor and the saved default username so all three agree;
            ' the password goes only to Helper and QueryExecutor. Any other outcome clears the
            ' username in all three, so MainForm_Load will not prompt on the next start.
            If CredForm.ShowDialog = Windows.Forms.DialogResult.OK AndAlso CredForm.AltRadio.Checked Then
                Helper.ConnectionUsername = CredForm.UsernameBox.Text
                Helper.ConnectionPassword = CredForm.PassBox.Text
                QueryExecutor.ConnectAsUsername = Helper.ConnectionUsername
                QueryExecutor.ConnectAsPassword = Helper.ConnectionPassword

                Prinovan.ADInfoLibrary.SettingsEditor.UserDefaultUsername = Helper.ConnectionUsername
            Else
                Helper.ConnectionUsername = String.Empty
                QueryExecutor.ConnectAsUsername = String.Empty

                Prinovan.ADInfoLibrary.SettingsEditor.UserDefaultUsername = String.Empty
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Displays the prompt to download the latest version
    ''' </summary>
    Private Sub ShowDownloadLatestVersionPrompt()

        ' Reached from the background update thread as well as the UI thread; off the UI thread it
        ' calls itself again through Invoke and returns, so the dialogs below are always created
        ' on the UI thread.
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf ShowDownloadLatestVersionPrompt))
            Exit Sub
        End If

        If MessageBox.Show("A new version of AD Info is available, would you like to download it now?", "New Version Available", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

            ' The zip filter and suggested file name are set here, and the chosen path reaches
            ' DownloadUpdateForm through FileLocation.
            Using SaveLocation As New SaveFileDialog
                SaveLocation.Filter = "ZIP Files (*.zip)|*.zip"
                SaveLocation.FileName = "ADInfoInstaller.zip"

                If SaveLocation.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Using DForm As New DownloadUpdateForm
                        DForm.FileLocation = SaveLocation.FileName
                        DForm.ShowDialog()
                    End Using
                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Displays the query designer form loaded with the settings of the selected query in order for the user to edit it
    ''' </summary>
    Private Sub EditQuery()

        ' GetSelectedQuery returns Nothing when no query is selected, so that case is checked
        ' first.
        Dim Q As Query = GetSelectedQuery()

        If Q Is Nothing Then
            MessageBox.Show("Please select a query before attempting to use this feature", "No Query Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Queries with AllowModify False are rejected before the designer opens.
        If Not Q.AllowModify Then
            MessageBox.Show("This is a built in query and cannot be edited", "Query Not Editable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The designer receives the query object and also each field it shows, with EditMode True;
        ' the icon preview is looked up in QueryImages by IconIndex.
        Using QueryForm As New QueryDesignForm
            QueryForm.QueryToEdit = Q
            QueryForm.EditMode = True
            QueryForm.SelectedObjectType = Q.Type
            QueryForm.NameBox.Text = Q.Name
            QueryForm.FilePathBox.Text = Q.FilePath
            QueryForm.IconPreviewBox.Image = QueryImages.Images(Q.IconIndex)
            QueryForm.IconIndex = Q.IconIndex

            ' Parameters are added as the query's own QueryParameter objects.
            For Each QP As QueryParameter In Q.Parameters
                QueryForm.ParametersListBox.Items.Add(QP)
            Next

            If QueryForm.ShowDialog = Windows.Forms.DialogResult.OK Then

                Try
                    ' On OK the selected item in the first ListView of the current report tab is
                    ' removed and the query is reloaded from SavePath, so the list shows what was
                    ' written to disk. If the reload fails after the removal, the query stays out
                    ' of the list, as the message says.
                    CType(ReportsTabControl.SelectedTab.Controls(0).Controls, IEnumerable).OfType(Of ListView).First.SelectedItems(0).Remove()
                    AddQueriesToListViews(New List(Of Query) From {QueryFile.LoadFromFile(QueryForm.SavePath)})
                Catch ex As Exception
                    MessageBox.Show("Error adding editing query back to query list: " & ex.Message & vbNewLine & "Please try restarting the application and see if the edited query appears", "Error Reloading Query", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Runs the selected query
    ''' </summary>
    Private Sub QueryDoubleClick(ByVal Sender As Object, ByVal Location As Point)

        ' HitTest finds the item under the double-click point, and a click on empty space yields
        ' Nothing and runs nothing; selecting the item first makes GetSelectedQuery return its
        ' query.
        Dim h As ListViewItem = CType(Sender, ListView).HitTest(Location).Item
        If h IsNot Nothing Then
            h.Selected = True
            RunQuery(GetSelectedQuery)
        End If

    End Sub

    ''' <summary>
    ''' Displays the query renaming form and then renames the selected query
    ''' </summary>
    Private Sub RenameQuery()

        ' Uses the same selection and AllowModify checks as EditQuery.
        Dim Q As Query = GetSelectedQuery()

        If Q Is Nothing Then
            MessageBox.Show("Please select a query before attempting to use this feature", "No Query Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not Q.AllowModify Then
            MessageBox.Show("This is a built in query and cannot be edited", "Query Not Editable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Using RenameQueryForm As New RenameQueryForm
            RenameQueryForm.CurrentName = Q.Name

            If RenameQueryForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' RenameXml chooses whether the XML file is renamed as well; if renaming
                    ' fails, the method exits without touching the list.
                    QueryFile.RenameQuery(Q.FilePath, RenameQueryForm.NewName, RenameQueryForm.RenameXml)
                Catch ex As Exception
                    MessageBox.Show("Failed to rename query due to the following error: " & ex.Message, "Unable To Rename Query", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

                Try
                    CType(ReportsTabControl.SelectedTab.Controls(0).Controls, IEnumerable).OfType(Of ListView).First.SelectedItems(0).Remove()

                    ' A renamed file now sits in the same folder as NewName plus .xml, so
                    ' C:\Q\Old.xml renamed to New is loaded from C:\Q\New.xml; otherwise the
                    ' original path still holds the query.
                    If RenameQueryForm.RenameXml Then
                        Dim FolderPath As String = System.IO.Path.GetDirectoryName(Q.FilePath)

                        AddQueriesToListViews(New List(Of Query) From {QueryFile.LoadFromFile(System.IO.Path.Combine(FolderPath, RenameQueryForm.NewName & ".xml"))})
                    Else
                        AddQueriesToListViews(New List(Of Query) From {QueryFile.LoadFromFile(Q.FilePath)})
                    End If
                Catch ex As Exception
                    MessageBox.Show("The query was renamed but the following error was encounterd whilst trying to reload the query file: " & ex.Message, "Error Loading Renamed Query", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
        End Using

    End Sub

#End Region

#Region " Event Handlers "

    'Form event handlers
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The activation check can only clear the free-edition flag, and an error leaves
            ' Helper.IsFreeEdition as it was.
            If Prinovan.AdInfo.Keys.IsActivated Then Helper.IsFreeEdition = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Checking Product Key", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            ' Points Log at a folder under the per-user ApplicationData folder and makes sure its
            ' Query Files subfolder exists.
            Log.AppDataPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Prinovan\ADInfo")

            Dim QueryFilesFolder As String = System.IO.Path.Combine(Log.AppDataPath, "Query Files")
            If Not System.IO.Directory.Exists(QueryFilesFolder) Then
                System.IO.Directory.CreateDirectory(QueryFilesFolder)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Creating Query Files Folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try

            ' The free edition adds a title suffix and shows the upgrade and product-key menu
            ' items.
            If Helper.IsFreeEdition Then
                Me.Text &= "    FREE EDITION"
                UpgradeToStandardEditionToolStripMenuItem.Visible = True
                EnterProductKeyToolStripMenuItem1.Visible = True
            End If

            ' Debug logging is turned on only by a /debug argument, matched case-insensitively, so
            ' /DEBUG works too.
            If My.Application.CommandLineArgs.Contains("/debug", StringComparer.CurrentCultureIgnoreCase) Then
                Log.DebugEnabled = True
                Log.WriteDebugEntry("***APPLICATION LAUNCHED***" & vbNewLine & vbTab & "EXE Version: " & My.Application.Info.Version.ToString & vbNewLine & vbTab & "Free edition: " & CStr(Helper.IsFreeEdition))
            End If

            'Load the user's saved preferences
            Helper.LoadPreferences()

            ' From here startup failures go into _ErrorList instead of a message box, so one
            ' failing preference doesn't stop the rest from loading.
            Try
                Helper.RefreshCustomAttributes()
            Catch ex As Exception
                _ErrorList.Add(New StartupErrorInfo("Error loading custom attributes: " & ex.Message, StartupErrorInfo.OperationType.LoadingCustomAttributes))
            End Try

            'Load whatever domain controllers the user has selected previously, if any
            Try
                Dim SelectedDCs As List(Of String) = SettingsEditor.UserDomainControllers
                ' A Nothing list leaves QueryExecutor's domain controllers unchanged.
                If SelectedDCs IsNot Nothing Then QueryExecutor.DomainControllers = SelectedDCs
            Catch ex As Exception
                _ErrorList.Add(New StartupErrorInfo("Error loading list of selected domain controllers from registry: " & ex.Message, StartupErrorInfo.OperationType.LoadingPreferences))
            End Try

            Try
                QueryExecutor.LdapPort = SettingsEditor.UserLdapPort
                QueryExecutor.GcPort = SettingsEditor.UserGcPort
                QueryExecutor.UseSsl = SettingsEditor.UserUseSsl
            Catch ex As Exception
                _ErrorList.Add(New StartupErrorInfo("Error loading custom LDAP port and GC port: " & ex.Message, StartupErrorInfo.OperationType.LoadingPreferences))
            End Try

            ' The update check starts only after LoadPreferences, because CheckForUpdates is
            ' itself a loaded preference.
            If Helper.CheckForUpdates _
                Then CheckForUpdatesAsync()

            Try
                Dim DefaultDomain As String = Prinovan.ADInfoLibrary.SettingsEditor.UserDefaultDomain
                ' The colon joins two statements on the single-line If, so both QueryExecutor and
                ' Helper get the domain only when it is non-empty.
                If Not String.IsNullOrEmpty(DefaultDomain) _
                    Then QueryExecutor.DomainName = DefaultDomain : Helper.DomainName = DefaultDomain

                Dim DefaultUsername As String = Prinovan.ADInfoLibrary.SettingsEditor.UserDefaultUsername
                If Not String.IsNullOrEmpty(DefaultUsername) _
                    Then QueryExecutor.ConnectAsUsername = DefaultUsername
            Catch ex As Exception
                _ErrorList.Add(New StartupErrorInfo("Error loading user preferences: " & ex.Message, StartupErrorInfo.OperationType.LoadingPreferences))
            End Try

            'Load the saved queries, run this on a separate thread as it accesses the file system and in testing in a VM had to wait over 20 seconds for
            'the lookup of certain file locations (specifically the network share specified in the answer file) to return.
            'This was even with the options form set not to disable buttons when the form loaded (it was originally setup to save a copy of the load file locations
            'and the time it took to load the form would produce the same delay seen if the attempt to read the locations on the form was made in the main form_load sub).
            'It appears that checking the file locations while the form was being loaded did not cause an issue but when the check is done from within the main form_load
            'a long wait was encountered.
            Dim LoaderThread As New Threading.Thread(AddressOf LoadQueryFiles)
            ' Status label, gear image and progress bar are set before Start so they show while
            ' query files load, and IsBackground means the thread won't keep the process alive.
            LoaderThread.IsBackground = True
            StatusLbl.Text = "Loading query files..."
            StatusLbl.Image = My.Resources.gear_16
            ProgBar.Visible = True

            LoaderThread.Start()

            'If no domain is set then populate this with the current user's domain
            If String.IsNullOrEmpty(QueryExecutor.DomainName) AndAlso Helper.GetDomainAtStartup Then

                Using D As New GetDomainDialog
                    If D.ShowDialog = Windows.Forms.DialogResult.OK Then
                        QueryExecutor.DomainName = D.DomainName
                        Helper.DomainName = D.DomainName
                        DomainLbl.Text = D.DomainName
                    Else
                        DomainLbl.Text = "Current user's domain"
                    End If
                End Using
            Else
                If Not String.IsNullOrEmpty(QueryExecutor.DomainName) Then
                    DomainLbl.Text = QueryExecutor.DomainName
                Else
                    DomainLbl.Text = "Current user's domain"
                End If
            End If

            ' Set from the preference loaded above, so it reflects the stored value rather than a
            ' default.
            QueryExecutor.IgnoreNonReplicatedErrors = Not Helper.StopOnSingleDCFailure

        Catch ex As Exception
            MessageBox.Show("Unexpected error in form load: " & ex.Message & vbNewLine & vbNewLine & "Please restart the application and if the problem persists report this error to support@vendor.example", "Unexpected Error In Form Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs last and outside the main Try, only when a saved default username was loaded, so
        ' the password can be entered for that user.
        If Not String.IsNullOrEmpty(QueryExecutor.ConnectAsUsername) Then
            ShowCredentialsDialog()
        End If

    End Sub

    'Main toolbar button event handlers
    Private Sub DomainSettingsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DomainSettingsBtn.Click
        ' The toolbar button and the menu item below share ShowDomainSettingsDialog.
        ShowDomainSettingsDialog()
    End Sub
    Private Sub DomainSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DomainSettingsToolStripMenuItem.Click
        ShowDomainSettingsDialog()
    End Sub

    ''' <summary>
    ''' Same path as double-clicking a query, but without the hit test, so it acts on whatever is
    ''' already selected.
    ''' </summary>
    Private Sub RunQueryBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunQueryBtn.Click
        RunQuery(GetSelectedQuery)
    End Sub

#End Region

End Class
