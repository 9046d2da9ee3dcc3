''' <summary>
''' Lets the user start a new query either blank or as a copy of one picked from the list. Next
''' saves the "don't ask again" preference. When copying, it requires a selection and stores it in
''' SelectedQuery before returning OK. Cancel leaves SelectedQuery untouched.
''' </summary>
Public Class NewQueryOptionsDialog
	''' <summary>
	''' Stays Nothing for a blank query, so callers can treat Nothing as "start empty".
	''' </summary>
	Private _SelectedQuery As Prinovan.ADInfoLibrary.Query = Nothing
	Public Property SelectedQuery() As Prinovan.ADInfoLibrary.Query
		Get
			Return _SelectedQuery
		End Get
		Set(ByVal value As Prinovan.ADInfoLibrary.Query)
			_SelectedQuery = value
		End Set
	End Property

	Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
	End Sub

	Private Sub BlankQueryRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlankQueryRadio.CheckedChanged
		QueryListView.Enabled = Not BlankQueryRadio.Checked
	End Sub

	Private Sub DontAskAgainChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DontAskAgainChk.CheckedChanged
		If DontAskAgainChk.Checked Then
            ' Skipping the dialog later implies a blank query, so the blank option is forced,
            ' which also disables the list.
            BlankQueryRadio.Checked = True
		End If
	End Sub

	Private Sub NextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextBtn.Click
		Try
			' Saved before validation, so it persists even if the missing-selection check below
			' returns early. A save failure is only reported, and the dialog still continues.
			Helper.ShowNewQueryOptionsDialog = Not DontAskAgainChk.Checked
		Catch ex As Exception
			MessageBox.Show("Error saving preferences: " & ex.Message, "Error Saving New Query Preferences", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

		If CopyQueryRadio.Checked Then
			If (QueryListView.SelectedItems Is Nothing) OrElse (QueryListView.SelectedItems.Count < 1) Then
				MessageBox.Show("Please select an existing query or choose to create a blank query", "No Query Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Return
			Else
				' Each list item's Tag must hold a Query, or DirectCast throws. Only the first
				' selected item is used.
				SelectedQuery = DirectCast(QueryListView.SelectedItems(0).Tag, Prinovan.ADInfoLibrary.Query)
			End If
		End If
		Me.DialogResult = Windows.Forms.DialogResult.OK
	End Sub
End Class
