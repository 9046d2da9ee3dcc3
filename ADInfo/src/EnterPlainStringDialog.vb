''' <summary>
''' Accepts any text except a lone wildcard, and passes the entered text on unchanged, including an
''' empty string.
''' </summary>
Public Class EnterPlainStringDialog
    Inherits BaseAttributeDialog

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The designer also gives this button a Cancel DialogResult and makes it the form's
    ''' CancelButton, so Esc closes the dialog with Cancel too.
    ''' </summary>
    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        'Pressing Cancel - return Cancel to caller and don't apply the value (there might be initial value displayed so we still need
        'to prevent it being applied)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        'OK pressed - if the prompt checkbox is checked we just return OK (the Selected Value will be set to Nothing)
        'If the prompt checkbox is not checked we check that the value in the search text box is not the single wildcard character as this
        'raieses problems when searching.  If a single wilcard is used we prompt the user to change it.  If a valid value is entered we
        'apply the value and return OK

        If Me.PromptChk.Checked = False AndAlso Me.StringValueBox.Text = "*" Then
            'The value of a single wildcard character is not allowed so prompt the user to change it
            MessageBox.Show("Invalid input - the wildcard character ""*"" cannot be used on its own", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The comparison is exact, so text such as " *" or "a*" passes. Leaving without a
            ' DialogResult keeps the dialog open.
            Exit Sub
        End If

        If Me.NoValueRadio.Checked Then
            'Option to specify no value chosen 

            'Set flag to indicate no value to be used, no specific value set, and no prompting
            NoValue = True

        Else
            'Apply the value to the value dictionary entry (the caller will check the DialogResult and if OK will apply the value to the 
            'appropriate Attribute Value Provider)
            SpecifiedValue = Me.StringValueBox.Text

        End If
        ' Assigning DialogResult closes the modal dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub ValueRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ValueRadio.CheckedChanged
        'Value radio button checked or unchecked

        'Enable UI controls if button is checked
        Me.StringValueBox.Enabled = Me.ValueRadio.Checked
    End Sub

    ''' <summary>
    ''' Clear removes every name in the list, not only StringValueBox. Each check re-adds it, and
    ''' the uncheck in between keeps it from being listed twice.
    ''' </summary>
    Private Sub NoValueRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoValueRadio.CheckedChanged
        'No value radio button checked or unchecked

        If Me.NoValueRadio.Checked Then
            'Button is checked - add tbe items that need disabling to name list
            'Add any items that are represented on the dialog and need to be disabled if no value is checked
            _ControlNamesToIgnore.AddRange(New String() {"StringValueBox"})
        Else
            'Button is not checked - clear the list
            _ControlNamesToIgnore.Clear()
        End If
    End Sub
End Class
