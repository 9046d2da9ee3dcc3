<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterGroupScopeDialog
    Inherits BaseAttributeDialog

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
        Me.DomainLocalRadio = New System.Windows.Forms.RadioButton()
        Me.GlobalRadio = New System.Windows.Forms.RadioButton()
        Me.UniversalRadio = New System.Windows.Forms.RadioButton()
        Me.NoValueRadio = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(347, 219)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 5
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(266, 219)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 4
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'DomainLocalRadio
        '
        Me.DomainLocalRadio.AutoSize = True
        Me.DomainLocalRadio.Checked = True
        Me.DomainLocalRadio.Location = New System.Drawing.Point(10, 112)
        Me.DomainLocalRadio.Name = "DomainLocalRadio"
        Me.DomainLocalRadio.Size = New System.Drawing.Size(86, 17)
        Me.DomainLocalRadio.TabIndex = 0
        Me.DomainLocalRadio.TabStop = True
        Me.DomainLocalRadio.Text = "Domain local"
        Me.DomainLocalRadio.UseVisualStyleBackColor = True
        '
        'GlobalRadio
        '
        Me.GlobalRadio.AutoSize = True
        Me.GlobalRadio.Location = New System.Drawing.Point(10, 137)
        Me.GlobalRadio.Name = "GlobalRadio"
        Me.GlobalRadio.Size = New System.Drawing.Size(55, 17)
        Me.GlobalRadio.TabIndex = 1
        Me.GlobalRadio.Text = "Global"
        Me.GlobalRadio.UseVisualStyleBackColor = True
        '
        'UniversalRadio
        '
        Me.UniversalRadio.AutoSize = True
        Me.UniversalRadio.Location = New System.Drawing.Point(10, 162)
        Me.UniversalRadio.Name = "UniversalRadio"
        Me.UniversalRadio.Size = New System.Drawing.Size(69, 17)
        Me.UniversalRadio.TabIndex = 2
        Me.UniversalRadio.Text = "Universal"
        Me.UniversalRadio.UseVisualStyleBackColor = True
        '
        'NoValueRadio
        '
        Me.NoValueRadio.AutoSize = True
        Me.NoValueRadio.Location = New System.Drawing.Point(10, 195)
        Me.NoValueRadio.Name = "NoValueRadio"
        Me.NoValueRadio.Size = New System.Drawing.Size(69, 17)
        Me.NoValueRadio.TabIndex = 3
        Me.NoValueRadio.TabStop = True
        Me.NoValueRadio.Text = "No Value"
        Me.NoValueRadio.UseVisualStyleBackColor = True
        '
        'EnterGroupScopeDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(434, 254)
        Me.Controls.Add(Me.NoValueRadio)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.DomainLocalRadio)
        Me.Controls.Add(Me.GlobalRadio)
        Me.Controls.Add(Me.UniversalRadio)
        Me.Name = "EnterGroupScopeDialog"
        Me.Controls.SetChildIndex(Me.UniversalRadio, 0)
        Me.Controls.SetChildIndex(Me.GlobalRadio, 0)
        Me.Controls.SetChildIndex(Me.DomainLocalRadio, 0)
        Me.Controls.SetChildIndex(Me.OKBtn, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.NoValueRadio, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents DomainLocalRadio As System.Windows.Forms.RadioButton
    Friend WithEvents GlobalRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UniversalRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NoValueRadio As System.Windows.Forms.RadioButton
End Class
