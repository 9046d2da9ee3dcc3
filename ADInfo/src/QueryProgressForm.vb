' Shows the progress of a query that runs on a background thread, and blocks closing until the
' query finishes or is cancelled. Load passes SelectedQuery to the runner's Run on a new thread.
' The runner's ProgressUpdated and Completed events may arrive off the UI thread, so they are
' marshalled back through Invoke before any control is touched. Progress updates go either to the
' status labels or to a log grid. Completion turns the cancel button into a Close button and sets
' AllowClose, so FormClosing stops vetoing. QueryExecutor and SelectedQuery must be set before the
' form loads.
Imports Prinovan.ADInfoLibrary

Public Class QueryProgressForm
    ''' <summary>
    ''' Set only by QueryFinished. While it is False, FormClosing cancels every close except a
    ''' Windows shutdown.
    ''' </summary>
    Private AllowClose As Boolean = False

    ''' <summary>
    ''' WithEvents wires the Handles clauses for Completed and ProgressUpdated. Assigning a new
    ''' runner through the property moves those handlers onto the new object.
    ''' </summary>
    Private WithEvents _QueryExecutor As New QueryRunner()

    Public Property QueryExecutor As QueryRunner
        Get
            Return _QueryExecutor
        End Get
        Set(value As QueryRunner)
            _QueryExecutor = value
        End Set
    End Property

    Public Property SelectedQuery As Query

    Public Property Results As List(Of QueryResultItem)

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        ' The button text doubles as state. QueryFinished sets it to "Close", so the same button
        ' cancels while the query runs and closes the form afterwards.
        If CancelBtn.Text = "Close" Then
            Me.Close()
        Else
            If ConfirmCancel() Then
                CancelQuery()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a dialog confirming with the user that they really do
    ''' wish to cancel the query
    ''' </summary>
    Private Function ConfirmCancel() As Boolean
        Return MessageBox.Show("Are you sure you want to cancel the query that is currently running?", "Cancel Query", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Private Sub CancelQuery()
        ' Disabling the button stops a second cancel request. Only QueryFinished enables it again.
        CancelBtn.Enabled = False
        CancelBtn.Text = "Cancelling..."
        StatusLbl.Text = "Cancelling query due to user request..."
        GeneralStatusLbl.Text = "Cancelling..."
        Log.WriteDebugEntry("Cancelling query due to user request")

        ' Cancel only signals the runner. The form stays open until Completed arrives and
        ' QueryFinished sets AllowClose.
        Me.QueryExecutor.Cancel()
    End Sub

    Private Sub AddToDgv(ByVal Update As QueryRunner.QueryProgressUpdatedEventArgs)
        ' The newly added row is always the last one, so RowCount - 1 indexes it in the lines
        ' below.
        ProgressDGV.Rows.Add()
        ProgressDGV.Rows(ProgressDGV.RowCount - 1).Cells("TypeCol").Value = Update.Type
        ProgressDGV.Rows(ProgressDGV.RowCount - 1).Cells("UpdateCol").Value = Update.Details

        ' Types other than these three leave the icon cell empty.
        Select Case Update.Type
            Case QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate
                ProgressDGV.Rows(ProgressDGV.RowCount - 1).Cells("IconCol").Value = My.Resources.hijack_16
            Case QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate
                ProgressDGV.Rows(ProgressDGV.RowCount - 1).Cells("IconCol").Value = My.Resources.close_16
            Case QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.FinishedUpdate
                ProgressDGV.Rows(ProgressDGV.RowCount - 1).Cells("IconCol").Value = My.Resources.organigram_info_16
        End Select
    End Sub

    Private Sub QueryProgressForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A Windows shutdown is let through, so this form never holds up the session ending.
        If e.CloseReason <> CloseReason.WindowsShutDown Then
            If AllowClose = False Then
                e.Cancel = True

                ' Cancelled separates the first close attempt, which offers to cancel, from later
                ' attempts while cancellation is pending, which only inform the user.
                If QueryExecutor.Cancelled = False Then
                    If ConfirmCancel() Then
                        CancelQuery()
                    End If
                Else
                    MessageBox.Show("Waiting for query cancellation to complete, please wait.", "Query Cancelling", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub

    Private Sub QueryProgressForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Double buffering reduces flicker while the grid and labels update often.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        ' The selection colours match the normal colours, so a selected row looks no different
        ' from the rest.
        ProgressDGV.DefaultCellStyle.SelectionBackColor = ProgressDGV.DefaultCellStyle.BackColor
        ProgressDGV.DefaultCellStyle.SelectionForeColor = ProgressDGV.DefaultCellStyle.ForeColor

        ' A missing property ends the run at once through QueryFinished(Nothing). That leaves the
        ' form closable with the status "Query finished".
        If QueryExecutor Is Nothing Then
            MessageBox.Show("No object loaded into QueryProgressForm.QueryExecutor property", "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            QueryFinished(Nothing)
            Return
        End If

        If SelectedQuery Is Nothing Then
            MessageBox.Show("No query loaded into QueryProgressForm.SelectedQuery property", "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            QueryFinished(Nothing)
            Return
        End If

        ' A separate thread keeps Run from blocking the UI. IsBackground lets the process exit
        ' without waiting for it, and Start hands SelectedQuery to RunQuery's Object parameter.
        Dim RunnerThread As New System.Threading.Thread(AddressOf RunQuery)
        RunnerThread.IsBackground = True
        RunnerThread.Start(SelectedQuery)
    End Sub

    Private Sub RunQuery(ByVal QueryArg As Object)
        QueryExecutor.Run(QueryArg)
    End Sub

    Private Sub QueryExecutor_Completed(ByVal e As QueryRunner.QueryCompletedEventArgs) Handles _QueryExecutor.Completed
        QueryFinished(e)
    End Sub

    Private Sub QueryFinished(ByVal Args As QueryRunner.QueryCompletedEventArgs)
        ' Invoke re-enters this method on the UI thread with the same Args and blocks the calling
        ' thread until it returns.
        If Me.InvokeRequired Then
            Dim d As New Action(Of QueryRunner.QueryCompletedEventArgs)(AddressOf QueryFinished)
            Me.Invoke(d, New Object() {Args})
        Else
            Me.Text = "Query Complete"
            TitleLbl.Text = "The selected query has now finished running or has been cancelled. Close this window to see the query results."
            CancelBtn.Text = "Close"
            CancelBtn.Enabled = True
            AllowClose = True

            ProgBar.Style = ProgressBarStyle.Blocks

            ' Args is Nothing only on the Load validation paths, and Results stays unset then.
            If Args Is Nothing Then
                GeneralStatusLbl.Text = "Query finished"
                StatusImg.Image = My.Resources.organigram_16
            Else
                ' Cancelled is checked before Results is read, so a cancelled run leaves Results
                ' unset.
                If QueryExecutor.Cancelled Then
                    GeneralStatusLbl.Text = "Query cancelled"
                    StatusImg.Image = My.Resources.chat_16
                Else
                    Dim Suffix As String = " objects found"
                    ' For example, 1 result gives "1 object found" and 0 gives "0 objects found".
                    If Args.NumberOfResults = 1 Then Suffix = " object found"

                    Results = Args.Results

                    GeneralStatusLbl.Text = "Query finished"
                    StatusImg.Image = My.Resources.ok_16
                    StatusLbl.Text = Args.NumberOfResults & Suffix
                End If
            End If

            ' An empty grid means no logged update arrived, so a placeholder info row is added.
            If ProgressDGV.RowCount = 0 Then
                ProgressDGV.Rows.Add()
                ProgressDGV.Rows(0).Cells("TypeCol").Value = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate
                ProgressDGV.Rows(0).Cells("IconCol").Value = My.Resources.info_16
                ProgressDGV.Rows(0).Cells("UpdateCol").Value = "No errors or warnings encountered."
            End If

            ProgressDGV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub

    Private Sub _QueryExecutor_ProgressUpdated(ByVal e As QueryRunner.QueryProgressUpdatedEventArgs) Handles _QueryExecutor.ProgressUpdated
        ProgressUpdate(e)
    End Sub

    Private Sub ProgressUpdate(ByVal Args As QueryRunner.QueryProgressUpdatedEventArgs)
        ' Uses the same marshalling as QueryFinished, because progress events can arrive on the
        ' runner thread.
        If Me.InvokeRequired Then
            Dim d As New Action(Of QueryRunner.QueryProgressUpdatedEventArgs)(AddressOf ProgressUpdate)
            Me.Invoke(d, New Object() {Args})
        Else
            ' InfoUpdate and GeneralStatusUpdate update only the labels. Every other type
            ' becomes a log row.
            If Args.Type = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate Then
                StatusLbl.Text = Args.Details
            ElseIf Args.Type = QueryRunner.QueryProgressUpdatedEventArgs.UpdateType.GeneralStatusUpdate Then
                StatusLbl.Text = Args.Details
                GeneralStatusLbl.Text = Args.Details
            Else
                AddToDgv(Args)
            End If
        End If
    End Sub

    Private Sub CopyMenuItem_Click(sender As Object, e As EventArgs) Handles CopyMenuItem.Click
        ' Only the first selected row's message is copied. A clipboard failure is shown to the
        ' user instead of being thrown.
        If ProgressDGV.SelectedRows IsNot Nothing Then
            If ProgressDGV.SelectedRows.Count > 0 Then
                Try
                    Dim CellValue As String = ProgressDGV.SelectedRows(0).Cells("UpdateCol").Value
                    Clipboard.SetText(CellValue)
                Catch ex As Exception
                    MessageBox.Show("Error setting clipboard text: " & ex.Message, "Error Copying To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
        End If
    End Sub
End Class
