<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectObjectForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectObjectForm))
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ResultsDGV = New System.Windows.Forms.DataGridView()
        Me.CnCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PathCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TitleLbl = New System.Windows.Forms.Label()
        CType(Me.ResultsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(528, 319)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(447, 319)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'ResultsDGV
        '
        Me.ResultsDGV.AllowUserToAddRows = False
        Me.ResultsDGV.AllowUserToDeleteRows = False
        Me.ResultsDGV.AllowUserToOrderColumns = True
        Me.ResultsDGV.AllowUserToResizeRows = False
        Me.ResultsDGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.ResultsDGV.BackgroundColor = System.Drawing.Color.White
        Me.ResultsDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultsDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CnCol, Me.DescriptionCol, Me.PathCol})
        Me.ResultsDGV.Location = New System.Drawing.Point(12, 34)
        Me.ResultsDGV.Name = "ResultsDGV"
        Me.ResultsDGV.ReadOnly = True
        Me.ResultsDGV.RowHeadersVisible = False
        Me.ResultsDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResultsDGV.Size = New System.Drawing.Size(591, 278)
        Me.ResultsDGV.TabIndex = 0
        '
        'CnCol
        '
        Me.CnCol.FillWeight = 70.0!
        Me.CnCol.HeaderText = "Name"
        Me.CnCol.Name = "CnCol"
        Me.CnCol.ReadOnly = True
        Me.CnCol.Width = 60
        '
        'DescriptionCol
        '
        Me.DescriptionCol.HeaderText = "Description"
        Me.DescriptionCol.Name = "DescriptionCol"
        Me.DescriptionCol.ReadOnly = True
        Me.DescriptionCol.Width = 85
        '
        'PathCol
        '
        Me.PathCol.HeaderText = "Path"
        Me.PathCol.Name = "PathCol"
        Me.PathCol.ReadOnly = True
        Me.PathCol.Width = 54
        '
        'TitleLbl
        '
        Me.TitleLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLbl.AutoSize = True
        Me.TitleLbl.Location = New System.Drawing.Point(12, 12)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New System.Drawing.Size(504, 13)
        Me.TitleLbl.TabIndex = 3
        Me.TitleLbl.Text = "Multiple objects with the specified name were found, please select the object you " & _
            "want from the list below:"
        '
        'SelectObjectForm
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(615, 353)
        Me.Controls.Add(Me.TitleLbl)
        Me.Controls.Add(Me.ResultsDGV)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SelectObjectForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Object"
        CType(Me.ResultsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents ResultsDGV As System.Windows.Forms.DataGridView
    Friend WithEvents TitleLbl As System.Windows.Forms.Label
    Friend WithEvents CnCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PathCol As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
