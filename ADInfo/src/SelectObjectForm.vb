Public Class SelectObjectForm
    'Presenter to pick an object if multiple objects are found that match the search criteria

    Public Property SelectedObjectPath As String = String.Empty
    ''' <summary>
    ''' Both stay empty unless a row is confirmed.
    ''' </summary>
    Public Property SelectedObjectName As String = String.Empty

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        'User clicked cancel
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        'User selected an object
        ObjectSelected()
    End Sub

    Private Sub ObjectSelected()
        'Ensure only one object is selected
        If ResultsDGV.SelectedRows.Count <> 1 Then
            ' DialogResult stays unset here, so the dialog remains open for another pick.
            MessageBox.Show("Please select a single object before proceeding", "Invalid Number Of Objects Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        'Set the selected object properties
        Me.SelectedObjectPath = ResultsDGV.SelectedRows(0).Cells.Item("PathCol").Value
        ' Cells are found by column Name, so user column reordering does not matter.
        Me.SelectedObjectName = ResultsDGV.SelectedRows(0).Cells.Item("CnCol").Value

        'Tell the caller we are done
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Header double-clicks report RowIndex -1, so only data rows trigger a selection.
    ''' </summary>
    Private Sub ResultsDGV_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ResultsDGV.CellMouseDoubleClick
        'User double clicked on an item in the list, only OK if they double clicked a real row
        If e.RowIndex <> -1 Then ObjectSelected()
    End Sub
End Class
