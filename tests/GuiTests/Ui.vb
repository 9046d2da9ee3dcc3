''' <summary>
''' Drives the GUI from a test: each window that opens modally while an action runs is handed to the
''' next answer, on the UI thread, through a timer that ticks inside the window's own message loop
''' </summary>
Public Module Ui

    ''' <summary>Runs Action, answering each modal window in turn (a window with no answer left is closed); returns the titles of the windows seen</summary>
    Public Function Answering(Action As Action, ParamArray Answers() As Action(Of Form)) As List(Of String)
        Dim Titles As New List(Of String)
        Dim Pending As New Queue(Of Action(Of Form))(Answers)
        Dim Seen As New HashSet(Of Form)
        Dim Failures As New List(Of Exception)
        Dim Ticker As New Timer With {.Interval = 100}
        AddHandler Ticker.Tick, Sub()
                                    For Each Window In Application.OpenForms.Cast(Of Form).Reverse.ToList
                                        If Window.Modal AndAlso Window.Visible AndAlso Seen.Add(Window) Then
                                            Titles.Add(Window.Text)
                                            ' Answered after this tick returns, so that the timer goes on ticking while
                                            ' the answer waits in a window that it opens in turn
                                            Dim Answer As Action(Of Form) = If(Pending.Count > 0, Pending.Dequeue(), Sub(W) W.Close())
                                            Window.BeginInvoke(Sub()
                                                                   Try
                                                                       Answer(Window)
                                                                   Catch ex As Exception
                                                                       Failures.Add(New Exception("answering """ & Window.Text & """: " & ex.Message, ex))
                                                                       Window.Close()
                                                                   End Try
                                                               End Sub)
                                            Exit For
                                        End If
                                    Next
                                End Sub
        Ticker.Start()
        Try
            Action()
        Finally
            Ticker.Dispose()
            ' Modal windows are hidden, not disposed, when they close; left to the finalizer, Mono's
            ' Windows Forms fails on its finalizer thread and ends the process
            For Each Window In Seen
                Window.Dispose()
            Next
        End Try
        If Failures.Count > 0 Then Throw New AggregateException(Failures)
        Return Titles
    End Function

    ''' <summary>Pumps messages until Condition holds, for 30 seconds at most</summary>
    Public Sub WaitFor(Condition As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(30)
        Do Until Condition() OrElse Now > Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(Condition(), "timed out waiting")
    End Sub

    ''' <summary>Clicks a window's OK button (a message box's, or the one named OKBtn)</summary>
    Public ReadOnly Ok As Action(Of Form) = Sub(Window) CType(If(Window.Controls.Find("OKBtn", True).FirstOrDefault, Window.Controls.OfType(Of Button).First(Function(B) B.Text = "OK")), Button).PerformClick()

    Private SettingsReset As Boolean

    ''' <summary>The main window, started as the program starts it, with the domain and credentials of the Samba domain</summary>
    Public Function StartMainForm() As MainForm
        Environment.SetEnvironmentVariable("USERDNSDOMAIN", "ADINFO.TEST")
        If Not SettingsReset Then
            ' Once a run: settings a test changes, in case an earlier run ended before the test undid them
            SettingsReset = True
            SettingsEditor.UserLdapPort = 389
            SettingsEditor.UserGcPort = 3268
            SettingsEditor.UserUseSsl = False
            SettingsEditor.UserDomainControllers = New List(Of String)
            SettingsEditor.UserProxyAddress = String.Empty
            Helper.UserQueryFileLocations = New List(Of String)
        End If
        Dim Main As New MainForm
        ' A username remembered from an earlier start asks for its password; the list of startup errors (another
        ' XML file in a query location) opens once the query files are loaded, so it is answered while they load
        Dim Answer As Action(Of Form) = Sub(Window)
                                            If TypeOf Window Is EnterCredentialsDialog Then CType(Window, EnterCredentialsDialog).PassBox.Text = Password
                                            Window.DialogResult = DialogResult.OK
                                        End Sub
        Answering(Sub()
                      Main.Show()
                      WaitFor(Function() Main.StatusLbl.Text.Contains("query files loaded"))
                  End Sub, Answer, Answer)
        Return Main
    End Function

    ''' <summary>Sets the Samba domain and its credentials (and anything else AlsoSet sets) in the Domain Settings window, as a user does</summary>
    Public Sub Connect(Main As MainForm, Optional Password As String = Nothing, Optional AlsoSet As Action(Of DomainSettingsDialog) = Nothing)
        Answering(Sub() Main.DomainSettingsBtn.PerformClick(),
                  Sub(Window)
                      Dim Settings = CType(Window, DomainSettingsDialog)
                      Settings.SpecifyDomainRadio.Checked = True
                      Settings.DomainBox.Text = DomainName
                      Settings.AlternateCredentialsRadio.Checked = True
                      Settings.UsernameBox.Text = Username
                      Settings.PasswordBox.Text = If(Password, TestDomain.Password)
                      AlsoSet?.Invoke(Settings)
                      Settings.OKBtn.PerformClick()
                  End Sub)
    End Sub

    ''' <summary>Shows the tab of the list and selects the named query in it, as a click does</summary>
    Public Sub SelectQuery(Main As MainForm, List As ListView, Name As String)
        Dim Tab As Control = List
        Do Until TypeOf Tab Is TabPage
            Tab = Tab.Parent
        Loop
        Main.ReportsTabControl.SelectedTab = CType(Tab, TabPage)
        List.SelectedItems.Clear()
        List.Items.Cast(Of ListViewItem).First(Function(Item) Item.Text = Name).Selected = True
    End Sub

    ''' <summary>Waits for the progress window's query to end and closes it; returns its error rows</summary>
    Public Function CloseWhenFinished(Window As Form) As List(Of String)
        Dim Progress = CType(Window, QueryProgressForm)
        WaitFor(Function() Progress.CancelBtn.Text = "Close")
        Dim Errors = Progress.ProgressDGV.Rows.Cast(Of DataGridViewRow).Where(Function(R) Equals(R.Cells("TypeCol").Value, QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate)).Select(Function(R) CStr(R.Cells("UpdateCol").Value)).ToList
        Progress.CancelBtn.PerformClick()
        Return Errors
    End Function

    ''' <summary>Runs the built-in query for all users, keeping the attributes the window offers</summary>
    Public Sub RunAllUsers(Main As MainForm)
        SelectQuery(Main, Main.UsersListView, "All users")
        Answering(Sub() Main.RunQueryBtn.PerformClick(), Ok, Sub(Progress) CloseWhenFinished(Progress))
    End Sub

    ''' <summary>A new empty folder under the temporary folder</summary>
    Public Function NewFolder() As String
        Dim Folder = Path.Combine(Path.GetTempPath, "GuiTests" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>Clicks the button with this caption (a message box's Yes, say)</summary>
    Public Function Click(Caption As String) As Action(Of Form)
        Return Sub(Window) Window.Controls.OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = Caption).PerformClick()
    End Function

    ''' <summary>Saves under this path in a Save As window</summary>
    Public Function SaveAs(FilePath As String) As Action(Of Form)
        Return Sub(Window)
                   Window.Controls.OfType(Of ComboBox).First(Function(Box) Box.GetType Is GetType(ComboBox) AndAlso Box.DropDownStyle = ComboBoxStyle.DropDown).Text = FilePath
                   Click("Save")(Window)
               End Sub
    End Function

End Module
