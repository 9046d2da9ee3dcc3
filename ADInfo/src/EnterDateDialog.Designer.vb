<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EnterDateDialog
    Inherits ADInfo.BaseAttributeDialog

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.DateBox = New System.Windows.Forms.DateTimePicker()
        Me.ValueRadio = New System.Windows.Forms.RadioButton()
        Me.NoValueRadio = New System.Windows.Forms.RadioButton()
        Me.OtherValueRadio = New System.Windows.Forms.RadioButton()
        Me.DaysBox = New System.Windows.Forms.TextBox()
        Me.DaysLbl = New System.Windows.Forms.Label()
        Me.BeforeOrAfterCbo = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(347, 199)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 7
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(266, 199)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 6
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'DateBox
        '
        Me.DateBox.Location = New System.Drawing.Point(102, 115)
        Me.DateBox.Name = "DateBox"
        Me.DateBox.Size = New System.Drawing.Size(193, 20)
        Me.DateBox.TabIndex = 3
        '
        'ValueRadio
        '
        Me.ValueRadio.AutoSize = True
        Me.ValueRadio.Checked = True
        Me.ValueRadio.Location = New System.Drawing.Point(10, 116)
        Me.ValueRadio.Name = "ValueRadio"
        Me.ValueRadio.Size = New System.Drawing.Size(90, 17)
        Me.ValueRadio.TabIndex = 0
        Me.ValueRadio.TabStop = True
        Me.ValueRadio.Text = "Specific date:"
        Me.ValueRadio.UseVisualStyleBackColor = True
        '
        'NoValueRadio
        '
        Me.NoValueRadio.AutoSize = True
        Me.NoValueRadio.Location = New System.Drawing.Point(10, 177)
        Me.NoValueRadio.Name = "NoValueRadio"
        Me.NoValueRadio.Size = New System.Drawing.Size(69, 17)
        Me.NoValueRadio.TabIndex = 2
        Me.NoValueRadio.Text = "No Value"
        Me.NoValueRadio.UseVisualStyleBackColor = True
        '
        'OtherValueRadio
        '
        Me.OtherValueRadio.AutoSize = True
        Me.OtherValueRadio.Location = New System.Drawing.Point(10, 146)
        Me.OtherValueRadio.Name = "OtherValueRadio"
        Me.OtherValueRadio.Size = New System.Drawing.Size(91, 17)
        Me.OtherValueRadio.TabIndex = 1
        Me.OtherValueRadio.TabStop = True
        Me.OtherValueRadio.Text = "Relative date:"
        Me.OtherValueRadio.UseVisualStyleBackColor = True
        '
        'DaysBox
        '
        Me.DaysBox.Enabled = False
        Me.DaysBox.Location = New System.Drawing.Point(102, 145)
        Me.DaysBox.Name = "DaysBox"
        Me.DaysBox.Size = New System.Drawing.Size(35, 20)
        Me.DaysBox.TabIndex = 4
        '
        'DaysLbl
        '
        Me.DaysLbl.AutoSize = True
        Me.DaysLbl.Enabled = False
        Me.DaysLbl.Location = New System.Drawing.Point(141, 148)
        Me.DaysLbl.Name = "DaysLbl"
        Me.DaysLbl.Size = New System.Drawing.Size(29, 13)
        Me.DaysLbl.TabIndex = 16
        Me.DaysLbl.Text = "days"
        '
        'BeforeOrAfterCbo
        '
        Me.BeforeOrAfterCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BeforeOrAfterCbo.Enabled = False
        Me.BeforeOrAfterCbo.FormattingEnabled = True
        Me.BeforeOrAfterCbo.Items.AddRange(New Object() {"after today's date", "before today's date"})
        Me.BeforeOrAfterCbo.Location = New System.Drawing.Point(174, 145)
        Me.BeforeOrAfterCbo.Name = "BeforeOrAfterCbo"
        Me.BeforeOrAfterCbo.Size = New System.Drawing.Size(121, 21)
        Me.BeforeOrAfterCbo.TabIndex = 5
        '
        'EnterDateDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(434, 234)
        Me.Controls.Add(Me.BeforeOrAfterCbo)
        Me.Controls.Add(Me.DaysLbl)
        Me.Controls.Add(Me.DaysBox)
        Me.Controls.Add(Me.OtherValueRadio)
        Me.Controls.Add(Me.NoValueRadio)
        Me.Controls.Add(Me.ValueRadio)
        Me.Controls.Add(Me.DateBox)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Name = "EnterDateDialog"
        Me.Controls.SetChildIndex(Me.OKBtn, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.DateBox, 0)
        Me.Controls.SetChildIndex(Me.ValueRadio, 0)
        Me.Controls.SetChildIndex(Me.NoValueRadio, 0)
        Me.Controls.SetChildIndex(Me.OtherValueRadio, 0)
        Me.Controls.SetChildIndex(Me.DaysBox, 0)
        Me.Controls.SetChildIndex(Me.DaysLbl, 0)
        Me.Controls.SetChildIndex(Me.BeforeOrAfterCbo, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents DateBox As System.Windows.Forms.DateTimePicker
    Friend WithEvents ValueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NoValueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents OtherValueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DaysBox As System.Windows.Forms.TextBox
    Friend WithEvents DaysLbl As System.Windows.Forms.Label
    Friend WithEvents BeforeOrAfterCbo As System.Windows.Forms.ComboBox
End Class
