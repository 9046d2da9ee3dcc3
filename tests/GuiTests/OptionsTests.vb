''' <summary>
''' Query locations and custom attributes are for the standard edition: the test starts behind the edition check
''' </summary>
<Collection("Gui")>
Public Class OptionsTests

    <Fact>
    Public Sub LocationsProxyAndACustomSchemaAttributeAreSavedAndReloaded()
        Dim Folder = NewFolder()
        Dim AttributesFile = Path.Combine(Folder, "CustomAttributes.xml")
        ' Kept so the Finally block can put back the path that the Options window overwrites.
        Dim OriginalAttributesFile = Helper.CustomAttributeFilePath
        ' Set before StartMainForm so the main window starts as the standard edition.
        Helper.IsFreeEdition = False
        Try
            Using Main = StartMainForm()
                Connect(Main)
                ' The first answer fills the Options window. AddCustomBtn opens the custom
                ' attribute dialog while that answer is still running, and the timer hands the
                ' dialog the second answer. So the Options OKBtn is clicked only after the dialog
                ' has closed.
                Answering(Sub() Main.OptionsToolStripMenuItem.PerformClick(),
                          Sub(Window)
                              Dim Options = CType(Window, OptionsForm)
                              Options.OptionsTabControl.SelectedTab = Options.QueryFileLocationsTab
                              Options.PathBox.Text = Folder
                              Options.AddBtn.PerformClick()
                              Options.UseProxyChk.Checked = True
                              Options.ProxyBox.Text = "127.0.0.1"
                              Options.ProxyPortBox.Text = "8099"
                              Options.ProxyAuthChk.Checked = True
                              Options.ProxyAltRadio.Checked = True
                              Options.ProxyUsernameBox.Text = "proxyuser"
                              Options.ProxyPasswordBox.Text = "Grüße1"
                              Options.CustomAttributesXmlFilePathBox.Text = AttributesFile
                              Options.OptionsTabControl.SelectedTab = Options.AttributesTab
                              Options.AddCustomBtn.PerformClick()
                              Options.OKBtn.PerformClick()
                          End Sub,
                          Sub(Window)
                              Dim Custom = CType(Window, CustomAttributeDialog)
                              Custom.LdapNameBox.Text = "employeeNumber"
                              Custom.LookupBtn.PerformClick()
                              ' The display name is set only once LookupBtn is enabled again after
                              ' the lookup; Connect above gives the lookup a domain.
                              WaitFor(Function() Custom.LookupBtn.Enabled)
                              Custom.DisplayNameBox.Text = "Employee number"
                              ' First throws if no object type is named Users, which fails this
                              ' answer and closes the dialog.
                              Custom.ObjectTypeListView.Items.Cast(Of ListViewItem).First(Function(Item) Item.Text = "Users").Checked = True
                              Custom.OKBtn.PerformClick()
                          End Sub)
            End Using
            ' Both the file on disk and the in-memory attribute list for users are checked.
            Assert.Contains("employeeNumber", File.ReadAllText(AttributesFile))
            Assert.Contains(ADAttribute.GetAvailableAttributes(Query.ObjectType.Users), Function(A) A.DisplayName = "Employee number" AndAlso A.LdapName = "employeeNumber")

            Dim Reloaded As String = Nothing
            ' A fresh main window, so the values come back from stored settings rather than from
            ' the first window's controls.
            Using Main = StartMainForm()
                Answering(Sub() Main.OptionsToolStripMenuItem.PerformClick(),
                          Sub(Window)
                              Dim Options = CType(Window, OptionsForm)
                              Reloaded = String.Join("|", Options.ProxyBox.Text, Options.ProxyPortBox.Text, Options.ProxyPasswordBox.Text,
                                                     Options.QueryLocationsListBox.Items.Cast(Of QueryFileLocation).Any(Function(L) L.Path = Folder),
                                                     Options.CustomAttributesDGV.Rows.Cast(Of DataGridViewRow).Any(Function(R) CStr(R.Cells("DisplayNameCol").Value) = "Employee number"))
                              Options.CancelBtn.PerformClick()
                          End Sub)
            End Using
            ' The password must come back with its non-ASCII characters intact; the two Trues are
            ' the query location and the custom attribute row.
            Assert.Equal("127.0.0.1|8099|Grüße1|True|True", Reloaded)

            ' A new start in the free edition leaves the custom attribute file as it is
            Helper.IsFreeEdition = True
            ' Cleared first, so the free-edition start begins with no custom attributes in memory.
            ADAttribute.CustomAttributes.Clear()
            StartMainForm().Dispose()
            Assert.Contains("employeeNumber", File.ReadAllText(AttributesFile))
        Finally
            ' Repeated here so a failure before the free-edition step still restores the edition.
            Helper.IsFreeEdition = True
            Helper.CustomAttributeFilePath = OriginalAttributesFile
            Helper.UserQueryFileLocations = New List(Of String)
            SettingsEditor.UserProxyAddress = String.Empty
            SettingsEditor.UserProxyAuthRequired = False
            SettingsEditor.UserProxyUsername = String.Empty
            SettingsEditor.UserProxyPassword = String.Empty
            ADAttribute.CustomAttributes.Clear()
        End Try
    End Sub

End Class
