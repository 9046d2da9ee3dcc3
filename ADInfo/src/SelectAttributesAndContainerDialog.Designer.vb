<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAttributesAndContainerDialog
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
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("General", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Account", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Address", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Telephone", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Organization", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Non Replicated", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Group Membership", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Group Members", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup10 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Exchange", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup11 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Profile", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup12 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("System", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup13 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Other", System.Windows.Forms.HorizontalAlignment.Left)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectAttributesAndContainerDialog))
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.OUBox = New System.Windows.Forms.TextBox()
        Me.IncludeSubChk = New System.Windows.Forms.CheckBox()
        Me.SearchLocationGroupBox = New System.Windows.Forms.GroupBox()
        Me.OUChk = New System.Windows.Forms.RadioButton()
        Me.EntireDomainRadio = New System.Windows.Forms.RadioButton()
        Me.AttributesGroupBox = New System.Windows.Forms.GroupBox()
        Me.AddCustomBtn = New System.Windows.Forms.Button()
        Me.AttributesListBox = New System.Windows.Forms.ListView()
        Me.MainColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DeselectAllBtn = New System.Windows.Forms.Button()
        Me.SelectAllBtn = New System.Windows.Forms.Button()
        Me.NoCacheChk = New System.Windows.Forms.CheckBox()
        Me.DirectCsvChk = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.MainImage = New System.Windows.Forms.PictureBox()
        Me.SearchLocationGroupBox.SuspendLayout()
        Me.AttributesGroupBox.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(378, 606)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 6
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(297, 606)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 5
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 53)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(441, 8)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(63, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(358, 28)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Select the attributes that you would like to be included in the output of this qu" & _
            "ery and optionally limit the query to a specific container or OU"
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseBtn.Enabled = False
        Me.BrowseBtn.Location = New System.Drawing.Point(350, 62)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(80, 23)
        Me.BrowseBtn.TabIndex = 3
        Me.BrowseBtn.Text = "Browse"
        Me.BrowseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'OUBox
        '
        Me.OUBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OUBox.Location = New System.Drawing.Point(34, 64)
        Me.OUBox.Name = "OUBox"
        Me.OUBox.Size = New System.Drawing.Size(310, 20)
        Me.OUBox.TabIndex = 2
        '
        'IncludeSubChk
        '
        Me.IncludeSubChk.AutoSize = True
        Me.IncludeSubChk.Checked = True
        Me.IncludeSubChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeSubChk.Enabled = False
        Me.IncludeSubChk.Location = New System.Drawing.Point(34, 90)
        Me.IncludeSubChk.Name = "IncludeSubChk"
        Me.IncludeSubChk.Size = New System.Drawing.Size(133, 17)
        Me.IncludeSubChk.TabIndex = 4
        Me.IncludeSubChk.Text = "Include sub containers"
        Me.IncludeSubChk.UseVisualStyleBackColor = True
        '
        'SearchLocationGroupBox
        '
        Me.SearchLocationGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchLocationGroupBox.Controls.Add(Me.OUChk)
        Me.SearchLocationGroupBox.Controls.Add(Me.EntireDomainRadio)
        Me.SearchLocationGroupBox.Controls.Add(Me.OUBox)
        Me.SearchLocationGroupBox.Controls.Add(Me.IncludeSubChk)
        Me.SearchLocationGroupBox.Controls.Add(Me.BrowseBtn)
        Me.SearchLocationGroupBox.Location = New System.Drawing.Point(12, 71)
        Me.SearchLocationGroupBox.Name = "SearchLocationGroupBox"
        Me.SearchLocationGroupBox.Size = New System.Drawing.Size(441, 119)
        Me.SearchLocationGroupBox.TabIndex = 1
        Me.SearchLocationGroupBox.TabStop = False
        Me.SearchLocationGroupBox.Text = "Search Location"
        '
        'OUChk
        '
        Me.OUChk.AutoSize = True
        Me.OUChk.Location = New System.Drawing.Point(15, 41)
        Me.OUChk.Name = "OUChk"
        Me.OUChk.Size = New System.Drawing.Size(150, 17)
        Me.OUChk.TabIndex = 1
        Me.OUChk.Text = "Only search this container:"
        Me.OUChk.UseVisualStyleBackColor = True
        '
        'EntireDomainRadio
        '
        Me.EntireDomainRadio.AutoSize = True
        Me.EntireDomainRadio.Checked = True
        Me.EntireDomainRadio.Location = New System.Drawing.Point(15, 21)
        Me.EntireDomainRadio.Name = "EntireDomainRadio"
        Me.EntireDomainRadio.Size = New System.Drawing.Size(125, 17)
        Me.EntireDomainRadio.TabIndex = 0
        Me.EntireDomainRadio.TabStop = True
        Me.EntireDomainRadio.Text = "Search entire domain"
        Me.EntireDomainRadio.UseVisualStyleBackColor = True
        '
        'AttributesGroupBox
        '
        Me.AttributesGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttributesGroupBox.Controls.Add(Me.AddCustomBtn)
        Me.AttributesGroupBox.Controls.Add(Me.AttributesListBox)
        Me.AttributesGroupBox.Controls.Add(Me.DeselectAllBtn)
        Me.AttributesGroupBox.Controls.Add(Me.SelectAllBtn)
        Me.AttributesGroupBox.Location = New System.Drawing.Point(12, 202)
        Me.AttributesGroupBox.Name = "AttributesGroupBox"
        Me.AttributesGroupBox.Size = New System.Drawing.Size(441, 301)
        Me.AttributesGroupBox.TabIndex = 0
        Me.AttributesGroupBox.TabStop = False
        Me.AttributesGroupBox.Text = "Attributes to Include in Results"
        '
        'AddCustomBtn
        '
        Me.AddCustomBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddCustomBtn.Location = New System.Drawing.Point(276, 270)
        Me.AddCustomBtn.Name = "AddCustomBtn"
        Me.AddCustomBtn.Size = New System.Drawing.Size(150, 23)
        Me.AddCustomBtn.TabIndex = 5
        Me.AddCustomBtn.Text = "Add Custom Attributes"
        Me.AddCustomBtn.UseVisualStyleBackColor = True
        '
        'AttributesListBox
        '
        Me.AttributesListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttributesListBox.CheckBoxes = True
        Me.AttributesListBox.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MainColumn})
        ListViewGroup1.Header = "Custom"
        ListViewGroup1.Name = "CustomCategory"
        ListViewGroup2.Header = "General"
        ListViewGroup2.Name = "GeneralCategory"
        ListViewGroup3.Header = "Account"
        ListViewGroup3.Name = "AccountCategory"
        ListViewGroup4.Header = "Address"
        ListViewGroup4.Name = "AddressCategory"
        ListViewGroup5.Header = "Telephone"
        ListViewGroup5.Name = "TelephoneCategory"
        ListViewGroup6.Header = "Organization"
        ListViewGroup6.Name = "OrganizationCategory"
        ListViewGroup7.Header = "Non Replicated"
        ListViewGroup7.Name = "NonReplicatedCategory"
        ListViewGroup8.Header = "Group Membership"
        ListViewGroup8.Name = "GroupMembershipCategory"
        ListViewGroup9.Header = "Group Members"
        ListViewGroup9.Name = "GroupMembersCategory"
        ListViewGroup10.Header = "Exchange"
        ListViewGroup10.Name = "ExchangeCategory"
        ListViewGroup11.Header = "Profile"
        ListViewGroup11.Name = "ProfileCategory"
        ListViewGroup12.Header = "System"
        ListViewGroup12.Name = "SystemCategory"
        ListViewGroup13.Header = "Other"
        ListViewGroup13.Name = "OtherCategory"
        Me.AttributesListBox.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8, ListViewGroup9, ListViewGroup10, ListViewGroup11, ListViewGroup12, ListViewGroup13})
        Me.AttributesListBox.Location = New System.Drawing.Point(15, 23)
        Me.AttributesListBox.Name = "AttributesListBox"
        Me.AttributesListBox.Size = New System.Drawing.Size(411, 241)
        Me.AttributesListBox.TabIndex = 4
        Me.AttributesListBox.UseCompatibleStateImageBehavior = False
        Me.AttributesListBox.View = System.Windows.Forms.View.Details
        '
        'MainColumn
        '
        Me.MainColumn.Text = ""
        Me.MainColumn.Width = 396
        '
        'DeselectAllBtn
        '
        Me.DeselectAllBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DeselectAllBtn.Location = New System.Drawing.Point(93, 270)
        Me.DeselectAllBtn.Name = "DeselectAllBtn"
        Me.DeselectAllBtn.Size = New System.Drawing.Size(82, 23)
        Me.DeselectAllBtn.TabIndex = 2
        Me.DeselectAllBtn.Text = "Deselect All"
        Me.DeselectAllBtn.UseVisualStyleBackColor = True
        '
        'SelectAllBtn
        '
        Me.SelectAllBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SelectAllBtn.Location = New System.Drawing.Point(12, 270)
        Me.SelectAllBtn.Name = "SelectAllBtn"
        Me.SelectAllBtn.Size = New System.Drawing.Size(75, 23)
        Me.SelectAllBtn.TabIndex = 1
        Me.SelectAllBtn.Text = "Select All"
        Me.SelectAllBtn.UseVisualStyleBackColor = True
        '
        'NoCacheChk
        '
        Me.NoCacheChk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NoCacheChk.AutoSize = True
        Me.NoCacheChk.Location = New System.Drawing.Point(16, 23)
        Me.NoCacheChk.Name = "NoCacheChk"
        Me.NoCacheChk.Size = New System.Drawing.Size(234, 17)
        Me.NoCacheChk.TabIndex = 3
        Me.NoCacheChk.Text = "Do not cache group membership information"
        Me.NoCacheChk.UseVisualStyleBackColor = True
        '
        'DirectCsvChk
        '
        Me.DirectCsvChk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DirectCsvChk.AutoSize = True
        Me.DirectCsvChk.Location = New System.Drawing.Point(16, 46)
        Me.DirectCsvChk.Name = "DirectCsvChk"
        Me.DirectCsvChk.Size = New System.Drawing.Size(172, 17)
        Me.DirectCsvChk.TabIndex = 2
        Me.DirectCsvChk.Text = "Write results directly to CSV file"
        Me.DirectCsvChk.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.DirectCsvChk)
        Me.GroupBox3.Controls.Add(Me.NoCacheChk)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 517)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(442, 72)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Performance Options"
        '
        'MainImage
        '
        Me.MainImage.Image = Global.ADInfo.My.Resources.Resources.account_mail_48
        Me.MainImage.Location = New System.Drawing.Point(11, 7)
        Me.MainImage.Name = "MainImage"
        Me.MainImage.Size = New System.Drawing.Size(48, 48)
        Me.MainImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MainImage.TabIndex = 17
        Me.MainImage.TabStop = False
        '
        'SelectAttributesAndContainerDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 640)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.MainImage)
        Me.Controls.Add(Me.AttributesGroupBox)
        Me.Controls.Add(Me.SearchLocationGroupBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(446, 500)
        Me.Name = "SelectAttributesAndContainerDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Output Attributes and Container"
        Me.SearchLocationGroupBox.ResumeLayout(False)
        Me.SearchLocationGroupBox.PerformLayout()
        Me.AttributesGroupBox.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents OUBox As System.Windows.Forms.TextBox
    Friend WithEvents IncludeSubChk As System.Windows.Forms.CheckBox
    Friend WithEvents SearchLocationGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AttributesGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MainImage As System.Windows.Forms.PictureBox
    Friend WithEvents DeselectAllBtn As System.Windows.Forms.Button
    Friend WithEvents SelectAllBtn As System.Windows.Forms.Button
    Friend WithEvents NoCacheChk As System.Windows.Forms.CheckBox
    Friend WithEvents DirectCsvChk As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents OUChk As System.Windows.Forms.RadioButton
    Friend WithEvents EntireDomainRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AttributesListBox As System.Windows.Forms.ListView
    Friend WithEvents MainColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents AddCustomBtn As System.Windows.Forms.Button
End Class
