Imports System.Net
Imports System.Threading

Public Class DownloadUpdateForm

    Public Property FileLocation As String
    ''' <summary>
    ''' Stays False until DownloadFinished runs, so FormClosing cancels every close attempt during
    ''' the download except a Windows shutdown.
    ''' </summary>
    Dim _AllowClose As Boolean = False

    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        Close()
    End Sub

    Private Sub DownloadUpdateForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' A Windows shutdown is never cancelled, even mid-download; any other close reason depends
        ' on _AllowClose.
        If e.CloseReason <> CloseReason.WindowsShutDown Then

            If Not _AllowClose Then
                e.Cancel = True
            End If

        End If

    End Sub

    Private Sub DownloadUpdateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs the blocking download off the UI thread so the form stays responsive; as a
        ' background thread it won't keep the process alive if the application exits.
        Dim SearchThread As New Thread(AddressOf DownloadUpdate)
        SearchThread.IsBackground = True
        SearchThread.Start()

    End Sub

    Private Sub DownloadUpdate()

        Try

            Using client As New WebClient()

                client.Proxy = Helper.GetProxy()

                client.DownloadFile(Helper.LatestVersionDownloadUrl, FileLocation)

            End Using

            ' Nothing signals success, while any exception from the proxy lookup or the download
            ' is reported by its message.
            DownloadFinished(Nothing)

        Catch ex As Exception
            DownloadFinished(ex.Message)
        End Try

    End Sub

    Private Sub DownloadFinished(ErrorMessage As String)

        ' DownloadFinished is called from the worker thread, so it re-enters itself on the UI
        ' thread before touching controls; Invoke waits, so the worker ends only after the message
        ' box is dismissed.
        If InvokeRequired Then
            Invoke(New Action(Of String)(AddressOf DownloadFinished), ErrorMessage)
            Return
        End If

        _AllowClose = True
        ProgBar.Style = ProgressBarStyle.Blocks
        StatusLbl.Hide()
        CloseBtn.Enabled = True

        ' An empty message counts as success too, since only a non-empty message selects the
        ' failure branch.
        If String.IsNullOrEmpty(ErrorMessage) Then
            TitleLbl.Text = "Update has been downloaded successfully"
            Me.Text = "Update Download Complete"
            MainImage.Image = My.Resources.window_ok_48
            MessageBox.Show("The latest version of AD Info has been downloaded successfully. Please exit the program when convenient then extract and install the new version from the ZIP file downloaded", "Download Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            TitleLbl.Text = "Update download failed"
            MainImage.Image = My.Resources.window_close_48
            Me.Text = "Download Failed"
            MessageBox.Show("Update download failed due to the following error: " & vbNewLine & ErrorMessage, "Update Download Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

End Class
