<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CmdLineConfigForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CmdLineConfigForm))
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GcPortBox = New System.Windows.Forms.TextBox()
        Me.LdapPortBox = New System.Windows.Forms.TextBox()
        Me.GcPortLbl = New System.Windows.Forms.Label()
        Me.LdaPortLbl = New System.Windows.Forms.Label()
        Me.AttachmentNameBox = New System.Windows.Forms.TextBox()
        Me.AttachmentNameChk = New System.Windows.Forms.CheckBox()
        Me.PathLbl = New System.Windows.Forms.Label()
        Me.DomainCbo = New System.Windows.Forms.ComboBox()
        Me.CredLbl = New System.Windows.Forms.Label()
        Me.AltCredChk = New System.Windows.Forms.CheckBox()
        Me.UsernameLbl = New System.Windows.Forms.Label()
        Me.PasswordLbl = New System.Windows.Forms.Label()
        Me.UsernameBox = New System.Windows.Forms.TextBox()
        Me.PassBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AttachmentCbo = New System.Windows.Forms.ComboBox()
        Me.AttachmentLbl = New System.Windows.Forms.Label()
        Me.SmtpBtn = New System.Windows.Forms.Button()
        Me.EmailRecipientBox = New System.Windows.Forms.TextBox()
        Me.QueryLbl = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BrowseFileBtn = New System.Windows.Forms.Button()
        Me.ExportBox = New System.Windows.Forms.TextBox()
        Me.ExportChk = New System.Windows.Forms.CheckBox()
        Me.EmailChk = New System.Windows.Forms.CheckBox()
        Me.CmdLineHelpBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.UseSslChk = New System.Windows.Forms.CheckBox()
        Me.CustomPortChk = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(694, 473)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 13
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(757, 8)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(66, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Generate command line config file for specified query"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.ADInfo.My.Resources.Resources.command_line_48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(12, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(757, 43)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Use the options below to create a command line config file which you can then pas" & _
    "s in to ADInfoCmd.exe as an argument to run from a script or scheduled task"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.UseSslChk)
        Me.GroupBox3.Controls.Add(Me.CustomPortChk)
        Me.GroupBox3.Controls.Add(Me.GcPortBox)
        Me.GroupBox3.Controls.Add(Me.LdapPortBox)
        Me.GroupBox3.Controls.Add(Me.GcPortLbl)
        Me.GroupBox3.Controls.Add(Me.LdaPortLbl)
        Me.GroupBox3.Controls.Add(Me.AttachmentNameBox)
        Me.GroupBox3.Controls.Add(Me.AttachmentNameChk)
        Me.GroupBox3.Controls.Add(Me.PathLbl)
        Me.GroupBox3.Controls.Add(Me.DomainCbo)
        Me.GroupBox3.Controls.Add(Me.CredLbl)
        Me.GroupBox3.Controls.Add(Me.AltCredChk)
        Me.GroupBox3.Controls.Add(Me.UsernameLbl)
        Me.GroupBox3.Controls.Add(Me.PasswordLbl)
        Me.GroupBox3.Controls.Add(Me.UsernameBox)
        Me.GroupBox3.Controls.Add(Me.PassBox)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.AttachmentCbo)
        Me.GroupBox3.Controls.Add(Me.AttachmentLbl)
        Me.GroupBox3.Controls.Add(Me.SmtpBtn)
        Me.GroupBox3.Controls.Add(Me.EmailRecipientBox)
        Me.GroupBox3.Controls.Add(Me.QueryLbl)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.BrowseFileBtn)
        Me.GroupBox3.Controls.Add(Me.ExportBox)
        Me.GroupBox3.Controls.Add(Me.ExportChk)
        Me.GroupBox3.Controls.Add(Me.EmailChk)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 135)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(757, 310)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Command Line Query Settings"
        '
        'GcPortBox
        '
        Me.GcPortBox.Enabled = False
        Me.GcPortBox.Location = New System.Drawing.Point(610, 55)
        Me.GcPortBox.Name = "GcPortBox"
        Me.GcPortBox.Size = New System.Drawing.Size(44, 20)
        Me.GcPortBox.TabIndex = 34
        Me.GcPortBox.Text = "3268"
        '
        'LdapPortBox
        '
        Me.LdapPortBox.Enabled = False
        Me.LdapPortBox.Location = New System.Drawing.Point(498, 55)
        Me.LdapPortBox.Name = "LdapPortBox"
        Me.LdapPortBox.Size = New System.Drawing.Size(44, 20)
        Me.LdapPortBox.TabIndex = 33
        Me.LdapPortBox.Text = "389"
        '
        'GcPortLbl
        '
        Me.GcPortLbl.AutoSize = True
        Me.GcPortLbl.Enabled = False
        Me.GcPortLbl.Location = New System.Drawing.Point(557, 58)
        Me.GcPortLbl.Name = "GcPortLbl"
        Me.GcPortLbl.Size = New System.Drawing.Size(47, 13)
        Me.GcPortLbl.TabIndex = 32
        Me.GcPortLbl.Text = "GC Port:"
        '
        'LdaPortLbl
        '
        Me.LdaPortLbl.AutoSize = True
        Me.LdaPortLbl.Enabled = False
        Me.LdaPortLbl.Location = New System.Drawing.Point(432, 58)
        Me.LdaPortLbl.Name = "LdaPortLbl"
        Me.LdaPortLbl.Size = New System.Drawing.Size(60, 13)
        Me.LdaPortLbl.TabIndex = 31
        Me.LdaPortLbl.Text = "LDAP Port:"
        '
        'AttachmentNameBox
        '
        Me.AttachmentNameBox.Enabled = False
        Me.AttachmentNameBox.Location = New System.Drawing.Point(535, 252)
        Me.AttachmentNameBox.Name = "AttachmentNameBox"
        Me.AttachmentNameBox.Size = New System.Drawing.Size(156, 20)
        Me.AttachmentNameBox.TabIndex = 12
        '
        'AttachmentNameChk
        '
        Me.AttachmentNameChk.AutoSize = True
        Me.AttachmentNameChk.Enabled = False
        Me.AttachmentNameChk.Location = New System.Drawing.Point(382, 253)
        Me.AttachmentNameChk.Name = "AttachmentNameChk"
        Me.AttachmentNameChk.Size = New System.Drawing.Size(149, 17)
        Me.AttachmentNameChk.TabIndex = 11
        Me.AttachmentNameChk.Text = "Custom attachment name:"
        Me.AttachmentNameChk.UseVisualStyleBackColor = True
        '
        'PathLbl
        '
        Me.PathLbl.AutoSize = True
        Me.PathLbl.Enabled = False
        Me.PathLbl.Location = New System.Drawing.Point(143, 191)
        Me.PathLbl.Name = "PathLbl"
        Me.PathLbl.Size = New System.Drawing.Size(460, 13)
        Me.PathLbl.TabIndex = 30
        Me.PathLbl.Text = "Note that this path must be relative to the computer and user that will be running" & _
    " ADInfoCmd.exe"
        '
        'DomainCbo
        '
        Me.DomainCbo.FormattingEnabled = True
        Me.DomainCbo.Location = New System.Drawing.Point(145, 55)
        Me.DomainCbo.Name = "DomainCbo"
        Me.DomainCbo.Size = New System.Drawing.Size(172, 21)
        Me.DomainCbo.TabIndex = 0
        '
        'CredLbl
        '
        Me.CredLbl.Enabled = False
        Me.CredLbl.Location = New System.Drawing.Point(374, 109)
        Me.CredLbl.Name = "CredLbl"
        Me.CredLbl.Size = New System.Drawing.Size(317, 40)
        Me.CredLbl.TabIndex = 29
        Me.CredLbl.Text = "Only required if the account that will be running ADInfoCmd.exe does not have the " & _
    "required permissions to query the AD attributes you have selected"
        '
        'AltCredChk
        '
        Me.AltCredChk.AutoSize = True
        Me.AltCredChk.Location = New System.Drawing.Point(145, 83)
        Me.AltCredChk.Name = "AltCredChk"
        Me.AltCredChk.Size = New System.Drawing.Size(143, 17)
        Me.AltCredChk.TabIndex = 1
        Me.AltCredChk.Text = "Use alternate credentials"
        Me.AltCredChk.UseVisualStyleBackColor = True
        '
        'UsernameLbl
        '
        Me.UsernameLbl.AutoSize = True
        Me.UsernameLbl.Enabled = False
        Me.UsernameLbl.Location = New System.Drawing.Point(142, 108)
        Me.UsernameLbl.Name = "UsernameLbl"
        Me.UsernameLbl.Size = New System.Drawing.Size(58, 13)
        Me.UsernameLbl.TabIndex = 27
        Me.UsernameLbl.Text = "Username:"
        '
        'PasswordLbl
        '
        Me.PasswordLbl.AutoSize = True
        Me.PasswordLbl.Enabled = False
        Me.PasswordLbl.Location = New System.Drawing.Point(142, 134)
        Me.PasswordLbl.Name = "PasswordLbl"
        Me.PasswordLbl.Size = New System.Drawing.Size(56, 13)
        Me.PasswordLbl.TabIndex = 26
        Me.PasswordLbl.Text = "Password:"
        '
        'UsernameBox
        '
        Me.UsernameBox.Enabled = False
        Me.UsernameBox.Location = New System.Drawing.Point(206, 105)
        Me.UsernameBox.Name = "UsernameBox"
        Me.UsernameBox.Size = New System.Drawing.Size(160, 20)
        Me.UsernameBox.TabIndex = 2
        '
        'PassBox
        '
        Me.PassBox.Enabled = False
        Me.PassBox.Location = New System.Drawing.Point(206, 131)
        Me.PassBox.Name = "PassBox"
        Me.PassBox.Size = New System.Drawing.Size(160, 20)
        Me.PassBox.TabIndex = 3
        Me.PassBox.UseSystemPasswordChar = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Domain:"
        '
        'AttachmentCbo
        '
        Me.AttachmentCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AttachmentCbo.Enabled = False
        Me.AttachmentCbo.FormattingEnabled = True
        Me.AttachmentCbo.Items.AddRange(New Object() {"CSV File", "HTML File", "TXT File", "XLSX File", "XLS File"})
        Me.AttachmentCbo.Location = New System.Drawing.Point(535, 223)
        Me.AttachmentCbo.Name = "AttachmentCbo"
        Me.AttachmentCbo.Size = New System.Drawing.Size(156, 21)
        Me.AttachmentCbo.TabIndex = 9
        '
        'AttachmentLbl
        '
        Me.AttachmentLbl.AutoSize = True
        Me.AttachmentLbl.Enabled = False
        Me.AttachmentLbl.Location = New System.Drawing.Point(379, 226)
        Me.AttachmentLbl.Name = "AttachmentLbl"
        Me.AttachmentLbl.Size = New System.Drawing.Size(96, 13)
        Me.AttachmentLbl.TabIndex = 20
        Me.AttachmentLbl.Text = "Attachment format:"
        '
        'SmtpBtn
        '
        Me.SmtpBtn.Enabled = False
        Me.SmtpBtn.Location = New System.Drawing.Point(145, 249)
        Me.SmtpBtn.Name = "SmtpBtn"
        Me.SmtpBtn.Size = New System.Drawing.Size(172, 23)
        Me.SmtpBtn.TabIndex = 10
        Me.SmtpBtn.Text = "Edit SMTP Server Settings"
        Me.SmtpBtn.UseVisualStyleBackColor = True
        '
        'EmailRecipientBox
        '
        Me.EmailRecipientBox.Enabled = False
        Me.EmailRecipientBox.Location = New System.Drawing.Point(145, 223)
        Me.EmailRecipientBox.Name = "EmailRecipientBox"
        Me.EmailRecipientBox.Size = New System.Drawing.Size(221, 20)
        Me.EmailRecipientBox.TabIndex = 8
        '
        'QueryLbl
        '
        Me.QueryLbl.AutoSize = True
        Me.QueryLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QueryLbl.Location = New System.Drawing.Point(142, 29)
        Me.QueryLbl.Name = "QueryLbl"
        Me.QueryLbl.Size = New System.Drawing.Size(0, 13)
        Me.QueryLbl.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Query:"
        '
        'BrowseFileBtn
        '
        Me.BrowseFileBtn.Enabled = False
        Me.BrowseFileBtn.Location = New System.Drawing.Point(616, 165)
        Me.BrowseFileBtn.Name = "BrowseFileBtn"
        Me.BrowseFileBtn.Size = New System.Drawing.Size(75, 23)
        Me.BrowseFileBtn.TabIndex = 6
        Me.BrowseFileBtn.Text = "Browse"
        Me.BrowseFileBtn.UseVisualStyleBackColor = True
        '
        'ExportBox
        '
        Me.ExportBox.Enabled = False
        Me.ExportBox.Location = New System.Drawing.Point(145, 167)
        Me.ExportBox.Name = "ExportBox"
        Me.ExportBox.Size = New System.Drawing.Size(465, 20)
        Me.ExportBox.TabIndex = 5
        '
        'ExportChk
        '
        Me.ExportChk.AutoSize = True
        Me.ExportChk.Location = New System.Drawing.Point(19, 169)
        Me.ExportChk.Name = "ExportChk"
        Me.ExportChk.Size = New System.Drawing.Size(120, 17)
        Me.ExportChk.TabIndex = 4
        Me.ExportChk.Text = "Export results to file:"
        Me.ExportChk.UseVisualStyleBackColor = True
        '
        'EmailChk
        '
        Me.EmailChk.AutoSize = True
        Me.EmailChk.Location = New System.Drawing.Point(19, 225)
        Me.EmailChk.Name = "EmailChk"
        Me.EmailChk.Size = New System.Drawing.Size(99, 17)
        Me.EmailChk.TabIndex = 7
        Me.EmailChk.Text = "Email results to:"
        Me.EmailChk.UseVisualStyleBackColor = True
        '
        'CmdLineHelpBtn
        '
        Me.CmdLineHelpBtn.Image = Global.ADInfo.My.Resources.Resources.help_16
        Me.CmdLineHelpBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdLineHelpBtn.Location = New System.Drawing.Point(12, 97)
        Me.CmdLineHelpBtn.Name = "CmdLineHelpBtn"
        Me.CmdLineHelpBtn.Size = New System.Drawing.Size(139, 23)
        Me.CmdLineHelpBtn.TabIndex = 7
        Me.CmdLineHelpBtn.Text = " Command Line Help"
        Me.CmdLineHelpBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdLineHelpBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(613, 473)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 12
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(9, 466)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(506, 34)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "NOTE: If you make changes to the selected query in the future, you will need to ge" & _
    "nerate a new command line config file if you want the changes to be reflected in " & _
    "the command line query"
        '
        'UseSslChk
        '
        Me.UseSslChk.AutoSize = True
        Me.UseSslChk.Enabled = False
        Me.UseSslChk.Location = New System.Drawing.Point(671, 57)
        Me.UseSslChk.Name = "UseSslChk"
        Me.UseSslChk.Size = New System.Drawing.Size(68, 17)
        Me.UseSslChk.TabIndex = 36
        Me.UseSslChk.Text = "Use SSL"
        Me.UseSslChk.UseVisualStyleBackColor = True
        '
        'CustomPortChk
        '
        Me.CustomPortChk.AutoSize = True
        Me.CustomPortChk.Location = New System.Drawing.Point(340, 57)
        Me.CustomPortChk.Name = "CustomPortChk"
        Me.CustomPortChk.Size = New System.Drawing.Size(91, 17)
        Me.CustomPortChk.TabIndex = 35
        Me.CustomPortChk.Text = "Custom Ports:"
        Me.CustomPortChk.UseVisualStyleBackColor = True
        '
        'CmdLineConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(781, 508)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.CmdLineHelpBtn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CancelBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "CmdLineConfigForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generate Command Line File"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ExportChk As System.Windows.Forms.CheckBox
    Friend WithEvents EmailChk As System.Windows.Forms.CheckBox
    Friend WithEvents BrowseFileBtn As System.Windows.Forms.Button
    Friend WithEvents ExportBox As System.Windows.Forms.TextBox
    Friend WithEvents CmdLineHelpBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents QueryLbl As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UsernameLbl As System.Windows.Forms.Label
    Friend WithEvents PasswordLbl As System.Windows.Forms.Label
    Friend WithEvents UsernameBox As System.Windows.Forms.TextBox
    Friend WithEvents PassBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AttachmentCbo As System.Windows.Forms.ComboBox
    Friend WithEvents AttachmentLbl As System.Windows.Forms.Label
    Friend WithEvents SmtpBtn As System.Windows.Forms.Button
    Friend WithEvents EmailRecipientBox As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DomainCbo As System.Windows.Forms.ComboBox
    Friend WithEvents CredLbl As System.Windows.Forms.Label
    Friend WithEvents AltCredChk As System.Windows.Forms.CheckBox
    Friend WithEvents PathLbl As System.Windows.Forms.Label
    Friend WithEvents AttachmentNameBox As System.Windows.Forms.TextBox
    Friend WithEvents AttachmentNameChk As System.Windows.Forms.CheckBox
    Friend WithEvents GcPortBox As System.Windows.Forms.TextBox
    Friend WithEvents LdapPortBox As System.Windows.Forms.TextBox
    Friend WithEvents GcPortLbl As System.Windows.Forms.Label
    Friend WithEvents LdaPortLbl As System.Windows.Forms.Label
    Friend WithEvents UseSslChk As System.Windows.Forms.CheckBox
    Friend WithEvents CustomPortChk As System.Windows.Forms.CheckBox
End Class
