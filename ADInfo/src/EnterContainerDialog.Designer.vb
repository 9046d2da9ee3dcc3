<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterContainerDialog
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
        Me.PathBox = New System.Windows.Forms.TextBox
        Me.ContainerBrowseBtn = New System.Windows.Forms.Button
        Me.ValueRadio = New System.Windows.Forms.RadioButton
        Me.NoValueRadio = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(347, 169)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(266, 169)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'PathBox
        '
        Me.PathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathBox.ForeColor = System.Drawing.Color.Black
        Me.PathBox.Location = New System.Drawing.Point(31, 112)
        Me.PathBox.Name = "PathBox"
        Me.PathBox.Size = New System.Drawing.Size(310, 20)
        Me.PathBox.TabIndex = 0
        '
        'ContainerBrowseBtn
        '
        Me.ContainerBrowseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContainerBrowseBtn.Location = New System.Drawing.Point(347, 110)
        Me.ContainerBrowseBtn.Name = "ContainerBrowseBtn"
        Me.ContainerBrowseBtn.Size = New System.Drawing.Size(75, 23)
        Me.ContainerBrowseBtn.TabIndex = 1
        Me.ContainerBrowseBtn.Text = "Browse"
        Me.ContainerBrowseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ContainerBrowseBtn.UseVisualStyleBackColor = True
        '
        'ValueRadio
        '
        Me.ValueRadio.AutoSize = True
        Me.ValueRadio.Checked = True
        Me.ValueRadio.Location = New System.Drawing.Point(12, 115)
        Me.ValueRadio.Name = "ValueRadio"
        Me.ValueRadio.Size = New System.Drawing.Size(14, 13)
        Me.ValueRadio.TabIndex = 12
        Me.ValueRadio.TabStop = True
        Me.ValueRadio.UseVisualStyleBackColor = True
        '
        'NoValueRadio
        '
        Me.NoValueRadio.AutoSize = True
        Me.NoValueRadio.Location = New System.Drawing.Point(13, 142)
        Me.NoValueRadio.Name = "NoValueRadio"
        Me.NoValueRadio.Size = New System.Drawing.Size(69, 17)
        Me.NoValueRadio.TabIndex = 13
        Me.NoValueRadio.TabStop = True
        Me.NoValueRadio.Text = "No Value"
        Me.NoValueRadio.UseVisualStyleBackColor = True
        '
        'EnterContainerDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(434, 204)
        Me.Controls.Add(Me.NoValueRadio)
        Me.Controls.Add(Me.ValueRadio)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.PathBox)
        Me.Controls.Add(Me.ContainerBrowseBtn)
        Me.Name = "EnterContainerDialog"
        Me.Controls.SetChildIndex(Me.ContainerBrowseBtn, 0)
        Me.Controls.SetChildIndex(Me.PathBox, 0)
        Me.Controls.SetChildIndex(Me.OKBtn, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.ValueRadio, 0)
        Me.Controls.SetChildIndex(Me.NoValueRadio, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents PathBox As System.Windows.Forms.TextBox
    Friend WithEvents ContainerBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents ValueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NoValueRadio As System.Windows.Forms.RadioButton
End Class
