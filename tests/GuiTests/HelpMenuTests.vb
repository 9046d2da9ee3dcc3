''' <summary>
''' The Help menu's jobs: updates through the proxy set in Options (stubs/update-server on loopback), the product
''' key, and the pages the menu opens.
''' </summary>
<Collection("Gui")>
Public Class HelpMenuTests

    ''' <summary>
    ''' Runs the action and returns the address the program opened: under Mono no browser can be started, so the
    ''' program's own fallback message names it
    ''' </summary>
    Private Shared Function OpenedBy(Action As Action) As String
        Dim Message As String = Nothing
        Answering(Action, Sub(Box)
                              ' msgbox_text is a non-public instance field read by reflection; if
                              ' the window lacks it, GetField gives Nothing, the call throws, and
                              ' Answering reports that as a failure.
                              Message = CStr(Box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box))
                              Ok(Box)
                          End Sub)
        ' Stays Nothing when no window opened while Action ran.
        Return Message
    End Function

    ''' <summary>Starts the update server on a free port and points the proxy setting at it</summary>
    Private Shared Function StartUpdateServer(Version As String) As Process
        ' The proxy address and port are set before the server starts and before any main window
        ' is created, so the update check that follows is sent through them.
        Dim UpdatePort = FreePort()
        SettingsEditor.UserProxyAddress = "127.0.0.1"
        SettingsEditor.UserProxyPort = UpdatePort
        ' Five levels up from the test assembly's folder to the stubs folder, so this depends on
        ' where the build puts the assembly.
        Dim Script = Path.Combine(Path.GetDirectoryName(GetType(HelpMenuTests).Assembly.Location), "..", "..", "..", "..", "..", "stubs", "update-server", "server.py")
        ' The script path is quoted so a space in it stays one argument; the port and the version
        ' to offer follow it.
        Dim Server = StartServer("""" & Script & """ " & UpdatePort & " " & Version)
        ' Polls until a TCP connection succeeds so the first check does not race the script's
        ' start-up; only SocketException counts as not ready yet, and WaitFor fails after 30
        ' seconds.
        WaitFor(Function()
                    Try
                        Using New Net.Sockets.TcpClient("127.0.0.1", UpdatePort)
                        End Using
                        Return True
                    Catch ex As Net.Sockets.SocketException
                        Return False
                    End Try
                End Function)
        Return Server
    End Function

    <Fact>
    Public Sub ANewerVersionIsReportedAndDownloadedThroughTheProxyAndTheSameVersionIsUpToDate()
        ' A fresh folder, so the zip read below can only be the one this run downloaded.
        Dim Installer = Path.Combine(NewFolder(), "ADInfoInstaller.zip")
        ' Checked from the Help menu here, not at start-up
        Helper.CheckForUpdates = False
        ' A version above the program's own, so the server should offer an update.
        Dim Server = StartUpdateServer("99.1.0.0")
        Try
            Using Main = StartMainForm()
                ' The download window and its closing message come in either order
                Dim Finish As Action(Of Form) = Sub(Window)
                                                    If TypeOf Window Is DownloadUpdateForm Then
                                                        ' CloseBtn being enabled is taken as the end of the
                                                        ' download before the window is closed.
                                                        WaitFor(Function() CType(Window, DownloadUpdateForm).CloseBtn.Enabled)
                                                        CType(Window, DownloadUpdateForm).CloseBtn.PerformClick()
                                                    Else
                                                        Ok(Window)
                                                    End If
                                                End Sub
                ' Answers in order: Yes to the update prompt, the installer path to the Save As
                ' window, then Finish twice for the download window and its message in whichever
                ' order they open.
                Dim Titles = Answering(Sub() Main.CheckForUpdatesToolStripMenuItem.PerformClick(), Click("Yes"), SaveAs(Installer), Finish, Finish)
                Assert.Equal("New Version Available", Titles(0))
                ' Contains rather than a fixed index, because that message may come before or
                ' after the download window.
                Assert.Contains("Download Complete", Titles)
                ' Single throws unless the zip holds exactly one entry, whose text must name the
                ' offered version.
                Using Zip As New IO.Compression.ZipArchive(File.OpenRead(Installer)), Reader As New StreamReader(Zip.Entries.Single.Open)
                    Assert.Equal("AD Info 99.1.0.0", Reader.ReadToEnd)
                End Using
            End Using
        Finally
            ' Killed in Finally so a failed assertion does not leave the server holding its port.
            Server.Kill()
        End Try

        ' The version the program reads of itself: the entry assembly's
        Server = StartUpdateServer(Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString)
        Try
            Using Main = StartMainForm()
                ' With the server offering the program's own version, the only window expected is
                ' the up-to-date message.
                Assert.Equal({"No Updates"}, Answering(Sub() Main.CheckForUpdatesToolStripMenuItem.PerformClick(), Ok))
            End Using
        Finally
            Server.Kill()
            SettingsEditor.UserProxyAddress = String.Empty
            Helper.CheckForUpdates = True
        End Try
    End Sub

    <Fact>
    Public Sub AnEmptyOrInvalidProductKeyIsRefusedAndNothingIsSaved()
        Using Main = StartMainForm()
            ' One answer drives the whole activation window: OK with an empty key, OK with a
            ' malformed key, then Cancel; each OK opens a message box, answered by the two Ok
            ' actions.
            Dim Titles = Answering(Sub() Main.EnterProductKeyToolStripMenuItem1.PerformClick(),
                                   Sub(Window)
                                       Dim Activation = CType(Window, ActivationForm)
                                       Activation.OKBtn.PerformClick()
                                       Activation.ProductKeyBox.Text = "1234-5678"
                                       Activation.OKBtn.PerformClick()
                                       Activation.CancelBtn.PerformClick()
                                   End Sub, Ok, Ok)
            ' One refusal for the empty key and one for 1234-5678.
            Assert.Equal(2, Titles.Where(Function(T) T = "Invalid Product Key").Count)
        End Using
        Assert.False(Prinovan.AdInfo.Keys.IsActivated)
        Using Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Prinovan\ADInfo")
            ' Key? also covers the key not existing at all, which counts as nothing saved.
            Assert.Null(Key?.GetValue("ProductKey"))
        End Using
    End Sub

    <Fact>
    Public Sub TheMenuOpensItsPages()
        Using Main = StartMainForm()
            ' Only the end of each message is checked, because the address before the page name
            ' comes from the program.
            Assert.EndsWith("/Purchase.html", OpenedBy(Sub() Main.UpgradeToStandardEditionToolStripMenuItem.PerformClick()))
            Assert.EndsWith("/UserGuide.html", OpenedBy(Sub() Main.UserGuideToolStripMenuItem.PerformClick()))
            Assert.EndsWith("navigate to www.vendor.example", OpenedBy(Sub() Main.VisitMyWebsiteToolStripMenuItem.PerformClick()))
            Assert.EndsWith("send your feedback support@vendor.example", OpenedBy(Sub() Main.SendFeedbackToolStripMenuItem.PerformClick()))

            Dim About As String = Nothing
            Answering(Sub() Main.AboutToolStripMenuItem.PerformClick(),
                      Sub(Window)
                          ' The About window's label texts, in control order, joined by |; only
                          ' the start is checked, because the version number is not fixed here.
                          About = String.Join("|", Window.Controls.OfType(Of Label).Select(Function(L) L.Text))
                          Ok(Window)
                      End Sub)
            Assert.StartsWith("AD Info Free Edition|Version ", About)
        End Using
    End Sub

End Class
