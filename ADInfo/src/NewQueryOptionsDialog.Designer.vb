<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewQueryOptionsDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewQueryOptionsDialog))
        Me.QueryListView = New System.Windows.Forms.ListView()
        Me.NameCol = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TypeCol = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CopyQueryRadio = New System.Windows.Forms.RadioButton()
        Me.BlankQueryRadio = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DontAskAgainChk = New System.Windows.Forms.CheckBox()
        Me.NextBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'QueryListView
        '
        Me.QueryListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.QueryListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameCol, Me.TypeCol})
        Me.QueryListView.Enabled = False
        Me.QueryListView.FullRowSelect = True
        Me.QueryListView.HideSelection = False
        Me.QueryListView.Location = New System.Drawing.Point(15, 195)
        Me.QueryListView.MultiSelect = False
        Me.QueryListView.Name = "QueryListView"
        Me.QueryListView.Size = New System.Drawing.Size(495, 249)
        Me.QueryListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.QueryListView.TabIndex = 2
        Me.QueryListView.UseCompatibleStateImageBehavior = False
        Me.QueryListView.View = System.Windows.Forms.View.Details
        '
        'NameCol
        '
        Me.NameCol.Text = "Name"
        Me.NameCol.Width = 291
        '
        'TypeCol
        '
        Me.TypeCol.Text = "Type"
        Me.TypeCol.Width = 95
        '
        'CopyQueryRadio
        '
        Me.CopyQueryRadio.AutoSize = True
        Me.CopyQueryRadio.Location = New System.Drawing.Point(15, 171)
        Me.CopyQueryRadio.Name = "CopyQueryRadio"
        Me.CopyQueryRadio.Size = New System.Drawing.Size(259, 17)
        Me.CopyQueryRadio.TabIndex = 1
        Me.CopyQueryRadio.TabStop = True
        Me.CopyQueryRadio.Text = "Copy parameters from the following existing query:"
        Me.CopyQueryRadio.UseVisualStyleBackColor = True
        '
        'BlankQueryRadio
        '
        Me.BlankQueryRadio.AutoSize = True
        Me.BlankQueryRadio.Checked = True
        Me.BlankQueryRadio.Location = New System.Drawing.Point(15, 148)
        Me.BlankQueryRadio.Name = "BlankQueryRadio"
        Me.BlankQueryRadio.Size = New System.Drawing.Size(146, 17)
        Me.BlankQueryRadio.TabIndex = 0
        Me.BlankQueryRadio.TabStop = True
        Me.BlankQueryRadio.Text = "Create a blank new query"
        Me.BlankQueryRadio.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(12, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(498, 57)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'DontAskAgainChk
        '
        Me.DontAskAgainChk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DontAskAgainChk.AutoSize = True
        Me.DontAskAgainChk.Location = New System.Drawing.Point(12, 468)
        Me.DontAskAgainChk.Name = "DontAskAgainChk"
        Me.DontAskAgainChk.Size = New System.Drawing.Size(235, 17)
        Me.DontAskAgainChk.TabIndex = 3
        Me.DontAskAgainChk.Text = "Do not ask me again - default to blank query"
        Me.DontAskAgainChk.UseVisualStyleBackColor = True
        '
        'NextBtn
        '
        Me.NextBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextBtn.Location = New System.Drawing.Point(354, 468)
        Me.NextBtn.Name = "NextBtn"
        Me.NextBtn.Size = New System.Drawing.Size(75, 23)
        Me.NextBtn.TabIndex = 4
        Me.NextBtn.Text = "Next"
        Me.NextBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(435, 468)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 5
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(66, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(348, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Choose to start from a blank query or use an existing query as a template"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(498, 8)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.organigram_fav_48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'NewQueryOptionsDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(522, 503)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.NextBtn)
        Me.Controls.Add(Me.DontAskAgainChk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BlankQueryRadio)
        Me.Controls.Add(Me.CopyQueryRadio)
        Me.Controls.Add(Me.QueryListView)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NewQueryOptionsDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Query"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents QueryListView As System.Windows.Forms.ListView
    Friend WithEvents NameCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents TypeCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents CopyQueryRadio As System.Windows.Forms.RadioButton
    Friend WithEvents BlankQueryRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DontAskAgainChk As System.Windows.Forms.CheckBox
    Friend WithEvents NextBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
