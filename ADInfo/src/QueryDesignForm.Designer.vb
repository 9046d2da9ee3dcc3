<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryDesignForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryDesignForm))
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ParametersListBox = New System.Windows.Forms.ListBox()
        Me.RemoveBtn = New System.Windows.Forms.Button()
        Me.AddBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.TitleLbl = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TypeCbo = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DontSaveChk = New System.Windows.Forms.CheckBox()
        Me.RunNowChk = New System.Windows.Forms.CheckBox()
        Me.SaveLbl = New System.Windows.Forms.Label()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.FilePathBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ChangeIconBtn = New System.Windows.Forms.Button()
        Me.IconPreviewBox = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.IconPreviewBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(88, 86)
        Me.NameBox.Name = "NameBox"
        Me.NameBox.Size = New System.Drawing.Size(297, 20)
        Me.NameBox.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Query Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Query Type:"
        '
        'ParametersListBox
        '
        Me.ParametersListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParametersListBox.FormattingEnabled = True
        Me.ParametersListBox.Location = New System.Drawing.Point(21, 24)
        Me.ParametersListBox.Name = "ParametersListBox"
        Me.ParametersListBox.Size = New System.Drawing.Size(408, 121)
        Me.ParametersListBox.Sorted = True
        Me.ParametersListBox.TabIndex = 0
        '
        'RemoveBtn
        '
        Me.RemoveBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveBtn.Location = New System.Drawing.Point(435, 53)
        Me.RemoveBtn.Name = "RemoveBtn"
        Me.RemoveBtn.Size = New System.Drawing.Size(75, 23)
        Me.RemoveBtn.TabIndex = 2
        Me.RemoveBtn.Text = "Remove"
        Me.RemoveBtn.UseVisualStyleBackColor = True
        '
        'AddBtn
        '
        Me.AddBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddBtn.Location = New System.Drawing.Point(435, 24)
        Me.AddBtn.Name = "AddBtn"
        Me.AddBtn.Size = New System.Drawing.Size(75, 23)
        Me.AddBtn.TabIndex = 1
        Me.AddBtn.Text = "Add"
        Me.AddBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(387, 440)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 8
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(468, 440)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 9
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'TitleLbl
        '
        Me.TitleLbl.AutoSize = True
        Me.TitleLbl.Location = New System.Drawing.Point(65, 43)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New System.Drawing.Size(239, 13)
        Me.TitleLbl.TabIndex = 11
        Me.TitleLbl.Text = "Add and configure parameters for your new query"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(531, 8)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'TypeCbo
        '
        Me.TypeCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCbo.FormattingEnabled = True
        Me.TypeCbo.Location = New System.Drawing.Point(88, 119)
        Me.TypeCbo.Name = "TypeCbo"
        Me.TypeCbo.Size = New System.Drawing.Size(132, 21)
        Me.TypeCbo.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ParametersListBox)
        Me.GroupBox2.Controls.Add(Me.RemoveBtn)
        Me.GroupBox2.Controls.Add(Me.AddBtn)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 174)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(527, 162)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Query Parameters"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(104, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(303, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Selecting a new query type will remove any existing parameters"
        '
        'DontSaveChk
        '
        Me.DontSaveChk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DontSaveChk.AutoSize = True
        Me.DontSaveChk.Location = New System.Drawing.Point(16, 390)
        Me.DontSaveChk.Name = "DontSaveChk"
        Me.DontSaveChk.Size = New System.Drawing.Size(132, 17)
        Me.DontSaveChk.TabIndex = 6
        Me.DontSaveChk.Text = "Do not save this query"
        Me.DontSaveChk.UseVisualStyleBackColor = True
        '
        'RunNowChk
        '
        Me.RunNowChk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RunNowChk.AutoSize = True
        Me.RunNowChk.Location = New System.Drawing.Point(16, 416)
        Me.RunNowChk.Name = "RunNowChk"
        Me.RunNowChk.Size = New System.Drawing.Size(69, 17)
        Me.RunNowChk.TabIndex = 7
        Me.RunNowChk.Text = "Run now"
        Me.RunNowChk.UseVisualStyleBackColor = True
        '
        'SaveLbl
        '
        Me.SaveLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveLbl.AutoSize = True
        Me.SaveLbl.Location = New System.Drawing.Point(13, 359)
        Me.SaveLbl.Name = "SaveLbl"
        Me.SaveLbl.Size = New System.Drawing.Size(47, 13)
        Me.SaveLbl.TabIndex = 18
        Me.SaveLbl.Text = "Save to:"
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseBtn.Location = New System.Drawing.Point(349, 354)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(75, 23)
        Me.BrowseBtn.TabIndex = 5
        Me.BrowseBtn.Text = "Browse"
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'FilePathBox
        '
        Me.FilePathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilePathBox.Location = New System.Drawing.Point(66, 356)
        Me.FilePathBox.Name = "FilePathBox"
        Me.FilePathBox.Size = New System.Drawing.Size(277, 20)
        Me.FilePathBox.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(394, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Icon:"
        '
        'ChangeIconBtn
        '
        Me.ChangeIconBtn.Location = New System.Drawing.Point(451, 84)
        Me.ChangeIconBtn.Name = "ChangeIconBtn"
        Me.ChangeIconBtn.Size = New System.Drawing.Size(75, 23)
        Me.ChangeIconBtn.TabIndex = 1
        Me.ChangeIconBtn.Text = "Change"
        Me.ChangeIconBtn.UseVisualStyleBackColor = True
        '
        'IconPreviewBox
        '
        Me.IconPreviewBox.Image = My.Resources.Resources.organigram_16
        Me.IconPreviewBox.Location = New System.Drawing.Point(429, 88)
        Me.IconPreviewBox.Name = "IconPreviewBox"
        Me.IconPreviewBox.Size = New System.Drawing.Size(16, 16)
        Me.IconPreviewBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IconPreviewBox.TabIndex = 23
        Me.IconPreviewBox.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.info_16
        Me.PictureBox2.Location = New System.Drawing.Point(87, 146)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.organigram_fav_48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'QueryDesignForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(555, 475)
        Me.Controls.Add(Me.ChangeIconBtn)
        Me.Controls.Add(Me.IconPreviewBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FilePathBox)
        Me.Controls.Add(Me.BrowseBtn)
        Me.Controls.Add(Me.SaveLbl)
        Me.Controls.Add(Me.RunNowChk)
        Me.Controls.Add(Me.DontSaveChk)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TypeCbo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TitleLbl)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NameBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(571, 456)
        Me.Name = "QueryDesignForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Query"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.IconPreviewBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ParametersListBox As System.Windows.Forms.ListBox
    Friend WithEvents RemoveBtn As System.Windows.Forms.Button
    Friend WithEvents AddBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents TitleLbl As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TypeCbo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents DontSaveChk As System.Windows.Forms.CheckBox
    Friend WithEvents RunNowChk As System.Windows.Forms.CheckBox
    Friend WithEvents SaveLbl As System.Windows.Forms.Label
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents FilePathBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents IconPreviewBox As System.Windows.Forms.PictureBox
    Friend WithEvents ChangeIconBtn As System.Windows.Forms.Button
End Class
