' Checks a typed product key, encrypts it and passes it as a command-line argument to
' ADInfoActivation.exe in the application folder, then reports the result in message boxes.
' DialogResult becomes OK only when that process exits with code zero. Cancel sets Cancel, and the
' other paths leave DialogResult unset.
Imports System.Windows.Forms

Public Class ActivationForm

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        ' An empty box is rejected before IsValidKey runs, so validation never sees empty text.
        If ProductKeyBox.TextLength < 1 Then
            MessageBox.Show("Please enter a product key", "Invalid Product Key", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Prinovan.AdInfo.Keys.IsValidKey(ProductKeyBox.Text) Then
            ' The executable's presence is checked before encrypting, so a missing file gets its
            ' own message instead of a launch exception.
            If Not IO.File.Exists(IO.Path.Combine(My.Application.Info.DirectoryPath, "ADInfoActivation.exe")) Then
                MessageBox.Show("Unable to find ADInfoActivation.exe - please ensure that this file exists in the same location that you are running AD Info from. If you cannot find this file, please try reinstalling the application.", "Missing File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Starts empty so that if EncryptKey throws, execution continues to the empty-key
            ' branch below.
            Dim EncryptedKey As String = String.Empty

            Try
                EncryptedKey = Prinovan.AdInfo.Keys.EncryptKey(ProductKeyBox.Text)
            Catch ex As Exception
                MessageBox.Show("Error encountered whilst trying to encrypt product key: " & ex.Message, "Product Key Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            If Not String.IsNullOrEmpty(EncryptedKey) Then
                Try
                    Dim p As Process = Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "ADInfoActivation.exe"), EncryptedKey)
                    ' Blocks the UI thread until the activation process ends, because its exit
                    ' code is needed next.
                    p.WaitForExit()

                    ' Any nonzero exit code is reported as a failed write to the registry key.
                    If p.ExitCode <> 0 Then
                        MessageBox.Show("An error was encountered whilst trying to save the product key. Please ensure you have permission to write to the HKLM\Software\Prinovan\ADInfo key in the registry", "Error Saving Product Key", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Activation completed successfully. Thank you for purchasing AD Info." & vbCrLf & vbCrLf & "Please re-launch the application to unlock the new features", "Thank You", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Setting DialogResult closes the form when it is shown modally.
                        Me.DialogResult = DialogResult.OK
                    End If

                Catch ex As Exception
                    MessageBox.Show("Error encountered whilst trying to launch ADInfoActivation.exe and wait for exit: " & ex.Message, "Activation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                MessageBox.Show("Unexpected error: EncryptedKey is empty", "Activation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Else
            MessageBox.Show("The product key you entered is not valid", "Invalid Product Key", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
End Class
