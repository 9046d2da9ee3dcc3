''' <summary>
''' Collects a date choice: no value, a picked calendar date, or a count of days relative to today.
''' The three radio handlers enable the matching inputs and rebuild the shared _ControlNamesToIgnore
''' list with the names of the inputs that do not apply. On OK the checked radio decides which
''' result property is filled. A relative count becomes an absolute date unless the prompt checkbox
''' is visible, in which case the raw count and direction are kept.
''' </summary>
Public Class EnterDateDialog
    Private Sub OKBtn_Click(sender As Object, e As System.EventArgs) Handles OKBtn.Click
        If (Not PromptChk.Checked) Then ' if prompting for each input is requested no checks are needed
            If (NoValueRadio.Checked) Then
                Me.NoValue = True
            ElseIf (ValueRadio.Checked) Then
                Me.SpecifiedValue = Me.DateBox.Value.Date
            ElseIf (OtherValueRadio.Checked) Then

                Try
                    ' OrElse keeps CInt from running on non-numeric text; the test accepts zero or
                    ' more days, so "0" means today and "-2" is rejected, leaving the dialog open.
                    If Not IsNumeric(DaysBox.Text) OrElse Not CInt(DaysBox.Text) > -1 Then
                        MessageBox.Show("Please enter a valid number of days", "Invalid Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If

                    If (PromptChk.Visible) Then ' if prompting for each user, we do not know what these relative days are relative to, so return them as is
                        ' True when index 0 is selected, the same index that adds days below.
                        Me.RelativeDirection = BeforeOrAfterCbo.SelectedIndex = 0
                        Me.RelativeDays = CInt(DaysBox.Text)
                        ' Leaves the Try before any date is computed, so control reaches the OK
                        ' result with SpecifiedValue untouched.
                        Exit Try
                    End If

                    If BeforeOrAfterCbo.SelectedIndex = 0 Then
                        ' Index 0 moves forward from today's midnight and any other index moves
                        ' back; with 5 days and index 1 the result is five days before today.
                        Me.SpecifiedValue = Today.Date.Add(TimeSpan.FromDays(CInt(DaysBox.Text)))
                    Else
                        Me.SpecifiedValue = Today.Date.Subtract(TimeSpan.FromDays(CInt(DaysBox.Text)))
                    End If
                Catch ex As Exception
                    ' Reached when, for example, the text is numeric but too large for Integer;
                    ' returning keeps the dialog open for correction.
                    MessageBox.Show("Error converting relative date: " + ex.Message, "Error Covnerting Relative Date", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End Try

            End If
        End If

        ' Reached on every path not returned above, including when no radio is checked; setting
        ' DialogResult closes a dialog shown with ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As System.EventArgs) Handles CancelBtn.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ValueRadio_CheckedChanged(sender As Object, e As System.EventArgs) Handles ValueRadio.CheckedChanged
        Me.DateBox.Enabled = Me.ValueRadio.Checked
        If (ValueRadio.Checked) Then
            ' Each handler replaces the list wholesale in both branches, so its contents reflect
            ' whichever handler ran last.
            Me._ControlNamesToIgnore.Clear()
            Me._ControlNamesToIgnore.Add("DaysBox")
            Me._ControlNamesToIgnore.Add("BeforeOrAfterCbo")
            Me._ControlNamesToIgnore.Add("DaysLbl")
        Else
            Me._ControlNamesToIgnore.Clear()
            Me._ControlNamesToIgnore.Add("DateBox")
        End If
    End Sub

    Private Sub OtherValueRadio_CheckedChanged(sender As Object, e As System.EventArgs) Handles OtherValueRadio.CheckedChanged
        If (Me.OtherValueRadio.Checked) Then
            Me._ControlNamesToIgnore.Clear()
            Me._ControlNamesToIgnore.Add("DateBox")

        Else
            Me._ControlNamesToIgnore.Clear()
            Me._ControlNamesToIgnore.Add("DaysBox")
            Me._ControlNamesToIgnore.Add("BeforeOrAfterCbo")
            Me._ControlNamesToIgnore.Add("DaysLbl")

        End If
        Me.DaysLbl.Enabled = Me.OtherValueRadio.Checked
        Me.DaysBox.Enabled = Me.OtherValueRadio.Checked
        Me.BeforeOrAfterCbo.Enabled = Me.OtherValueRadio.Checked
        If Me.OtherValueRadio.Checked AndAlso Me.BeforeOrAfterCbo.SelectedIndex = -1 Then
            ' With no direction chosen yet, index 1 is preselected, which subtracts days from
            ' today.
            BeforeOrAfterCbo.SelectedIndex = 1
        End If
    End Sub


    Private Sub NoValueRadio_CheckedChanged(sender As Object, e As System.EventArgs) Handles NoValueRadio.CheckedChanged
        If (NoValueRadio.Checked) Then
            Me._ControlNamesToIgnore.Clear()
            Me._ControlNamesToIgnore.Add("DateBox")
            Me._ControlNamesToIgnore.Add("DaysBox")
            Me._ControlNamesToIgnore.Add("BeforeOrAfterCbo")
            Me._ControlNamesToIgnore.Add("DaysLbl")
        Else
            Me._ControlNamesToIgnore.Clear()

        End If
    End Sub
End Class
