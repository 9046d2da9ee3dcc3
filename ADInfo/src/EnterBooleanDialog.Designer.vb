<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterBooleanDialog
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
        Me.TrueRadio = New System.Windows.Forms.RadioButton
        Me.FalseRadio = New System.Windows.Forms.RadioButton
        Me.OKBtn = New System.Windows.Forms.Button
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.NoValueRadio = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'TrueRadio
        '
        Me.TrueRadio.AutoSize = True
        Me.TrueRadio.Checked = True
        Me.TrueRadio.Location = New System.Drawing.Point(13, 112)
        Me.TrueRadio.Name = "TrueRadio"
        Me.TrueRadio.Size = New System.Drawing.Size(47, 17)
        Me.TrueRadio.TabIndex = 0
        Me.TrueRadio.TabStop = True
        Me.TrueRadio.Text = "True"
        Me.TrueRadio.UseVisualStyleBackColor = True
        '
        'FalseRadio
        '
        Me.FalseRadio.AutoSize = True
        Me.FalseRadio.Location = New System.Drawing.Point(13, 135)
        Me.FalseRadio.Name = "FalseRadio"
        Me.FalseRadio.Size = New System.Drawing.Size(50, 17)
        Me.FalseRadio.TabIndex = 1
        Me.FalseRadio.TabStop = True
        Me.FalseRadio.Text = "False"
        Me.FalseRadio.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(271, 164)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(352, 164)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'NoValueRadio
        '
        Me.NoValueRadio.AutoSize = True
        Me.NoValueRadio.Location = New System.Drawing.Point(13, 166)
        Me.NoValueRadio.Name = "NoValueRadio"
        Me.NoValueRadio.Size = New System.Drawing.Size(69, 17)
        Me.NoValueRadio.TabIndex = 12
        Me.NoValueRadio.TabStop = True
        Me.NoValueRadio.Text = "No Value"
        Me.NoValueRadio.UseVisualStyleBackColor = True
        Me.NoValueRadio.Visible = False
        '
        'EnterBooleanDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(439, 199)
        Me.Controls.Add(Me.NoValueRadio)
        Me.Controls.Add(Me.TrueRadio)
        Me.Controls.Add(Me.FalseRadio)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Name = "EnterBooleanDialog"
        Me.Controls.SetChildIndex(Me.OKBtn, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.FalseRadio, 0)
        Me.Controls.SetChildIndex(Me.TrueRadio, 0)
        Me.Controls.SetChildIndex(Me.NoValueRadio, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TrueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FalseRadio As System.Windows.Forms.RadioButton
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents NoValueRadio As System.Windows.Forms.RadioButton
End Class
