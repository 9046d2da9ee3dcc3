''' <summary>
''' Asks for a new name for an item and whether its XML should be renamed too. The caller sets
''' CurrentName before showing the form, and reads NewName and RenameXml only after an OK result.
''' </summary>
Public Class RenameQueryForm
    Public Property CurrentName As String
    Public Property NewName As String
    Public Property RenameXml As Boolean

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        Me.NewName = Me.NewNameBox.Text
        Me.RenameXml = Me.RenameXmlChk.Checked
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub NewNameBox_TextChanged(sender As Object, e As EventArgs) Handles NewNameBox.TextChanged
        ' While the box is empty, OK is disabled, so the button can never return an empty NewName.
        Me.OKBtn.Enabled = (Me.NewNameBox.TextLength > 0)
    End Sub

    Private Sub RenameQueryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CurrentNameBox.Text = Me.CurrentName
    End Sub
End Class
