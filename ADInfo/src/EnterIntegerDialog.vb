Public Class EnterIntegerDialog
    Inherits BaseAttributeDialog


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private _IsLargeInteger As Boolean = False

    ''' <summary>
    ''' Set by the caller before the dialog is shown. False, the default, stores an Integer. True
    ''' stores a Long.
    ''' </summary>
    Public Property IsLargeInteger() As Boolean
        Get
            Return _IsLargeInteger
        End Get
        Set(ByVal value As Boolean)
            _IsLargeInteger = value
        End Set
    End Property

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        'Pressing Cancel - return Cancel to caller and don't apply the value (there might be initial value displayed so we still need
        'to prevent it being applied)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        'OK pressed - if the prompt checkbox is checked we just return OK (the Selected Value will be set to Nothing)
        'If the prompt checkbox is not checked we check that the value in the number box is a valid number and if so we apply the value and
        'return OK.

        If Me.NoValueRadio.Checked Then
            'Option to specify no value chosen 

            'Set flag to indicate no value to be used, no specific value set, and no prompting
            NoValue = True
        Else
            ' This is only reached with the Value option chosen, so No Value takes precedence over
            ' prompting. When prompting is chosen, SpecifiedValue is left untouched.
            If Me.PromptChk.Checked = False Then
                'User has not opted to be prompted

                'Check if supplied value if numeric (i.e. an integer)
                If IsNumeric(Me.NumberBox.Text) = False Then
                    'Invalid number - prompt user to re-enter
                    MessageBox.Show("Only numeric input is allowed - please enter a number", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Leaving without setting DialogResult keeps the dialog open for correction.
                    Exit Sub
                End If

                ' IsNumeric also passes input such as "2.5" or "1e3". Values with a fractional part
                ' are rejected below rather than rounded. Values outside the target range throw
                ' OverflowException, which is caught below.
                Try
                    'Apply the specified number to the Value Provider
                    'NB testing has revealed the need to convert to Integer (Int32) or Long (Int64) to avoid 
                    'support / recognition problems in the AD UsersUI plug-in

                    If CDec(Me.NumberBox.Text) <> Decimal.Truncate(CDec(Me.NumberBox.Text)) Then
                        MessageBox.Show("Only whole numbers are allowed - please enter an integer", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    If IsLargeInteger Then
                        SpecifiedValue = CLng(Me.NumberBox.Text)

                    Else
                        SpecifiedValue = CInt(Me.NumberBox.Text)
                    End If

                Catch ex As Exception
                    'Unable to convert - prompt user to re-enter
                    MessageBox.Show("Unable to convert supplied value to integer - please enter a valid number", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
            End If
        End If


        Me.DialogResult = Windows.Forms.DialogResult.OK


    End Sub

    Private Sub ValueRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ValueRadio.CheckedChanged
        'Value radio button checked or unchecked

        'Enable UI controls if button is checked
        Me.NumberBox.Enabled = Me.ValueRadio.Checked
    End Sub

    ''' <summary>
    ''' Clear removes every name in the list, not only NumberBox. Each check re-adds it, and the
    ''' uncheck in between keeps it from being listed twice.
    ''' </summary>
    Private Sub NoValueRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoValueRadio.CheckedChanged
        'No value radio button checked or unchecked

        If Me.NoValueRadio.Checked Then
            'Button is checked - add tbe items that need disabling to name list
            'Add any items that are represented on the dialog and need to be disabled if no value is checked
            _ControlNamesToIgnore.AddRange(New String() {"NumberBox"})
        Else
            'Button is not checked - clear the list
            _ControlNamesToIgnore.Clear()
        End If
    End Sub

End Class
