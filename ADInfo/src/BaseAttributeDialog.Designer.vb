Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseAttributeDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseAttributeDialog))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TitleLbl = New System.Windows.Forms.Label()
        Me.PromptChk = New System.Windows.Forms.CheckBox()
        Me.MainImage = New System.Windows.Forms.PictureBox()
        Me.ParamTitleLbl = New System.Windows.Forms.Label()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 53)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 8)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'TitleLbl
        '
        Me.TitleLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLbl.Location = New System.Drawing.Point(61, 9)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New System.Drawing.Size(361, 42)
        Me.TitleLbl.TabIndex = 10
        Me.TitleLbl.Text = "This query requires you to enter a value for the parameter described below"
        Me.TitleLbl.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PromptChk
        '
        Me.PromptChk.AutoSize = True
        Me.PromptChk.Location = New System.Drawing.Point(13, 69)
        Me.PromptChk.Name = "PromptChk"
        Me.PromptChk.Size = New System.Drawing.Size(304, 17)
        Me.PromptChk.TabIndex = 5
        Me.PromptChk.Text = "Prompt the user to enter this value when they run the query"
        Me.PromptChk.UseVisualStyleBackColor = True
        '
        'MainImage
        '
        Me.MainImage.Location = New System.Drawing.Point(10, 5)
        Me.MainImage.Name = "MainImage"
        Me.MainImage.Size = New System.Drawing.Size(48, 48)
        Me.MainImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MainImage.TabIndex = 4
        Me.MainImage.TabStop = False
        '
        'ParamTitleLbl
        '
        Me.ParamTitleLbl.AutoSize = True
        Me.ParamTitleLbl.Location = New System.Drawing.Point(9, 91)
        Me.ParamTitleLbl.Name = "ParamTitleLbl"
        Me.ParamTitleLbl.Size = New System.Drawing.Size(112, 13)
        Me.ParamTitleLbl.TabIndex = 11
        Me.ParamTitleLbl.Text = "Parameter description:"
        '
        'BaseAttributeDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 183)
        Me.Controls.Add(Me.ParamTitleLbl)
        Me.Controls.Add(Me.TitleLbl)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PromptChk)
        Me.Controls.Add(Me.MainImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BaseAttributeDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Parameter Value"
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainImage As PictureBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TitleLbl As Label
    Friend WithEvents PromptChk As CheckBox
    Friend WithEvents ParamTitleLbl As Label
End Class
