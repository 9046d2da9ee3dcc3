Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As Panel
    Friend WithEvents SearchListViewMenu As ContextMenuStrip
    Friend WithEvents RunSearchToolstripMenuItem As ToolStripMenuItem
    Friend WithEvents PropertiesSearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ManageAttributesBtn As ToolStripButton
    Friend WithEvents DomainLbl As ToolStripLabel
    Friend WithEvents GenerateCommandLineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GenerateCommandLineToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GenerateCmdBtn As Button
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents CommandLineHelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpgradeToStandardEditionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnterProductKeyToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
End Class
