''' <summary>
''' Maps the checked dial-in radio button to a descriptive text stored in SpecifiedValue, unless
''' per-input prompting is checked, and closes with OK.
''' </summary>
Public Class EnterDialInDialog

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        If (Not PromptChk.Checked) Then 'If prompting for each input is requested no checks are needed
            If (RasRadio.Checked) Then
                Me.SpecifiedValue = "Control access through RAS/NPS"
            ElseIf (DenyRadio.Checked) Then
                Me.SpecifiedValue = "Deny access"
            ElseIf (AllowRadio.Checked) Then
                Me.SpecifiedValue = "Allow access"
            End If
        End If

        ' OK is returned even when no radio is checked, leaving SpecifiedValue at whatever it held
        ' before.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
