''' <summary>
''' Lets the user pick a group scope by radio button or choose no value. On OK, the checked radio
''' button maps to the fixed text "Domain Local", "Global" or "Universal" in SpecifiedValue, while
''' NoValueRadio sets NoValue instead. While NoValueRadio is checked, the names of the three scope
''' radio buttons are added to _ControlNamesToIgnore, and unchecking it clears the whole list.
''' </summary>
Public Class EnterGroupScopeDialog

    Private Sub CancelBtn_Click(sender As Object, e As System.EventArgs) Handles CancelBtn.Click

        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub OKBtn_Click(sender As Object, e As System.EventArgs) Handles OKBtn.Click

        If DomainLocalRadio.Checked Then
            SpecifiedValue = "Domain Local"
        ElseIf GlobalRadio.Checked Then
            SpecifiedValue = "Global"
        ElseIf UniversalRadio.Checked Then
            SpecifiedValue = "Universal"
        ElseIf NoValueRadio.Checked Then
            NoValue = True
        End If

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub NoValueRadio_CheckedChanged(sender As Object, e As EventArgs) Handles NoValueRadio.CheckedChanged
        If NoValueRadio.Checked Then
            _ControlNamesToIgnore.AddRange(New String() {"DomainLocalRadio", "GlobalRadio", "UniversalRadio"})
        Else
            _ControlNamesToIgnore.Clear()
        End If
    End Sub

End Class
