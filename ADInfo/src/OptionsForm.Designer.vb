<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.AddBtn = New System.Windows.Forms.Button()
        Me.RemoveBtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.UpdatesChk = New System.Windows.Forms.CheckBox()
        Me.GetDomainChk = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.QueryLocationsListBox = New System.Windows.Forms.ListBox()
        Me.PathBox = New System.Windows.Forms.TextBox()
        Me.DontAskToCopyQueryChk = New System.Windows.Forms.CheckBox()
        Me.ShowFullDnChk = New System.Windows.Forms.CheckBox()
        Me.SetDefaultBtn = New System.Windows.Forms.Button()
        Me.FailOnSingleDCChk = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GpoLink = New System.Windows.Forms.LinkLabel()
        Me.OptionsTabControl = New System.Windows.Forms.TabControl()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.AppendContainersChk = New System.Windows.Forms.CheckBox()
        Me.SeparateLinesChk = New System.Windows.Forms.CheckBox()
        Me.ContainerPathBox = New System.Windows.Forms.TextBox()
        Me.ContainerBrowseBtn = New System.Windows.Forms.Button()
        Me.IncludeSubChk = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContainerRadio = New System.Windows.Forms.RadioButton()
        Me.EntireDomainRadio = New System.Windows.Forms.RadioButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.QueryFileLocationsTab = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.AttributesTab = New System.Windows.Forms.TabPage()
        Me.CustomAttributesGroupBox = New System.Windows.Forms.GroupBox()
        Me.EditBtn = New System.Windows.Forms.Button()
        Me.CustomAttributeLnk = New System.Windows.Forms.LinkLabel()
        Me.CustomAttributesXmlFilePathBox = New System.Windows.Forms.TextBox()
        Me.RemoveCustomBtn = New System.Windows.Forms.Button()
        Me.AddCustomBtn = New System.Windows.Forms.Button()
        Me.BrowseCustomBtn = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CustomAttributesDGV = New System.Windows.Forms.DataGridView()
        Me.DisplayNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IndexCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LdapNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObjectTypeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnableCategoriesChk = New System.Windows.Forms.CheckBox()
        Me.RememberAttributesChk = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.UpdatesTab = New System.Windows.Forms.TabPage()
        Me.ProxyDomainBox = New System.Windows.Forms.TextBox()
        Me.ProxyDomainLbl = New System.Windows.Forms.Label()
        Me.ProxyPasswordLbl = New System.Windows.Forms.Label()
        Me.ProxyAuthChk = New System.Windows.Forms.CheckBox()
        Me.ProxyLogonRadio = New System.Windows.Forms.RadioButton()
        Me.ProxyAltRadio = New System.Windows.Forms.RadioButton()
        Me.ProxyBox = New System.Windows.Forms.TextBox()
        Me.ProxyPasswordBox = New System.Windows.Forms.TextBox()
        Me.ProxyUsernameBox = New System.Windows.Forms.TextBox()
        Me.ProxyPortBox = New System.Windows.Forms.TextBox()
        Me.ProxyLbl = New System.Windows.Forms.Label()
        Me.ProxyUsernameLbl = New System.Windows.Forms.Label()
        Me.PortLbl = New System.Windows.Forms.Label()
        Me.UseProxyChk = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.OptionsTabControl.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.QueryFileLocationsTab.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AttributesTab.SuspendLayout()
        Me.CustomAttributesGroupBox.SuspendLayout()
        CType(Me.CustomAttributesDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UpdatesTab.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(511, 457)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(430, 457)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'AddBtn
        '
        Me.AddBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddBtn.Location = New System.Drawing.Point(451, 66)
        Me.AddBtn.Name = "AddBtn"
        Me.AddBtn.Size = New System.Drawing.Size(99, 23)
        Me.AddBtn.TabIndex = 2
        Me.AddBtn.Text = "Add"
        Me.AddBtn.UseVisualStyleBackColor = True
        '
        'RemoveBtn
        '
        Me.RemoveBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveBtn.Location = New System.Drawing.Point(451, 95)
        Me.RemoveBtn.Name = "RemoveBtn"
        Me.RemoveBtn.Size = New System.Drawing.Size(99, 23)
        Me.RemoveBtn.TabIndex = 4
        Me.RemoveBtn.Text = "Remove"
        Me.RemoveBtn.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Directory:"
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseBtn.Location = New System.Drawing.Point(413, 66)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(31, 23)
        Me.BrowseBtn.TabIndex = 1
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'UpdatesChk
        '
        Me.UpdatesChk.AutoSize = True
        Me.UpdatesChk.Location = New System.Drawing.Point(14, 63)
        Me.UpdatesChk.Name = "UpdatesChk"
        Me.UpdatesChk.Size = New System.Drawing.Size(163, 17)
        Me.UpdatesChk.TabIndex = 0
        Me.UpdatesChk.Text = "Check for updates on launch"
        Me.UpdatesChk.UseVisualStyleBackColor = True
        '
        'GetDomainChk
        '
        Me.GetDomainChk.AutoSize = True
        Me.GetDomainChk.Location = New System.Drawing.Point(14, 63)
        Me.GetDomainChk.Name = "GetDomainChk"
        Me.GetDomainChk.Size = New System.Drawing.Size(225, 17)
        Me.GetDomainChk.TabIndex = 1
        Me.GetDomainChk.Text = "Get current user's domain name on launch"
        Me.GetDomainChk.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 299)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(384, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Any subdirectories in the specified directories will also be searched for query f" & _
            "iles"
        '
        'QueryLocationsListBox
        '
        Me.QueryLocationsListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QueryLocationsListBox.FormattingEnabled = True
        Me.QueryLocationsListBox.HorizontalScrollbar = True
        Me.QueryLocationsListBox.Location = New System.Drawing.Point(17, 95)
        Me.QueryLocationsListBox.Name = "QueryLocationsListBox"
        Me.QueryLocationsListBox.Size = New System.Drawing.Size(426, 186)
        Me.QueryLocationsListBox.Sorted = True
        Me.QueryLocationsListBox.TabIndex = 3
        '
        'PathBox
        '
        Me.PathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathBox.Location = New System.Drawing.Point(72, 68)
        Me.PathBox.Name = "PathBox"
        Me.PathBox.Size = New System.Drawing.Size(335, 20)
        Me.PathBox.TabIndex = 0
        '
        'DontAskToCopyQueryChk
        '
        Me.DontAskToCopyQueryChk.AutoSize = True
        Me.DontAskToCopyQueryChk.Location = New System.Drawing.Point(14, 86)
        Me.DontAskToCopyQueryChk.Name = "DontAskToCopyQueryChk"
        Me.DontAskToCopyQueryChk.Size = New System.Drawing.Size(362, 17)
        Me.DontAskToCopyQueryChk.TabIndex = 2
        Me.DontAskToCopyQueryChk.Text = "Don't ask if I want to copy an existing query when creating a new query"
        Me.DontAskToCopyQueryChk.UseVisualStyleBackColor = True
        '
        'ShowFullDnChk
        '
        Me.ShowFullDnChk.AutoSize = True
        Me.ShowFullDnChk.Location = New System.Drawing.Point(14, 109)
        Me.ShowFullDnChk.Name = "ShowFullDnChk"
        Me.ShowFullDnChk.Size = New System.Drawing.Size(326, 17)
        Me.ShowFullDnChk.TabIndex = 3
        Me.ShowFullDnChk.Text = "Show full distinguished names for AD objects in query properties"
        Me.ShowFullDnChk.UseVisualStyleBackColor = True
        '
        'SetDefaultBtn
        '
        Me.SetDefaultBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetDefaultBtn.Location = New System.Drawing.Point(451, 124)
        Me.SetDefaultBtn.Name = "SetDefaultBtn"
        Me.SetDefaultBtn.Size = New System.Drawing.Size(99, 23)
        Me.SetDefaultBtn.TabIndex = 5
        Me.SetDefaultBtn.Text = "Set As Default"
        Me.SetDefaultBtn.UseVisualStyleBackColor = True
        '
        'FailOnSingleDCChk
        '
        Me.FailOnSingleDCChk.AutoSize = True
        Me.FailOnSingleDCChk.Location = New System.Drawing.Point(14, 132)
        Me.FailOnSingleDCChk.Name = "FailOnSingleDCChk"
        Me.FailOnSingleDCChk.Size = New System.Drawing.Size(471, 17)
        Me.FailOnSingleDCChk.TabIndex = 4
        Me.FailOnSingleDCChk.Text = "By default, stop query when a non replicated attribute cannot be retrieved from a" & _
            "t least one DC"
        Me.FailOnSingleDCChk.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label5.Location = New System.Drawing.Point(11, 408)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(319, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Any settings that cannot be edited have been set via Group Policy"
        '
        'GpoLink
        '
        Me.GpoLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GpoLink.AutoSize = True
        Me.GpoLink.Location = New System.Drawing.Point(11, 427)
        Me.GpoLink.Name = "GpoLink"
        Me.GpoLink.Size = New System.Drawing.Size(294, 13)
        Me.GpoLink.TabIndex = 1
        Me.GpoLink.TabStop = True
        Me.GpoLink.Text = "Click here for more information and the Group Policy ADM file"
        '
        'OptionsTabControl
        '
        Me.OptionsTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsTabControl.Controls.Add(Me.GeneralTab)
        Me.OptionsTabControl.Controls.Add(Me.QueryFileLocationsTab)
        Me.OptionsTabControl.Controls.Add(Me.AttributesTab)
        Me.OptionsTabControl.Controls.Add(Me.UpdatesTab)
        Me.OptionsTabControl.Location = New System.Drawing.Point(12, 12)
        Me.OptionsTabControl.Name = "OptionsTabControl"
        Me.OptionsTabControl.SelectedIndex = 0
        Me.OptionsTabControl.Size = New System.Drawing.Size(574, 379)
        Me.OptionsTabControl.TabIndex = 0
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.AppendContainersChk)
        Me.GeneralTab.Controls.Add(Me.SeparateLinesChk)
        Me.GeneralTab.Controls.Add(Me.ContainerPathBox)
        Me.GeneralTab.Controls.Add(Me.ContainerBrowseBtn)
        Me.GeneralTab.Controls.Add(Me.IncludeSubChk)
        Me.GeneralTab.Controls.Add(Me.Label1)
        Me.GeneralTab.Controls.Add(Me.ContainerRadio)
        Me.GeneralTab.Controls.Add(Me.EntireDomainRadio)
        Me.GeneralTab.Controls.Add(Me.PictureBox3)
        Me.GeneralTab.Controls.Add(Me.GroupBox1)
        Me.GeneralTab.Controls.Add(Me.Label6)
        Me.GeneralTab.Controls.Add(Me.GetDomainChk)
        Me.GeneralTab.Controls.Add(Me.DontAskToCopyQueryChk)
        Me.GeneralTab.Controls.Add(Me.FailOnSingleDCChk)
        Me.GeneralTab.Controls.Add(Me.ShowFullDnChk)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = "GeneralTab"
        Me.GeneralTab.Padding = New System.Windows.Forms.Padding(3)
        Me.GeneralTab.Size = New System.Drawing.Size(566, 353)
        Me.GeneralTab.TabIndex = 1
        Me.GeneralTab.Text = "General"
        Me.GeneralTab.UseVisualStyleBackColor = True
        '
        'AppendContainersChk
        '
        Me.AppendContainersChk.AutoSize = True
        Me.AppendContainersChk.Location = New System.Drawing.Point(14, 178)
        Me.AppendContainersChk.Name = "AppendContainersChk"
        Me.AppendContainersChk.Size = New System.Drawing.Size(277, 17)
        Me.AppendContainersChk.TabIndex = 6
        Me.AppendContainersChk.Text = "Show parent containers next to group member names"
        Me.AppendContainersChk.UseVisualStyleBackColor = True
        '
        'SeparateLinesChk
        '
        Me.SeparateLinesChk.AutoSize = True
        Me.SeparateLinesChk.Location = New System.Drawing.Point(14, 155)
        Me.SeparateLinesChk.Name = "SeparateLinesChk"
        Me.SeparateLinesChk.Size = New System.Drawing.Size(358, 17)
        Me.SeparateLinesChk.TabIndex = 5
        Me.SeparateLinesChk.Text = "Show multiple values (such as group membership list) on separate lines"
        Me.SeparateLinesChk.UseVisualStyleBackColor = True
        '
        'ContainerPathBox
        '
        Me.ContainerPathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContainerPathBox.Enabled = False
        Me.ContainerPathBox.Location = New System.Drawing.Point(172, 245)
        Me.ContainerPathBox.Name = "ContainerPathBox"
        Me.ContainerPathBox.Size = New System.Drawing.Size(292, 20)
        Me.ContainerPathBox.TabIndex = 9
        '
        'ContainerBrowseBtn
        '
        Me.ContainerBrowseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContainerBrowseBtn.Enabled = False
        Me.ContainerBrowseBtn.Location = New System.Drawing.Point(470, 243)
        Me.ContainerBrowseBtn.Name = "ContainerBrowseBtn"
        Me.ContainerBrowseBtn.Size = New System.Drawing.Size(84, 23)
        Me.ContainerBrowseBtn.TabIndex = 10
        Me.ContainerBrowseBtn.Text = "Browse"
        Me.ContainerBrowseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ContainerBrowseBtn.UseVisualStyleBackColor = True
        '
        'IncludeSubChk
        '
        Me.IncludeSubChk.AutoSize = True
        Me.IncludeSubChk.Checked = True
        Me.IncludeSubChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeSubChk.Enabled = False
        Me.IncludeSubChk.Location = New System.Drawing.Point(172, 271)
        Me.IncludeSubChk.Name = "IncludeSubChk"
        Me.IncludeSubChk.Size = New System.Drawing.Size(133, 17)
        Me.IncludeSubChk.TabIndex = 11
        Me.IncludeSubChk.Text = "Include sub containers"
        Me.IncludeSubChk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 203)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "By default, queries search the following location:"
        '
        'ContainerRadio
        '
        Me.ContainerRadio.AutoSize = True
        Me.ContainerRadio.Location = New System.Drawing.Point(31, 246)
        Me.ContainerRadio.Name = "ContainerRadio"
        Me.ContainerRadio.Size = New System.Drawing.Size(138, 17)
        Me.ContainerRadio.TabIndex = 8
        Me.ContainerRadio.Text = "The following container:"
        Me.ContainerRadio.UseVisualStyleBackColor = True
        '
        'EntireDomainRadio
        '
        Me.EntireDomainRadio.AutoSize = True
        Me.EntireDomainRadio.Checked = True
        Me.EntireDomainRadio.Location = New System.Drawing.Point(31, 223)
        Me.EntireDomainRadio.Name = "EntireDomainRadio"
        Me.EntireDomainRadio.Size = New System.Drawing.Size(110, 17)
        Me.EntireDomainRadio.TabIndex = 7
        Me.EntireDomainRadio.TabStop = True
        Me.EntireDomainRadio.Text = "The entire domain"
        Me.EntireDomainRadio.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.window_config_32
        Me.PictureBox3.Location = New System.Drawing.Point(13, 11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(539, 8)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(49, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "General Settings"
        '
        'QueryFileLocationsTab
        '
        Me.QueryFileLocationsTab.Controls.Add(Me.PictureBox1)
        Me.QueryFileLocationsTab.Controls.Add(Me.GroupBox2)
        Me.QueryFileLocationsTab.Controls.Add(Me.Label7)
        Me.QueryFileLocationsTab.Controls.Add(Me.SetDefaultBtn)
        Me.QueryFileLocationsTab.Controls.Add(Me.Label2)
        Me.QueryFileLocationsTab.Controls.Add(Me.QueryLocationsListBox)
        Me.QueryFileLocationsTab.Controls.Add(Me.BrowseBtn)
        Me.QueryFileLocationsTab.Controls.Add(Me.PathBox)
        Me.QueryFileLocationsTab.Controls.Add(Me.RemoveBtn)
        Me.QueryFileLocationsTab.Controls.Add(Me.Label3)
        Me.QueryFileLocationsTab.Controls.Add(Me.AddBtn)
        Me.QueryFileLocationsTab.Controls.Add(Me.PictureBox2)
        Me.QueryFileLocationsTab.Location = New System.Drawing.Point(4, 22)
        Me.QueryFileLocationsTab.Name = "QueryFileLocationsTab"
        Me.QueryFileLocationsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.QueryFileLocationsTab.Size = New System.Drawing.Size(566, 353)
        Me.QueryFileLocationsTab.TabIndex = 0
        Me.QueryFileLocationsTab.Text = "Query Files"
        Me.QueryFileLocationsTab.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.files_config_32
        Me.PictureBox1.Location = New System.Drawing.Point(13, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 42)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(539, 8)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(49, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(138, 15)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Query File Locations"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = My.Resources.Resources.info_16
        Me.PictureBox2.Location = New System.Drawing.Point(16, 299)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'AttributesTab
        '
        Me.AttributesTab.Controls.Add(Me.CustomAttributesGroupBox)
        Me.AttributesTab.Controls.Add(Me.EnableCategoriesChk)
        Me.AttributesTab.Controls.Add(Me.RememberAttributesChk)
        Me.AttributesTab.Controls.Add(Me.GroupBox3)
        Me.AttributesTab.Controls.Add(Me.Label4)
        Me.AttributesTab.Controls.Add(Me.PictureBox4)
        Me.AttributesTab.Location = New System.Drawing.Point(4, 22)
        Me.AttributesTab.Name = "AttributesTab"
        Me.AttributesTab.Padding = New System.Windows.Forms.Padding(3)
        Me.AttributesTab.Size = New System.Drawing.Size(566, 353)
        Me.AttributesTab.TabIndex = 2
        Me.AttributesTab.Text = "Attributes"
        Me.AttributesTab.UseVisualStyleBackColor = True
        '
        'CustomAttributesGroupBox
        '
        Me.CustomAttributesGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomAttributesGroupBox.Controls.Add(Me.EditBtn)
        Me.CustomAttributesGroupBox.Controls.Add(Me.CustomAttributeLnk)
        Me.CustomAttributesGroupBox.Controls.Add(Me.CustomAttributesXmlFilePathBox)
        Me.CustomAttributesGroupBox.Controls.Add(Me.RemoveCustomBtn)
        Me.CustomAttributesGroupBox.Controls.Add(Me.AddCustomBtn)
        Me.CustomAttributesGroupBox.Controls.Add(Me.BrowseCustomBtn)
        Me.CustomAttributesGroupBox.Controls.Add(Me.Label9)
        Me.CustomAttributesGroupBox.Controls.Add(Me.CustomAttributesDGV)
        Me.CustomAttributesGroupBox.Location = New System.Drawing.Point(13, 113)
        Me.CustomAttributesGroupBox.Name = "CustomAttributesGroupBox"
        Me.CustomAttributesGroupBox.Size = New System.Drawing.Size(539, 234)
        Me.CustomAttributesGroupBox.TabIndex = 3
        Me.CustomAttributesGroupBox.TabStop = False
        Me.CustomAttributesGroupBox.Text = "Custom Attributes"
        '
        'EditBtn
        '
        Me.EditBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EditBtn.Location = New System.Drawing.Point(96, 198)
        Me.EditBtn.Name = "EditBtn"
        Me.EditBtn.Size = New System.Drawing.Size(75, 23)
        Me.EditBtn.TabIndex = 8
        Me.EditBtn.Text = "Edit"
        Me.EditBtn.UseVisualStyleBackColor = True
        '
        'CustomAttributeLnk
        '
        Me.CustomAttributeLnk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomAttributeLnk.AutoSize = True
        Me.CustomAttributeLnk.Location = New System.Drawing.Point(398, 203)
        Me.CustomAttributeLnk.Name = "CustomAttributeLnk"
        Me.CustomAttributeLnk.Size = New System.Drawing.Size(124, 13)
        Me.CustomAttributeLnk.TabIndex = 10
        Me.CustomAttributeLnk.TabStop = True
        Me.CustomAttributeLnk.Text = "Explain custom attributes"
        '
        'CustomAttributesXmlFilePathBox
        '
        Me.CustomAttributesXmlFilePathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomAttributesXmlFilePathBox.Location = New System.Drawing.Point(160, 25)
        Me.CustomAttributesXmlFilePathBox.Name = "CustomAttributesXmlFilePathBox"
        Me.CustomAttributesXmlFilePathBox.Size = New System.Drawing.Size(283, 20)
        Me.CustomAttributesXmlFilePathBox.TabIndex = 4
        '
        'RemoveCustomBtn
        '
        Me.RemoveCustomBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveCustomBtn.Location = New System.Drawing.Point(177, 198)
        Me.RemoveCustomBtn.Name = "RemoveCustomBtn"
        Me.RemoveCustomBtn.Size = New System.Drawing.Size(75, 23)
        Me.RemoveCustomBtn.TabIndex = 9
        Me.RemoveCustomBtn.Text = "Remove"
        Me.RemoveCustomBtn.UseVisualStyleBackColor = True
        '
        'AddCustomBtn
        '
        Me.AddCustomBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddCustomBtn.Location = New System.Drawing.Point(15, 198)
        Me.AddCustomBtn.Name = "AddCustomBtn"
        Me.AddCustomBtn.Size = New System.Drawing.Size(75, 23)
        Me.AddCustomBtn.TabIndex = 7
        Me.AddCustomBtn.Text = "Add"
        Me.AddCustomBtn.UseVisualStyleBackColor = True
        '
        'BrowseCustomBtn
        '
        Me.BrowseCustomBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseCustomBtn.Location = New System.Drawing.Point(449, 23)
        Me.BrowseCustomBtn.Name = "BrowseCustomBtn"
        Me.BrowseCustomBtn.Size = New System.Drawing.Size(75, 23)
        Me.BrowseCustomBtn.TabIndex = 5
        Me.BrowseCustomBtn.Text = "Browse"
        Me.BrowseCustomBtn.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Store custom attributes here:"
        '
        'CustomAttributesDGV
        '
        Me.CustomAttributesDGV.AllowUserToAddRows = False
        Me.CustomAttributesDGV.AllowUserToDeleteRows = False
        Me.CustomAttributesDGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomAttributesDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CustomAttributesDGV.BackgroundColor = System.Drawing.Color.White
        Me.CustomAttributesDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CustomAttributesDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DisplayNameCol, Me.IndexCol, Me.LdapNameCol, Me.ObjectTypeCol})
        Me.CustomAttributesDGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.CustomAttributesDGV.Location = New System.Drawing.Point(15, 53)
        Me.CustomAttributesDGV.Name = "CustomAttributesDGV"
        Me.CustomAttributesDGV.ReadOnly = True
        Me.CustomAttributesDGV.RowHeadersVisible = False
        Me.CustomAttributesDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CustomAttributesDGV.Size = New System.Drawing.Size(509, 139)
        Me.CustomAttributesDGV.TabIndex = 6
        '
        'DisplayNameCol
        '
        Me.DisplayNameCol.HeaderText = "Display Name"
        Me.DisplayNameCol.Name = "DisplayNameCol"
        Me.DisplayNameCol.ReadOnly = True
        '
        'IndexCol
        '
        Me.IndexCol.HeaderText = "Index"
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.ReadOnly = True
        Me.IndexCol.Visible = False
        '
        'LdapNameCol
        '
        Me.LdapNameCol.FillWeight = 80.0!
        Me.LdapNameCol.HeaderText = "LDAP Name"
        Me.LdapNameCol.Name = "LdapNameCol"
        Me.LdapNameCol.ReadOnly = True
        '
        'ObjectTypeCol
        '
        Me.ObjectTypeCol.HeaderText = "Available For"
        Me.ObjectTypeCol.Name = "ObjectTypeCol"
        Me.ObjectTypeCol.ReadOnly = True
        '
        'EnableCategoriesChk
        '
        Me.EnableCategoriesChk.AutoSize = True
        Me.EnableCategoriesChk.Location = New System.Drawing.Point(14, 86)
        Me.EnableCategoriesChk.Name = "EnableCategoriesChk"
        Me.EnableCategoriesChk.Size = New System.Drawing.Size(173, 17)
        Me.EnableCategoriesChk.TabIndex = 2
        Me.EnableCategoriesChk.Text = "Group attributes into categories"
        Me.EnableCategoriesChk.UseVisualStyleBackColor = True
        '
        'RememberAttributesChk
        '
        Me.RememberAttributesChk.AutoSize = True
        Me.RememberAttributesChk.Location = New System.Drawing.Point(14, 63)
        Me.RememberAttributesChk.Name = "RememberAttributesChk"
        Me.RememberAttributesChk.Size = New System.Drawing.Size(239, 17)
        Me.RememberAttributesChk.TabIndex = 1
        Me.RememberAttributesChk.Text = "Remember attribute selections for each query"
        Me.RememberAttributesChk.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 42)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(539, 8)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(49, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Attribute Settings"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.book_config_32
        Me.PictureBox4.Location = New System.Drawing.Point(13, 12)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'UpdatesTab
        '
        Me.UpdatesTab.Controls.Add(Me.ProxyDomainBox)
        Me.UpdatesTab.Controls.Add(Me.ProxyDomainLbl)
        Me.UpdatesTab.Controls.Add(Me.ProxyPasswordLbl)
        Me.UpdatesTab.Controls.Add(Me.ProxyAuthChk)
        Me.UpdatesTab.Controls.Add(Me.ProxyLogonRadio)
        Me.UpdatesTab.Controls.Add(Me.ProxyAltRadio)
        Me.UpdatesTab.Controls.Add(Me.ProxyBox)
        Me.UpdatesTab.Controls.Add(Me.ProxyPasswordBox)
        Me.UpdatesTab.Controls.Add(Me.ProxyUsernameBox)
        Me.UpdatesTab.Controls.Add(Me.ProxyPortBox)
        Me.UpdatesTab.Controls.Add(Me.ProxyLbl)
        Me.UpdatesTab.Controls.Add(Me.ProxyUsernameLbl)
        Me.UpdatesTab.Controls.Add(Me.PortLbl)
        Me.UpdatesTab.Controls.Add(Me.UseProxyChk)
        Me.UpdatesTab.Controls.Add(Me.UpdatesChk)
        Me.UpdatesTab.Controls.Add(Me.Label8)
        Me.UpdatesTab.Controls.Add(Me.GroupBox4)
        Me.UpdatesTab.Controls.Add(Me.PictureBox5)
        Me.UpdatesTab.Location = New System.Drawing.Point(4, 22)
        Me.UpdatesTab.Name = "UpdatesTab"
        Me.UpdatesTab.Padding = New System.Windows.Forms.Padding(3)
        Me.UpdatesTab.Size = New System.Drawing.Size(566, 353)
        Me.UpdatesTab.TabIndex = 3
        Me.UpdatesTab.Text = "Updates"
        Me.UpdatesTab.UseVisualStyleBackColor = True
        '
        'ProxyDomainBox
        '
        Me.ProxyDomainBox.Location = New System.Drawing.Point(132, 261)
        Me.ProxyDomainBox.Name = "ProxyDomainBox"
        Me.ProxyDomainBox.Size = New System.Drawing.Size(140, 20)
        Me.ProxyDomainBox.TabIndex = 9
        '
        'ProxyDomainLbl
        '
        Me.ProxyDomainLbl.AutoSize = True
        Me.ProxyDomainLbl.Location = New System.Drawing.Point(68, 264)
        Me.ProxyDomainLbl.Name = "ProxyDomainLbl"
        Me.ProxyDomainLbl.Size = New System.Drawing.Size(46, 13)
        Me.ProxyDomainLbl.TabIndex = 16
        Me.ProxyDomainLbl.Text = "Domain:"
        '
        'ProxyPasswordLbl
        '
        Me.ProxyPasswordLbl.AutoSize = True
        Me.ProxyPasswordLbl.Enabled = False
        Me.ProxyPasswordLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProxyPasswordLbl.Location = New System.Drawing.Point(68, 238)
        Me.ProxyPasswordLbl.Name = "ProxyPasswordLbl"
        Me.ProxyPasswordLbl.Size = New System.Drawing.Size(56, 13)
        Me.ProxyPasswordLbl.TabIndex = 15
        Me.ProxyPasswordLbl.Text = "Password:"
        '
        'ProxyAuthChk
        '
        Me.ProxyAuthChk.AutoSize = True
        Me.ProxyAuthChk.Enabled = False
        Me.ProxyAuthChk.Location = New System.Drawing.Point(36, 137)
        Me.ProxyAuthChk.Name = "ProxyAuthChk"
        Me.ProxyAuthChk.Size = New System.Drawing.Size(194, 17)
        Me.ProxyAuthChk.TabIndex = 4
        Me.ProxyAuthChk.Text = "Proxy server requires authentication"
        Me.ProxyAuthChk.UseVisualStyleBackColor = True
        '
        'ProxyLogonRadio
        '
        Me.ProxyLogonRadio.AutoSize = True
        Me.ProxyLogonRadio.Checked = True
        Me.ProxyLogonRadio.Enabled = False
        Me.ProxyLogonRadio.Location = New System.Drawing.Point(52, 160)
        Me.ProxyLogonRadio.Name = "ProxyLogonRadio"
        Me.ProxyLogonRadio.Size = New System.Drawing.Size(143, 17)
        Me.ProxyLogonRadio.TabIndex = 5
        Me.ProxyLogonRadio.TabStop = True
        Me.ProxyLogonRadio.Text = "Use my logon credentials"
        Me.ProxyLogonRadio.UseVisualStyleBackColor = True
        '
        'ProxyAltRadio
        '
        Me.ProxyAltRadio.AutoSize = True
        Me.ProxyAltRadio.Enabled = False
        Me.ProxyAltRadio.Location = New System.Drawing.Point(52, 183)
        Me.ProxyAltRadio.Name = "ProxyAltRadio"
        Me.ProxyAltRadio.Size = New System.Drawing.Size(163, 17)
        Me.ProxyAltRadio.TabIndex = 6
        Me.ProxyAltRadio.Text = "Use the following credentials:"
        Me.ProxyAltRadio.UseVisualStyleBackColor = True
        '
        'ProxyBox
        '
        Me.ProxyBox.Enabled = False
        Me.ProxyBox.Location = New System.Drawing.Point(109, 109)
        Me.ProxyBox.Name = "ProxyBox"
        Me.ProxyBox.Size = New System.Drawing.Size(163, 20)
        Me.ProxyBox.TabIndex = 2
        '
        'ProxyPasswordBox
        '
        Me.ProxyPasswordBox.Enabled = False
        Me.ProxyPasswordBox.Location = New System.Drawing.Point(132, 235)
        Me.ProxyPasswordBox.Name = "ProxyPasswordBox"
        Me.ProxyPasswordBox.Size = New System.Drawing.Size(140, 20)
        Me.ProxyPasswordBox.TabIndex = 8
        Me.ProxyPasswordBox.UseSystemPasswordChar = True
        '
        'ProxyUsernameBox
        '
        Me.ProxyUsernameBox.Enabled = False
        Me.ProxyUsernameBox.Location = New System.Drawing.Point(132, 209)
        Me.ProxyUsernameBox.Name = "ProxyUsernameBox"
        Me.ProxyUsernameBox.Size = New System.Drawing.Size(140, 20)
        Me.ProxyUsernameBox.TabIndex = 7
        '
        'ProxyPortBox
        '
        Me.ProxyPortBox.Enabled = False
        Me.ProxyPortBox.Location = New System.Drawing.Point(317, 109)
        Me.ProxyPortBox.Name = "ProxyPortBox"
        Me.ProxyPortBox.Size = New System.Drawing.Size(58, 20)
        Me.ProxyPortBox.TabIndex = 3
        '
        'ProxyLbl
        '
        Me.ProxyLbl.AutoSize = True
        Me.ProxyLbl.Enabled = False
        Me.ProxyLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProxyLbl.Location = New System.Drawing.Point(33, 112)
        Me.ProxyLbl.Name = "ProxyLbl"
        Me.ProxyLbl.Size = New System.Drawing.Size(70, 13)
        Me.ProxyLbl.TabIndex = 7
        Me.ProxyLbl.Text = "Proxy Server:"
        '
        'ProxyUsernameLbl
        '
        Me.ProxyUsernameLbl.AutoSize = True
        Me.ProxyUsernameLbl.Enabled = False
        Me.ProxyUsernameLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProxyUsernameLbl.Location = New System.Drawing.Point(68, 212)
        Me.ProxyUsernameLbl.Name = "ProxyUsernameLbl"
        Me.ProxyUsernameLbl.Size = New System.Drawing.Size(58, 13)
        Me.ProxyUsernameLbl.TabIndex = 6
        Me.ProxyUsernameLbl.Text = "Username:"
        '
        'PortLbl
        '
        Me.PortLbl.AutoSize = True
        Me.PortLbl.Enabled = False
        Me.PortLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PortLbl.Location = New System.Drawing.Point(282, 112)
        Me.PortLbl.Name = "PortLbl"
        Me.PortLbl.Size = New System.Drawing.Size(29, 13)
        Me.PortLbl.TabIndex = 5
        Me.PortLbl.Text = "Port:"
        '
        'UseProxyChk
        '
        Me.UseProxyChk.AutoSize = True
        Me.UseProxyChk.Location = New System.Drawing.Point(14, 86)
        Me.UseProxyChk.Name = "UseProxyChk"
        Me.UseProxyChk.Size = New System.Drawing.Size(227, 17)
        Me.UseProxyChk.TabIndex = 1
        Me.UseProxyChk.Text = "Internet connection requires a proxy server"
        Me.UseProxyChk.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(49, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 15)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Update Settings"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 42)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(539, 8)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.world_config_32
        Me.PictureBox5.Location = New System.Drawing.Point(13, 11)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 3
        Me.PictureBox5.TabStop = False
        '
        'OptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 492)
        Me.Controls.Add(Me.OptionsTabControl)
        Me.Controls.Add(Me.GpoLink)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 450)
        Me.Name = "OptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.OptionsTabControl.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralTab.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.QueryFileLocationsTab.ResumeLayout(False)
        Me.QueryFileLocationsTab.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AttributesTab.ResumeLayout(False)
        Me.AttributesTab.PerformLayout()
        Me.CustomAttributesGroupBox.ResumeLayout(False)
        Me.CustomAttributesGroupBox.PerformLayout()
        CType(Me.CustomAttributesDGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UpdatesTab.ResumeLayout(False)
        Me.UpdatesTab.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents AddBtn As System.Windows.Forms.Button
    Friend WithEvents RemoveBtn As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents UpdatesChk As System.Windows.Forms.CheckBox
    Friend WithEvents GetDomainChk As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents QueryLocationsListBox As System.Windows.Forms.ListBox
    Friend WithEvents PathBox As System.Windows.Forms.TextBox
    Friend WithEvents DontAskToCopyQueryChk As System.Windows.Forms.CheckBox
    Friend WithEvents ShowFullDnChk As System.Windows.Forms.CheckBox
    Friend WithEvents FailOnSingleDCChk As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GpoLink As System.Windows.Forms.LinkLabel
    Friend WithEvents SetDefaultBtn As System.Windows.Forms.Button
    Friend WithEvents OptionsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents QueryFileLocationsTab As System.Windows.Forms.TabPage
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ContainerRadio As System.Windows.Forms.RadioButton
    Friend WithEvents EntireDomainRadio As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IncludeSubChk As System.Windows.Forms.CheckBox
    Friend WithEvents ContainerPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ContainerBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents AttributesTab As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RememberAttributesChk As System.Windows.Forms.CheckBox
    Friend WithEvents EnableCategoriesChk As System.Windows.Forms.CheckBox
    Friend WithEvents SeparateLinesChk As System.Windows.Forms.CheckBox
    Friend WithEvents UpdatesTab As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents UseProxyChk As System.Windows.Forms.CheckBox
    Friend WithEvents ProxyAuthChk As System.Windows.Forms.CheckBox
    Friend WithEvents ProxyLogonRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ProxyAltRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ProxyBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyPasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyUsernameBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyPortBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyLbl As System.Windows.Forms.Label
    Friend WithEvents ProxyUsernameLbl As System.Windows.Forms.Label
    Friend WithEvents PortLbl As System.Windows.Forms.Label
    Friend WithEvents ProxyPasswordLbl As System.Windows.Forms.Label
    Friend WithEvents ProxyDomainBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyDomainLbl As System.Windows.Forms.Label
    Friend WithEvents AppendContainersChk As System.Windows.Forms.CheckBox
    Friend WithEvents CustomAttributesGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CustomAttributesDGV As System.Windows.Forms.DataGridView
    Friend WithEvents RemoveCustomBtn As System.Windows.Forms.Button
    Friend WithEvents AddCustomBtn As System.Windows.Forms.Button
    Friend WithEvents BrowseCustomBtn As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CustomAttributesXmlFilePathBox As System.Windows.Forms.TextBox
    Friend WithEvents CustomAttributeLnk As System.Windows.Forms.LinkLabel
    Friend WithEvents EditBtn As System.Windows.Forms.Button
    Friend WithEvents DisplayNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IndexCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LdapNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ObjectTypeCol As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
