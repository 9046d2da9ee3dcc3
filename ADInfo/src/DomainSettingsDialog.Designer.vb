<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DomainSettingsDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DomainSettingsDialog))
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.UserLbl = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CurrentCredentialsRadio = New System.Windows.Forms.RadioButton()
        Me.AlternateCredentialsRadio = New System.Windows.Forms.RadioButton()
        Me.SpecifyDomainRadio = New System.Windows.Forms.RadioButton()
        Me.CurrentUserDomainRadio = New System.Windows.Forms.RadioButton()
        Me.DomainGroupBox = New System.Windows.Forms.GroupBox()
        Me.DomainBox = New System.Windows.Forms.ComboBox()
        Me.DomainBrowseBtn = New System.Windows.Forms.Button()
        Me.DomainLbl = New System.Windows.Forms.Label()
        Me.CredentialsGroupBox = New System.Windows.Forms.GroupBox()
        Me.UsernameBox = New System.Windows.Forms.ComboBox()
        Me.PasswordBox = New System.Windows.Forms.TextBox()
        Me.PassLbl = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DomainControllersGroupBox = New System.Windows.Forms.GroupBox()
        Me.FailOnErrorChk = New System.Windows.Forms.CheckBox()
        Me.DeselectBtn = New System.Windows.Forms.Button()
        Me.SelectAllBtn = New System.Windows.Forms.Button()
        Me.GetDCsBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SpecificDCsRadio = New System.Windows.Forms.RadioButton()
        Me.AllDCsRadio = New System.Windows.Forms.RadioButton()
        Me.DCListBox = New System.Windows.Forms.CheckedListBox()
        Me.ProgBar = New System.Windows.Forms.ProgressBar()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.UseSslChk = New System.Windows.Forms.CheckBox()
        Me.GcPortBox = New System.Windows.Forms.TextBox()
        Me.LdapPortBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DomainGroupBox.SuspendLayout()
        Me.CredentialsGroupBox.SuspendLayout()
        Me.DomainControllersGroupBox.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(528, 477)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(609, 477)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 4
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'UserLbl
        '
        Me.UserLbl.AutoSize = True
        Me.UserLbl.Enabled = False
        Me.UserLbl.Location = New System.Drawing.Point(28, 71)
        Me.UserLbl.Name = "UserLbl"
        Me.UserLbl.Size = New System.Drawing.Size(58, 13)
        Me.UserLbl.TabIndex = 2
        Me.UserLbl.Text = "Username:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(65, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(480, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Specify the domain that you would like to query and the credentials to use for th" & _
    "e domain connection"
        '
        'CurrentCredentialsRadio
        '
        Me.CurrentCredentialsRadio.AutoSize = True
        Me.CurrentCredentialsRadio.Checked = True
        Me.CurrentCredentialsRadio.Location = New System.Drawing.Point(14, 19)
        Me.CurrentCredentialsRadio.Name = "CurrentCredentialsRadio"
        Me.CurrentCredentialsRadio.Size = New System.Drawing.Size(164, 17)
        Me.CurrentCredentialsRadio.TabIndex = 0
        Me.CurrentCredentialsRadio.TabStop = True
        Me.CurrentCredentialsRadio.Text = "Use current user's credentials"
        Me.CurrentCredentialsRadio.UseVisualStyleBackColor = True
        '
        'AlternateCredentialsRadio
        '
        Me.AlternateCredentialsRadio.AutoSize = True
        Me.AlternateCredentialsRadio.Location = New System.Drawing.Point(14, 42)
        Me.AlternateCredentialsRadio.Name = "AlternateCredentialsRadio"
        Me.AlternateCredentialsRadio.Size = New System.Drawing.Size(163, 17)
        Me.AlternateCredentialsRadio.TabIndex = 1
        Me.AlternateCredentialsRadio.Text = "Use the following credentials:"
        Me.AlternateCredentialsRadio.UseVisualStyleBackColor = True
        '
        'SpecifyDomainRadio
        '
        Me.SpecifyDomainRadio.AutoSize = True
        Me.SpecifyDomainRadio.Location = New System.Drawing.Point(15, 42)
        Me.SpecifyDomainRadio.Name = "SpecifyDomainRadio"
        Me.SpecifyDomainRadio.Size = New System.Drawing.Size(179, 17)
        Me.SpecifyDomainRadio.TabIndex = 1
        Me.SpecifyDomainRadio.Text = "Connect to the following domain:"
        Me.SpecifyDomainRadio.UseVisualStyleBackColor = True
        '
        'CurrentUserDomainRadio
        '
        Me.CurrentUserDomainRadio.AutoSize = True
        Me.CurrentUserDomainRadio.Checked = True
        Me.CurrentUserDomainRadio.Location = New System.Drawing.Point(15, 19)
        Me.CurrentUserDomainRadio.Name = "CurrentUserDomainRadio"
        Me.CurrentUserDomainRadio.Size = New System.Drawing.Size(180, 17)
        Me.CurrentUserDomainRadio.TabIndex = 0
        Me.CurrentUserDomainRadio.TabStop = True
        Me.CurrentUserDomainRadio.Text = "Connect to current user's domain"
        Me.CurrentUserDomainRadio.UseVisualStyleBackColor = True
        '
        'DomainGroupBox
        '
        Me.DomainGroupBox.Controls.Add(Me.DomainBox)
        Me.DomainGroupBox.Controls.Add(Me.DomainBrowseBtn)
        Me.DomainGroupBox.Controls.Add(Me.DomainLbl)
        Me.DomainGroupBox.Controls.Add(Me.CurrentUserDomainRadio)
        Me.DomainGroupBox.Controls.Add(Me.SpecifyDomainRadio)
        Me.DomainGroupBox.Location = New System.Drawing.Point(15, 77)
        Me.DomainGroupBox.Name = "DomainGroupBox"
        Me.DomainGroupBox.Size = New System.Drawing.Size(345, 108)
        Me.DomainGroupBox.TabIndex = 0
        Me.DomainGroupBox.TabStop = False
        Me.DomainGroupBox.Text = "Domain"
        '
        'DomainBox
        '
        Me.DomainBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.DomainBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DomainBox.FormattingEnabled = True
        Me.DomainBox.Location = New System.Drawing.Point(107, 68)
        Me.DomainBox.Name = "DomainBox"
        Me.DomainBox.Size = New System.Drawing.Size(147, 21)
        Me.DomainBox.TabIndex = 2
        '
        'DomainBrowseBtn
        '
        Me.DomainBrowseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DomainBrowseBtn.Enabled = False
        Me.DomainBrowseBtn.Location = New System.Drawing.Point(260, 66)
        Me.DomainBrowseBtn.Name = "DomainBrowseBtn"
        Me.DomainBrowseBtn.Size = New System.Drawing.Size(77, 24)
        Me.DomainBrowseBtn.TabIndex = 3
        Me.DomainBrowseBtn.Text = "Browse"
        Me.DomainBrowseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DomainBrowseBtn.UseVisualStyleBackColor = True
        '
        'DomainLbl
        '
        Me.DomainLbl.AutoSize = True
        Me.DomainLbl.Enabled = False
        Me.DomainLbl.Location = New System.Drawing.Point(26, 71)
        Me.DomainLbl.Name = "DomainLbl"
        Me.DomainLbl.Size = New System.Drawing.Size(75, 13)
        Me.DomainLbl.TabIndex = 12
        Me.DomainLbl.Text = "Domain name:"
        '
        'CredentialsGroupBox
        '
        Me.CredentialsGroupBox.Controls.Add(Me.UsernameBox)
        Me.CredentialsGroupBox.Controls.Add(Me.PasswordBox)
        Me.CredentialsGroupBox.Controls.Add(Me.PassLbl)
        Me.CredentialsGroupBox.Controls.Add(Me.CurrentCredentialsRadio)
        Me.CredentialsGroupBox.Controls.Add(Me.AlternateCredentialsRadio)
        Me.CredentialsGroupBox.Controls.Add(Me.UserLbl)
        Me.CredentialsGroupBox.Location = New System.Drawing.Point(15, 199)
        Me.CredentialsGroupBox.Name = "CredentialsGroupBox"
        Me.CredentialsGroupBox.Size = New System.Drawing.Size(345, 136)
        Me.CredentialsGroupBox.TabIndex = 1
        Me.CredentialsGroupBox.TabStop = False
        Me.CredentialsGroupBox.Text = "Credentials"
        '
        'UsernameBox
        '
        Me.UsernameBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.UsernameBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.UsernameBox.FormattingEnabled = True
        Me.UsernameBox.Location = New System.Drawing.Point(92, 68)
        Me.UsernameBox.Name = "UsernameBox"
        Me.UsernameBox.Size = New System.Drawing.Size(166, 21)
        Me.UsernameBox.TabIndex = 2
        '
        'PasswordBox
        '
        Me.PasswordBox.Enabled = False
        Me.PasswordBox.Location = New System.Drawing.Point(92, 94)
        Me.PasswordBox.Name = "PasswordBox"
        Me.PasswordBox.Size = New System.Drawing.Size(166, 20)
        Me.PasswordBox.TabIndex = 3
        Me.PasswordBox.UseSystemPasswordChar = True
        '
        'PassLbl
        '
        Me.PassLbl.AutoSize = True
        Me.PassLbl.Enabled = False
        Me.PassLbl.Location = New System.Drawing.Point(28, 97)
        Me.PassLbl.Name = "PassLbl"
        Me.PassLbl.Size = New System.Drawing.Size(56, 13)
        Me.PassLbl.TabIndex = 7
        Me.PassLbl.Text = "Password:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(15, 54)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(647, 8)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        '
        'DomainControllersGroupBox
        '
        Me.DomainControllersGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DomainControllersGroupBox.Controls.Add(Me.FailOnErrorChk)
        Me.DomainControllersGroupBox.Controls.Add(Me.DeselectBtn)
        Me.DomainControllersGroupBox.Controls.Add(Me.SelectAllBtn)
        Me.DomainControllersGroupBox.Controls.Add(Me.GetDCsBtn)
        Me.DomainControllersGroupBox.Controls.Add(Me.Label1)
        Me.DomainControllersGroupBox.Controls.Add(Me.SpecificDCsRadio)
        Me.DomainControllersGroupBox.Controls.Add(Me.AllDCsRadio)
        Me.DomainControllersGroupBox.Controls.Add(Me.DCListBox)
        Me.DomainControllersGroupBox.Location = New System.Drawing.Point(366, 77)
        Me.DomainControllersGroupBox.Name = "DomainControllersGroupBox"
        Me.DomainControllersGroupBox.Size = New System.Drawing.Size(311, 384)
        Me.DomainControllersGroupBox.TabIndex = 2
        Me.DomainControllersGroupBox.TabStop = False
        Me.DomainControllersGroupBox.Text = "Domain Controllers"
        '
        'FailOnErrorChk
        '
        Me.FailOnErrorChk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FailOnErrorChk.AutoSize = True
        Me.FailOnErrorChk.Location = New System.Drawing.Point(15, 359)
        Me.FailOnErrorChk.Name = "FailOnErrorChk"
        Me.FailOnErrorChk.Size = New System.Drawing.Size(271, 17)
        Me.FailOnErrorChk.TabIndex = 7
        Me.FailOnErrorChk.Text = "Query fails if unable to access one domain controller"
        Me.FailOnErrorChk.UseVisualStyleBackColor = True
        '
        'DeselectBtn
        '
        Me.DeselectBtn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeselectBtn.Location = New System.Drawing.Point(219, 328)
        Me.DeselectBtn.Name = "DeselectBtn"
        Me.DeselectBtn.Size = New System.Drawing.Size(75, 23)
        Me.DeselectBtn.TabIndex = 6
        Me.DeselectBtn.Text = "Deselect All"
        Me.DeselectBtn.UseVisualStyleBackColor = True
        '
        'SelectAllBtn
        '
        Me.SelectAllBtn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectAllBtn.Location = New System.Drawing.Point(138, 328)
        Me.SelectAllBtn.Name = "SelectAllBtn"
        Me.SelectAllBtn.Size = New System.Drawing.Size(75, 23)
        Me.SelectAllBtn.TabIndex = 5
        Me.SelectAllBtn.Text = "Select All"
        Me.SelectAllBtn.UseVisualStyleBackColor = True
        '
        'GetDCsBtn
        '
        Me.GetDCsBtn.Location = New System.Drawing.Point(190, 76)
        Me.GetDCsBtn.Name = "GetDCsBtn"
        Me.GetDCsBtn.Size = New System.Drawing.Size(75, 21)
        Me.GetDCsBtn.TabIndex = 3
        Me.GetDCsBtn.Text = "Load DCs"
        Me.GetDCsBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(290, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "For any non-replicated attributes, query the following domain controllers:"
        '
        'SpecificDCsRadio
        '
        Me.SpecificDCsRadio.AutoSize = True
        Me.SpecificDCsRadio.Location = New System.Drawing.Point(15, 78)
        Me.SpecificDCsRadio.Name = "SpecificDCsRadio"
        Me.SpecificDCsRadio.Size = New System.Drawing.Size(166, 17)
        Me.SpecificDCsRadio.TabIndex = 2
        Me.SpecificDCsRadio.Text = "Only these domain controllers:"
        Me.SpecificDCsRadio.UseVisualStyleBackColor = True
        '
        'AllDCsRadio
        '
        Me.AllDCsRadio.AutoSize = True
        Me.AllDCsRadio.Checked = True
        Me.AllDCsRadio.Location = New System.Drawing.Point(15, 55)
        Me.AllDCsRadio.Name = "AllDCsRadio"
        Me.AllDCsRadio.Size = New System.Drawing.Size(190, 17)
        Me.AllDCsRadio.TabIndex = 1
        Me.AllDCsRadio.TabStop = True
        Me.AllDCsRadio.Text = "All domain controllers in the domain"
        Me.AllDCsRadio.UseVisualStyleBackColor = True
        '
        'DCListBox
        '
        Me.DCListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DCListBox.CheckOnClick = True
        Me.DCListBox.Enabled = False
        Me.DCListBox.FormattingEnabled = True
        Me.DCListBox.Location = New System.Drawing.Point(15, 107)
        Me.DCListBox.Name = "DCListBox"
        Me.DCListBox.Size = New System.Drawing.Size(279, 214)
        Me.DCListBox.Sorted = True
        Me.DCListBox.TabIndex = 4
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgBar.Location = New System.Drawing.Point(15, 440)
        Me.ProgBar.MarqueeAnimationSpeed = 20
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(345, 19)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgBar.TabIndex = 13
        Me.ProgBar.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.alliance_48
        Me.PictureBox1.Location = New System.Drawing.Point(15, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UseSslChk)
        Me.GroupBox1.Controls.Add(Me.GcPortBox)
        Me.GroupBox1.Controls.Add(Me.LdapPortBox)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 347)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(345, 82)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ports"
        '
        'UseSslChk
        '
        Me.UseSslChk.AutoSize = True
        Me.UseSslChk.Location = New System.Drawing.Point(146, 23)
        Me.UseSslChk.Name = "UseSslChk"
        Me.UseSslChk.Size = New System.Drawing.Size(112, 17)
        Me.UseSslChk.TabIndex = 8
        Me.UseSslChk.Text = "Use SSL (LDAPS)"
        Me.UseSslChk.UseVisualStyleBackColor = True
        '
        'GcPortBox
        '
        Me.GcPortBox.Location = New System.Drawing.Point(78, 52)
        Me.GcPortBox.Name = "GcPortBox"
        Me.GcPortBox.Size = New System.Drawing.Size(58, 20)
        Me.GcPortBox.TabIndex = 3
        '
        'LdapPortBox
        '
        Me.LdapPortBox.Location = New System.Drawing.Point(78, 19)
        Me.LdapPortBox.Name = "LdapPortBox"
        Me.LdapPortBox.Size = New System.Drawing.Size(58, 20)
        Me.LdapPortBox.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "GC Port:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "LDAP Port:"
        '
        'DomainSettingsDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 512)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.DomainControllersGroupBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.CredentialsGroupBox)
        Me.Controls.Add(Me.DomainGroupBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DomainSettingsDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Domain Settings"
        Me.DomainGroupBox.ResumeLayout(False)
        Me.DomainGroupBox.PerformLayout()
        Me.CredentialsGroupBox.ResumeLayout(False)
        Me.CredentialsGroupBox.PerformLayout()
        Me.DomainControllersGroupBox.ResumeLayout(False)
        Me.DomainControllersGroupBox.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents UserLbl As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CurrentCredentialsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AlternateCredentialsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SpecifyDomainRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CurrentUserDomainRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DomainGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CredentialsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents PassLbl As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents DomainLbl As System.Windows.Forms.Label
    Friend WithEvents DomainControllersGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SpecificDCsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AllDCsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DCListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GetDCsBtn As System.Windows.Forms.Button
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents DomainBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents DeselectBtn As System.Windows.Forms.Button
    Friend WithEvents SelectAllBtn As System.Windows.Forms.Button
    Friend WithEvents FailOnErrorChk As System.Windows.Forms.CheckBox
    Friend WithEvents DomainBox As System.Windows.Forms.ComboBox
    Friend WithEvents UsernameBox As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GcPortBox As System.Windows.Forms.TextBox
    Friend WithEvents LdapPortBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UseSslChk As System.Windows.Forms.CheckBox
End Class
