''' <summary>
''' Sets chosen domain controllers, SSL and non-default LDAP and global catalog ports through the
''' Domain Settings window. It then starts a second main window and reopens the same window to read
''' the saved values back. The Finally block restores the four settings the test changes. They
''' outlive the test, and StartMainForm resets them only once a run.
''' </summary>
<Collection("Gui")>
Public Class DomainSettingsTests

    <Fact>
    Public Sub TheDomainControllersAreListedAndThePortsAreReadBackAtTheNextStart()
        ' Filled inside the AlsoSet callback while the dialog is open, so it is checked only after
        ' Connect has returned.
        Dim Dcs As New List(Of String)
        Try
            Using Main = StartMainForm()
                Connect(Main, AlsoSet:=Sub(Settings)
                                           Settings.SpecificDCsRadio.Checked = True
                                           Settings.GetDCsBtn.PerformClick()
                                           ' SetItemChecked(0) needs at least one item, so the
                                           ' wait lets the list fill after GetDCsBtn before index
                                           ' 0 is checked.
                                           WaitFor(Function() Settings.DCListBox.Items.Count > 0)
                                           Dcs.AddRange(Settings.DCListBox.Items.Cast(Of String))
                                           Settings.DCListBox.SetItemChecked(0, True)
                                           Settings.UseSslChk.Checked = True
                                           Settings.LdapPortBox.Text = "1636"
                                           Settings.GcPortBox.Text = "13269"
                                       End Sub)
                Assert.Equal({"dc1.adinfo.test"}, Dcs)
                Assert.Equal(DomainName, Main.DomainLbl.Text)
            End Using

            Dim Read As String = Nothing
            Using Main = StartMainForm()
                Answering(Sub() Main.DomainSettingsBtn.PerformClick(),
                          Sub(Window)
                              Dim Settings = CType(Window, DomainSettingsDialog)
                              ' Joined into one string so a single assertion shows every field
                              ' that did not come back; the Boolean joins as "True" on both sides.
                              Read = String.Join("|", Settings.DomainBox.Text, Settings.UsernameBox.Text, Settings.LdapPortBox.Text, Settings.GcPortBox.Text, Settings.UseSslChk.Checked, String.Join(",", Settings.SelectedDCs))
                              Settings.CancelBtn.PerformClick()
                          End Sub)
            End Using
            Assert.Equal(String.Join("|", DomainName, Username, "1636", "13269", True, "dc1.adinfo.test"), Read)
        Finally
            SettingsEditor.UserUseSsl = False
            SettingsEditor.UserLdapPort = 389
            SettingsEditor.UserGcPort = 3268
            SettingsEditor.UserDomainControllers = New List(Of String)
        End Try
    End Sub

End Class
