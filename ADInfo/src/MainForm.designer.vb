Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.OutputDGV = New System.Windows.Forms.DataGridView()
        Me.DGVMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyColumnMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSelectedQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameSelectedQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteSelectedQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewQueryPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunSelectedQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DomainSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisitMyWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendFeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommandLineHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpgradeToStandardEditionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterProductKeyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.NumberOfItemsLoadedLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ReportsTabControl = New System.Windows.Forms.TabControl()
        Me.ComputersPage = New System.Windows.Forms.TabPage()
        Me.ComputersPanel = New System.Windows.Forms.Panel()
        Me.ComputerListView = New System.Windows.Forms.ListView()
        Me.ListViewContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateCommandLineToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QueryImages = New System.Windows.Forms.ImageList(Me.components)
        Me.CustomOnlyCompChk = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ContactsPage = New System.Windows.Forms.TabPage()
        Me.ContactsPanel = New System.Windows.Forms.Panel()
        Me.CustomOnlyContactsChk = New System.Windows.Forms.CheckBox()
        Me.ContactsListView = New System.Windows.Forms.ListView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContainersPage = New System.Windows.Forms.TabPage()
        Me.ContainersPanel = New System.Windows.Forms.Panel()
        Me.CustomOnlyContainersChk = New System.Windows.Forms.CheckBox()
        Me.ContainersListView = New System.Windows.Forms.ListView()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupsPage = New System.Windows.Forms.TabPage()
        Me.GroupsPanel = New System.Windows.Forms.Panel()
        Me.GroupsListView = New System.Windows.Forms.ListView()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.CustomOnlyGroupsChk = New System.Windows.Forms.CheckBox()
        Me.GpoPage = New System.Windows.Forms.TabPage()
        Me.GpoPanel = New System.Windows.Forms.Panel()
        Me.GroupPolicyListView = New System.Windows.Forms.ListView()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.CustomOnlyGpoChk = New System.Windows.Forms.CheckBox()
        Me.PrintersPage = New System.Windows.Forms.TabPage()
        Me.PrintersPanel = New System.Windows.Forms.Panel()
        Me.CustomOnlyPrintersChk = New System.Windows.Forms.CheckBox()
        Me.PrintersListView = New System.Windows.Forms.ListView()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.UsersPage = New System.Windows.Forms.TabPage()
        Me.UsersPanel = New System.Windows.Forms.Panel()
        Me.CustomOnlyUsersChk = New System.Windows.Forms.CheckBox()
        Me.UsersListView = New System.Windows.Forms.ListView()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.SearchTab = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.QueryNameBox = New System.Windows.Forms.TextBox()
        Me.QuerySearchResultsListView = New System.Windows.Forms.ListView()
        Me.NameCol = New System.Windows.Forms.ColumnHeader()
        Me.TypeCol = New System.Windows.Forms.ColumnHeader()
        Me.SearchListViewMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RunSearchToolstripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateCommandLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SearchBtn = New System.Windows.Forms.Button()
        Me.ClearSearchResultsBtn = New System.Windows.Forms.Button()
        Me.TabImages = New System.Windows.Forms.ImageList(Me.components)
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewQueryBtn = New System.Windows.Forms.ToolStripButton()
        Me.EditQueryBtn = New System.Windows.Forms.ToolStripButton()
        Me.DeleteQueryBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportResultsBtn = New System.Windows.Forms.ToolStripButton()
        Me.ManageAttributesBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DomainSettingsBtn = New System.Windows.Forms.ToolStripButton()
        Me.DomainLbl = New System.Windows.Forms.ToolStripLabel()
        Me.QueryTitleLbl = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GenerateCmdBtn = New System.Windows.Forms.Button()
        Me.RunQueryBtn = New System.Windows.Forms.Button()
        Me.ExportBtn = New System.Windows.Forms.Button()
        Me.LowNewQueryBtn = New System.Windows.Forms.Button()
        Me.TypeImages = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.OutputDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DGVMenu.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ReportsTabControl.SuspendLayout()
        Me.ComputersPage.SuspendLayout()
        Me.ComputersPanel.SuspendLayout()
        Me.ListViewContextMenu.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContactsPage.SuspendLayout()
        Me.ContactsPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContainersPage.SuspendLayout()
        Me.ContainersPanel.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupsPage.SuspendLayout()
        Me.GroupsPanel.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GpoPage.SuspendLayout()
        Me.GpoPanel.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrintersPage.SuspendLayout()
        Me.PrintersPanel.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UsersPage.SuspendLayout()
        Me.UsersPanel.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchTab.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SearchListViewMenu.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainToolStrip.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OutputDGV
        '
        Me.OutputDGV.AllowUserToAddRows = False
        Me.OutputDGV.AllowUserToDeleteRows = False
        Me.OutputDGV.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.OutputDGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.OutputDGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputDGV.BackgroundColor = System.Drawing.Color.White
        Me.OutputDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OutputDGV.ContextMenuStrip = Me.DGVMenu
        Me.OutputDGV.Location = New System.Drawing.Point(10, 27)
        Me.OutputDGV.MultiSelect = False
        Me.OutputDGV.Name = "OutputDGV"
        Me.OutputDGV.ReadOnly = True
        Me.OutputDGV.RowHeadersVisible = False
        Me.OutputDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.OutputDGV.Size = New System.Drawing.Size(834, 243)
        Me.OutputDGV.TabIndex = 8
        '
        'DGVMenu
        '
        Me.DGVMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.CopyRowToolStripMenuItem, Me.CopyColumnMenuItem})
        Me.DGVMenu.Name = "DGVMenu"
        Me.DGVMenu.Size = New System.Drawing.Size(171, 70)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = My.Resources.Resources.copy_16
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'CopyRowToolStripMenuItem
        '
        Me.CopyRowToolStripMenuItem.Image = My.Resources.Resources.row_16
        Me.CopyRowToolStripMenuItem.Name = "CopyRowToolStripMenuItem"
        Me.CopyRowToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CopyRowToolStripMenuItem.Text = "Copy Full Row"
        '
        'CopyColumnMenuItem
        '
        Me.CopyColumnMenuItem.Image = My.Resources.Resources.column_16
        Me.CopyColumnMenuItem.Name = "CopyColumnMenuItem"
        Me.CopyColumnMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CopyColumnMenuItem.Text = "Copy Full Column"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.QueryToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(858, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'QueryToolStripMenuItem
        '
        Me.QueryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewQueryToolStripMenuItem, Me.EditSelectedQueryToolStripMenuItem, Me.RenameSelectedQueryToolStripMenuItem, Me.DeleteSelectedQueryToolStripMenuItem, Me.ViewQueryPropertiesToolStripMenuItem, Me.RunSelectedQueryToolStripMenuItem, Me.ToolStripSeparator2, Me.ExportResultsToolStripMenuItem})
        Me.QueryToolStripMenuItem.Enabled = False
        Me.QueryToolStripMenuItem.Name = "QueryToolStripMenuItem"
        Me.QueryToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.QueryToolStripMenuItem.Text = "Query"
        '
        'NewQueryToolStripMenuItem
        '
        Me.NewQueryToolStripMenuItem.Image = My.Resources.Resources.organigram_fav_16
        Me.NewQueryToolStripMenuItem.Name = "NewQueryToolStripMenuItem"
        Me.NewQueryToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.NewQueryToolStripMenuItem.Text = "New Query..."
        '
        'EditSelectedQueryToolStripMenuItem
        '
        Me.EditSelectedQueryToolStripMenuItem.Image = My.Resources.Resources.organigram_write_16
        Me.EditSelectedQueryToolStripMenuItem.Name = "EditSelectedQueryToolStripMenuItem"
        Me.EditSelectedQueryToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.EditSelectedQueryToolStripMenuItem.Text = "Edit Selected Query..."
        '
        'RenameSelectedQueryToolStripMenuItem
        '
        Me.RenameSelectedQueryToolStripMenuItem.Image = My.Resources.Resources.organigram_write_16
        Me.RenameSelectedQueryToolStripMenuItem.Name = "RenameSelectedQueryToolStripMenuItem"
        Me.RenameSelectedQueryToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.RenameSelectedQueryToolStripMenuItem.Text = "Rename Selected Query..."
        '
        'DeleteSelectedQueryToolStripMenuItem
        '
        Me.DeleteSelectedQueryToolStripMenuItem.Image = My.Resources.Resources.organigram_close_16
        Me.DeleteSelectedQueryToolStripMenuItem.Name = "DeleteSelectedQueryToolStripMenuItem"
        Me.DeleteSelectedQueryToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.DeleteSelectedQueryToolStripMenuItem.Text = "Delete Selected Query"
        '
        'ViewQueryPropertiesToolStripMenuItem
        '
        Me.ViewQueryPropertiesToolStripMenuItem.Image = My.Resources.Resources.organigram_info_16
        Me.ViewQueryPropertiesToolStripMenuItem.Name = "ViewQueryPropertiesToolStripMenuItem"
        Me.ViewQueryPropertiesToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ViewQueryPropertiesToolStripMenuItem.Text = "View Selected Query Properties..."
        '
        'RunSelectedQueryToolStripMenuItem
        '
        Me.RunSelectedQueryToolStripMenuItem.Image = My.Resources.Resources.organigram_next_16
        Me.RunSelectedQueryToolStripMenuItem.Name = "RunSelectedQueryToolStripMenuItem"
        Me.RunSelectedQueryToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.RunSelectedQueryToolStripMenuItem.Text = "Run Selected Query..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(243, 6)
        '
        'ExportResultsToolStripMenuItem
        '
        Me.ExportResultsToolStripMenuItem.Image = My.Resources.Resources.summary_next_16
        Me.ExportResultsToolStripMenuItem.Name = "ExportResultsToolStripMenuItem"
        Me.ExportResultsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ExportResultsToolStripMenuItem.Text = "Export Results..."
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DomainSettingsToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'DomainSettingsToolStripMenuItem
        '
        Me.DomainSettingsToolStripMenuItem.Image = My.Resources.Resources.alliance_16
        Me.DomainSettingsToolStripMenuItem.Name = "DomainSettingsToolStripMenuItem"
        Me.DomainSettingsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DomainSettingsToolStripMenuItem.Text = "Domain Settings..."
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OptionsToolStripMenuItem.Text = "Options..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisitMyWebsiteToolStripMenuItem, Me.SendFeedbackToolStripMenuItem, Me.CommandLineHelpToolStripMenuItem, Me.UserGuideToolStripMenuItem, Me.UpgradeToStandardEditionToolStripMenuItem, Me.EnterProductKeyToolStripMenuItem1, Me.ToolStripSeparator7, Me.CheckForUpdatesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'VisitMyWebsiteToolStripMenuItem
        '
        Me.VisitMyWebsiteToolStripMenuItem.Image = My.Resources.Resources.world_next_16
        Me.VisitMyWebsiteToolStripMenuItem.Name = "VisitMyWebsiteToolStripMenuItem"
        Me.VisitMyWebsiteToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.VisitMyWebsiteToolStripMenuItem.Text = "www.prinovan.com"
        '
        'SendFeedbackToolStripMenuItem
        '
        Me.SendFeedbackToolStripMenuItem.Image = My.Resources.Resources.mail_next_16
        Me.SendFeedbackToolStripMenuItem.Name = "SendFeedbackToolStripMenuItem"
        Me.SendFeedbackToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.SendFeedbackToolStripMenuItem.Text = "Send Feedback"
        '
        'CommandLineHelpToolStripMenuItem
        '
        Me.CommandLineHelpToolStripMenuItem.Image = My.Resources.Resources.command_line_161
        Me.CommandLineHelpToolStripMenuItem.Name = "CommandLineHelpToolStripMenuItem"
        Me.CommandLineHelpToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CommandLineHelpToolStripMenuItem.Text = "Command Line Help"
        '
        'UserGuideToolStripMenuItem
        '
        Me.UserGuideToolStripMenuItem.Image = My.Resources.Resources.book_info_16
        Me.UserGuideToolStripMenuItem.Name = "UserGuideToolStripMenuItem"
        Me.UserGuideToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.UserGuideToolStripMenuItem.Text = "User Guide"
        '
        'UpgradeToStandardEditionToolStripMenuItem
        '
        Me.UpgradeToStandardEditionToolStripMenuItem.Image = My.Resources.Resources.windows_up_16
        Me.UpgradeToStandardEditionToolStripMenuItem.Name = "UpgradeToStandardEditionToolStripMenuItem"
        Me.UpgradeToStandardEditionToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.UpgradeToStandardEditionToolStripMenuItem.Text = "Purchase Standard Edition"
        Me.UpgradeToStandardEditionToolStripMenuItem.Visible = False
        '
        'EnterProductKeyToolStripMenuItem1
        '
        Me.EnterProductKeyToolStripMenuItem1.Image = My.Resources.Resources.key_2_16px
        Me.EnterProductKeyToolStripMenuItem1.Name = "EnterProductKeyToolStripMenuItem1"
        Me.EnterProductKeyToolStripMenuItem1.Size = New System.Drawing.Size(212, 22)
        Me.EnterProductKeyToolStripMenuItem1.Text = "Enter Product Key"
        Me.EnterProductKeyToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(209, 6)
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check For Updates"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLbl, Me.ProgBar, Me.NumberOfItemsLoadedLbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 612)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(858, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLbl
        '
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(39, 17)
        Me.StatusLbl.Text = "Ready"
        '
        'ProgBar
        '
        Me.ProgBar.MarqueeAnimationSpeed = 50
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(150, 16)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgBar.Visible = False
        '
        'NumberOfItemsLoadedLbl
        '
        Me.NumberOfItemsLoadedLbl.Name = "NumberOfItemsLoadedLbl"
        Me.NumberOfItemsLoadedLbl.Size = New System.Drawing.Size(93, 17)
        Me.NumberOfItemsLoadedLbl.Text = "0 objects loaded"
        Me.NumberOfItemsLoadedLbl.Visible = False
        '
        'ReportsTabControl
        '
        Me.ReportsTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReportsTabControl.Controls.Add(Me.ComputersPage)
        Me.ReportsTabControl.Controls.Add(Me.ContactsPage)
        Me.ReportsTabControl.Controls.Add(Me.ContainersPage)
        Me.ReportsTabControl.Controls.Add(Me.GroupsPage)
        Me.ReportsTabControl.Controls.Add(Me.GpoPage)
        Me.ReportsTabControl.Controls.Add(Me.PrintersPage)
        Me.ReportsTabControl.Controls.Add(Me.UsersPage)
        Me.ReportsTabControl.Controls.Add(Me.SearchTab)
        Me.ReportsTabControl.ImageList = Me.TabImages
        Me.ReportsTabControl.Location = New System.Drawing.Point(10, 8)
        Me.ReportsTabControl.Name = "ReportsTabControl"
        Me.ReportsTabControl.SelectedIndex = 0
        Me.ReportsTabControl.Size = New System.Drawing.Size(834, 215)
        Me.ReportsTabControl.TabIndex = 0
        '
        'ComputersPage
        '
        Me.ComputersPage.Controls.Add(Me.ComputersPanel)
        Me.ComputersPage.ImageIndex = 2
        Me.ComputersPage.Location = New System.Drawing.Point(4, 26)
        Me.ComputersPage.Name = "ComputersPage"
        Me.ComputersPage.Size = New System.Drawing.Size(826, 185)
        Me.ComputersPage.TabIndex = 2
        Me.ComputersPage.Text = "Computers"
        Me.ComputersPage.UseVisualStyleBackColor = True
        '
        'ComputersPanel
        '
        Me.ComputersPanel.Controls.Add(Me.ComputerListView)
        Me.ComputersPanel.Controls.Add(Me.CustomOnlyCompChk)
        Me.ComputersPanel.Controls.Add(Me.PictureBox3)
        Me.ComputersPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComputersPanel.Location = New System.Drawing.Point(0, 0)
        Me.ComputersPanel.Name = "ComputersPanel"
        Me.ComputersPanel.Size = New System.Drawing.Size(826, 185)
        Me.ComputersPanel.TabIndex = 0
        '
        'ComputerListView
        '
        Me.ComputerListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComputerListView.ContextMenuStrip = Me.ListViewContextMenu
        Me.ComputerListView.HideSelection = False
        Me.ComputerListView.Location = New System.Drawing.Point(71, 12)
        Me.ComputerListView.MultiSelect = False
        Me.ComputerListView.Name = "ComputerListView"
        Me.ComputerListView.Size = New System.Drawing.Size(739, 165)
        Me.ComputerListView.SmallImageList = Me.QueryImages
        Me.ComputerListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ComputerListView.TabIndex = 4
        Me.ComputerListView.UseCompatibleStateImageBehavior = False
        Me.ComputerListView.View = System.Windows.Forms.View.List
        '
        'ListViewContextMenu
        '
        Me.ListViewContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunToolStripMenuItem, Me.GenerateCommandLineToolStripMenuItem1, Me.EditToolStripMenuItem, Me.RenameToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator6, Me.PropertiesToolStripMenuItem})
        Me.ListViewContextMenu.Name = "ListViewContextMenu"
        Me.ListViewContextMenu.Size = New System.Drawing.Size(207, 142)
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.RunToolStripMenuItem.Image = My.Resources.Resources.organigram_next_16
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.RunToolStripMenuItem.Text = "Run"
        '
        'GenerateCommandLineToolStripMenuItem1
        '
        Me.GenerateCommandLineToolStripMenuItem1.Image = My.Resources.Resources.command_line_16
        Me.GenerateCommandLineToolStripMenuItem1.Name = "GenerateCommandLineToolStripMenuItem1"
        Me.GenerateCommandLineToolStripMenuItem1.Size = New System.Drawing.Size(206, 22)
        Me.GenerateCommandLineToolStripMenuItem1.Text = "Generate Command Line"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Image = My.Resources.Resources.organigram_write_16
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Image = My.Resources.Resources.organigram_write_16
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = My.Resources.Resources.organigram_close_16
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(203, 6)
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Image = My.Resources.Resources.organigram_info_16
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        '
        'QueryImages
        '
        Me.QueryImages.ImageStream = CType(resources.GetObject("QueryImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.QueryImages.TransparentColor = System.Drawing.Color.Transparent
        Me.QueryImages.Images.SetKeyName(0, "organigram_16.png")
        Me.QueryImages.Images.SetKeyName(1, "organigram_clock_16.png")
        Me.QueryImages.Images.SetKeyName(2, "organigram_close_16.png")
        Me.QueryImages.Images.SetKeyName(3, "organigram_delete_16.png")
        Me.QueryImages.Images.SetKeyName(4, "organigram_fav_16.png")
        Me.QueryImages.Images.SetKeyName(5, "organigram_ok_16.png")
        Me.QueryImages.Images.SetKeyName(6, "alliance_16.png")
        Me.QueryImages.Images.SetKeyName(7, "brand_16.png")
        Me.QueryImages.Images.SetKeyName(8, "bar_chart_16.png")
        Me.QueryImages.Images.SetKeyName(9, "focus_group_16.png")
        Me.QueryImages.Images.SetKeyName(10, "focus_group_clock_16.png")
        Me.QueryImages.Images.SetKeyName(11, "focus_group_close_16.png")
        Me.QueryImages.Images.SetKeyName(12, "focus_group_delete_16.png")
        Me.QueryImages.Images.SetKeyName(13, "focus_group_help_16.png")
        Me.QueryImages.Images.SetKeyName(14, "focus_group_ok_16.png")
        Me.QueryImages.Images.SetKeyName(15, "focus_group_search_16.png")
        Me.QueryImages.Images.SetKeyName(16, "line_chart_16.png")
        Me.QueryImages.Images.SetKeyName(17, "offer_a_16.png")
        Me.QueryImages.Images.SetKeyName(18, "offer_b_16.png")
        Me.QueryImages.Images.SetKeyName(19, "administrator_16.png")
        Me.QueryImages.Images.SetKeyName(20, "administrator_clock_16.png")
        Me.QueryImages.Images.SetKeyName(21, "administrator_close_16.png")
        Me.QueryImages.Images.SetKeyName(22, "administrator_delete_16.png")
        Me.QueryImages.Images.SetKeyName(23, "administrator_fav_16.png")
        Me.QueryImages.Images.SetKeyName(24, "administrator_help_16.png")
        Me.QueryImages.Images.SetKeyName(25, "administrator_ok_16.png")
        Me.QueryImages.Images.SetKeyName(26, "binoculars_16.png")
        Me.QueryImages.Images.SetKeyName(27, "book_16.png")
        Me.QueryImages.Images.SetKeyName(28, "calendar_16.png")
        Me.QueryImages.Images.SetKeyName(29, "calendar_back_16.png")
        Me.QueryImages.Images.SetKeyName(30, "calendar_delete_16.png")
        Me.QueryImages.Images.SetKeyName(31, "calendar_fav_16.png")
        Me.QueryImages.Images.SetKeyName(32, "calendar_next_16.png")
        Me.QueryImages.Images.SetKeyName(33, "calendar_ok_16.png")
        Me.QueryImages.Images.SetKeyName(34, "chat_16.png")
        Me.QueryImages.Images.SetKeyName(35, "clock_16.png")
        Me.QueryImages.Images.SetKeyName(36, "close_16.png")
        Me.QueryImages.Images.SetKeyName(37, "close_b_16.png")
        Me.QueryImages.Images.SetKeyName(38, "delete_16.png")
        Me.QueryImages.Images.SetKeyName(39, "files_16.png")
        Me.QueryImages.Images.SetKeyName(40, "files_clock_16.png")
        Me.QueryImages.Images.SetKeyName(41, "files_close_16.png")
        Me.QueryImages.Images.SetKeyName(42, "files_delete_16.png")
        Me.QueryImages.Images.SetKeyName(43, "files_fav_16.png")
        Me.QueryImages.Images.SetKeyName(44, "files_ok_16.png")
        Me.QueryImages.Images.SetKeyName(45, "gear_16.png")
        Me.QueryImages.Images.SetKeyName(46, "home_16.png")
        Me.QueryImages.Images.SetKeyName(47, "home_close_16.png")
        Me.QueryImages.Images.SetKeyName(48, "lamp_16.png")
        Me.QueryImages.Images.SetKeyName(49, "mail_16.png")
        Me.QueryImages.Images.SetKeyName(50, "mail_close_16.png")
        Me.QueryImages.Images.SetKeyName(51, "monitor_16.png")
        Me.QueryImages.Images.SetKeyName(52, "monitor_clock_16.png")
        Me.QueryImages.Images.SetKeyName(53, "monitor_close_16.png")
        Me.QueryImages.Images.SetKeyName(54, "monitor_delete_16.png")
        Me.QueryImages.Images.SetKeyName(55, "monitor_fav_16.png")
        Me.QueryImages.Images.SetKeyName(56, "monitor_ok_16.png")
        Me.QueryImages.Images.SetKeyName(57, "network_16.png")
        Me.QueryImages.Images.SetKeyName(58, "network_clock_16.png")
        Me.QueryImages.Images.SetKeyName(59, "network_ok_16.png")
        Me.QueryImages.Images.SetKeyName(60, "printer_16.png")
        Me.QueryImages.Images.SetKeyName(61, "printer_clock_16.png")
        Me.QueryImages.Images.SetKeyName(62, "printer_close_16.png")
        Me.QueryImages.Images.SetKeyName(63, "printer_delete_16.png")
        Me.QueryImages.Images.SetKeyName(64, "printer_fav_16.png")
        Me.QueryImages.Images.SetKeyName(65, "printer_ok_16.png")
        Me.QueryImages.Images.SetKeyName(66, "sphere_16.png")
        Me.QueryImages.Images.SetKeyName(67, "square_16.png")
        Me.QueryImages.Images.SetKeyName(68, "star_16.png")
        Me.QueryImages.Images.SetKeyName(69, "text_bubble_16.png")
        Me.QueryImages.Images.SetKeyName(70, "trash_16.png")
        Me.QueryImages.Images.SetKeyName(71, "trash_clock_16.png")
        Me.QueryImages.Images.SetKeyName(72, "user_16.png")
        Me.QueryImages.Images.SetKeyName(73, "user_clock_16.png")
        Me.QueryImages.Images.SetKeyName(74, "user_close_16.png")
        Me.QueryImages.Images.SetKeyName(75, "user_delete_16.png")
        Me.QueryImages.Images.SetKeyName(76, "user_fav_16.png")
        Me.QueryImages.Images.SetKeyName(77, "user_ok_16.png")
        Me.QueryImages.Images.SetKeyName(78, "window_16.png")
        Me.QueryImages.Images.SetKeyName(79, "world_16.png")
        Me.QueryImages.Images.SetKeyName(80, "account_mail_16.png")
        Me.QueryImages.Images.SetKeyName(81, "account_mail_clock_16.png")
        Me.QueryImages.Images.SetKeyName(82, "account_mail_close_16.png")
        Me.QueryImages.Images.SetKeyName(83, "account_mail_delete_16.png")
        Me.QueryImages.Images.SetKeyName(84, "account_mail_fav_16.png")
        Me.QueryImages.Images.SetKeyName(85, "account_mail_ok_16.png")
        Me.QueryImages.Images.SetKeyName(86, "flood_mail_16.png")
        Me.QueryImages.Images.SetKeyName(87, "database_16.png")
        Me.QueryImages.Images.SetKeyName(88, "objects_16.png")
        Me.QueryImages.Images.SetKeyName(89, "primary_key_16.png")
        Me.QueryImages.Images.SetKeyName(90, "privilege_16.png")
        Me.QueryImages.Images.SetKeyName(91, "privilege_close_16.png")
        Me.QueryImages.Images.SetKeyName(92, "privilege_ok_16.png")
        Me.QueryImages.Images.SetKeyName(93, "script_16.png")
        Me.QueryImages.Images.SetKeyName(94, "script_clock_16.png")
        Me.QueryImages.Images.SetKeyName(95, "script_close_16.png")
        Me.QueryImages.Images.SetKeyName(96, "script_config_16.png")
        Me.QueryImages.Images.SetKeyName(97, "script_delete_16.png")
        Me.QueryImages.Images.SetKeyName(98, "script_fav_16.png")
        Me.QueryImages.Images.SetKeyName(99, "script_level_16.png")
        Me.QueryImages.Images.SetKeyName(100, "script_ok_16.png")
        Me.QueryImages.Images.SetKeyName(101, "antena_ok_128.png")
        Me.QueryImages.Images.SetKeyName(102, "antena_up_48.png")
        Me.QueryImages.Images.SetKeyName(103, "arrow_bi_config_128.png")
        Me.QueryImages.Images.SetKeyName(104, "backup_server_refresh_48.png")
        Me.QueryImages.Images.SetKeyName(105, "broadband_ok_128.png")
        Me.QueryImages.Images.SetKeyName(106, "cookies_ok_128.png")
        Me.QueryImages.Images.SetKeyName(107, "file_sharing_refresh_48.png")
        Me.QueryImages.Images.SetKeyName(108, "floppy_disk_close_128.png")
        Me.QueryImages.Images.SetKeyName(109, "form_config_48.png")
        Me.QueryImages.Images.SetKeyName(110, "gateway_next_48.png")
        Me.QueryImages.Images.SetKeyName(111, "headphones_ok_128.png")
        Me.QueryImages.Images.SetKeyName(112, "mobile_net_ok_128.png")
        Me.QueryImages.Images.SetKeyName(113, "mobile_net_search_128.png")
        Me.QueryImages.Images.SetKeyName(114, "mobile_net_up_48.png")
        Me.QueryImages.Images.SetKeyName(115, "mobile_net_zoom_48.png")
        Me.QueryImages.Images.SetKeyName(116, "mobile_phone_add_48.png")
        Me.QueryImages.Images.SetKeyName(117, "mobile_phone_delete_48.png")
        Me.QueryImages.Images.SetKeyName(118, "mobile_user_refresh_48.png")
        Me.QueryImages.Images.SetKeyName(119, "mobile_user_unlock_128.png")
        Me.QueryImages.Images.SetKeyName(120, "modem_config_128.png")
        Me.QueryImages.Images.SetKeyName(121, "network_software_reload_32.png")
        Me.QueryImages.Images.SetKeyName(122, "network_software_up_32.png")
        Me.QueryImages.Images.SetKeyName(123, "network_software_write_32.png")
        Me.QueryImages.Images.SetKeyName(124, "smile_in_love_close_32.png")
        '
        'CustomOnlyCompChk
        '
        Me.CustomOnlyCompChk.Location = New System.Drawing.Point(6, 67)
        Me.CustomOnlyCompChk.Name = "CustomOnlyCompChk"
        Me.CustomOnlyCompChk.Size = New System.Drawing.Size(65, 59)
        Me.CustomOnlyCompChk.TabIndex = 6
        Me.CustomOnlyCompChk.Text = "Show custom queries only"
        Me.CustomOnlyCompChk.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.monitor_48
        Me.PictureBox3.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 5
        Me.PictureBox3.TabStop = False
        '
        'ContactsPage
        '
        Me.ContactsPage.Controls.Add(Me.ContactsPanel)
        Me.ContactsPage.ImageIndex = 0
        Me.ContactsPage.Location = New System.Drawing.Point(4, 26)
        Me.ContactsPage.Name = "ContactsPage"
        Me.ContactsPage.Size = New System.Drawing.Size(826, 185)
        Me.ContactsPage.TabIndex = 0
        Me.ContactsPage.Text = "Contacts"
        Me.ContactsPage.UseVisualStyleBackColor = True
        '
        'ContactsPanel
        '
        Me.ContactsPanel.Controls.Add(Me.CustomOnlyContactsChk)
        Me.ContactsPanel.Controls.Add(Me.ContactsListView)
        Me.ContactsPanel.Controls.Add(Me.PictureBox1)
        Me.ContactsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactsPanel.Location = New System.Drawing.Point(0, 0)
        Me.ContactsPanel.Name = "ContactsPanel"
        Me.ContactsPanel.Size = New System.Drawing.Size(826, 185)
        Me.ContactsPanel.TabIndex = 0
        '
        'CustomOnlyContactsChk
        '
        Me.CustomOnlyContactsChk.Location = New System.Drawing.Point(6, 67)
        Me.CustomOnlyContactsChk.Name = "CustomOnlyContactsChk"
        Me.CustomOnlyContactsChk.Size = New System.Drawing.Size(65, 59)
        Me.CustomOnlyContactsChk.TabIndex = 1
        Me.CustomOnlyContactsChk.Text = "Show custom queries only"
        Me.CustomOnlyContactsChk.UseVisualStyleBackColor = True
        '
        'ContactsListView
        '
        Me.ContactsListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContactsListView.ContextMenuStrip = Me.ListViewContextMenu
        Me.ContactsListView.HideSelection = False
        Me.ContactsListView.Location = New System.Drawing.Point(71, 12)
        Me.ContactsListView.MultiSelect = False
        Me.ContactsListView.Name = "ContactsListView"
        Me.ContactsListView.Size = New System.Drawing.Size(739, 165)
        Me.ContactsListView.SmallImageList = Me.QueryImages
        Me.ContactsListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ContactsListView.TabIndex = 0
        Me.ContactsListView.UseCompatibleStateImageBehavior = False
        Me.ContactsListView.View = System.Windows.Forms.View.List
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.account_mail_48
        Me.PictureBox1.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ContainersPage
        '
        Me.ContainersPage.Controls.Add(Me.ContainersPanel)
        Me.ContainersPage.ImageIndex = 1
        Me.ContainersPage.Location = New System.Drawing.Point(4, 26)
        Me.ContainersPage.Name = "ContainersPage"
        Me.ContainersPage.Size = New System.Drawing.Size(826, 185)
        Me.ContainersPage.TabIndex = 1
        Me.ContainersPage.Text = "Containers & OUs"
        Me.ContainersPage.UseVisualStyleBackColor = True
        '
        'ContainersPanel
        '
        Me.ContainersPanel.Controls.Add(Me.CustomOnlyContainersChk)
        Me.ContainersPanel.Controls.Add(Me.ContainersListView)
        Me.ContainersPanel.Controls.Add(Me.PictureBox2)
        Me.ContainersPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContainersPanel.Location = New System.Drawing.Point(0, 0)
        Me.ContainersPanel.Name = "ContainersPanel"
        Me.ContainersPanel.Size = New System.Drawing.Size(826, 185)
        Me.ContainersPanel.TabIndex = 0
        '
        'CustomOnlyContainersChk
        '
        Me.CustomOnlyContainersChk.Location = New System.Drawing.Point(6, 67)
        Me.CustomOnlyContainersChk.Name = "CustomOnlyContainersChk"
        Me.CustomOnlyContainersChk.Size = New System.Drawing.Size(65, 59)
        Me.CustomOnlyContainersChk.TabIndex = 5
        Me.CustomOnlyContainersChk.Text = "Show custom queries only"
        Me.CustomOnlyContainersChk.UseVisualStyleBackColor = True
        '
        'ContainersListView
        '
        Me.ContainersListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContainersListView.ContextMenuStrip = Me.ListViewContextMenu
        Me.ContainersListView.HideSelection = False
        Me.ContainersListView.Location = New System.Drawing.Point(71, 12)
        Me.ContainersListView.MultiSelect = False
        Me.ContainersListView.Name = "ContainersListView"
        Me.ContainersListView.Size = New System.Drawing.Size(739, 165)
        Me.ContainersListView.SmallImageList = Me.QueryImages
        Me.ContainersListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ContainersListView.TabIndex = 4
        Me.ContainersListView.UseCompatibleStateImageBehavior = False
        Me.ContainersListView.View = System.Windows.Forms.View.List
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.folder_48
        Me.PictureBox2.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'GroupsPage
        '
        Me.GroupsPage.Controls.Add(Me.GroupsPanel)
        Me.GroupsPage.ImageIndex = 3
        Me.GroupsPage.Location = New System.Drawing.Point(4, 26)
        Me.GroupsPage.Name = "GroupsPage"
        Me.GroupsPage.Size = New System.Drawing.Size(826, 185)
        Me.GroupsPage.TabIndex = 3
        Me.GroupsPage.Text = "Groups"
        Me.GroupsPage.UseVisualStyleBackColor = True
        '
        'GroupsPanel
        '
        Me.GroupsPanel.Controls.Add(Me.GroupsListView)
        Me.GroupsPanel.Controls.Add(Me.PictureBox4)
        Me.GroupsPanel.Controls.Add(Me.CustomOnlyGroupsChk)
        Me.GroupsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupsPanel.Location = New System.Drawing.Point(0, 0)
        Me.GroupsPanel.Name = "GroupsPanel"
        Me.GroupsPanel.Size = New System.Drawing.Size(826, 185)
        Me.GroupsPanel.TabIndex = 0
        '
        'GroupsListView
        '
        Me.GroupsListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupsListView.ContextMenuStrip = Me.ListViewContextMenu
        Me.GroupsListView.HideSelection = False
        Me.GroupsListView.Location = New System.Drawing.Point(71, 12)
        Me.GroupsListView.MultiSelect = False
        Me.GroupsListView.Name = "GroupsListView"
        Me.GroupsListView.Size = New System.Drawing.Size(739, 165)
        Me.GroupsListView.SmallImageList = Me.QueryImages
        Me.GroupsListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.GroupsListView.TabIndex = 1
        Me.GroupsListView.UseCompatibleStateImageBehavior = False
        Me.GroupsListView.View = System.Windows.Forms.View.List
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.group_48
        Me.PictureBox4.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'CustomOnlyGroupsChk
        '
        Me.CustomOnlyGroupsChk.Location = New System.Drawing.Point(6, 67)
        Me.CustomOnlyGroupsChk.Name = "CustomOnlyGroupsChk"
        Me.CustomOnlyGroupsChk.Size = New System.Drawing.Size(65, 59)
        Me.CustomOnlyGroupsChk.TabIndex = 10
        Me.CustomOnlyGroupsChk.Text = "Show custom queries only"
        Me.CustomOnlyGroupsChk.UseVisualStyleBackColor = True
        '
        'GpoPage
        '
        Me.GpoPage.Controls.Add(Me.GpoPanel)
        Me.GpoPage.ImageIndex = 4
        Me.GpoPage.Location = New System.Drawing.Point(4, 26)
        Me.GpoPage.Margin = New System.Windows.Forms.Padding(0)
        Me.GpoPage.Name = "GpoPage"
        Me.GpoPage.Size = New System.Drawing.Size(826, 185)
        Me.GpoPage.TabIndex = 4
        Me.GpoPage.Text = "Group Policy Objects"
        Me.GpoPage.UseVisualStyleBackColor = True
        '
        'GpoPanel
        '
        Me.GpoPanel.Controls.Add(Me.GroupPolicyListView)
        Me.GpoPanel.Controls.Add(Me.PictureBox5)
        Me.GpoPanel.Controls.Add(Me.CustomOnlyGpoChk)
        Me.GpoPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GpoPanel.Location = New System.Drawing.Point(0, 0)
        Me.GpoPanel.Name = "GpoPanel"
        Me.GpoPanel.Size = New System.Drawing.Size(826, 185)
        Me.GpoPanel.TabIndex = 0
        '
        'GroupPolicyListView
        '
        Me.GroupPolicyListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPolicyListView.ContextMenuStrip = Me.ListViewContextMenu
        Me.GroupPolicyListView.HideSelection = False
        Me.GroupPolicyListView.Location = New System.Drawing.Point(71, 12)
        Me.GroupPolicyListView.MultiSelect = False
        Me.GroupPolicyListView.Name = "GroupPolicyListView"
        Me.GroupPolicyListView.Size = New System.Drawing.Size(739, 165)
        Me.GroupPolicyListView.SmallImageList = Me.QueryImages
        Me.GroupPolicyListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.GroupPolicyListView.TabIndex = 1
        Me.GroupPolicyListView.UseCompatibleStateImageBehavior = False
        Me.GroupPolicyListView.View = System.Windows.Forms.View.List
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.script_48
        Me.PictureBox5.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'CustomOnlyGpoChk
        '
        Me.CustomOnlyGpoChk.Location = New System.Drawing.Point(6, 67)
        Me.CustomOnlyGpoChk.Name = "CustomOnlyGpoChk"
        Me.CustomOnlyGpoChk.Size = New System.Drawing.Size(65, 59)
        Me.CustomOnlyGpoChk.TabIndex = 11
        Me.CustomOnlyGpoChk.Text = "Show custom queries only"
        Me.CustomOnlyGpoChk.UseVisualStyleBackColor = True
        '
        'PrintersPage
        '
        Me.PrintersPage.Controls.Add(Me.PrintersPanel)
        Me.PrintersPage.ImageIndex = 5
        Me.PrintersPage.Location = New System.Drawing.Point(4, 26)
        Me.PrintersPage.Name = "PrintersPage"
        Me.PrintersPage.Size = New System.Drawing.Size(826, 185)
        Me.PrintersPage.TabIndex = 5
        Me.PrintersPage.Text = "Printers"
        Me.PrintersPage.UseVisualStyleBackColor = True
        '
        'PrintersPanel
        '
        Me.PrintersPanel.Controls.Add(Me.CustomOnlyPrintersChk)
        Me.PrintersPanel.Controls.Add(Me.PrintersListView)
        Me.PrintersPanel.Controls.Add(Me.PictureBox6)
        Me.PrintersPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintersPanel.Location = New System.Drawing.Point(0, 0)
        Me.PrintersPanel.Name = "PrintersPanel"
        Me.PrintersPanel.Size = New System.Drawing.Size(826, 185)
        Me.PrintersPanel.TabIndex = 0
        '
        'CustomOnlyPrintersChk
        '
        Me.CustomOnlyPrintersChk.Location = New System.Drawing.Point(6, 67)
        Me.CustomOnlyPrintersChk.Name = "CustomOnlyPrintersChk"
        Me.CustomOnlyPrintersChk.Size = New System.Drawing.Size(65, 59)
        Me.CustomOnlyPrintersChk.TabIndex = 13
        Me.CustomOnlyPrintersChk.Text = "Show custom queries only"
        Me.CustomOnlyPrintersChk.UseVisualStyleBackColor = True
        '
        'PrintersListView
        '
        Me.PrintersListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintersListView.ContextMenuStrip = Me.ListViewContextMenu
        Me.PrintersListView.HideSelection = False
        Me.PrintersListView.Location = New System.Drawing.Point(71, 12)
        Me.PrintersListView.MultiSelect = False
        Me.PrintersListView.Name = "PrintersListView"
        Me.PrintersListView.Size = New System.Drawing.Size(739, 165)
        Me.PrintersListView.SmallImageList = Me.QueryImages
        Me.PrintersListView.TabIndex = 1
        Me.PrintersListView.UseCompatibleStateImageBehavior = False
        Me.PrintersListView.View = System.Windows.Forms.View.List
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.printer_48
        Me.PictureBox6.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 0
        Me.PictureBox6.TabStop = False
        '
        'UsersPage
        '
        Me.UsersPage.Controls.Add(Me.UsersPanel)
        Me.UsersPage.ImageIndex = 6
        Me.UsersPage.Location = New System.Drawing.Point(4, 26)
        Me.UsersPage.Name = "UsersPage"
        Me.UsersPage.Size = New System.Drawing.Size(826, 185)
        Me.UsersPage.TabIndex = 6
        Me.UsersPage.Text = "Users"
        Me.UsersPage.UseVisualStyleBackColor = True
        '
        'UsersPanel
        '
        Me.UsersPanel.Controls.Add(Me.CustomOnlyUsersChk)
        Me.UsersPanel.Controls.Add(Me.UsersListView)
        Me.UsersPanel.Controls.Add(Me.PictureBox7)
        Me.UsersPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsersPanel.Location = New System.Drawing.Point(0, 0)
        Me.UsersPanel.Name = "UsersPanel"
        Me.UsersPanel.Size = New System.Drawing.Size(826, 185)
        Me.UsersPanel.TabIndex = 0
        '
        'CustomOnlyUsersChk
        '
        Me.CustomOnlyUsersChk.Location = New System.Drawing.Point(6, 67)
        Me.CustomOnlyUsersChk.Name = "CustomOnlyUsersChk"
        Me.CustomOnlyUsersChk.Size = New System.Drawing.Size(65, 59)
        Me.CustomOnlyUsersChk.TabIndex = 12
        Me.CustomOnlyUsersChk.Text = "Show custom queries only"
        Me.CustomOnlyUsersChk.UseVisualStyleBackColor = True
        '
        'UsersListView
        '
        Me.UsersListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsersListView.ContextMenuStrip = Me.ListViewContextMenu
        Me.UsersListView.HideSelection = False
        Me.UsersListView.Location = New System.Drawing.Point(71, 12)
        Me.UsersListView.MultiSelect = False
        Me.UsersListView.Name = "UsersListView"
        Me.UsersListView.Size = New System.Drawing.Size(739, 165)
        Me.UsersListView.SmallImageList = Me.QueryImages
        Me.UsersListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.UsersListView.TabIndex = 1
        Me.UsersListView.UseCompatibleStateImageBehavior = False
        Me.UsersListView.View = System.Windows.Forms.View.List
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.user_48
        Me.PictureBox7.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 0
        Me.PictureBox7.TabStop = False
        '
        'SearchTab
        '
        Me.SearchTab.Controls.Add(Me.Panel1)
        Me.SearchTab.ImageIndex = 8
        Me.SearchTab.Location = New System.Drawing.Point(4, 26)
        Me.SearchTab.Name = "SearchTab"
        Me.SearchTab.Padding = New System.Windows.Forms.Padding(3)
        Me.SearchTab.Size = New System.Drawing.Size(826, 185)
        Me.SearchTab.TabIndex = 7
        Me.SearchTab.Text = "Search"
        Me.SearchTab.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.QueryNameBox)
        Me.Panel1.Controls.Add(Me.QuerySearchResultsListView)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox8)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.SearchBtn)
        Me.Panel1.Controls.Add(Me.ClearSearchResultsBtn)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(820, 179)
        Me.Panel1.TabIndex = 8
        '
        'QueryNameBox
        '
        Me.QueryNameBox.Location = New System.Drawing.Point(79, 79)
        Me.QueryNameBox.Name = "QueryNameBox"
        Me.QueryNameBox.Size = New System.Drawing.Size(209, 20)
        Me.QueryNameBox.TabIndex = 0
        '
        'QuerySearchResultsListView
        '
        Me.QuerySearchResultsListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QuerySearchResultsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameCol, Me.TypeCol})
        Me.QuerySearchResultsListView.ContextMenuStrip = Me.SearchListViewMenu
        Me.QuerySearchResultsListView.HideSelection = False
        Me.QuerySearchResultsListView.Location = New System.Drawing.Point(294, 8)
        Me.QuerySearchResultsListView.Name = "QuerySearchResultsListView"
        Me.QuerySearchResultsListView.Size = New System.Drawing.Size(514, 167)
        Me.QuerySearchResultsListView.SmallImageList = Me.QueryImages
        Me.QuerySearchResultsListView.TabIndex = 3
        Me.QuerySearchResultsListView.UseCompatibleStateImageBehavior = False
        Me.QuerySearchResultsListView.View = System.Windows.Forms.View.Details
        '
        'NameCol
        '
        Me.NameCol.Text = "Query Name"
        Me.NameCol.Width = 340
        '
        'TypeCol
        '
        Me.TypeCol.Text = "Type"
        Me.TypeCol.Width = 130
        '
        'SearchListViewMenu
        '
        Me.SearchListViewMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunSearchToolstripMenuItem, Me.GenerateCommandLineToolStripMenuItem, Me.ToolStripSeparator4, Me.PropertiesSearchToolStripMenuItem})
        Me.SearchListViewMenu.Name = "SearchListViewMenu"
        Me.SearchListViewMenu.Size = New System.Drawing.Size(207, 76)
        '
        'RunSearchToolstripMenuItem
        '
        Me.RunSearchToolstripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.RunSearchToolstripMenuItem.Image = My.Resources.Resources.organigram_next_16
        Me.RunSearchToolstripMenuItem.Name = "RunSearchToolstripMenuItem"
        Me.RunSearchToolstripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.RunSearchToolstripMenuItem.Text = "Run"
        '
        'GenerateCommandLineToolStripMenuItem
        '
        Me.GenerateCommandLineToolStripMenuItem.Image = My.Resources.Resources.command_line_16
        Me.GenerateCommandLineToolStripMenuItem.Name = "GenerateCommandLineToolStripMenuItem"
        Me.GenerateCommandLineToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.GenerateCommandLineToolStripMenuItem.Text = "Generate Command Line"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(203, 6)
        '
        'PropertiesSearchToolStripMenuItem
        '
        Me.PropertiesSearchToolStripMenuItem.Image = My.Resources.Resources.organigram_info_16
        Me.PropertiesSearchToolStripMenuItem.Name = "PropertiesSearchToolStripMenuItem"
        Me.PropertiesSearchToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.PropertiesSearchToolStripMenuItem.Text = "Properties"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(6, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 8)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(60, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(222, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Search for a query in any of the other tabs by entering part of the query name he" & _
    "re"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.zoom_48
        Me.PictureBox8.Location = New System.Drawing.Point(6, 8)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 7
        Me.PictureBox8.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Query Name:"
        '
        'SearchBtn
        '
        Me.SearchBtn.Enabled = False
        Me.SearchBtn.Location = New System.Drawing.Point(79, 111)
        Me.SearchBtn.Name = "SearchBtn"
        Me.SearchBtn.Size = New System.Drawing.Size(75, 23)
        Me.SearchBtn.TabIndex = 1
        Me.SearchBtn.Text = "Search"
        Me.SearchBtn.UseVisualStyleBackColor = True
        '
        'ClearSearchResultsBtn
        '
        Me.ClearSearchResultsBtn.Location = New System.Drawing.Point(160, 111)
        Me.ClearSearchResultsBtn.Name = "ClearSearchResultsBtn"
        Me.ClearSearchResultsBtn.Size = New System.Drawing.Size(99, 23)
        Me.ClearSearchResultsBtn.TabIndex = 2
        Me.ClearSearchResultsBtn.Text = "Clear Results"
        Me.ClearSearchResultsBtn.UseVisualStyleBackColor = True
        '
        'TabImages
        '
        Me.TabImages.ImageStream = CType(resources.GetObject("TabImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TabImages.TransparentColor = System.Drawing.Color.Transparent
        Me.TabImages.Images.SetKeyName(0, "account_mail_24.png")
        Me.TabImages.Images.SetKeyName(1, "folder_24.png")
        Me.TabImages.Images.SetKeyName(2, "monitor_24.png")
        Me.TabImages.Images.SetKeyName(3, "group_24.png")
        Me.TabImages.Images.SetKeyName(4, "script_24.png")
        Me.TabImages.Images.SetKeyName(5, "printer_24.png")
        Me.TabImages.Images.SetKeyName(6, "user_24.png")
        Me.TabImages.Images.SetKeyName(7, "organigram_16.png")
        Me.TabImages.Images.SetKeyName(8, "zoom_16.png")
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewQueryBtn, Me.EditQueryBtn, Me.DeleteQueryBtn, Me.ToolStripSeparator1, Me.ExportResultsBtn, Me.ManageAttributesBtn, Me.ToolStripSeparator3, Me.DomainSettingsBtn, Me.DomainLbl})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.MainToolStrip.Name = "MainToolStrip"
        Me.MainToolStrip.Size = New System.Drawing.Size(858, 25)
        Me.MainToolStrip.TabIndex = 4
        Me.MainToolStrip.Text = "MainToolStrip"
        '
        'NewQueryBtn
        '
        Me.NewQueryBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewQueryBtn.Enabled = False
        Me.NewQueryBtn.Image = My.Resources.Resources.organigram_fav_16
        Me.NewQueryBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewQueryBtn.Name = "NewQueryBtn"
        Me.NewQueryBtn.Size = New System.Drawing.Size(23, 22)
        Me.NewQueryBtn.Text = "New Query"
        '
        'EditQueryBtn
        '
        Me.EditQueryBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditQueryBtn.Enabled = False
        Me.EditQueryBtn.Image = My.Resources.Resources.organigram_write_16
        Me.EditQueryBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditQueryBtn.Name = "EditQueryBtn"
        Me.EditQueryBtn.Size = New System.Drawing.Size(23, 22)
        Me.EditQueryBtn.Text = "Edit Selected Query"
        '
        'DeleteQueryBtn
        '
        Me.DeleteQueryBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteQueryBtn.Enabled = False
        Me.DeleteQueryBtn.Image = My.Resources.Resources.organigram_close_16
        Me.DeleteQueryBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteQueryBtn.Name = "DeleteQueryBtn"
        Me.DeleteQueryBtn.Size = New System.Drawing.Size(23, 22)
        Me.DeleteQueryBtn.Text = "Delete Selected Query"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ExportResultsBtn
        '
        Me.ExportResultsBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExportResultsBtn.Image = My.Resources.Resources.summary_next_16
        Me.ExportResultsBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExportResultsBtn.Name = "ExportResultsBtn"
        Me.ExportResultsBtn.Size = New System.Drawing.Size(23, 22)
        Me.ExportResultsBtn.Text = "Export Results"
        '
        'ManageAttributesBtn
        '
        Me.ManageAttributesBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ManageAttributesBtn.Image = My.Resources.Resources.book_config_16
        Me.ManageAttributesBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ManageAttributesBtn.Name = "ManageAttributesBtn"
        Me.ManageAttributesBtn.Size = New System.Drawing.Size(23, 22)
        Me.ManageAttributesBtn.Text = "Manage Custom Attributes"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'DomainSettingsBtn
        '
        Me.DomainSettingsBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DomainSettingsBtn.Image = My.Resources.Resources.alliance_16
        Me.DomainSettingsBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DomainSettingsBtn.Name = "DomainSettingsBtn"
        Me.DomainSettingsBtn.Size = New System.Drawing.Size(23, 22)
        Me.DomainSettingsBtn.Text = "Domain Settings"
        '
        'DomainLbl
        '
        Me.DomainLbl.Name = "DomainLbl"
        Me.DomainLbl.Size = New System.Drawing.Size(124, 22)
        Me.DomainLbl.Text = "Current user's domain"
        '
        'QueryTitleLbl
        '
        Me.QueryTitleLbl.AutoSize = True
        Me.QueryTitleLbl.Location = New System.Drawing.Point(7, 10)
        Me.QueryTitleLbl.Name = "QueryTitleLbl"
        Me.QueryTitleLbl.Size = New System.Drawing.Size(73, 13)
        Me.QueryTitleLbl.TabIndex = 5
        Me.QueryTitleLbl.Text = "Query Results"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GenerateCmdBtn)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ReportsTabControl)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RunQueryBtn)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ExportBtn)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LowNewQueryBtn)
        Me.SplitContainer1.Panel1MinSize = 150
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.QueryTitleLbl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.OutputDGV)
        Me.SplitContainer1.Size = New System.Drawing.Size(858, 563)
        Me.SplitContainer1.SplitterDistance = 271
        Me.SplitContainer1.TabIndex = 10
        '
        'GenerateCmdBtn
        '
        Me.GenerateCmdBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenerateCmdBtn.Enabled = False
        Me.GenerateCmdBtn.Image = My.Resources.Resources.command_line_16
        Me.GenerateCmdBtn.Location = New System.Drawing.Point(258, 231)
        Me.GenerateCmdBtn.Name = "GenerateCmdBtn"
        Me.GenerateCmdBtn.Size = New System.Drawing.Size(160, 26)
        Me.GenerateCmdBtn.TabIndex = 8
        Me.GenerateCmdBtn.Text = "Generate Command Line"
        Me.GenerateCmdBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.GenerateCmdBtn.UseVisualStyleBackColor = True
        '
        'RunQueryBtn
        '
        Me.RunQueryBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RunQueryBtn.Enabled = False
        Me.RunQueryBtn.Image = My.Resources.Resources.organigram_next_16
        Me.RunQueryBtn.Location = New System.Drawing.Point(120, 231)
        Me.RunQueryBtn.Name = "RunQueryBtn"
        Me.RunQueryBtn.Size = New System.Drawing.Size(132, 26)
        Me.RunQueryBtn.TabIndex = 6
        Me.RunQueryBtn.Text = "Run Selected Query"
        Me.RunQueryBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RunQueryBtn.UseVisualStyleBackColor = True
        '
        'ExportBtn
        '
        Me.ExportBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ExportBtn.Image = My.Resources.Resources.summary_next_16
        Me.ExportBtn.Location = New System.Drawing.Point(424, 231)
        Me.ExportBtn.Name = "ExportBtn"
        Me.ExportBtn.Size = New System.Drawing.Size(118, 26)
        Me.ExportBtn.TabIndex = 7
        Me.ExportBtn.Text = "Export Results"
        Me.ExportBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ExportBtn.UseVisualStyleBackColor = True
        '
        'LowNewQueryBtn
        '
        Me.LowNewQueryBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LowNewQueryBtn.Image = My.Resources.Resources.organigram_fav_16
        Me.LowNewQueryBtn.Location = New System.Drawing.Point(10, 231)
        Me.LowNewQueryBtn.Name = "LowNewQueryBtn"
        Me.LowNewQueryBtn.Size = New System.Drawing.Size(104, 26)
        Me.LowNewQueryBtn.TabIndex = 5
        Me.LowNewQueryBtn.Text = "New Query"
        Me.LowNewQueryBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.LowNewQueryBtn.UseVisualStyleBackColor = True
        '
        'TypeImages
        '
        Me.TypeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.TypeImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.TypeImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(858, 634)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AD Info - Prinovan.com"
        CType(Me.OutputDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DGVMenu.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ReportsTabControl.ResumeLayout(False)
        Me.ComputersPage.ResumeLayout(False)
        Me.ComputersPanel.ResumeLayout(False)
        Me.ComputersPanel.PerformLayout()
        Me.ListViewContextMenu.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContactsPage.ResumeLayout(False)
        Me.ContactsPanel.ResumeLayout(False)
        Me.ContactsPanel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContainersPage.ResumeLayout(False)
        Me.ContainersPanel.ResumeLayout(False)
        Me.ContainersPanel.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupsPage.ResumeLayout(False)
        Me.GroupsPanel.ResumeLayout(False)
        Me.GroupsPanel.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GpoPage.ResumeLayout(False)
        Me.GpoPanel.ResumeLayout(False)
        Me.GpoPanel.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrintersPage.ResumeLayout(False)
        Me.PrintersPanel.ResumeLayout(False)
        Me.PrintersPanel.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UsersPage.ResumeLayout(False)
        Me.UsersPanel.ResumeLayout(False)
        Me.UsersPanel.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchTab.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SearchListViewMenu.ResumeLayout(False)
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OutputDGV As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ReportsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents ContactsPage As System.Windows.Forms.TabPage
    Friend WithEvents ContainersPage As System.Windows.Forms.TabPage
    Friend WithEvents ComputersPage As System.Windows.Forms.TabPage
    Friend WithEvents GroupsPage As System.Windows.Forms.TabPage
    Friend WithEvents GpoPage As System.Windows.Forms.TabPage
    Friend WithEvents PrintersPage As System.Windows.Forms.TabPage
    Friend WithEvents UsersPage As System.Windows.Forms.TabPage
    Friend WithEvents StatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabImages As System.Windows.Forms.ImageList
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewQueryBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditQueryBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QueryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactsPanel As System.Windows.Forms.Panel
    Friend WithEvents ContainersPanel As System.Windows.Forms.Panel
    Friend WithEvents ComputersPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupsPanel As System.Windows.Forms.Panel
    Friend WithEvents GpoPanel As System.Windows.Forms.Panel
    Friend WithEvents UsersPanel As System.Windows.Forms.Panel
    Friend WithEvents ExportResultsBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ContactsListView As System.Windows.Forms.ListView
    Friend WithEvents QueryTitleLbl As System.Windows.Forms.Label
    Friend WithEvents RunQueryBtn As System.Windows.Forms.Button
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewQueryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSelectedQueryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DomainSettingsBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents NumberOfItemsLoadedLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DomainSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunSelectedQueryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContainersListView As System.Windows.Forms.ListView
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents VisitMyWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendFeedbackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ComputerListView As System.Windows.Forms.ListView
    Friend WithEvents DeleteQueryBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteSelectedQueryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox

    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents GroupsListView As ListView
    Friend WithEvents GroupPolicyListView As ListView
    Friend WithEvents UsersListView As ListView
    Friend WithEvents ListViewContextMenu As ContextMenuStrip
    Friend WithEvents RunToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewQueryPropertiesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UserGuideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintersPanel As Panel
    Friend WithEvents PrintersListView As ListView
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents EditToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents DGVMenu As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenameSelectedQueryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QueryImages As ImageList
    Friend WithEvents ExportResultsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportBtn As Button
    Friend WithEvents LowNewQueryBtn As Button
    Friend WithEvents CopyRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents CustomOnlyCompChk As CheckBox
    Friend WithEvents CustomOnlyContactsChk As CheckBox
    Friend WithEvents CustomOnlyContainersChk As CheckBox
    Friend WithEvents CustomOnlyGroupsChk As CheckBox
    Friend WithEvents CustomOnlyGpoChk As CheckBox
    Friend WithEvents CustomOnlyPrintersChk As CheckBox
    Friend WithEvents CustomOnlyUsersChk As CheckBox
    Friend WithEvents CopyColumnMenuItem As ToolStripMenuItem
    Friend WithEvents SearchTab As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ClearSearchResultsBtn As Button
    Friend WithEvents SearchBtn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents QueryNameBox As TextBox
    Friend WithEvents QuerySearchResultsListView As ListView
    Friend WithEvents NameCol As ColumnHeader
    Friend WithEvents TypeCol As ColumnHeader
    Friend WithEvents TypeImages As ImageList

    Friend WithEvents Panel1 As Panel
    Friend WithEvents SearchListViewMenu As ContextMenuStrip
    Friend WithEvents RunSearchToolstripMenuItem As ToolStripMenuItem
    Friend WithEvents PropertiesSearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ManageAttributesBtn As ToolStripButton
    Friend WithEvents DomainLbl As ToolStripLabel
    Friend WithEvents GenerateCommandLineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GenerateCommandLineToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GenerateCmdBtn As Button
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents CommandLineHelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpgradeToStandardEditionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnterProductKeyToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
End Class
