' Shows a wait dialog while the current user's domain name is looked up on a background thread,
' then closes itself with OK and DomainName set, or with Cancel after showing the error. Load
' starts the worker. The worker passes either the domain or the exception message to
' GetDomainFinished, which re-runs itself on the UI thread before touching the form. Cancelled,
' set by the Cancel button, makes a late result do nothing.
Option Strict On
Option Explicit On

Imports Prinovan.ADInfoLibrary

Public Class GetDomainDialog
    Public Property DomainName As String = String.Empty
    Public Property Cancelled As Boolean = False

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub LoadingDomainDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A background thread keeps a lookup that is still running from holding the process open
        ' after the application exits.
        Dim TaskThread As New System.Threading.Thread(AddressOf GetUserDomain) With {.IsBackground = True}
        TaskThread.Start()
    End Sub

    Private Sub GetUserDomain()
        Try
            Dim Domain As String = Prinovan.ADInfoLibrary.ActiveDirectoryHelper.GetUserDomainName
            GetDomainFinished(False, Domain)
        Catch ex As Exception
            ' On failure, Message carries the exception text instead of a domain name.
            GetDomainFinished(True, ex.Message)
        End Try
    End Sub

    Private Sub GetDomainFinished(Failed As Boolean, Message As String)
        If Me.InvokeRequired Then
            ' Invoke waits while the same call runs on the UI thread, and Exit Sub keeps the
            ' worker-thread pass from also running the rest.
            Me.Invoke(New Action(Of Boolean, String)(AddressOf GetDomainFinished), New Object() {Failed, Message})
            Exit Sub
        End If
        ' The lookup can finish after the user cancelled or the form closed, so its result is
        ' ignored then.
        If Me.IsDisposed = False AndAlso Cancelled = False Then
            If Failed Then
                MessageBox.Show("Error getting current user's domain name: " & Message & vbNewLine & vbNewLine & "You can specify the name of the domain that you would like to connect to in the Tools -> Domain Settings window and you can prevent the application from attempting to get the current user's domain name on startup from the Tools -> Options window", "Error Getting Current Domain Name", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                Me.DomainName = Message
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub
End Class
