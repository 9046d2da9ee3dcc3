Imports Prinovan.ADInfoLibrary
Imports Prinovan.ActiveDirectory.Dialogs

Public Class EnterContainerDialog

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        ' With PromptChk checked, OK closes without setting NoValue or SpecifiedValue.
        If PromptChk.Checked = False Then
            If NoValueRadio.Checked Then
                NoValue = True
            ElseIf PathBox.TextLength < 1 Then
                MessageBox.Show("Please enter the path of the container into the textbox or use the Browse button to select the container/OU", "Invalid Container", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                SpecifiedValue = PathBox.Text
            End If
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BrowseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContainerBrowseBtn.Click
        Dim dialog As New SelectContainerDialog

        dialog.Username = ConnectAsUsername
        dialog.Password = ConnectAsPassword
        dialog.DomainName = DomainName
        dialog.Title = "Select a container or OU"

        ' ShowDialog returns a nullable Boolean; a null result counts as cancelled.
        If dialog.ShowDialog.GetValueOrDefault Then
            ' Escaped "\/" becomes "/", and a dummy CN=Ignore child is put under the selection so
            ' that its parent container is the selected path.
            PathBox.Text = ActiveDirectoryHelper.GetParentContainerFromPath("CN=Ignore," & dialog.SelectedContainer.Replace("\/", "/"))
            PathBox.ForeColor = Color.Black
        End If

    End Sub

    Private Sub PathBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PathBox.GotFocus
        ' Gray text marks a placeholder, cleared on focus so it is never taken as the value.
        If PathBox.ForeColor = Color.Gray Then
            PathBox.Clear()
            PathBox.ForeColor = Color.Black
        End If
    End Sub

    Private Sub ValueRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValueRadio.CheckedChanged
        PathBox.Enabled = ValueRadio.Checked
        ContainerBrowseBtn.Enabled = ValueRadio.Checked
    End Sub

    Private Sub NoValueRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoValueRadio.CheckedChanged
        If NoValueRadio.Checked Then
            _ControlNamesToIgnore.AddRange(New String() {"PathBox", "ContainerBrowseBtn"})
        Else
            _ControlNamesToIgnore.Clear()
        End If
    End Sub
End Class
