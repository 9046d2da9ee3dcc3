' Provides the options dialog for query file locations, the default search container, proxy
' settings and custom attribute definitions. Load greys out every setting that the Helper reports
' as set via GPO and fills the custom attribute grid. Control handlers enable, disable and clear
' dependent controls, sometimes in chains through other CheckedChanged handlers. CustomAttributes
' is edited in place, and CustomAttributesEdited records that it changed. OK validates the proxy
' settings and the XML path before setting DialogResult, and Cancel sets it without any checks.
Imports Prinovan.ADInfoLibrary
Imports Prinovan.ADInfoLibrary.ActiveDirectoryHelper
Imports Prinovan.ActiveDirectory.Dialogs

Public Class OptionsForm

    Private _NewXmlFileLocation As String

    Public Property CustomAttributes As New List(Of ADAttribute)
    Public Property CustomAttributesEdited As Boolean = False


    Private Sub AddBtn_Click(sender As Object, e As EventArgs) Handles AddBtn.Click
        If Helper.IsFreeEdition Then
            MessageBox.Show("This feature is not available in the free edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Nothing is added while the path box is empty. No duplicate check is made, so adding the
        ' same path twice gives two entries.
        If PathBox.TextLength > 0 Then
            ' Added locations are always of type UserLocation, which is the only type RemoveBtn accepts.
            QueryLocationsListBox.Items.Add(New QueryFileLocation(PathBox.Text, QueryFileLocation.LocationType.UserLocation))
            PathBox.Clear()
        End If
    End Sub

    Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles RemoveBtn.Click
        'Cannot remove built in locations or locations defined via GPO
        If QueryLocationsListBox.SelectedItem Is Nothing Then Exit Sub

        ' Equality, not a flag test. A UserLocation location that also carries DefaultLocation no
        ' longer equals UserLocation, so the current default cannot be removed.
        If CType(QueryLocationsListBox.SelectedItem, QueryFileLocation).Type <> QueryFileLocation.LocationType.UserLocation Then
            MessageBox.Show("This query file location cannot be removed as it is either your default location, a built in location, or has been specified via Group Policy", "Location Cannot Be Removed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            QueryLocationsListBox.Items.RemoveAt(QueryLocationsListBox.SelectedIndex)
            Exit Sub
        End If
    End Sub

    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        Using Dialog As New FolderBrowserDialog
            Dialog.Description = "Select the directory that contains your query files"
            Dialog.ShowNewFolderButton = True
            If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                PathBox.Text = Dialog.SelectedPath
            End If
        End Using
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The checks run in order: proxy address and port, then alternate proxy credentials, then the
    ''' XML path. The first failure shows a warning and returns with DialogResult unset, so the form
    ''' stays open.
    ''' </summary>
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        'Validate proxy settings

        If UseProxyChk.Checked Then
            ' The port must be non-empty and pass IsNumeric, so "8080" passes and "http" fails.
            ' This check applies only while a proxy is in use.
            If String.IsNullOrEmpty(ProxyBox.Text) OrElse String.IsNullOrEmpty(ProxyPortBox.Text) OrElse Not IsNumeric(ProxyPortBox.Text) Then
                MessageBox.Show("Please enter a valid proxy server address and port number or uncheck the option to use a proxy server", "Invalid Proxy Settings Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' This check does not test UseProxyChk. Unchecking the proxy option cascades into checking
        ' ProxyLogonRadio, so this radio is normally checked only while a proxy is on.
        If ProxyAltRadio.Checked Then
            If String.IsNullOrEmpty(ProxyUsernameBox.Text) OrElse String.IsNullOrEmpty(ProxyPasswordBox.Text) Then
                MessageBox.Show("Please enter valid credentials to be used for proxy server authentication or uncheck the option to use alternate credentials for proxy server authentication", "Invalid Proxy Settings Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        If String.IsNullOrEmpty(CustomAttributesXmlFilePathBox.Text) Then
            MessageBox.Show("Please enter the path to a file that you would like custom attribute definitions to be maintained in", "No XML File Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If
    End Sub

    Private Sub OptionsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tempicon As Icon
        ' An icon failure shows a warning but does not stop the rest of Load.
        Try
            tempicon = OUIcon
            ContainerBrowseBtn.Image = tempicon.ToBitmap
        Catch ex As Exception
            MessageBox.Show("Error loading OU icon: " & ex.Message, "Error Loading Icon", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        'Fill custom attribute list view
        RefreshCustomAttributesDGV()

        'Enable/disable options set by GPO
        DontAskToCopyQueryChk.Enabled = Not Helper.ShowNewQueryOptionsDialogSetViaGpo
        ' Each option is disabled when its Helper flag says it was set via GPO. Otherwise the
        ' control keeps its designer state.
        UpdatesChk.Enabled = Not Helper.CheckForUpdatesSetViaGpo
        GetDomainChk.Enabled = Not Helper.GetDomainAtStartupSetViaGpo
        ShowFullDnChk.Enabled = Not Helper.ShowFullDNsSetViaGpo
        FailOnSingleDCChk.Enabled = Not Helper.StopOnSingleDCFailureSetViaGpo
        SetDefaultBtn.Enabled = Not Helper.DefaultLocationSetViaGpo
        RememberAttributesChk.Enabled = Not Helper.RememberAttributesSetViaGpo
        EnableCategoriesChk.Enabled = Not Helper.GroupAttributesSetViaGpo
        SeparateLinesChk.Enabled = Not Helper.SeparateLinesSetViaGpo
        AppendContainersChk.Enabled = Not Helper.AppendParentContainersSetViaGpo
        ' The text box and its browse button share one GPO flag, so the XML path cannot be changed
        ' either way when that flag is set.
        CustomAttributesXmlFilePathBox.Enabled = Not Helper.CustomAttributeFilePathSetViaGpo
        BrowseCustomBtn.Enabled = Not Helper.CustomAttributeFilePathSetViaGpo

        'Disable include sub containers option if set via GPO
        If Helper.DefaultContainerIncludeSubSetViaGpo Then IncludeSubChk.Enabled = False

        'Disable all controls if default container is set via GPO
        If Helper.DefaultContainerSetViaGpo Then
            ' The include-subcontainers box is absent from this block and is governed only by its
            ' own GPO flag above.
            EntireDomainRadio.Enabled = False
            ContainerRadio.Enabled = False
            ContainerBrowseBtn.Enabled = False
            ContainerPathBox.Enabled = False
        End If

    End Sub

    Private Sub GpoLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles GpoLink.LinkClicked
        ' Process.Start with a web address opens it in the default browser. If that fails, the
        ' user is told the address to open by hand.
        Try
            Process.Start("http://www.adtools-vendor.example/Software/ADReportingTool/Gpo.html")
        Catch ex As Exception
            MessageBox.Show("Error launching browser: " & ex.Message & ControlChars.NewLine & "Please manually browse to http://www.adtools-vendor.example/Software/ADReportingTool/Gpo.html", "Error Launching Browser", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetDefaultBtn_Click(sender As Object, e As EventArgs) Handles SetDefaultBtn.Click
        If QueryLocationsListBox.SelectedItem Is Nothing Then Exit Sub

        Dim queryLocation As QueryFileLocation = DirectCast(QueryLocationsListBox.SelectedItem, QueryFileLocation)

        ' Built-in locations are rejected before any list change is made.
        If queryLocation.Type = QueryFileLocation.LocationType.ProgramLocation Then
            MessageBox.Show("This is a built in location and cannot be used as the default location", "Invalid Default Location", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The flag test yields a nonzero value that counts as True. A location that is already the
        ' default needs no change.
        If queryLocation.Type And QueryFileLocation.LocationType.DefaultLocation Then Exit Sub

        'Unset other default locations
        For i As Integer = QueryLocationsListBox.Items.Count - 1 To 0 Step -1
            ' Items cannot be modified in place, so an old default is removed and a copy without
            ' DefaultLocation is appended at the end. The loop runs backwards from the starting
            ' count, so appended copies sit above the current index and are never revisited. For
            ' example, in [A User, B User|Default, C Program] with A selected, B is moved to the
            ' end as a plain User location.
            If CType(QueryLocationsListBox.Items.Item(i), QueryFileLocation).Type And QueryFileLocation.LocationType.DefaultLocation Then
                Dim TempLocation As QueryFileLocation = CType(QueryLocationsListBox.Items.Item(i), QueryFileLocation)
                QueryLocationsListBox.Items.RemoveAt(i)
                'Need to add to list wth new value as you cannot modify items
                QueryLocationsListBox.Items.Add(New QueryFileLocation(TempLocation.Path, TempLocation.Type And Not QueryFileLocation.LocationType.DefaultLocation))
            End If
        Next


        'Select new
        For i As Integer = QueryLocationsListBox.Items.Count - 1 To 0 Step -1
            ' The second pass finds the chosen location by path. It replaces the selected entry
            ' with a copy that also carries DefaultLocation, placed at the end, and stops at the
            ' first match.
            If CType(QueryLocationsListBox.Items.Item(i), QueryFileLocation).Path = queryLocation.Path Then
                QueryLocationsListBox.Items.RemoveAt(QueryLocationsListBox.SelectedIndex)
                ' The old flags are kept. For example, UserLocation becomes UserLocation Or DefaultLocation.
                QueryLocationsListBox.Items.Add(New QueryFileLocation(queryLocation.Path, queryLocation.Type Or QueryFileLocation.LocationType.DefaultLocation))
                Exit Sub
            End If
        Next
    End Sub

    'Containers
    Private Sub EnableDisableContainerControls()
        ' Both radios' CheckedChanged events call this, so switching radios runs it twice. It
        ' gives the same result each time.
        ContainerBrowseBtn.Enabled = ContainerRadio.Checked
        ContainerPathBox.Enabled = ContainerRadio.Checked
        IncludeSubChk.Enabled = ContainerRadio.Checked

        ' Choosing the entire domain drops any container path and forces subcontainers to be
        ' included.
        If EntireDomainRadio.Checked Then
            ContainerPathBox.Clear()
            IncludeSubChk.Checked = True
        End If
    End Sub

    Private Sub EntireDomainRadio_CheckedChanged(sender As Object, e As EventArgs) Handles EntireDomainRadio.CheckedChanged
        EnableDisableContainerControls()
    End Sub

    Private Sub ContainerRadio_CheckedChanged(sender As Object, e As EventArgs) Handles ContainerRadio.CheckedChanged
        EnableDisableContainerControls()
    End Sub

    Private Sub ContainerBrowseBtn_Click(sender As Object, e As EventArgs) Handles ContainerBrowseBtn.Click
        Dim ResultsDialog As New SelectContainerDialog
        ResultsDialog.Title = "Select the container or OU to be searched by default"
        ' The dialog gets the same domain and connection credentials the Helper uses for its own
        ' queries.
        ResultsDialog.DomainName = Helper.DomainName
        ResultsDialog.Username = Helper.ConnectionUsername
        ResultsDialog.Password = Helper.ConnectionPassword
        ' The result of ShowDialog is used as a Boolean, and the path box is filled only when it
        ' is true.
        If ResultsDialog.ShowDialog Then
            ContainerPathBox.Text = ResultsDialog.SelectedContainer
        End If
    End Sub

    'Proxy
    Private Sub UseProxyChk_CheckedChanged(sender As Object, e As EventArgs) Handles UseProxyChk.CheckedChanged
        If UseProxyChk.Checked Then
            ProxyLbl.Enabled = True
            PortLbl.Enabled = True
            ProxyBox.Enabled = True
            ProxyPortBox.Enabled = True
            ProxyAuthChk.Enabled = True
        Else
            ' Unchecking ProxyAuthChk below fires its CheckedChanged handler. That handler checks
            ' ProxyLogonRadio, whose own handler then disables and clears the credential boxes. So
            ' turning the proxy off resets the whole proxy section.
            ProxyLbl.Enabled = False
            PortLbl.Enabled = False
            ProxyBox.Enabled = False
            ProxyPortBox.Enabled = False
            ProxyAuthChk.Enabled = False
            ProxyBox.Clear()
            ProxyPortBox.Clear()
            ProxyAuthChk.Checked = False
        End If
    End Sub

    Private Sub ProxyAuthChk_CheckedChanged(sender As Object, e As EventArgs) Handles ProxyAuthChk.CheckedChanged
        If ProxyAuthChk.Checked Then
            ProxyLogonRadio.Enabled = True
            ProxyAltRadio.Enabled = True
        Else
            ProxyLogonRadio.Enabled = False
            ProxyAltRadio.Enabled = False
            ' Checking ProxyLogonRadio here fires its handler, which disables and empties the
            ' username and password boxes.
            ProxyLogonRadio.Checked = True

        End If
    End Sub

    Private Sub ProxyLogonRadio_CheckedChanged(sender As Object, e As EventArgs) Handles ProxyLogonRadio.CheckedChanged
        If ProxyLogonRadio.Checked Then
            ProxyUsernameBox.Enabled = False
            ProxyDomainBox.Enabled = False
            ProxyDomainLbl.Enabled = False
            ProxyPasswordBox.Enabled = False
            ProxyPasswordLbl.Enabled = False
            ProxyUsernameLbl.Enabled = False
            ' The domain box is disabled, but its text is not cleared here.
            ProxyPasswordBox.Clear()
            ProxyUsernameBox.Clear()
        End If
    End Sub

    Private Sub ProxyAltRadio_CheckedChanged(sender As Object, e As EventArgs) Handles ProxyAltRadio.CheckedChanged
        ' This handler only enables the credential controls. Disabling them happens in
        ' ProxyLogonRadio_CheckedChanged when that radio becomes checked.
        If ProxyAltRadio.Checked Then
            ProxyDomainBox.Enabled = True
            ProxyDomainLbl.Enabled = True
            ProxyUsernameBox.Enabled = True
            ProxyPasswordBox.Enabled = True
            ProxyPasswordLbl.Enabled = True
            ProxyUsernameLbl.Enabled = True
        End If
    End Sub

    'Attributes
    Private Sub RefreshCustomAttributesDGV()
        Try
            ' CustomAttributes is sorted in place before the rows are rebuilt. IndexCol stores
            ' each attribute's position in the sorted list. RemoveCustomBtn_Click and
            ' EditBtn_Click use IndexCol as a list index, so every change to the list must be
            ' followed by this refresh. Any exception from sorting or filling the rows is shown as
            ' a warning, and the grid may be left partly filled.
            CustomAttributesDGV.Rows.Clear()
            CustomAttributes.Sort()
            For i As Integer = 0 To CustomAttributes.Count - 1
                Dim attribute As ADAttribute = CustomAttributes.Item(i)
                CustomAttributesDGV.Rows.Add()
                CustomAttributesDGV.Rows.Item(CustomAttributesDGV.RowCount - 1).Cells("IndexCol").Value = i
                CustomAttributesDGV.Rows.Item(CustomAttributesDGV.RowCount - 1).Cells("DisplayNameCol").Value = attribute.DisplayName
                CustomAttributesDGV.Rows.Item(CustomAttributesDGV.RowCount - 1).Cells("LdapNameCol").Value = attribute.LdapName
                If attribute.AppliesToObjectTypes IsNot Nothing Then
                    Dim ObjectTypes As String = String.Empty
                    ' Object types are joined with ", ", so three types give "A, B, C". A non-null
                    ' but empty collection gives an empty cell rather than "None".
                    For j As Integer = 0 To attribute.AppliesToObjectTypes.Count - 1
                        ObjectTypes += attribute.AppliesToObjectTypes.Item(j).ToString
                        If j <> attribute.AppliesToObjectTypes.Count - 1 Then ObjectTypes += ", " 'Comma after every entry except last one
                    Next

                    CustomAttributesDGV.Rows.Item(CustomAttributesDGV.RowCount - 1).Cells("ObjectTypeCol").Value = ObjectTypes
                Else
                    CustomAttributesDGV.Rows.Item(CustomAttributesDGV.RowCount - 1).Cells("ObjectTypeCol").Value = "None"
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Error sorting and refreshing custom attributes: " & ex.Message, "Error Refreshing Attribute List", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub AddCustomBtn_Click(sender As Object, e As EventArgs) Handles AddCustomBtn.Click
        If Helper.IsFreeEdition Then
            MessageBox.Show("This feature is not available in the free edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Using addAttributesDialog As New CustomAttributeDialog()
            'Show dialog
            If addAttributesDialog.ShowDialog = DialogResult.OK Then
                ' The new attribute is appended at the end. The refresh then re-sorts the list and
                ' renumbers IndexCol.
                CustomAttributes.Add(addAttributesDialog.SelectedAttribute)
                CustomAttributesEdited = True
                RefreshCustomAttributesDGV()
            End If
        End Using
    End Sub

    Private Sub BrowseCustomBtn_Click(sender As Object, e As EventArgs) Handles BrowseCustomBtn.Click
        ' A save dialog is used so that a file that does not exist yet can be chosen. Setting the
        ' text box fires TextChanged, which updates _NewXmlFileLocation.
        Using Dialog As New SaveFileDialog
            Dialog.Filter = "XML Files (*.xml)|*.xml"
            Dialog.FileName = String.Empty
            If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                CustomAttributesXmlFilePathBox.Text = Dialog.FileName
            End If
        End Using
    End Sub

    Private Sub RemoveCustomBtn_Click(sender As Object, e As EventArgs) Handles RemoveCustomBtn.Click
        'Make sure something is selected 
        If CustomAttributesDGV.SelectedRows IsNot Nothing Then
            ' Rows are removed in descending IndexCol order, so each removal leaves the indices
            ' still to be removed unchanged. With rows 1 and 3 selected, 3 is removed first and
            ' then 1. In ascending order, removing 1 would shift the old item 4 into position 3.
            For Each row As DataGridViewRow In CustomAttributesDGV.SelectedRows.Cast(Of DataGridViewRow)().OrderByDescending(Function(r) CInt(r.Cells("IndexCol").Value))
                ' A row index of -1 marks a row that is not part of the grid's data, and it is
                ' skipped.
                If row.Index <> -1 Then
                    Try
                        ' A failed removal is reported, and the loop goes on with the remaining
                        ' rows.
                        CustomAttributes.RemoveAt(CInt(row.Cells("IndexCol").Value))
                        CustomAttributesEdited = True
                    Catch ex As Exception
                        MessageBox.Show("Error removing attribute: " & ex.Message, "Error Removing Attribute", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                End If
            Next
            ' The refresh rebuilds IndexCol, so indices read before the removals are no longer
            ' valid.
            RefreshCustomAttributesDGV()
        End If
    End Sub

    Private Sub CustomAttributeLnk_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles CustomAttributeLnk.LinkClicked
        MessageBox.Show("You can define your own custom" &
             " attributes here to allow you to query and view attributes in Active Directory that AD Info is not" &
             " already capable of querying. To define a new custom attribute you need to know the LDAP name of the" &
             " attribute you want to query (your favourite search engine can help with that) and which types of objects" &
             " in Active Directory use it." & ControlChars.NewLine & ControlChars.NewLine &
             "Your custom attribute definitions are stored in an XML file - if other people in your department also" &
             " use AD Info then you can all share the same custom attribute definitions by specifying the same XML file" &
             " location in this Options window.", "Custom Attribute Explanation", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CustomAttributesXmlFilePathBox_TextChanged(sender As Object, e As EventArgs) Handles CustomAttributesXmlFilePathBox.TextChanged
        ' This field mirrors the box's text on every change, including changes made by
        ' BrowseCustomBtn_Click.
        _NewXmlFileLocation = CustomAttributesXmlFilePathBox.Text
    End Sub


    Private Sub EditBtn_Click(sender As Object, e As EventArgs) Handles EditBtn.Click
        If Helper.IsFreeEdition Then
            MessageBox.Show("This feature is not available in the free edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Editing needs exactly one selected data row. Any other selection returns silently.
        If CustomAttributesDGV.SelectedRows Is Nothing Then Exit Sub
        If CustomAttributesDGV.SelectedRows.Count <> 1 Then Exit Sub
        If CustomAttributesDGV.SelectedRows(0).Index = -1 Then Exit Sub

        Using addAttributesDialog As New CustomAttributeDialog()
            ' The attribute is looked up through IndexCol. This is correct only while the grid has
            ' been refreshed since the last change to CustomAttributes.
            Dim attribute As ADAttribute = CustomAttributes.Item(CInt(CustomAttributesDGV.SelectedRows(0).Cells("IndexCol").Value))
            'Set attribute settings
            addAttributesDialog.DisplayNameBox.Text = attribute.DisplayName
            ' The LDAP name is locked and marked as already checked, so only the other properties
            ' can be changed in the dialog.
            addAttributesDialog.LookupBtn.Enabled = False
            addAttributesDialog.LdapNameBox.Text = attribute.LdapName
            addAttributesDialog.LdapNameChecked = True
            addAttributesDialog.LdapNameBox.Enabled = False
            ' The label shows the inverse of MultiValue as "True" or "False". For example, a
            ' multi-valued attribute shows "False".
            addAttributesDialog.SingleValueLbl.Text = CStr(Not attribute.MultiValue)
            addAttributesDialog.LdapNameLbl.Text = attribute.LdapName

            'Object types
            If attribute.AppliesToObjectTypes IsNot Nothing Then
                For Each objecttype As Query.ObjectType In attribute.AppliesToObjectTypes
                    For Each item As ListViewItem In addAttributesDialog.ObjectTypeListView.Items
                        ' Each dialog list item whose Tag equals one of the attribute's object
                        ' types is checked.
                        If CType(item.Tag, Query.ObjectType) = objecttype Then item.Checked = True
                    Next
                Next
            End If

            'Attribute type
            Select Case attribute.TypeOfValue
                Case ADAttribute.ExpectedValueType.ADObjectNameValue
                    addAttributesDialog.TypeLbl.Text = "Active Directory Object Path"
                Case ADAttribute.ExpectedValueType.BooleanValue
                    addAttributesDialog.TypeLbl.Text = "True/False"
                ' Date and integer attributes both display as "Numeric". A byte array leaves the
                ' type label at the dialog's own value.
                Case ADAttribute.ExpectedValueType.DateValue, ADAttribute.ExpectedValueType.IntegerValue
                    addAttributesDialog.TypeLbl.Text = "Numeric"
                Case ADAttribute.ExpectedValueType.PlainStringValue
                    addAttributesDialog.TypeLbl.Text = "Plain Text"
                Case ADAttribute.ExpectedValueType.SIDValue
                    addAttributesDialog.TypeLbl.Text = "SID"
                Case ADAttribute.ExpectedValueType.ByteArrayValue
            End Select

            ' Any edit reaches CustomAttributes only through what the dialog does with
            ' SelectedAttribute. On OK, this method just flags the edit and re-sorts.
            addAttributesDialog.SelectedAttribute = attribute

            'Show dialog
            If addAttributesDialog.ShowDialog = DialogResult.OK Then
                CustomAttributesEdited = True
                RefreshCustomAttributesDGV()
            End If
        End Using
    End Sub

End Class
