<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterDialInDialog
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
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.DenyRadio = New System.Windows.Forms.RadioButton()
        Me.RasRadio = New System.Windows.Forms.RadioButton()
        Me.AllowRadio = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(347, 186)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 12
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(266, 186)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 13
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'DenyRadio
        '
        Me.DenyRadio.AutoSize = True
        Me.DenyRadio.Location = New System.Drawing.Point(10, 137)
        Me.DenyRadio.Name = "DenyRadio"
        Me.DenyRadio.Size = New System.Drawing.Size(88, 17)
        Me.DenyRadio.TabIndex = 14
        Me.DenyRadio.TabStop = True
        Me.DenyRadio.Text = "Deny Access"
        Me.DenyRadio.UseVisualStyleBackColor = True
        '
        'RasRadio
        '
        Me.RasRadio.AutoSize = True
        Me.RasRadio.Location = New System.Drawing.Point(10, 160)
        Me.RasRadio.Name = "RasRadio"
        Me.RasRadio.Size = New System.Drawing.Size(191, 17)
        Me.RasRadio.TabIndex = 15
        Me.RasRadio.TabStop = True
        Me.RasRadio.Text = "Control Access Through RAS/NPS"
        Me.RasRadio.UseVisualStyleBackColor = True
        '
        'AllowRadio
        '
        Me.AllowRadio.AutoSize = True
        Me.AllowRadio.Checked = True
        Me.AllowRadio.Location = New System.Drawing.Point(10, 114)
        Me.AllowRadio.Name = "AllowRadio"
        Me.AllowRadio.Size = New System.Drawing.Size(88, 17)
        Me.AllowRadio.TabIndex = 16
        Me.AllowRadio.TabStop = True
        Me.AllowRadio.Text = "Allow Access"
        Me.AllowRadio.UseVisualStyleBackColor = True
        '
        'EnterDialInDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(434, 221)
        Me.Controls.Add(Me.AllowRadio)
        Me.Controls.Add(Me.RasRadio)
        Me.Controls.Add(Me.DenyRadio)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Name = "EnterDialInDialog"
        Me.Controls.SetChildIndex(Me.OKBtn, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.DenyRadio, 0)
        Me.Controls.SetChildIndex(Me.RasRadio, 0)
        Me.Controls.SetChildIndex(Me.AllowRadio, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents DenyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RasRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AllowRadio As System.Windows.Forms.RadioButton
End Class
