<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashForm))
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.AdImage = New System.Windows.Forms.PictureBox()
        Me.SiteLinkLbl = New System.Windows.Forms.LinkLabel()
        Me.DescriptionLbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AllowCloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.AdInfoLinkLbl = New System.Windows.Forms.LinkLabel()
        Me.TimeLbl = New System.Windows.Forms.Label()
        Me.LoadingLbl = New System.Windows.Forms.Label()
        CType(Me.AdImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseBtn
        '
        Me.CloseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseBtn.Enabled = False
        Me.CloseBtn.Location = New System.Drawing.Point(308, 415)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(91, 26)
        Me.CloseBtn.TabIndex = 0
        Me.CloseBtn.Text = "Close"
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 374)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(387, 8)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'AdImage
        '
        Me.AdImage.Image = My.Resources.Resources.Spiceworks_5_0_Banner
        Me.AdImage.Location = New System.Drawing.Point(58, 12)
        Me.AdImage.Name = "AdImage"
        Me.AdImage.Size = New System.Drawing.Size(300, 258)
        Me.AdImage.TabIndex = 3
        Me.AdImage.TabStop = False
        Me.AdImage.Visible = False
        '
        'SiteLinkLbl
        '
        Me.SiteLinkLbl.AutoSize = True
        Me.SiteLinkLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SiteLinkLbl.Location = New System.Drawing.Point(55, 273)
        Me.SiteLinkLbl.Name = "SiteLinkLbl"
        Me.SiteLinkLbl.Size = New System.Drawing.Size(151, 16)
        Me.SiteLinkLbl.TabIndex = 4
        Me.SiteLinkLbl.TabStop = True
        Me.SiteLinkLbl.Text = "Visit the Spiceworks site"
        Me.SiteLinkLbl.Visible = False
        '
        'DescriptionLbl
        '
        Me.DescriptionLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionLbl.Location = New System.Drawing.Point(9, 299)
        Me.DescriptionLbl.Name = "DescriptionLbl"
        Me.DescriptionLbl.Size = New System.Drawing.Size(390, 74)
        Me.DescriptionLbl.TabIndex = 5
        Me.DescriptionLbl.Text = resources.GetString("DescriptionLbl.Text")
        Me.DescriptionLbl.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 404)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Can't have ads in your software?"
        '
        'AllowCloseTimer
        '
        Me.AllowCloseTimer.Interval = 1000
        '
        'AdInfoLinkLbl
        '
        Me.AdInfoLinkLbl.AutoSize = True
        Me.AdInfoLinkLbl.Location = New System.Drawing.Point(9, 421)
        Me.AdInfoLinkLbl.Name = "AdInfoLinkLbl"
        Me.AdInfoLinkLbl.Size = New System.Drawing.Size(247, 13)
        Me.AdInfoLinkLbl.TabIndex = 7
        Me.AdInfoLinkLbl.TabStop = True
        Me.AdInfoLinkLbl.Text = "Find out more about the standard edition of AD Info here"
        '
        'TimeLbl
        '
        Me.TimeLbl.AutoSize = True
        Me.TimeLbl.ForeColor = System.Drawing.Color.DarkGreen
        Me.TimeLbl.Location = New System.Drawing.Point(316, 398)
        Me.TimeLbl.Name = "TimeLbl"
        Me.TimeLbl.Size = New System.Drawing.Size(0, 13)
        Me.TimeLbl.TabIndex = 8
        '
        'LoadingLbl
        '
        Me.LoadingLbl.AutoSize = True
        Me.LoadingLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadingLbl.Location = New System.Drawing.Point(161, 155)
        Me.LoadingLbl.Name = "LoadingLbl"
        Me.LoadingLbl.Size = New System.Drawing.Size(71, 17)
        Me.LoadingLbl.TabIndex = 9
        Me.LoadingLbl.Text = "Loading..."
        '
        'SplashForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 456)
        Me.ControlBox = False
        Me.Controls.Add(Me.LoadingLbl)
        Me.Controls.Add(Me.TimeLbl)
        Me.Controls.Add(Me.AdInfoLinkLbl)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DescriptionLbl)
        Me.Controls.Add(Me.SiteLinkLbl)
        Me.Controls.Add(Me.AdImage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CloseBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AD Info Free Edition"
        CType(Me.AdImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AdImage As System.Windows.Forms.PictureBox
    Friend WithEvents SiteLinkLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents DescriptionLbl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AllowCloseTimer As System.Windows.Forms.Timer
    Friend WithEvents AdInfoLinkLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents TimeLbl As System.Windows.Forms.Label
    Friend WithEvents LoadingLbl As System.Windows.Forms.Label
End Class
