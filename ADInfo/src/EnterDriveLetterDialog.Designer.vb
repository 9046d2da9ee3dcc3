<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EnterDriveLetterDialog
    Inherits BaseAttributeDialog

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
        Me.DriveBox = New System.Windows.Forms.ComboBox()
        Me.ValueRadio = New System.Windows.Forms.RadioButton()
        Me.NoValueRadio = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(347, 163)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(266, 163)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'DriveBox
        '
        Me.DriveBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DriveBox.FormattingEnabled = True
        Me.DriveBox.Items.AddRange(New Object() {"A:", "B:", "C:", "D:", "E:", "F:", "G:", "H:", "I:", "J:", "K:", "L:", "M:", "N:", "O:", "P:", "Q:", "R:", "S:", "T:", "U:", "V:", "W:", "X:", "Y:", "Z:"})
        Me.DriveBox.Location = New System.Drawing.Point(32, 113)
        Me.DriveBox.Name = "DriveBox"
        Me.DriveBox.Size = New System.Drawing.Size(65, 21)
        Me.DriveBox.TabIndex = 0
        '
        'ValueRadio
        '
        Me.ValueRadio.AutoSize = True
        Me.ValueRadio.Checked = True
        Me.ValueRadio.Location = New System.Drawing.Point(12, 116)
        Me.ValueRadio.Name = "ValueRadio"
        Me.ValueRadio.Size = New System.Drawing.Size(14, 13)
        Me.ValueRadio.TabIndex = 12
        Me.ValueRadio.TabStop = True
        Me.ValueRadio.UseVisualStyleBackColor = True
        '
        'NoValueRadio
        '
        Me.NoValueRadio.AutoSize = True
        Me.NoValueRadio.Location = New System.Drawing.Point(12, 143)
        Me.NoValueRadio.Name = "NoValueRadio"
        Me.NoValueRadio.Size = New System.Drawing.Size(69, 17)
        Me.NoValueRadio.TabIndex = 13
        Me.NoValueRadio.Text = "No Value"
        Me.NoValueRadio.UseVisualStyleBackColor = True
        '
        'EnterDriveLetterDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(434, 198)
        Me.Controls.Add(Me.NoValueRadio)
        Me.Controls.Add(Me.ValueRadio)
        Me.Controls.Add(Me.DriveBox)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Name = "EnterDriveLetterDialog"
        Me.Controls.SetChildIndex(Me.OKBtn, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.DriveBox, 0)
        Me.Controls.SetChildIndex(Me.ValueRadio, 0)
        Me.Controls.SetChildIndex(Me.NoValueRadio, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents DriveBox As System.Windows.Forms.ComboBox
    Friend WithEvents ValueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NoValueRadio As System.Windows.Forms.RadioButton
End Class
