<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddParameterDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddParameterDialog))
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OperatorCbo = New System.Windows.Forms.ComboBox()
        Me.WhereLbl = New System.Windows.Forms.Label()
        Me.ValueBox = New System.Windows.Forms.TextBox()
        Me.EditBtn = New System.Windows.Forms.Button()
        Me.AttributeCbo = New System.Windows.Forms.ComboBox()
        Me.MainImage = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(514, 110)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 5
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(595, 110)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 6
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OperatorCbo
        '
        Me.OperatorCbo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OperatorCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperatorCbo.FormattingEnabled = True
        Me.OperatorCbo.Location = New System.Drawing.Point(291, 71)
        Me.OperatorCbo.Name = "OperatorCbo"
        Me.OperatorCbo.Size = New System.Drawing.Size(136, 21)
        Me.OperatorCbo.TabIndex = 1
        '
        'WhereLbl
        '
        Me.WhereLbl.AutoSize = True
        Me.WhereLbl.Location = New System.Drawing.Point(63, 45)
        Me.WhereLbl.Name = "WhereLbl"
        Me.WhereLbl.Size = New System.Drawing.Size(90, 13)
        Me.WhereLbl.TabIndex = 5
        Me.WhereLbl.Text = "Find users where:"
        '
        'ValueBox
        '
        Me.ValueBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueBox.Location = New System.Drawing.Point(433, 71)
        Me.ValueBox.Name = "ValueBox"
        Me.ValueBox.ReadOnly = True
        Me.ValueBox.Size = New System.Drawing.Size(156, 20)
        Me.ValueBox.TabIndex = 2
        '
        'EditBtn
        '
        Me.EditBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditBtn.Location = New System.Drawing.Point(595, 70)
        Me.EditBtn.Name = "EditBtn"
        Me.EditBtn.Size = New System.Drawing.Size(75, 23)
        Me.EditBtn.TabIndex = 3
        Me.EditBtn.Text = "Edit Value"
        Me.EditBtn.UseVisualStyleBackColor = True
        '
        'AttributeCbo
        '
        Me.AttributeCbo.DropDownHeight = 196
        Me.AttributeCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AttributeCbo.DropDownWidth = 312
        Me.AttributeCbo.FormattingEnabled = True
        Me.AttributeCbo.IntegralHeight = False
        Me.AttributeCbo.ItemHeight = 13
        Me.AttributeCbo.Location = New System.Drawing.Point(15, 71)
        Me.AttributeCbo.MaxDropDownItems = 25
        Me.AttributeCbo.Name = "AttributeCbo"
        Me.AttributeCbo.Size = New System.Drawing.Size(270, 21)
        Me.AttributeCbo.TabIndex = 0
        '
        'MainImage
        '
        Me.MainImage.Image = My.Resources.Resources.user_48
        Me.MainImage.Location = New System.Drawing.Point(12, 12)
        Me.MainImage.Name = "MainImage"
        Me.MainImage.Size = New System.Drawing.Size(48, 48)
        Me.MainImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MainImage.TabIndex = 10
        Me.MainImage.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(442, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Don't see the attribute you want? Add it as a custom attribute in the Tools -> Op" & _
    "tions window"
        '
        'AddParameterDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(682, 145)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainImage)
        Me.Controls.Add(Me.AttributeCbo)
        Me.Controls.Add(Me.EditBtn)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.WhereLbl)
        Me.Controls.Add(Me.OperatorCbo)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "AddParameterDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Parameter"
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OperatorCbo As System.Windows.Forms.ComboBox
    Friend WithEvents WhereLbl As System.Windows.Forms.Label
    Friend WithEvents ValueBox As System.Windows.Forms.TextBox
    Friend WithEvents EditBtn As System.Windows.Forms.Button
    Friend WithEvents AttributeCbo As System.Windows.Forms.ComboBox
    Friend WithEvents MainImage As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
