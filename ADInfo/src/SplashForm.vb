' Shows an advert splash screen that cannot be closed until a countdown has run out, then opens
' MainForm. SplashForm_Load sets the data path and debug flag, then starts LoadAdInfo on a
' background thread. That thread downloads a line-based info file, caches the advert image under a
' file named from the version number, and validates the link. It pushes the result to the UI
' through the Invoke-marshalled LoadNewAd or LoadDefaultAd. Whatever happens, its Finally starts
' AllowCloseTimer, whose ticks count _TimeLeft down to unlock CloseBtn and FormClosing.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports Prinovan.ADInfoLibrary.Log

Public Class SplashForm

    ''' <summary>
    ''' Opened by both the image and the link label; replaced in LoadAdInfo only after the
    ''' downloaded link passes the http/https check.
    ''' </summary>
    Private _LinkTarget As String = "http://www.spiceworks.com/features/?swsrc=prinovan-software"
    ''' <summary>
    ''' Set only when the countdown reaches zero; until then both FormClosing and CloseBtn_Click
    ''' refuse to close.
    ''' </summary>
    Private _AllowClose As Boolean = False
    ''' <summary>
    ''' Counts timer ticks, not seconds: the first tick shows "Enabled in 9" and the tenth reaches 0
    ''' and unlocks closing.
    ''' </summary>
    Private _TimeLeft As Integer = 10
    Private _ImageDirectory As String = Path.Combine(AppDataPath, "SplashImages")

    Private Const _SplashInfoFile As String = "http://www.toolvendor.example/Software/ADReportingTool/SplashInfo.txt"

    Private Sub GoToAdSite()
        Try
            Process.Start(_LinkTarget)
        Catch ex As Exception
            MessageBox.Show("Error launching web browser, please manually navigate to " & _LinkTarget, _
                "Error Launching Browser", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SiteLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SiteLinkLbl.LinkClicked
        GoToAdSite()
    End Sub

    Private Sub SplashForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancels every close attempt, including the window's own close box, until the countdown
        ' has finished.
        If Not _AllowClose Then
            e.Cancel = True
        End If
    End Sub

    Private Sub SplashForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Setup log directory
            AppDataPath = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "PrinoVan\ADInfoFree")

            ' Check for debug mode
            If My.Application.CommandLineArgs.Contains("/debug", StringComparer.CurrentCultureIgnoreCase) Then
                DebugEnabled = True
                WriteDebugEntry("***APPLICATION LAUNCHED***" & vbCrLf & vbTab & _
                    "EXE Version: " & My.Application.Info.Version.ToString & vbCrLf & vbTab & _
                    "Edition: Free")
            End If
        Catch ex As Exception
            ' A logging failure only warns; execution falls through so the advert thread still
            ' starts.
            MessageBox.Show("Error setting up diagnostic logging: " & ex.Message, _
                "Error Configuring Logging", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' Start thread to download advert information file
        Dim GetAdInfoThread As New Thread(AddressOf LoadAdInfo)
        ' A background thread does not keep the process alive if the application exits while a
        ' download is still pending.
        GetAdInfoThread.IsBackground = True
        GetAdInfoThread.Start()
    End Sub

    Private Sub LoadAdInfo()
        ' Attempt to fetch content for splash screen
        Try
            WriteDebugEntry("Getting splash screen advert information from web server...")
            Using WebClient As New WebClient
                ' Get info from advert info file
                Dim SplashInfoText As String = String.Empty
                Try
                    ' On any download failure SplashInfoText stays empty, so the code below takes
                    ' the default-advert branch.
                    SplashInfoText = WebClient.DownloadString(_SplashInfoFile)
                Catch ex As Exception
                    ' One way or another the file hasn't been downloaded
                    WriteDebugEntry("Error getting splash screen advert information from web server, showing default splash screen: " & ex.Message)
                End Try
                If SplashInfoText = String.Empty Then
                    ' Empty splash page file - show default advert
                    WriteDebugEntry("No information found, loading default advert")
                    LoadDefaultAd()
                Else

                    Try
                        ' Content should be divided by line break - first line = advert number, second = image URL, third = link title, fourth = brief description, fifth = link target
                        Dim SplashInfo = SplashInfoText.Split(vbLf)
                        ' The string-to-Integer conversion throws on a non-numeric first line. A
                        ' file with fewer than five lines throws when a missing index is read.
                        ' Both cases end in the catch block that shows the default advert.
                        Dim SplashInfoVersion As Integer = SplashInfo(0)
                        WriteDebugEntry("Successfully downloaded advert information, version number = " & SplashInfoVersion.ToString)
                        ' A version of 0 skips the image and link fields entirely.
                        If SplashInfoVersion = 0 Then
                            ' Splash screen version zero reserved to disable advert for emergency
                            LoadDefaultAd()
                        Else
                            ' Check if advert image has already been downloaded
                            Dim ImagePath As String = Path.Combine(_ImageDirectory, SplashInfoVersion.ToString & ".jpg")
                            ' The image is cached under the version number: version 7 is saved as
                            ' 7.jpg and is fetched only once. Serving a different image therefore
                            ' needs a new version number.
                            If Not File.Exists(ImagePath) Then
                                ' Make sure images folder exists
                                Try
                                    If Not Directory.Exists(_ImageDirectory) Then
                                        Directory.CreateDirectory(_ImageDirectory)
                                    End If
                                Catch ex As Exception
                                    WriteDebugEntry("Error creating image directory " & _ImageDirectory & ", showing default splash screen")
                                    LoadDefaultAd()
                                    ' Exit Sub still runs the outer Finally, so the countdown
                                    ' starts on this path too.
                                    Exit Sub
                                End Try
                                ' Download latest advert image
                                Try
                                    Dim ImageUrl As String = SplashInfo(1)
                                    ' Saves the image straight to the cache path that LoadNewAd
                                    ' later reads from.
                                    WebClient.DownloadFile(ImageUrl, ImagePath)
                                Catch ex As Exception
                                    WriteDebugEntry("Error downloading image " & SplashInfo(1) & ", showing default splash screen")
                                    LoadDefaultAd()
                                    Exit Sub
                                End Try
                            End If
                            ' Set link location, accepting only web addresses
                            Dim LinkUri As Uri = Nothing
                            ' Only absolute http or https addresses are accepted; other schemes or
                            ' relative text fall back to the default advert. OrElse stops
                            ' LinkUri.Scheme from being read when TryCreate has failed and left
                            ' LinkUri as Nothing.
                            If Not Uri.TryCreate(SplashInfo(4).Trim(), UriKind.Absolute, LinkUri) OrElse _
                                (LinkUri.Scheme <> Uri.UriSchemeHttp AndAlso LinkUri.Scheme <> Uri.UriSchemeHttps) Then
                                WriteDebugEntry("Invalid link target " & SplashInfo(4) & ", showing default splash screen")
                                LoadDefaultAd()
                                Exit Sub
                            End If
                            ' The link field is the only field trimmed; the title and description
                            ' go to the labels exactly as split.
                            _LinkTarget = LinkUri.AbsoluteUri
                            ' Load new advert from file and link info
                            LoadNewAd(ImagePath, SplashInfo(2), SplashInfo(3))
                        End If
                    Catch ex As Exception
                        WriteDebugEntry("Unexpected error, loading default advert. Error: " & ex.Message)
                        LoadDefaultAd()
                    End Try
                End If
            End Using
        Finally
            ' Starts the countdown on every exit path, including Exit Sub and unexpected
            ' exceptions. Without it the form could never be closed.
            EnableTimer()
        End Try


    End Sub

    Private Sub LoadNewAd(ByVal ImageFilePath As String, ByVal LinkTitle As String, ByVal Description As String)
        ' Called from the download thread, so it re-runs itself on the UI thread. Invoke is
        ' synchronous, so LoadAdInfo waits until the labels are updated.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, String, String)(AddressOf LoadNewAd), ImageFilePath, LinkTitle, Description)
        Else
            ' Image.FromFile keeps the cached file open while the image is in use.
            AdImage.Image = Image.FromFile(ImageFilePath)
            SiteLinkLbl.Text = LinkTitle
            DescriptionLbl.Text = Description
            LoadingLbl.Hide()
            AdImage.Show()
            SiteLinkLbl.Show()
            DescriptionLbl.Show()
        End If
    End Sub

    Private Sub EnableTimer()
        If Me.InvokeRequired Then
            ' The timer is a form control and must be enabled on the UI thread, hence the same
            ' self-marshalling pattern as the advert loaders.
            Me.Invoke(New MethodInvoker(AddressOf EnableTimer))
        Else
            AllowCloseTimer.Enabled = True
        End If
    End Sub

    Private Sub LoadDefaultAd()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf LoadDefaultAd))
        Else
            ' Built-in fallback used whenever the downloaded advert cannot be shown; it leaves
            ' _LinkTarget as it is.
            AdImage.Image = My.Resources.Spiceworks_5_0_Banner
            SiteLinkLbl.Text = "Visit the Spiceworks site"
            DescriptionLbl.Text = "I can genuinely recommend Spiceworks as it is a product I use myself and I have found it very useful. Not only does it provide a detailed hardware and software inventory for your network but also has a built in helpdesk system and a large number of other useful features, along with a great community. " & vbCrLf & "Oh and did I mention it is completely free?"
            AdImage.Show()
            SiteLinkLbl.Show()
            DescriptionLbl.Show()
            LoadingLbl.Hide()
        End If
    End Sub

    Private Sub AllowCloseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllowCloseTimer.Tick
        _TimeLeft -= 1
        ' Disabling the timer at zero stops further ticks, so _TimeLeft never goes negative.
        If _TimeLeft = 0 Then
            CloseBtn.Enabled = True
            _AllowClose = True
            AllowCloseTimer.Enabled = False
            TimeLbl.Hide()
        Else
            TimeLbl.Text = "Enabled in " & _TimeLeft.ToString
        End If
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.Click
        If _AllowClose Then
            ' MainForm is shown before this form closes. The close goes through because
            ' _AllowClose is already true.
            MainForm.Show()
            Me.Close()
        End If
    End Sub

    Private Sub AdImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdImage.Click
        GoToAdSite()
    End Sub

    Private Sub AdImage_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdImage.MouseEnter
        ' The hand cursor marks the image as clickable; a click opens the same target as the link
        ' label.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub AdImage_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdImage.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub AdInfoLinkLbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AdInfoLinkLbl.LinkClicked
        Helper.LaunchPurchaseWebPage()
    End Sub

End Class
