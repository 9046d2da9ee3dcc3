' Shows a dialog for editing SMTP server settings and for sending a test email. The caller can set
' SmtpSettings before showing it, and the load handler copies those values into the form. OK
' validates the fields, builds a new settings object and stores the password encrypted. Test sends
' a message straight from the current field values and saves nothing.
Imports Prinovan.ADInfoLibrary

Public Class EditSmtpDialog
    ''' <summary>
    ''' Holds the caller's settings on entry and a newly built object after OK. Cancel leaves it as
    ''' it was.
    ''' </summary>
    Public Property SmtpSettings As SmtpServerSettings

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        ' If the server, a numeric port or the sender is missing, the sub exits without setting
        ' DialogResult, so the dialog stays open for correction.
        If String.IsNullOrEmpty(ServerBox.Text) OrElse String.IsNullOrEmpty(PortBox.Text) OrElse Not IsNumeric(PortBox.Text) OrElse String.IsNullOrEmpty(FromBox.Text) Then
            MessageBox.Show("Please enter a server, port, and email address for emails to be sent from", "Invalid Settings", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' A fresh object is built instead of editing the old one, so a cleared username also drops
        ' any password saved before.
        SmtpSettings = New SmtpServerSettings()
        SmtpSettings.Server = ServerBox.Text
        SmtpSettings.Port = CInt(PortBox.Text)
        SmtpSettings.FromAddress = FromBox.Text
        ' The password is stored only when a username is given. It is encrypted here and decrypted
        ' again on load.
        If String.IsNullOrEmpty(UsernameBox.Text) = False Then
            SmtpSettings.Username = UsernameBox.Text
            SmtpSettings.EncryptedPassword = Prinovan.AdInfo.Keys.EncryptString(PassBox.Text)
        End If
        SmtpSettings.RequiresSsl = RequireSslChk.Checked

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub EditSmtpDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SmtpSettings IsNot Nothing Then
            ServerBox.Text = SmtpSettings.Server
            PortBox.Text = CStr(SmtpSettings.Port)
            FromBox.Text = SmtpSettings.FromAddress
            UsernameBox.Text = SmtpSettings.Username
            PassBox.Text = Prinovan.AdInfo.Keys.DecryptString(SmtpSettings.EncryptedPassword)
            RequireSslChk.Checked = SmtpSettings.RequiresSsl
        Else
            ' New settings start on port 25, the standard SMTP port.
            PortBox.Text = "25"
        End If
    End Sub

    Private Sub TestBtn_Click(sender As Object, e As EventArgs) Handles TestBtn.Click
        If String.IsNullOrEmpty(ServerBox.Text) OrElse String.IsNullOrEmpty(PortBox.Text) OrElse Not IsNumeric(PortBox.Text) OrElse String.IsNullOrEmpty(FromBox.Text) Then
            MessageBox.Show("Please enter a server, port, and email address for emails to be sent from", "Invalid Settings", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The only check on the recipient is that it contains "@".
        If String.IsNullOrEmpty(TestBox.Text) OrElse Not TestBox.Text.Contains("@") Then
            MessageBox.Show("Please enter a valid email address to send the test email to", "Invalid Recipient", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            ' The plain-text password from the form is used as is, so a test works before anything
            ' is saved.
            Using smtp As New Net.Mail.SmtpClient(ServerBox.Text, CInt(PortBox.Text))
            smtp.EnableSsl = RequireSslChk.Checked
            If String.IsNullOrEmpty(UsernameBox.Text) = False Then
                smtp.Credentials = New Net.NetworkCredential(UsernameBox.Text, PassBox.Text)
            End If
            smtp.Send(FromBox.Text, TestBox.Text, "AD Info Test Email", "This is a test email from AD Info, sent by " & Environment.UserName)
            End Using
        Catch ex As Exception
            ' Shows the inner exception's message when there is one, and otherwise the outer one.
            If ex.InnerException Is Nothing Then
                MessageBox.Show("Error sending test email: " & ex.Message, "Error Sending Email", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Error sending test email: " & ex.InnerException.Message, "Error Sending Email", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub
End Class
