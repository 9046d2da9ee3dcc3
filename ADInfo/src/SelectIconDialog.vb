Public Class SelectIconDialog
    Public Property SelectedIconIndex As Integer = 0

    Private Sub SelectIconDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Uses the main form's own image list, so the returned index refers to the same images the
        ' main form uses.
        Me.ImagesListView.SmallImageList = CType(Application.OpenForms("MainForm"), MainForm).QueryImages
        For I As Integer = 0 To Me.ImagesListView.SmallImageList.Images.Count - 1
            Me.ImagesListView.Items.Add(I.ToString, I)
        Next
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As System.EventArgs) Handles CancelBtn.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(sender As System.Object, e As System.EventArgs) Handles OKBtn.Click
        ' Pressing OK with nothing selected warns the user and leaves the dialog open.
        If Me.ImagesListView.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an image", "No Image Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.SelectedIconIndex = Me.ImagesListView.SelectedIndices(0)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ImagesListView_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ImagesListView.MouseDoubleClick
        ' The hit test makes a double-click on empty space do nothing.
        Dim Item As ListViewItem = Me.ImagesListView.HitTest(e.Location).Item
        If Item IsNot Nothing Then
            Me.SelectedIconIndex = Item.Index
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub ImagesListView_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ImagesListView.SelectedIndexChanged

    End Sub
End Class
