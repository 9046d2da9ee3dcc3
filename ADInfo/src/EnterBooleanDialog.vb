''' <summary>Dialog for entering a Boolean value in an Active Directory attribute.</summary>
Public Class EnterBooleanDialog

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        ' SpecifiedValue is set even when No Value is chosen, and is then False, so NoValue must
        ' be checked first.
        SpecifiedValue = TrueRadio.Checked
        NoValue = NoValueRadio.Checked

        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub NoValueRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoValueRadio.CheckedChanged
        If NoValueRadio.Checked Then
            ' While No Value is chosen the True and False choices are ignored; Clear below empties
            ' the whole list, not just these names.
            _ControlNamesToIgnore.AddRange(New String() {"TrueRadio", "FalseRadio"})
        Else
            _ControlNamesToIgnore.Clear()
        End If
    End Sub
End Class
