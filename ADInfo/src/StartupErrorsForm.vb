' Shows a list of startup problems in a grid and lets the user inspect and copy the details of one
' entry. The caller fills ErrorList before the form loads, and the Load handler turns each entry
' into a grid row. Clicking a cell refreshes the details box and operation label from the selected
' row.
Imports System.Windows.Forms

Public Class StartupErrorsForm
    '-------------------------------------------------------------
    ' Role: Structure to store either startup errors or warnings
    '-------------------------------------------------------------
    Private _ErrorList As New List(Of StartupErrorInfo)
    ''' <summary>
    ''' Load reads this list only once, so entries added after the form has loaded never appear in
    ''' the grid.
    ''' </summary>
    Public Property ErrorList() As List(Of StartupErrorInfo)
        Get
            Return _ErrorList
        End Get
        Set(ByVal value As List(Of StartupErrorInfo))
            _ErrorList = value
        End Set
    End Property

    Private Sub StartupErrorsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' Each entry adds one row, and RowCount - 1 addresses that new row. An operation other
        ' than the three listed leaves OperationCol empty.
        For i = 0 To ErrorList.Count - 1
            ErrorsDGV.Rows.Add()
            ErrorsDGV.Rows(ErrorsDGV.RowCount - 1).Cells("DetailsCol").Value = ErrorList(i).Details

            Select Case ErrorList(i).Operation
                Case StartupErrorInfo.OperationType.LoadingQueryFiles
                    ErrorsDGV.Rows(ErrorsDGV.RowCount - 1).Cells("OperationCol").Value = "Loading Query Files"
                Case StartupErrorInfo.OperationType.LoadingCustomAttributes
                    ErrorsDGV.Rows(ErrorsDGV.RowCount - 1).Cells("OperationCol").Value = "Loading Custom Attributes"
                Case StartupErrorInfo.OperationType.LoadingPreferences
                    ErrorsDGV.Rows(ErrorsDGV.RowCount - 1).Cells("OperationCol").Value = "Loading User Settings"
            End Select
        Next

        ' Filling the details here shows the row the grid selects first without waiting for a
        ' click. An empty list leaves both controls unchanged.
        RefreshDetails()
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        Me.Close()
    End Sub

    Private Sub ErrorsDGV_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles ErrorsDGV.CellMouseClick
        RefreshDetails()
    End Sub

    ''' <summary>
    ''' The nested checks skip the update when no row is selected or the selected row has index -1.
    ''' </summary>
    Private Sub RefreshDetails()
        If ErrorsDGV.SelectedRows IsNot Nothing Then
            If ErrorsDGV.SelectedRows.Count <> 0 Then
                If ErrorsDGV.SelectedRows(0).Index <> -1 Then
                    DetailsBox.Text = CType(ErrorsDGV.SelectedRows(0).Cells("DetailsCol").Value, String)
                    OperationLbl.Text = CType(ErrorsDGV.SelectedRows(0).Cells("OperationCol").Value, String)
                End If
            End If
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            ' Any clipboard failure is shown to the user instead of leaving this handler.
            My.Computer.Clipboard.SetText(DetailsBox.Text)
        Catch ex As Exception
            MessageBox.Show("Error setting clipboard text: " + ex.Message, "Error Copying", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub


End Class
