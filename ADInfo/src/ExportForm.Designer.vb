<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FormatCbo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.FilePathBox = New System.Windows.Forms.TextBox()
        Me.ColumnHeadingsChk = New System.Windows.Forms.CheckBox()
        Me.DescriptionLbl = New System.Windows.Forms.Label()
        Me.AppendChk = New System.Windows.Forms.CheckBox()
        Me.AppendLbl = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(463, 8)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(56, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(411, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the format and location that you would like to export the current query re" & _
            "sults to"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.summary_next_48
        Me.PictureBox1.Location = New System.Drawing.Point(5, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(400, 228)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(319, 228)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Format:"
        '
        'FormatCbo
        '
        Me.FormatCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FormatCbo.FormattingEnabled = True
        Me.FormatCbo.Items.AddRange(New Object() {"Excel File", "CSV File", "HTML File", "Text File"})
        Me.FormatCbo.Location = New System.Drawing.Point(59, 81)
        Me.FormatCbo.Name = "FormatCbo"
        Me.FormatCbo.Size = New System.Drawing.Size(119, 21)
        Me.FormatCbo.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Save As:"
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseBtn.Location = New System.Drawing.Point(400, 146)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(75, 23)
        Me.BrowseBtn.TabIndex = 7
        Me.BrowseBtn.Text = "Browse"
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'FilePathBox
        '
        Me.FilePathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilePathBox.Location = New System.Drawing.Point(59, 148)
        Me.FilePathBox.Name = "FilePathBox"
        Me.FilePathBox.Size = New System.Drawing.Size(335, 20)
        Me.FilePathBox.TabIndex = 8
        '
        'ColumnHeadingsChk
        '
        Me.ColumnHeadingsChk.AutoSize = True
        Me.ColumnHeadingsChk.Checked = True
        Me.ColumnHeadingsChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColumnHeadingsChk.Enabled = False
        Me.ColumnHeadingsChk.Location = New System.Drawing.Point(184, 84)
        Me.ColumnHeadingsChk.Name = "ColumnHeadingsChk"
        Me.ColumnHeadingsChk.Size = New System.Drawing.Size(144, 17)
        Me.ColumnHeadingsChk.TabIndex = 9
        Me.ColumnHeadingsChk.Text = "Include column headings"
        Me.ColumnHeadingsChk.UseVisualStyleBackColor = True
        '
        'DescriptionLbl
        '
        Me.DescriptionLbl.Location = New System.Drawing.Point(60, 108)
        Me.DescriptionLbl.Name = "DescriptionLbl"
        Me.DescriptionLbl.Size = New System.Drawing.Size(415, 34)
        Me.DescriptionLbl.TabIndex = 10
        Me.DescriptionLbl.Text = "..."
        '
        'AppendChk
        '
        Me.AppendChk.AutoSize = True
        Me.AppendChk.Location = New System.Drawing.Point(334, 84)
        Me.AppendChk.Name = "AppendChk"
        Me.AppendChk.Size = New System.Drawing.Size(129, 17)
        Me.AppendChk.TabIndex = 11
        Me.AppendChk.Text = "Append to existing file"
        Me.AppendChk.UseVisualStyleBackColor = True
        '
        'AppendLbl
        '
        Me.AppendLbl.ForeColor = System.Drawing.Color.DimGray
        Me.AppendLbl.Location = New System.Drawing.Point(12, 181)
        Me.AppendLbl.Name = "AppendLbl"
        Me.AppendLbl.Size = New System.Drawing.Size(463, 33)
        Me.AppendLbl.TabIndex = 12
        Me.AppendLbl.Text = "NOTE: When using the ""Append to existing file"" option you must ensure that the ex" & _
            "isting CSV file has the same column headings as the results you are exporting"
        '
        'ExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(487, 263)
        Me.Controls.Add(Me.AppendLbl)
        Me.Controls.Add(Me.AppendChk)
        Me.Controls.Add(Me.DescriptionLbl)
        Me.Controls.Add(Me.ColumnHeadingsChk)
        Me.Controls.Add(Me.FilePathBox)
        Me.Controls.Add(Me.BrowseBtn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.FormatCbo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ExportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Query Results"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FormatCbo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents FilePathBox As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeadingsChk As System.Windows.Forms.CheckBox
    Friend WithEvents DescriptionLbl As System.Windows.Forms.Label
    Friend WithEvents AppendChk As System.Windows.Forms.CheckBox
    Friend WithEvents AppendLbl As System.Windows.Forms.Label
End Class
