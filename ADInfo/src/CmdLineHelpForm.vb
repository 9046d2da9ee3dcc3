''' <summary>
''' Explains how ADInfoCmd.exe runs a config file saved from the Generate Command Line window
''' </summary>
Public Class CmdLineHelpForm
    Inherits Form

    ''' <summary>
    ''' The monospaced font keeps the indented option descriptions lined up under one another.
    ''' </summary>
    Friend WithEvents HelpBox As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical, .Font = New Font(FontFamily.GenericMonospace, 9)}

    Public Sub New()
        Text = "Command Line Help"
        ClientSize = New Size(560, 300)
        StartPosition = FormStartPosition.CenterParent
        ' The lines are joined with vbCrLf because a multiline TextBox breaks lines only on CR LF.
        ' Switches shown in square brackets are optional; /config is the only required one.
        HelpBox.Text = String.Join(vbCrLf, {
            "ADInfoCmd.exe /config ""C:\Query Config.xml"" [/key PRODUCTKEY] [/debug]",
            "",
            "/config   The config file saved from the Generate Command Line window. It holds the query,",
            "          the attributes to include, the container, the credentials, the export file and the",
            "          email settings. %DATE% in the export path or attachment name becomes today's date.",
            "/key      A product key, if none has been entered on this computer.",
            "/debug    Writes a debug log to the program's folder.",
            "",
            "The results are exported to the file named in the config (CSV, TXT, HTML, XLSX or XLS, by its",
            "extension) and/or emailed as an attachment through the configured SMTP server."})
        ' The box is docked to fill the form, so it grows with the window and scrolls vertically
        ' when the text does not fit.
        Controls.Add(HelpBox)
    End Sub

End Class
