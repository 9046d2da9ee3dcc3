''' <summary>
''' Lets the user pick a GPO state from GpoStateCbo or choose no value. Loading the dialog selects
''' the first entry. On OK, a checked NoValueRadio sets NoValue; otherwise SpecifiedValue gets the
''' selected index as a number, such as 0 for the first entry, not the entry's text. The combo is
''' enabled only while ValueRadio is checked, and is named in _ControlNamesToIgnore while
''' NoValueRadio is checked.
''' </summary>
Public Class EnterGpoStateDialog

    Private Sub CancelBtn_Click(sender As Object, e As System.EventArgs) Handles CancelBtn.Click

        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub OKBtn_Click(sender As Object, e As System.EventArgs) Handles OKBtn.Click

        If NoValueRadio.Checked Then
            NoValue = True
        Else
            SpecifiedValue = GpoStateCbo.SelectedIndex
        End If

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub EnterGpoStateDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        GpoStateCbo.SelectedIndex = 0

    End Sub

    Private Sub ValueRadio_CheckedChanged(sender As Object, e As EventArgs) Handles ValueRadio.CheckedChanged
        GpoStateCbo.Enabled = ValueRadio.Checked
    End Sub

    Private Sub NoValueRadio_CheckedChanged(sender As Object, e As EventArgs) Handles NoValueRadio.CheckedChanged
        If NoValueRadio.Checked Then
            _ControlNamesToIgnore.AddRange(New String() {"GpoStateCbo"})
        Else
            _ControlNamesToIgnore.Clear()
        End If
    End Sub

End Class
