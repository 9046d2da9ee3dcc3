Public Class EnterTextLengthDialog
    Inherits BaseAttributeDialog

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        'Pressing Cancel - return Cancel to caller and don't apply the value (there might be initial value displayed so we still need
        'to prevent it being applied)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' No range check is made, so "0" or "-3" is accepted as given.
    ''' </summary>
    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        'OK pressed - if the prompt checkbox is checked we just return OK.
        'If the prompt checkbox is not checked we check that the value in the number box is a valid number and if so we apply the value and
        'return OK.

        If Me.PromptChk.Checked = False Then

            'See if a number has been entered
            If String.IsNullOrEmpty(Me.NumberBox.Text) OrElse IsNumeric(Me.NumberBox.Text) = False Then
                MessageBox.Show("Please enter a valid number of characters", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Exiting without a DialogResult leaves the dialog open for another try.
                Exit Sub
            End If

            ' CInt rounds halves to even, so "12.5" gives 12. Values beyond the Integer range
            ' throw, and that is caught below.
            Try
                'Apply the specified number to the Value Provider
                SpecifiedValue = CInt(Me.NumberBox.Text)
            Catch ex As Exception
                'Unable to convert 
                MessageBox.Show("Unable to convert supplied value to an integer - please enter a valid whole number", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            'No number entered by user (they've clicked on the prompt checkbox)

            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

End Class
