' Drives the main form's query workflow: designing a new query, editing domain connection
' settings, filling in parameter values and running a query into the results grid. Settings
' gathered from dialogs are written onto the form's shared QueryExecutor and mirrored into Helper
' and SettingsEditor, so later steps read the domain, credentials and ports from there. RunQuery
' calls GetQueryParameterValues first, then an attribute and container dialog, and then copies
' every executor setting onto a separate executor owned by QueryProgressForm. After that modal
' progress form closes, its results fill OutputDGV, unless the run exported straight to a CSV
' file.
Imports Prinovan.ActiveDirectory
Imports Prinovan.ADInfoLibrary

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Creates a new query
    ''' </summary>
    Private Sub NewQuery()
        ' The IsFreeEdition flag only shows a notice; the method carries on, so the user can still
        ' walk through the design dialogs.
        If Helper.IsFreeEdition Then
            MessageBox.Show("The free edition of AD Info does not allow you to create custom query definitions. You can still go through the process of creating the query so that you can see what would be possible in the standard edition but you will not be able to save or run the query.", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'get current users domain name if not set
        Try
            ' This check reads Helper.DomainName, while the other methods test
            ' QueryExecutor.DomainName. Cancelling the domain prompt ends the method before any
            ' query dialog opens.
            If String.IsNullOrEmpty(Helper.DomainName) Then
                Using GetDomain As New GetDomainDialog
                    If GetDomain.ShowDialog = DialogResult.OK Then
                        QueryExecutor.DomainName = GetDomain.DomainName
                        Helper.DomainName = GetDomain.DomainName
                        ' This label gets a "Domain: " prefix, but the other methods below write
                        ' the bare domain name.
                        DomainLbl.Text = "Domain: " & GetDomain.DomainName
                    Else
                        Exit Sub
                    End If
                End Using
            End If
        Catch ex As Exception
            ' Any failure while prompting for the domain ends the method after this message, so no
            ' design dialog opens.
            MessageBox.Show("Error getting user's domain name: " & ex.Message, "Error Getting Domain Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' A single handler covers the options dialog, the design form, reloading the saved file
        ' and running the query.
        Try
            ' This stays Nothing unless the user picks the copy option, and in that case the
            ' design form opens empty.
            Dim BaseQuery As Query = Nothing
            'ask user if they want to base their query on an existing query
            If Helper.ShowNewQueryOptionsDialog Then
                ' The options dialog opens only when the Helper.ShowNewQueryOptionsDialog setting
                ' is on. Otherwise BaseQuery stays Nothing.
                Using NewQueryOptions As New NewQueryOptionsDialog
                    'load current queries
                    For Each TabPage As TabPage In ReportsTabControl.TabPages
                        ' Every tab except SearchTab is treated as a query tab. Its first control
                        ' must hold a ListView, and each item's Tag must be a Query, or First and
                        ' DirectCast throw into the outer handler.
                        If TabPage.Name <> "SearchTab" Then
                            ' The ListView is found with OfType(Of ListView).First inside the
                            ' tab's first control, so it need not be that control's first child.
                            For Each QueryItem As ListViewItem In TabPage.Controls(0).Controls.OfType(Of ListView).First.Items
                                ' The new item copies the display text, not the ListViewItem
                                ' itself.
                                Dim BaseItem As New ListViewItem(QueryItem.Text)
                                ' The second column shows the friendly object type name, found
                                ' from the Query stored in the Tag.
                                BaseItem.SubItems.Add(Query.GetFriendlyObjectTypeName(DirectCast(QueryItem.Tag, Query).Type))
                                ' The Tag is shared with the original item, so SelectedQuery
                                ' returns one of the existing Query instances, not a copy.
                                BaseItem.Tag = QueryItem.Tag
                                NewQueryOptions.QueryListView.Items.Add(BaseItem)
                            Next
                        End If
                    Next
                    ' Cancelling the options dialog abandons the whole new-query flow. OK without
                    ' the copy option still goes on with a blank design.
                    If NewQueryOptions.ShowDialog = DialogResult.OK Then
                        If NewQueryOptions.CopyQueryRadio.Checked Then
                            BaseQuery = NewQueryOptions.SelectedQuery
                        End If
                    Else
                        Exit Sub
                    End If
                End Using
            End If
            Using QueryDesignDialog As New QueryDesignForm
                'base new query if necessary
                If BaseQuery IsNot Nothing Then
                    ' The object type is set before the parameters are added to the list box.
                    QueryDesignDialog.SelectedObjectType = BaseQuery.Type
                    ' Each QueryParameter object from the base query is added to the list box as
                    ' it is.
                    For Each Param As QueryParameter In BaseQuery.Parameters
                        ' Items are added directly to ParametersListBox on the design form.
                        QueryDesignDialog.ParametersListBox.Items.Add(Param)
                    Next
                End If
                ' After OK, the two check boxes decide independently whether to save and whether
                ' to run, so the user may pick either, both or neither.
                If QueryDesignDialog.ShowDialog = DialogResult.OK Then
                    ' When saving, the query list is refreshed by reading the file back from
                    ' SavePath, so the list holds what was actually written.
                    If Not QueryDesignDialog.DontSaveChk.Checked Then
                        ' The single reloaded query is wrapped in a one-item list because
                        ' AddQueriesToListViews takes a list.
                        AddQueriesToListViews(New List(Of Query) _
                                              From {QueryFile.LoadFromFile(QueryDesignDialog.SavePath)})
                    End If
                    ' The run uses FinalQuery from the dialog, not the reloaded copy. This means a
                    ' query can be run even when DontSaveChk was checked.
                    If QueryDesignDialog.RunNowChk.Checked Then
                        ' RunQuery prompts for parameters, the domain and attributes in turn.
                        RunQuery(QueryDesignDialog.FinalQuery)
                    End If
                End If
            End Using
        Catch ex As Exception
            ' Errors from the options dialog, design form, file reload or run all end up in this
            ' one message.
            MessageBox.Show("Unexpected error: " & ex.Message, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the domain settings form
    ''' </summary>
    Private Sub ShowDomainSettingsDialog()
        ' The outer handler covers building, showing and applying the settings dialog. An error
        ' here leaves any settings already applied in place.
        Try
            ' The dialog is filled from SettingsEditor and QueryExecutor before it is shown, and
            ' its values are written back only after OK.
            Using DomainSettings As New DomainSettingsDialog
                'fill domain settings form with saved values
                Dim DirInfoDomains As List(Of String) = Nothing
                ' Both lists stay Nothing if loading fails. The save steps below then start a new
                ' one-item list instead of merging.
                Dim DirInfoUsernames As List(Of String) = Nothing

                'load known network domains into combobox
                Try
                    ' A failure here is only logged, so the dialog still opens with an empty
                    ' domain list.
                    DirInfoDomains = SettingsEditor.UserDomains
                    ' A Nothing or empty list adds no items.
                    If DirInfoDomains IsNot Nothing AndAlso DirInfoDomains.Count <> 0 Then
                        ' Each remembered domain becomes an item in DomainBox.
                        For Each Dom As String In DirInfoDomains
                            ' Items are added in the stored order.
                            DomainSettings.DomainBox.Items.Add(Dom)
                        Next
                    End If
                Catch ex As Exception
                    ' The failure is only logged, and the dialog still opens.
                    Log.WriteDebugEntry("Error loading remembered domains: " & ex.Message)
                End Try

                'load known usernames into combobox
                Try
                    ' The remembered usernames load the same way as the domains, and each list has
                    ' its own handler.
                    DirInfoUsernames = SettingsEditor.UserUsernames
                    ' A Nothing or empty list adds no items.
                    If DirInfoUsernames IsNot Nothing AndAlso DirInfoUsernames.Count <> 0 Then
                        ' Each remembered username becomes an item in UsernameBox.
                        For Each User As String In DirInfoUsernames
                            ' Items are added in the stored order.
                            DomainSettings.UsernameBox.Items.Add(User)
                        Next
                    End If

                Catch ex As Exception
                    ' The failure is only logged, and the dialog still opens.
                    Log.WriteDebugEntry("Error loading remembered users: " & ex.Message)
                End Try

                'load query options
                DomainSettings.FailOnErrorChk.Checked = Not QueryExecutor.IgnoreNonReplicatedErrors
                ' A non-empty connect-as username pre-selects the alternate credentials option and
                ' fills in both the username and the in-memory password.
                If QueryExecutor.ConnectAsUsername <> String.Empty Then
                    ' The current username is shown in the box.
                    DomainSettings.UsernameBox.Text = QueryExecutor.ConnectAsUsername
                    ' The password comes from QueryExecutor, which keeps it only in memory.
                    DomainSettings.PasswordBox.Text = QueryExecutor.ConnectAsPassword
                    ' The alternate credentials option is selected because a username is set.
                    DomainSettings.AlternateCredentialsRadio.Checked = True
                End If
                ' A non-empty domain pre-selects the specify-domain option.
                If QueryExecutor.DomainName <> String.Empty Then
                    ' The specify-domain option is selected because a domain is set.
                    DomainSettings.SpecifyDomainRadio.Checked = True
                    ' The current domain is shown in the box.
                    DomainSettings.DomainBox.Text = QueryExecutor.DomainName
                End If
                ' Any stored domain controllers pre-select the specific-DCs option.
                If QueryExecutor.DomainControllers.Count > 0 Then
                    ' The specific-DCs option is selected because controllers are stored.
                    DomainSettings.SpecificDCsRadio.Checked = True
                    ' All stored controllers are added to SelectedDCs.
                    DomainSettings.SelectedDCs.AddRange(QueryExecutor.DomainControllers)
                End If
                ' A port of zero is read as unset and replaced by the standard LDAP port. This is
                ' written into QueryExecutor itself, so the default sticks even if the dialog is
                ' cancelled.
                If QueryExecutor.LdapPort = 0 Then
                    ' 389 is the standard LDAP port.
                    QueryExecutor.LdapPort = 389
                End If
                ' The Global Catalog port gets the same zero-means-unset rule, with its standard
                ' port 3268.
                If QueryExecutor.GcPort = 0 Then
                    ' 3268 is the standard Global Catalog port.
                    QueryExecutor.GcPort = 3268
                End If
                ' The SSL setting is shown as it stands.
                DomainSettings.UseSslChk.Checked = QueryExecutor.UseSsl
                ' Both ports are shown as text, after the zero defaults above have been applied.
                DomainSettings.LdapPortBox.Text = QueryExecutor.LdapPort.ToString
                ' The Global Catalog port is shown the same way.
                DomainSettings.GcPortBox.Text = QueryExecutor.GcPort.ToString


                'show form
                If DomainSettings.ShowDialog = DialogResult.OK Then

                    'fire and forget
                    Try
                        ' A new username is remembered only when alternate credentials were
                        ' chosen.
                        If DomainSettings.AlternateCredentialsRadio.Checked Then
                            ' If the earlier load failed or returned Nothing, the setting becomes
                            ' a one-item list holding just this username.
                            If DirInfoUsernames Is Nothing Then
                                ' This one-item list replaces the stored setting.
                                SettingsEditor.UserUsernames = New List(Of String) From
                                {DomainSettings.UsernameBox.Text}
                            Else
                                ' A fresh list is built and filled from the loaded one, and it is
                                ' assigned to SettingsEditor only when the username is new, so a
                                ' duplicate writes nothing.
                                Dim UpdatedUsernames As New List(Of String)
                                ' All loaded usernames are copied into the fresh list.
                                UpdatedUsernames.AddRange(DirInfoUsernames)
                                ' The check is an exact, case-sensitive List.Contains on the
                                ' loaded list.
                                If Not DirInfoUsernames.Contains(DomainSettings.UsernameBox.Text) Then
                                    ' The new username goes at the end of the list.
                                    UpdatedUsernames.Add(DomainSettings.UsernameBox.Text)
                                    ' The updated list is assigned only when it has grown.
                                    SettingsEditor.UserUsernames = UpdatedUsernames
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' A save failure is only logged, and the remaining settings are still
                        ' applied.
                        Log.WriteDebugEntry("Error saving remembered usernames: " & ex.Message)
                    End Try

                    'fire and forget
                    Try
                        ' Domains follow the same remember-if-new rule, but only when the
                        ' specify-domain option is checked.
                        If DomainSettings.SpecifyDomainRadio.Checked Then
                            ' If the earlier load failed or returned Nothing, the setting becomes
                            ' a one-item list holding just this domain.
                            If DirInfoDomains Is Nothing Then
                                ' This one-item list replaces the stored setting.
                                SettingsEditor.UserDomains = New List(Of String) From
                                {DomainSettings.DomainBox.Text}
                            Else
                                ' A fresh list is built and filled from the loaded one, and it is
                                ' assigned only when the domain is new.
                                Dim UpdatedDomains As New List(Of String)
                                ' All loaded domains are copied into the fresh list.
                                UpdatedDomains.AddRange(DirInfoDomains)
                                ' The check is an exact, case-sensitive Contains on the fresh
                                ' list.
                                If Not UpdatedDomains.Contains(DomainSettings.DomainBox.Text) Then
                                    ' The new domain goes at the end of the list.
                                    UpdatedDomains.Add(DomainSettings.DomainBox.Text)
                                    ' The updated list is assigned only when it has grown.
                                    SettingsEditor.UserDomains = UpdatedDomains
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' A save failure is only logged, and the remaining settings are still
                        ' applied.
                        Log.WriteDebugEntry("Error saving remembered domains: " & ex.Message)
                    End Try

                    'save query options
                    QueryExecutor.IgnoreNonReplicatedErrors = Not DomainSettings.FailOnErrorChk.Checked
                    QueryExecutor.DomainName = DomainSettings.DomainBox.Text
                    ' CInt throws on a non-numeric port. That jumps to the outer handler, so the
                    ' steps from here on are skipped, but the lines above have already been
                    ' applied.
                    QueryExecutor.LdapPort = CInt(DomainSettings.LdapPortBox.Text)
                    ' The Global Catalog port is converted the same way and can throw the same
                    ' way.
                    QueryExecutor.GcPort = CInt(DomainSettings.GcPortBox.Text)
                    ' The SSL setting is copied as it is.
                    QueryExecutor.UseSsl = DomainSettings.UseSslChk.Checked

                    'save default settings
                    SettingsEditor.UserLdapPort = QueryExecutor.LdapPort
                    ' The port and SSL settings just applied become the saved defaults.
                    SettingsEditor.UserGcPort = QueryExecutor.GcPort
                    ' The SSL setting is saved along with the ports.
                    SettingsEditor.UserUseSsl = QueryExecutor.UseSsl
                    ' Helper gets the same domain text, which NewQuery checks.
                    Helper.DomainName = DomainSettings.DomainBox.Text
                    ' The domain text is saved as the default domain.
                    SettingsEditor.UserDefaultDomain = DomainSettings.DomainBox.Text
                    ' The username text is saved as the default username, but the password is not.
                    SettingsEditor.UserDefaultUsername = DomainSettings.UsernameBox.Text

                    'set temp connection details (not saved to settings file for security reasons)
                    QueryExecutor.ConnectAsUsername = DomainSettings.UsernameBox.Text
                    ' The password is kept only on QueryExecutor and Helper in memory.
                    QueryExecutor.ConnectAsPassword = DomainSettings.PasswordBox.Text
                    ' Helper gets copies of the connection username and password.
                    Helper.ConnectionUsername = QueryExecutor.ConnectAsUsername
                    ' The password copy is held in memory on Helper.
                    Helper.ConnectionPassword = QueryExecutor.ConnectAsPassword

                    'save specific domain controllers (remember between sessions)
                    QueryExecutor.DomainControllers.Clear()
                    ' Only the checked items in DCListBox are kept, and the list is cleared first
                    ' so unchecked controllers drop out.
                    For Each DcItem In DomainSettings.DCListBox.CheckedItems
                        ' Each checked item is added in the order it appears.
                        QueryExecutor.DomainControllers.Add(DcItem)
                    Next
                    ' The same list instance is handed to SettingsEditor.
                    SettingsEditor.UserDomainControllers = QueryExecutor.DomainControllers

                    ' An empty domain is resolved with a prompt. If the prompt is cancelled, the
                    ' label reads "Current user's domain" and the domain stays empty.
                    If String.IsNullOrEmpty(QueryExecutor.DomainName) Then
                        ' The same domain prompt as in NewQuery is used here.
                        Using GetDomain As New GetDomainDialog
                            ' OK stores the chosen domain in QueryExecutor, Helper and the label.
                            If GetDomain.ShowDialog = DialogResult.OK Then
                                ' The chosen domain is written to QueryExecutor.
                                QueryExecutor.DomainName = GetDomain.DomainName
                                ' The chosen domain is written to Helper as well.
                                Helper.DomainName = GetDomain.DomainName
                                ' The label shows the bare domain name.
                                DomainLbl.Text = GetDomain.DomainName
                            Else
                                ' This text is shown when the prompt is cancelled and the domain
                                ' stays empty.
                                DomainLbl.Text = "Current user's domain"
                            End If
                        End Using
                    Else
                        ' A set domain is shown in the label as it is.
                        DomainLbl.Text = QueryExecutor.DomainName
                    End If
                End If
            End Using
        Catch ex As Exception
            ' This message also appears for port conversion failures, even though the window has
            ' already loaded.
            MessageBox.Show("Error loading domain settings window: " & ex.Message, "Error Loading Domain Settings Window", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prompts the user to enter values for all parameterized elements
    ''' </summary>
    ''' <returns>true if the user enters a value, false if they cancel the dialog</returns>
    Private Function GetQueryParameterValues(SelectedQuery As Query) As Boolean
        ' Parameters are handled in order. The first cancel returns False, while values already
        ' set on earlier parameters stay on those QueryParameter objects.
        For Each Param As QueryParameter In SelectedQuery.Parameters
            ' Prompted parameters get an entry dialog. All others are only checked for a relative
            ' date.
            If Param.Prompt Then
                ' The entry dialog type is chosen by Helper from the attribute's value type, the
                ' attribute type and the operator.
                Using QueryEntryDialog As BaseAttributeDialog = Helper.GetParamEntryDialog(Param.Attribute.TypeOfValue, Param.Attribute.Type, Param.SpecifiedOperator.OperatorType)
                'get domain name
                If QueryExecutor.DomainName = String.Empty Then
                    ' The domain prompt appears at most once per call. After a success,
                    ' QueryExecutor.DomainName is no longer empty for later parameters.
                    Using GetDomain As New GetDomainDialog
                        ' OK stores the domain in QueryExecutor, Helper, the label and the entry
                        ' dialog.
                        If GetDomain.ShowDialog = DialogResult.OK Then
                            ' The chosen domain is written to QueryExecutor.
                            QueryExecutor.DomainName = GetDomain.DomainName
                            ' The chosen domain is written to Helper as well.
                            Helper.DomainName = GetDomain.DomainName
                            ' The label shows the bare domain name.
                            DomainLbl.Text = GetDomain.DomainName
                            ' The entry dialog is given the chosen domain.
                            QueryEntryDialog.DomainName = GetDomain.DomainName
                        Else
                            ' Cancelling the domain prompt abandons the whole run.
                            Return False
                        End If
                    End Using
                Else
                    ' A domain that is already set goes straight to the entry dialog.
                    QueryEntryDialog.DomainName = QueryExecutor.DomainName
                End If

                ' The entry dialog gets the current connect-as username.
                QueryEntryDialog.ConnectAsUsername = QueryExecutor.ConnectAsUsername
                ' The entry dialog gets the in-memory password.
                QueryEntryDialog.ConnectAsPassword = QueryExecutor.ConnectAsPassword
                ' The no-value option is allowed only for the Equals and DoesNotEqual operators.
                QueryEntryDialog.AllowNoValue = Param.SpecifiedOperator.OperatorType _
                                                = QueryParameterOperator.ParameterOperator.Equals _
                                                Or Param.SpecifiedOperator.OperatorType _
                                                = QueryParameterOperator.ParameterOperator.DoesNotEqual
                ' The dialog image is chosen by Helper from the query's object type.
                QueryEntryDialog.MainImage.Image = Helper.GetImageFromObjectType(SelectedQuery.Type)
                ' The title is the friendly type name plus "s", then the parameter description
                ' with its placeholder text removed and trimmed. For example, a query whose
                ' friendly type name is "User" gives "Find Users where" followed by the
                ' description and a colon.
                QueryEntryDialog.ParamTitleLbl.Text = "Find " & Query.GetFriendlyObjectTypeName(SelectedQuery.Type) & "s where " & Param.GetDescription(False).Replace("[User Specified Value]", String.Empty).Trim & ":"
                ' The prompt check box is hidden because this dialog only collects a value.
                QueryEntryDialog.PromptChk.Hide()

                ' NoValue is reset before each prompt, so a choice from an earlier run does not
                ' carry over.
                Param.NoValue = False
                ' OK records either the no-value choice or the entered value.
                If QueryEntryDialog.ShowDialog = DialogResult.OK Then
                    ' When no value is chosen, Param.Value is left as it was.
                    If QueryEntryDialog.NoValue Then
                        ' The no-value choice is recorded on the parameter.
                        Param.NoValue = True
                    Else
                        ' The entered value is stored on the parameter.
                        Param.Value = QueryEntryDialog.SpecifiedValue
                    End If
                Else
                    ' Cancelling the entry dialog abandons the whole run.
                    Return False
                End If
                End Using
            Else
                ' A non-negative day count marks a relative date. Any value of -1 or less leaves
                ' the stored value alone.
                If Param.RelativeDateDays > -1 Then
                    ' Overflow in the date arithmetic is caught below.
                    Try
                        ' True moves forward from today and False moves back. Today.Date is
                        ' midnight, so 30 days with False gives midnight 30 days before today.
                        If Param.RelativeDateDirection Then
                            ' The result is midnight the given number of days after today.
                            Param.Value = Today.Date.Add(TimeSpan.FromDays(Param.RelativeDateDays))
                        Else
                            ' The result is midnight the given number of days before today.
                            Param.Value = Today.Date.Subtract(TimeSpan.FromDays(Param.RelativeDateDays))
                        End If
                    Catch ex As Exception
                        ' This catches date arithmetic that falls outside the DateTime range.
                        MessageBox.Show("Error converting relative date to real date: " & ex.Message, "Date Conversion Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' A failed conversion abandons the whole run.
                        Return False
                    End Try
                End If
            End If
        Next
        ' True is returned once every parameter has been handled without a cancel or error.
        Return True
    End Function

    ''' <summary>
    ''' Runs the specified Query and saves results to OutputDGV
    ''' </summary>
    ''' <param name="SelectedQuery">The query to run</param>
    Private Sub RunQuery(SelectedQuery As Query)
        ' A missing query is refused before any dialog opens.
        If SelectedQuery Is Nothing Then
            ' The user is told to select a query first.
            MessageBox.Show("Please select a query before attempting to use this feature", "No Query Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Nothing else runs for a missing query.
            Exit Sub
        End If

        'get values for all parameterized elements if they have not yet been loaded
        'this procedure also handles the conversion of relative dates to real ones
        Try
            ' Parameter values are filled in before anything else, so a cancel there stops the run
            ' before the attribute dialog.
            If Not GetQueryParameterValues(SelectedQuery) Then
                ' A False result means the user cancelled, so the run stops.
                Exit Sub
            End If
        Catch ex As Exception
            ' Exceptions from the parameter dialogs are reported here, and the run stops.
            MessageBox.Show("Error getting user supplied values: " & ex.Message, "Error Getting User Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Nothing else runs after this error.
            Exit Sub
        End Try

        'get current users domain name if not set
        Using SelectAttribForm As New SelectAttributesAndContainerDialog

            ' The attribute dialog is created first, so the domain, whether prompted for or
            ' existing, can be handed to it.
            If QueryExecutor.DomainName = String.Empty Then
                ' The same domain prompt as in the other methods is used here.
                Using GetDomain As New GetDomainDialog
                    ' OK stores the domain in QueryExecutor, Helper, the label and the attribute
                    ' dialog.
                    If GetDomain.ShowDialog = DialogResult.OK Then
                        ' The chosen domain is written to QueryExecutor.
                        QueryExecutor.DomainName = GetDomain.DomainName
                        ' The chosen domain is written to Helper as well.
                        Helper.DomainName = GetDomain.DomainName
                        ' The label shows the bare domain name.
                        DomainLbl.Text = GetDomain.DomainName
                        ' The attribute dialog is given the chosen domain.
                        SelectAttribForm.DomainName = GetDomain.DomainName
                    Else
                        ' Cancelling the domain prompt ends the run.
                        Exit Sub
                    End If
                End Using
            Else
                ' A domain that is already set goes straight to the attribute dialog.
                SelectAttribForm.DomainName = QueryExecutor.DomainName
            End If

            'add available attributes
            Try
                ' The attribute dialog gets the connect-as username.
                SelectAttribForm.ConnectionUsername = QueryExecutor.ConnectAsUsername
                ' The attribute dialog gets the in-memory password.
                SelectAttribForm.ConnectionPassword = QueryExecutor.ConnectAsPassword
                ' Each attribute available for the query's object type becomes an item. Its Tag
                ' holds the ADAttribute, and its group is looked up by the category name plus
                ' "Category".
                For Each Attrib As ADAttribute In ADAttribute.GetAvailableAttributes(SelectedQuery.Type)
                    ' Items are added in the order returned by GetAvailableAttributes.
                    SelectAttribForm.AttributesListBox.Items.Add(New ListViewItem(Attrib.DisplayName) With {.Tag = Attrib, .Group = SelectAttribForm.AttributesListBox.Groups(Attrib.Category.ToString & "Category")})
                Next

                'remove groups if not using grouping
                If Not Helper.GroupAttributes Then
                    ' Clearing the groups leaves the items in a flat list.
                    SelectAttribForm.AttributesListBox.Groups.Clear()
                End If

                ' The column header uses the friendly type name, for example "User Attributes".
                SelectAttribForm.AttributesListBox.Columns(0).Text = Query.GetFriendlyObjectTypeName(SelectedQuery.Type) & " Attributes"

                ' The dialog image is chosen by Helper from the query's object type.
                SelectAttribForm.MainImage.Image = Helper.GetImageFromObjectType(SelectedQuery.Type)
                ' An empty default container means the whole domain is searched. Otherwise the
                ' container box is pre-checked and filled, and the include-sub setting applies.
                SelectAttribForm.EntireDomainRadio.Checked = String.IsNullOrEmpty(Helper.DefaultContainer)
                ' The container box is checked only when a default container exists.
                SelectAttribForm.OUChk.Checked = Not String.IsNullOrEmpty(Helper.DefaultContainer)
                ' The default container text fills the container box.
                SelectAttribForm.OUBox.Text = Helper.DefaultContainer
                ' The include-sub setting is applied only when a default container exists.
                If Not String.IsNullOrEmpty(Helper.DefaultContainer) Then
                    ' The include-sub choice comes from Helper.
                    SelectAttribForm.IncludeSubChk.Checked = Helper.DefaultContainerIncludeSub
                End If

                'load remembered attributes
                If Helper.RememberAttributeSelections Then
                    ' Remembered selections are looked up by query name, so queries that share a
                    ' name share a selection.
                    SelectAttribForm.SelectedAttributes = Helper.GetSelectedAttributes(SelectedQuery.Name)
                End If
            Catch ex As Exception
                ' Setup errors show this message, and the run stops.
                MessageBox.Show("Error setting up attribute selection form: " & ex.Message, "Attribute Selection Form Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Nothing else runs after a setup error.
                Exit Sub
            End Try

            ' OK runs the query. Otherwise the AddAttributes flag may open the options dialog
            ' instead.
            If SelectAttribForm.ShowDialog = DialogResult.OK Then
                'update attribute selection memory
                If Helper.RememberAttributeSelections Then
                    ' The selection is saved before the CSV prompt, so it is kept even if that
                    ' prompt is cancelled.
                    Helper.SaveAttributeSelections(SelectedQuery.Name, SelectAttribForm.SelectedAttributes)
                End If

                'get direct export filepath
                If SelectAttribForm.WriteDirectToCsv Then
                    ' The save dialog asks for the CSV path before the query runs.
                    Using SaveCsvDialog As New SaveFileDialog
                        ' The file name starts empty.
                        SaveCsvDialog.FileName = String.Empty
                        ' Only .csv files are offered.
                        SaveCsvDialog.Filter = "Comma Separated Value Files (*.csv)|*.csv"
                        If SaveCsvDialog.ShowDialog = DialogResult.OK Then
                            ' The chosen path is stored on QueryExecutor.
                            QueryExecutor.DirectExportFilePath = SaveCsvDialog.FileName
                        Else
                            ' Cancelling the save dialog ends the run before the query starts.
                            Exit Sub
                        End If
                    End Using
                End If

                'Modify the query executor's settings to match the choices in the selection dialog
                QueryExecutor.IncludedAttributes = SelectAttribForm.SelectedAttributes
                ' The chosen container path is stored on QueryExecutor.
                QueryExecutor.ContainerPath = SelectAttribForm.SelectedPath
                ' The include-sub choice is stored on QueryExecutor.
                QueryExecutor.IncludeSubContainers = SelectAttribForm.IncludeSub
                ' The no-cache choice is stored on QueryExecutor.
                QueryExecutor.NoCache = SelectAttribForm.DoNotCacheGroupMembers
                ' The direct export choice is stored on QueryExecutor.
                QueryExecutor.DirectExport = SelectAttribForm.WriteDirectToCsv

                ' The progress form owns its own QueryExecutor, so every setting the run needs is
                ' copied across from the main executor.
                Using QueryProgress As New QueryProgressForm
                    'add query settings from main
                    QueryProgress.QueryExecutor.ConnectAsUsername = QueryExecutor.ConnectAsUsername
                    ' The password is copied across.
                    QueryProgress.QueryExecutor.ConnectAsPassword = QueryExecutor.ConnectAsPassword
                    ' The error-handling choice is copied across.
                    QueryProgress.QueryExecutor.IgnoreNonReplicatedErrors = QueryExecutor.IgnoreNonReplicatedErrors
                    ' The container path is copied across.
                    QueryProgress.QueryExecutor.ContainerPath = QueryExecutor.ContainerPath
                    ' The list is assigned, not copied element by element, so both executors share
                    ' one DomainControllers list.
                    QueryProgress.QueryExecutor.DomainControllers = QueryExecutor.DomainControllers
                    ' The domain is copied across.
                    QueryProgress.QueryExecutor.DomainName = QueryExecutor.DomainName
                    ' The chosen attributes are copied across.
                    QueryProgress.QueryExecutor.IncludedAttributes = QueryExecutor.IncludedAttributes
                    ' The no-cache choice is copied across.
                    QueryProgress.QueryExecutor.NoCache = QueryExecutor.NoCache
                    ' The include-sub choice is copied across.
                    QueryProgress.QueryExecutor.IncludeSubContainers = QueryExecutor.IncludeSubContainers
                    ' The direct export choice is copied across.
                    QueryProgress.QueryExecutor.DirectExport = QueryExecutor.DirectExport
                    ' The export path is copied across.
                    QueryProgress.QueryExecutor.DirectExportFilePath = QueryExecutor.DirectExportFilePath
                    ' This value comes from Helper, not the main executor.
                    QueryProgress.QueryExecutor.AppendParentContainerToAccountNames = Helper.AppendParentContainers

                    'add advanced settings from config
                    QueryProgress.QueryExecutor.GcPort = QueryExecutor.GcPort
                    ' The SSL setting is copied across.
                    QueryProgress.QueryExecutor.UseSsl = QueryExecutor.UseSsl
                    ' The LDAP port is copied across.
                    QueryProgress.QueryExecutor.LdapPort = QueryExecutor.LdapPort

                    'run initial query
                    QueryProgress.SelectedQuery = SelectedQuery
                    ' ShowDialog is modal, so the results below are read only after the progress
                    ' form has closed.
                    QueryProgress.ShowDialog()

                    'load results into Grid
                    If Not QueryExecutor.DirectExport Then
                        ' The columns are removed before new ones are added, so only the current
                        ' attributes appear.
                        OutputDGV.Columns.Clear()
                        ' The rows are cleared along with the columns.
                        OutputDGV.Rows.Clear()
                        ' The heading names the query whose results are shown.
                        QueryTitleLbl.Text = "Results from query """ & SelectedQuery.Name & """"

                        'check to see if line wrapping should be on
                        Dim CellStyle As New DataGridViewCellStyle With {.Alignment = DataGridViewContentAlignment.TopLeft}
                        ' Wrapping is turned on only when Helper.SeparateLines is set.
                        If Helper.SeparateLines Then
                            ' Wrapped cells show text on several lines.
                            CellStyle.WrapMode = DataGridViewTriState.True
                        End If

                        ' Only the first required attribute gets a column in this loop, and Exit
                        ' For stops after it, so that column is always at index 0.
                        For x As Integer = 0 To QueryExecutor.IncludedAttributes.Count - 1
                            ' Required attributes are checked in order.
                            If QueryExecutor.IncludedAttributes(x).IsRequired Then
                                ' Each column's Name is the attribute's UniqueID, which is the key
                                ' used below to find a cell for each result attribute.
                                OutputDGV.Columns.Add(New DataGridViewColumn With {.Name = QueryExecutor.IncludedAttributes(x).UniqueID, .HeaderText = QueryExecutor.IncludedAttributes(x).DisplayName, .DefaultCellStyle = CellStyle, .SortMode = DataGridViewColumnSortMode.Automatic, .CellTemplate = New DataGridViewTextBoxCell})
                                ' Exit For stops after the first required attribute.
                                Exit For
                            End If
                        Next

                        ' The non-required attributes follow in their selected order.
                        For x As Integer = 0 To QueryExecutor.IncludedAttributes.Count - 1
                            ' Only non-required attributes are added here.
                            If Not QueryExecutor.IncludedAttributes(x).IsRequired Then
                                ' These columns use the same cell style, sorting mode and text
                                ' cell template as the first one.
                                OutputDGV.Columns.Add(New DataGridViewColumn With {.Name = QueryExecutor.IncludedAttributes(x).UniqueID, .HeaderText = QueryExecutor.IncludedAttributes(x).DisplayName, .DefaultCellStyle = CellStyle, .SortMode = DataGridViewColumnSortMode.Automatic, .CellTemplate = New DataGridViewTextBoxCell})
                            End If
                        Next

                        ' With no results object, the grid keeps its new columns but no rows, and
                        ' the status is not updated.
                        If QueryProgress.Results IsNot Nothing Then
                            ' Each result item adds one row.
                            For Each Obj As QueryResultItem In QueryProgress.Results
                                ' The new row is filled through RowCount - 1.
                                OutputDGV.Rows.Add()
                                ' Each cell is found by the attribute key.
                                For Each Att As KeyValuePair(Of String, Object) In Obj.Attributes
                                    ' Null or empty values are stored as Nothing.
                                    If String.IsNullOrEmpty(Att.Value) Then
                                        ' The cell is left empty.
                                        OutputDGV.Rows(OutputDGV.RowCount - 1).Cells(Att.Key).Value = Nothing
                                    Else
                                        ' Other values are stored as they are.
                                        OutputDGV.Rows(OutputDGV.RowCount - 1).Cells(Att.Key).Value = Att.Value
                                    End If
                                Next
                            Next
                            ' Column widths fit all cells.
                            OutputDGV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                            ' Row heights fit the cell contents, leaving out the headers.
                            OutputDGV.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
                            ' Users can resize columns after the automatic sizing.
                            OutputDGV.AllowUserToResizeColumns = True
                            ' The grid sorts ascending on column 0, which is the required
                            ' attribute when one was selected.
                            OutputDGV.Sort(OutputDGV.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                            ' The status text uses the singular form for exactly one row.
                            If OutputDGV.RowCount = 1 Then
                                ' One row gives the singular text.
                                StatusLbl.Text = "1 object found"
                            Else
                                ' Any other row count gives the plural text.
                                StatusLbl.Text = OutputDGV.RowCount & " objects found"
                            End If
                        End If
                    End If
                End Using
            ElseIf SelectAttribForm.AddAttributes Then
                ' A cancelled attribute dialog with AddAttributes set opens the options dialog
                ' with argument 2 instead of running the query.
                ShowOptionsDialog(2)
            End If
        End Using
    End Sub

#End Region

End Class
