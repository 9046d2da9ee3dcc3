<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterCredentialsDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnterCredentialsDialog))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.AltRadio = New System.Windows.Forms.RadioButton()
        Me.LogonRadio = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PassBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DomainLbl = New System.Windows.Forms.Label()
        Me.UsernameBox = New System.Windows.Forms.ComboBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.ADInfo.My.Resources.Resources.window_lock_48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(378, 8)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(67, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(323, 56)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Last time you used the application you specified alternate credentials and for se" &
    "curity reasons the password is not saved, so you must enter it now if you wish t" &
    "o use these credentials again."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(315, 223)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'AltRadio
        '
        Me.AltRadio.AutoSize = True
        Me.AltRadio.Location = New System.Drawing.Point(13, 101)
        Me.AltRadio.Name = "AltRadio"
        Me.AltRadio.Size = New System.Drawing.Size(145, 17)
        Me.AltRadio.TabIndex = 3
        Me.AltRadio.TabStop = True
        Me.AltRadio.Text = "Use alternate credentials:"
        Me.AltRadio.UseVisualStyleBackColor = True
        '
        'LogonRadio
        '
        Me.LogonRadio.AutoSize = True
        Me.LogonRadio.Location = New System.Drawing.Point(13, 195)
        Me.LogonRadio.Name = "LogonRadio"
        Me.LogonRadio.Size = New System.Drawing.Size(179, 17)
        Me.LogonRadio.TabIndex = 1
        Me.LogonRadio.TabStop = True
        Me.LogonRadio.Text = "Use my current logon credentials"
        Me.LogonRadio.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Username:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Password:"
        '
        'PassBox
        '
        Me.PassBox.Location = New System.Drawing.Point(94, 160)
        Me.PassBox.Name = "PassBox"
        Me.PassBox.Size = New System.Drawing.Size(209, 20)
        Me.PassBox.TabIndex = 0
        Me.PassBox.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Domain:"
        '
        'DomainLbl
        '
        Me.DomainLbl.AutoSize = True
        Me.DomainLbl.Location = New System.Drawing.Point(62, 76)
        Me.DomainLbl.Name = "DomainLbl"
        Me.DomainLbl.Size = New System.Drawing.Size(108, 13)
        Me.DomainLbl.TabIndex = 9
        Me.DomainLbl.Text = "Current user's domain"
        '
        'UsernameBox
        '
        Me.UsernameBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.UsernameBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.UsernameBox.FormattingEnabled = True
        Me.UsernameBox.Location = New System.Drawing.Point(94, 130)
        Me.UsernameBox.Name = "UsernameBox"
        Me.UsernameBox.Size = New System.Drawing.Size(209, 21)
        Me.UsernameBox.TabIndex = 4
        '
        'EnterCredentialsDialog
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 258)
        Me.Controls.Add(Me.UsernameBox)
        Me.Controls.Add(Me.DomainLbl)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PassBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LogonRadio)
        Me.Controls.Add(Me.AltRadio)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "EnterCredentialsDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Credentials"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents AltRadio As System.Windows.Forms.RadioButton
    Friend WithEvents LogonRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PassBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DomainLbl As System.Windows.Forms.Label
    Friend WithEvents UsernameBox As System.Windows.Forms.ComboBox

End Class
