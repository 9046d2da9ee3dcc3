<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterADObjectDialog
    Inherits ADInfo.BaseAttributeDialog

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.OKBtn = New System.Windows.Forms.Button
        Me.CheckNameBtn = New System.Windows.Forms.Button
        Me.NameBox = New System.Windows.Forms.TextBox
        Me.CheckNameLbl = New System.Windows.Forms.Label
        Me.CheckNameImage = New System.Windows.Forms.PictureBox
        Me.ProgBar = New System.Windows.Forms.ProgressBar
        Me.PathBox = New System.Windows.Forms.TextBox
        Me.ValueRadio = New System.Windows.Forms.RadioButton
        Me.NoValueRadio = New System.Windows.Forms.RadioButton
        Me.ManualChk = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.CheckNameImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(369, 231)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(288, 231)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CheckNameBtn
        '
        Me.CheckNameBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckNameBtn.Enabled = False
        Me.CheckNameBtn.Location = New System.Drawing.Point(226, 109)
        Me.CheckNameBtn.Name = "CheckNameBtn"
        Me.CheckNameBtn.Size = New System.Drawing.Size(90, 23)
        Me.CheckNameBtn.TabIndex = 1
        Me.CheckNameBtn.Text = "Check Name"
        Me.CheckNameBtn.UseVisualStyleBackColor = True
        '
        'NameBox
        '
        Me.NameBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameBox.Location = New System.Drawing.Point(33, 111)
        Me.NameBox.Name = "NameBox"
        Me.NameBox.Size = New System.Drawing.Size(187, 20)
        Me.NameBox.TabIndex = 0
        '
        'CheckNameLbl
        '
        Me.CheckNameLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckNameLbl.AutoSize = True
        Me.CheckNameLbl.Location = New System.Drawing.Point(344, 113)
        Me.CheckNameLbl.Name = "CheckNameLbl"
        Me.CheckNameLbl.Size = New System.Drawing.Size(98, 13)
        Me.CheckNameLbl.TabIndex = 12
        Me.CheckNameLbl.Text = "Name not checked"
        '
        'CheckNameImage
        '
        Me.CheckNameImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckNameImage.Image = My.Resources.Resources.info_16
        Me.CheckNameImage.Location = New System.Drawing.Point(326, 112)
        Me.CheckNameImage.Name = "CheckNameImage"
        Me.CheckNameImage.Size = New System.Drawing.Size(16, 16)
        Me.CheckNameImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.CheckNameImage.TabIndex = 13
        Me.CheckNameImage.TabStop = False
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgBar.Location = New System.Drawing.Point(13, 236)
        Me.ProgBar.MarqueeAnimationSpeed = 60
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(185, 14)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgBar.TabIndex = 14
        Me.ProgBar.Visible = False
        '
        'PathBox
        '
        Me.PathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathBox.Location = New System.Drawing.Point(99, 164)
        Me.PathBox.Name = "PathBox"
        Me.PathBox.ReadOnly = True
        Me.PathBox.Size = New System.Drawing.Size(345, 20)
        Me.PathBox.TabIndex = 16
        '
        'ValueRadio
        '
        Me.ValueRadio.AutoSize = True
        Me.ValueRadio.Checked = True
        Me.ValueRadio.Location = New System.Drawing.Point(13, 114)
        Me.ValueRadio.Name = "ValueRadio"
        Me.ValueRadio.Size = New System.Drawing.Size(14, 13)
        Me.ValueRadio.TabIndex = 17
        Me.ValueRadio.TabStop = True
        Me.ValueRadio.UseVisualStyleBackColor = True
        '
        'NoValueRadio
        '
        Me.NoValueRadio.AutoSize = True
        Me.NoValueRadio.Location = New System.Drawing.Point(13, 204)
        Me.NoValueRadio.Name = "NoValueRadio"
        Me.NoValueRadio.Size = New System.Drawing.Size(69, 17)
        Me.NoValueRadio.TabIndex = 18
        Me.NoValueRadio.Text = "No Value"
        Me.NoValueRadio.UseVisualStyleBackColor = True
        '
        'ManualChk
        '
        Me.ManualChk.AutoSize = True
        Me.ManualChk.Location = New System.Drawing.Point(33, 143)
        Me.ManualChk.Name = "ManualChk"
        Me.ManualChk.Size = New System.Drawing.Size(273, 17)
        Me.ManualChk.TabIndex = 19
        Me.ManualChk.Text = "Enter LDAP path (aka distinguished name) manually:"
        Me.ManualChk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 167)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "LDAP Path:"
        '
        'EnterADObjectDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(456, 266)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ManualChk)
        Me.Controls.Add(Me.NoValueRadio)
        Me.Controls.Add(Me.ValueRadio)
        Me.Controls.Add(Me.PathBox)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.CheckNameImage)
        Me.Controls.Add(Me.CheckNameLbl)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.CheckNameBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Name = "EnterADObjectDialog"
        Me.Controls.SetChildIndex(Me.OKBtn, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.CheckNameBtn, 0)
        Me.Controls.SetChildIndex(Me.NameBox, 0)
        Me.Controls.SetChildIndex(Me.CheckNameLbl, 0)
        Me.Controls.SetChildIndex(Me.CheckNameImage, 0)
        Me.Controls.SetChildIndex(Me.ProgBar, 0)
        Me.Controls.SetChildIndex(Me.PathBox, 0)
        Me.Controls.SetChildIndex(Me.ValueRadio, 0)
        Me.Controls.SetChildIndex(Me.NoValueRadio, 0)
        Me.Controls.SetChildIndex(Me.ManualChk, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        CType(Me.CheckNameImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CheckNameBtn As System.Windows.Forms.Button
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckNameLbl As System.Windows.Forms.Label
    Friend WithEvents CheckNameImage As System.Windows.Forms.PictureBox
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents PathBox As System.Windows.Forms.TextBox
    Friend WithEvents ValueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NoValueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ManualChk As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
