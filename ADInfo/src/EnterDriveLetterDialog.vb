''' <summary>
''' Lets the user pick a drive letter from DriveBox or choose no value; OK stores the choice and
''' Cancel stores nothing. OK sets NoValue when NoValueRadio is checked, otherwise SpecifiedValue
''' takes the selected item's text. DriveBox is enabled only while ValueRadio is checked, and is
''' listed in _ControlNamesToIgnore while NoValueRadio is checked.
''' </summary>
Public Class EnterDriveLetterDialog

    Private Sub CancelBtn_Click(sender As Object, e As System.EventArgs) Handles CancelBtn.Click

        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub OKBtn_Click(sender As Object, e As System.EventArgs) Handles OKBtn.Click

        If NoValueRadio.Checked Then
            NoValue = True
        Else
            SpecifiedValue = DriveBox.SelectedItem.ToString()
        End If

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub ValueRadio_CheckedChanged(sender As Object, e As EventArgs) Handles ValueRadio.CheckedChanged
        DriveBox.Enabled = ValueRadio.Checked
    End Sub

    Private Sub NoValueRadio_CheckedChanged(sender As Object, e As EventArgs) Handles NoValueRadio.CheckedChanged
        If NoValueRadio.Checked Then
            _ControlNamesToIgnore.AddRange(New String() {"DriveBox"})
        Else
            _ControlNamesToIgnore.Clear()
        End If
    End Sub

End Class
