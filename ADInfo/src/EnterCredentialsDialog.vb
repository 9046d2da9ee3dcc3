' Shows the configured domain, fills the username dropdown from names saved through
' SettingsEditor, and lets the credential fields be edited only when the alternate option is
' chosen. On OK with that option selected, a new username is added to the saved list before the
' dialog closes with OK.
Imports Prinovan.ADInfoLibrary

Public Class EnterCredentialsDialog
    Private Sub EnterCredentialsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not String.IsNullOrEmpty(Helper.DomainName) Then
            DomainLbl.Text = Helper.DomainName
        End If

        ' A username already present when the form loads sends focus straight to the password.
        If Not String.IsNullOrEmpty(UsernameBox.Text) Then
            PassBox.Focus()
        End If

        Try
            Dim names As List(Of String) = Nothing

            names = SettingsEditor.UserUsernames
            If names IsNot Nothing Then
                For Each name As String In names
                    UsernameBox.Items.Add(name)
                Next
            End If
        Catch ex As Exception
            Log.WriteDebugEntry("Error loading remembered users: " & ex.Message)
        End Try
    End Sub

    Private Sub LogonRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogonRadio.CheckedChanged
        UsernameBox.Enabled = False
        PassBox.Enabled = False
    End Sub

    Private Sub AltRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltRadio.CheckedChanged
        UsernameBox.Enabled = True
        PassBox.Enabled = True
    End Sub

    ''' <summary>
    ''' Before exiting add the specified username to the list of persisted logons
    ''' </summary>
    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        Try
            If AltRadio.Checked Then
                Dim names As List(Of String) = SettingsEditor.UserUsernames
                If names Is Nothing Then
                    SettingsEditor.UserUsernames = New List(Of String)() From {UsernameBox.Text}
                Else
                    ' The list is copied and assigned back, which hands the change to
                    ' SettingsEditor's setter instead of changing the returned list in place.
                    Dim updatedNames As New List(Of String)
                    updatedNames.AddRange(names)
                    ' Contains compares case-sensitively, so "Bob" and "bob" are both saved.
                    If Not names.Contains(UsernameBox.Text) Then 'not already in the list
                        updatedNames.Add(UsernameBox.Text)
                        SettingsEditor.UserUsernames = updatedNames
                    End If
                End If
            End If
        Catch ex As Exception 'ignore
        End Try

        ' Set even when saving fails, so a settings error never blocks the dialog.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
