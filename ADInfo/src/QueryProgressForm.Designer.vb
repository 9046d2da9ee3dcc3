<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryProgressForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryProgressForm))
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.ProgBar = New System.Windows.Forms.ProgressBar()
        Me.TitleLbl = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.StatusImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressDGV = New System.Windows.Forms.DataGridView()
        Me.RightClickMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatusLbl = New System.Windows.Forms.Label()
        Me.StatusImg = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GeneralStatusLbl = New System.Windows.Forms.Label()
        Me.TypeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IconCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.UpdateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ProgressDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RightClickMenu.SuspendLayout()
        CType(Me.StatusImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(497, 382)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(83, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgBar.Location = New System.Drawing.Point(12, 341)
        Me.ProgBar.MarqueeAnimationSpeed = 30
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(568, 23)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgBar.TabIndex = 2
        '
        'TitleLbl
        '
        Me.TitleLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLbl.Location = New System.Drawing.Point(66, 12)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New System.Drawing.Size(514, 47)
        Me.TitleLbl.TabIndex = 3
        Me.TitleLbl.Text = "Your selected query is now running. Any errors encountered will be displayed in t" &
    "he error log below and you can cancel the query at any time"
        Me.TitleLbl.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 61)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(568, 8)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'StatusImages
        '
        Me.StatusImages.ImageStream = CType(resources.GetObject("StatusImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StatusImages.TransparentColor = System.Drawing.Color.Transparent
        Me.StatusImages.Images.SetKeyName(0, "info_16.png")
        Me.StatusImages.Images.SetKeyName(1, "text_bubble_16.png")
        Me.StatusImages.Images.SetKeyName(2, "close_16.png")
        Me.StatusImages.Images.SetKeyName(3, "organigram_ok_16.png")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Current status:"
        '
        'ProgressDGV
        '
        Me.ProgressDGV.AllowUserToAddRows = False
        Me.ProgressDGV.AllowUserToDeleteRows = False
        Me.ProgressDGV.AllowUserToResizeRows = False
        Me.ProgressDGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressDGV.BackgroundColor = System.Drawing.Color.White
        Me.ProgressDGV.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.ProgressDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ProgressDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TypeCol, Me.IconCol, Me.UpdateCol})
        Me.ProgressDGV.ContextMenuStrip = Me.RightClickMenu
        Me.ProgressDGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ProgressDGV.GridColor = System.Drawing.Color.White
        Me.ProgressDGV.Location = New System.Drawing.Point(12, 166)
        Me.ProgressDGV.Name = "ProgressDGV"
        Me.ProgressDGV.ReadOnly = True
        Me.ProgressDGV.RowHeadersVisible = False
        Me.ProgressDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ProgressDGV.Size = New System.Drawing.Size(568, 165)
        Me.ProgressDGV.TabIndex = 10
        '
        'RightClickMenu
        '
        Me.RightClickMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem})
        Me.RightClickMenu.Name = "RightClickMenu"
        Me.RightClickMenu.Size = New System.Drawing.Size(169, 26)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Image = Global.ADInfo.My.Resources.Resources.copy_16
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = "Copy Error Details"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Progress log:"
        '
        'StatusLbl
        '
        Me.StatusLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusLbl.Location = New System.Drawing.Point(84, 108)
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(496, 51)
        Me.StatusLbl.TabIndex = 12
        '
        'StatusImg
        '
        Me.StatusImg.Image = Global.ADInfo.My.Resources.Resources.sandclock_161
        Me.StatusImg.Location = New System.Drawing.Point(87, 82)
        Me.StatusImg.Name = "StatusImg"
        Me.StatusImg.Size = New System.Drawing.Size(16, 16)
        Me.StatusImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.StatusImg.TabIndex = 13
        Me.StatusImg.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.ADInfo.My.Resources.Resources.organigram_next_48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Details:"
        '
        'GeneralStatusLbl
        '
        Me.GeneralStatusLbl.AutoSize = True
        Me.GeneralStatusLbl.Location = New System.Drawing.Point(105, 83)
        Me.GeneralStatusLbl.Name = "GeneralStatusLbl"
        Me.GeneralStatusLbl.Size = New System.Drawing.Size(61, 13)
        Me.GeneralStatusLbl.TabIndex = 15
        Me.GeneralStatusLbl.Text = "Preparing..."
        '
        'TypeCol
        '
        Me.TypeCol.HeaderText = "Type"
        Me.TypeCol.Name = "TypeCol"
        Me.TypeCol.ReadOnly = True
        Me.TypeCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TypeCol.Visible = False
        Me.TypeCol.Width = 37
        '
        'IconCol
        '
        Me.IconCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.IconCol.HeaderText = ""
        Me.IconCol.Name = "IconCol"
        Me.IconCol.ReadOnly = True
        Me.IconCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.IconCol.Width = 20
        '
        'UpdateCol
        '
        Me.UpdateCol.HeaderText = "Error/Warning Details"
        Me.UpdateCol.Name = "UpdateCol"
        Me.UpdateCol.ReadOnly = True
        Me.UpdateCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UpdateCol.Width = 545
        '
        'QueryProgressForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 417)
        Me.Controls.Add(Me.GeneralStatusLbl)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.StatusImg)
        Me.Controls.Add(Me.StatusLbl)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressDGV)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TitleLbl)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.CancelBtn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "QueryProgressForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Query Progress"
        CType(Me.ProgressDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RightClickMenu.ResumeLayout(False)
        CType(Me.StatusImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CancelBtn As Button
    Friend WithEvents ProgBar As ProgressBar
    Friend WithEvents TitleLbl As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents StatusImages As ImageList
    Friend WithEvents Label1 As Label
    Friend WithEvents ProgressDGV As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents StatusLbl As Label
    Friend WithEvents StatusImg As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents GeneralStatusLbl As Label
    Friend WithEvents RightClickMenu As ContextMenuStrip
    Friend WithEvents CopyMenuItem As ToolStripMenuItem
    Friend WithEvents TypeCol As DataGridViewTextBoxColumn
    Friend WithEvents IconCol As DataGridViewImageColumn
    Friend WithEvents UpdateCol As DataGridViewTextBoxColumn
End Class
