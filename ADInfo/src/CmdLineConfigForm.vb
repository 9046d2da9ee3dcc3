' A dialog that gathers the settings needed to run one query unattended and saves them, with the
' query itself, as an XML command line config file. The caller must set CmdFile, whose Query must
' not be Nothing, and optionally Domain before the form loads. Load fills the domain list,
' restores saved SMTP settings and shows the query name. The checkbox handlers enable only the
' inputs that apply. OK validates the inputs, copies them into CmdFile, asks for a file name and
' writes the XML. _EmailSettings is shared by Load, the SMTP button and OK.
Imports Prinovan.ActiveDirectory
Imports Prinovan.ADInfoLibrary
Imports Prinovan.AdInfo
Imports System.Text
Imports System.IO

Public Class CmdLineConfigForm

    ''' <summary>
    ''' Starts as an empty instance, so ValidSettings can still be called when no settings file
    ''' exists. Load or the SMTP dialog replaces it, and OK hands this same object to CmdFile when
    ''' email is chosen.
    ''' </summary>
    Private _EmailSettings As New SmtpServerSettings
    Private _Domain As String
    ''' <summary>
    ''' Supplied by the caller and filled in place by OK, so the caller's object reflects the last
    ''' attempted save even if the save dialog is cancelled.
    ''' </summary>
    Private _CmdFile As CommandLineFile

    Public Property Domain As String
        Get
            Return _Domain
        End Get
        Set(value As String)
            _Domain = value
        End Set
    End Property

    Public Property CmdFile As CommandLineFile
        Get
            Return _CmdFile
        End Get
        Set(value As CommandLineFile)
            _CmdFile = value
        End Set
    End Property

    Private Sub CmdLineHelpBtn_Click(sender As Object, e As EventArgs) Handles CmdLineHelpBtn.Click

        ' Shown modeless, so the user can read the help while this form stays open.
        Dim cmdHelpForm As New CmdLineHelpForm

        cmdHelpForm.Show()

    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click

        ' Setting DialogResult closes a form shown with ShowDialog and reports Cancel to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Each check below stops at the first failure with Exit Sub, leaving the form open and CmdFile
    ''' untouched. Only after all checks pass are the inputs copied and the file written.
    ''' </summary>
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click

        'Check at least one type of output has been selected and if not, show a warning
        If ExportChk.Checked = False AndAlso EmailChk.Checked = False Then

            MessageBox.Show("Please choose to either email results or export them to file, otherwise you have no way of seeing the results of the query", "Invalid Options Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        End If

        'Check custom ports have been entered if necessary
        If String.IsNullOrEmpty(LdapPortBox.Text) OrElse String.IsNullOrEmpty(GcPortBox.Text) Then

            ' This check runs whether or not custom ports are ticked, so empty port boxes block
            ' saving even when the default ports would be used.
            MessageBox.Show("Please enter a valid TCP port number for the LDAP and Global Catalog query ports", "Invalid Ports Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        End If

        'Check email options are valid if necessary
        If EmailChk.Checked Then

            'Validate the smtp server settings
            If _EmailSettings.ValidSettings() = False Then

                MessageBox.Show("Please set valid SMTP server settings if you want to email results", "Invalid SMTP Servr Settings", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub

            End If

            'Check a recipient has been entered
            If String.IsNullOrEmpty(EmailRecipientBox.Text) Then

                MessageBox.Show("Please enter the email address of the recipient you would like to send the query results to", "No Recipient Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub

            End If

        End If

        'Check details are entered for export file if necessary
        If ExportChk.Checked AndAlso String.IsNullOrEmpty(ExportBox.Text) Then

            MessageBox.Show("Please enter the path to the file you would like results to be exported to", "No File Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        End If

        'Check username/password are entered if necessary
        If AltCredChk.Checked Then

            If String.IsNullOrEmpty(UsernameBox.Text) OrElse String.IsNullOrEmpty(PassBox.Text) Then
                MessageBox.Show("Please enter a username and password or uncheck the option to specify alternate credentials", "No Username/Password Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub

            End If

        End If

        'Check ports are entered if necessary
        If CustomPortChk.Checked Then

            ' The numeric test protects the CInt conversions further down from text that cannot be
            ' converted.
            If String.IsNullOrEmpty(GcPortBox.Text) OrElse String.IsNullOrEmpty(LdapPortBox.Text) OrElse Not IsNumeric(GcPortBox.Text) OrElse Not IsNumeric(LdapPortBox.Text) Then

                MessageBox.Show("Please enter valid TCP port numbers for LDAP and Global Catalog queries or use the default ports (389 and 3268) by unchecking the option to specify custom ports", "Invalid Ports Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub

            End If

        End If

        'Add all existing info
        Try

            ' The query is serialised to text and stored in QueryString, so the config file
            ' carries the full query definition rather than a reference to it.
            Dim queryString As New StringBuilder

            QueryFile.SaveToString(queryString, CmdFile.Query)

            CmdFile.QueryString = queryString.ToString

            'Add submitted user input
            CmdFile.Domain = DomainCbo.Text

            If CustomPortChk.Checked Then

                CmdFile.LdapPort = CInt(LdapPortBox.Text)
                CmdFile.GcPort = CInt(GcPortBox.Text)
                CmdFile.UseSsl = UseSslChk.Checked

            Else

                ' Without custom ports the standard LDAP (389) and Global Catalog (3268) ports are
                ' written and SSL is forced off, whatever UseSslChk shows.
                CmdFile.LdapPort = 389
                CmdFile.GcPort = 3268
                CmdFile.UseSsl = False

            End If

            'Check if we should encrypt the username/password
            If AltCredChk.Checked Then

                CmdFile.Username = UsernameBox.Text
                ' Only the encrypted form of the password goes into the file, while the username
                ' is stored as typed.
                CmdFile.EncryptedPassword = Prinovan.AdInfo.Keys.EncryptString(PassBox.Text)

            Else

                ' Unused options are cleared to Nothing, so values left in a reused CmdFile from
                ' an earlier save are not written out.
                CmdFile.Username = Nothing
                CmdFile.EncryptedPassword = Nothing

            End If

            'Check if we should add a path to the export file
            If ExportChk.Checked Then

                CmdFile.ExportPath = ExportBox.Text

            Else

                CmdFile.ExportPath = Nothing

            End If

            'Check if we should add email options
            If EmailChk.Checked Then

                CmdFile.EmailRecipient = EmailRecipientBox.Text

                'Get the attachment type
                If AttachmentCbo.Text.StartsWith("CSV") Then

                    ' The order of these tests matters. XLSX is tested before XLS because text
                    ' starting with "XLSX" also starts with "XLS". If the text matches none of
                    ' them, the extension keeps whatever value it already had.
                    CmdFile.EmailAttachmentExtension = "CSV"

                ElseIf AttachmentCbo.Text.StartsWith("HTML") Then

                    CmdFile.EmailAttachmentExtension = "HTML"

                ElseIf AttachmentCbo.Text.StartsWith("XLSX") Then

                    CmdFile.EmailAttachmentExtension = "XLSX"

                ElseIf AttachmentCbo.Text.StartsWith("TXT") Then

                    CmdFile.EmailAttachmentExtension = "TXT"

                ElseIf AttachmentCbo.Text.StartsWith("XLS") Then

                    CmdFile.EmailAttachmentExtension = "XLS"

                End If

                'Add the custom attachment name if necessary
                If AttachmentNameChk.Checked Then

                    CmdFile.EmailAttachmentName = AttachmentNameBox.Text

                Else

                    CmdFile.EmailAttachmentName = Nothing

                End If

                ' The same object is assigned, not a copy, so later edits through the SMTP button
                ' also change what CmdFile holds.
                CmdFile.EmailSettings = _EmailSettings

            Else

                CmdFile.EmailRecipient = Nothing
                CmdFile.EmailAttachmentExtension = Nothing
                CmdFile.EmailAttachmentName = Nothing
                CmdFile.EmailSettings = Nothing

            End If

            'Now show the save dialog
            Using saveDialog As New SaveFileDialog

                saveDialog.Filter = "XML Files (*.xml)|*.xml"

                If saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' FileMode.Create overwrites an existing file of the same name.
                    Using fileStream As New FileStream(saveDialog.FileName, FileMode.Create)

                        CommandLineFile.ConvertToXML(CmdFile, fileStream)

                    End Using

                    MessageBox.Show("Command line config file saved successfully", "File Saved Successfully", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' The form closes only after a successful write. If the save dialog is
                    ' cancelled, the form stays open for further changes.
                    Me.Close()

                End If

            End Using

        Catch ex As Exception

            ' This reports any failure during serialisation, encryption or writing, and the form
            ' stays open so the user can retry.
            MessageBox.Show("Error generating command line config file: " & ex.Message, "Error Generating File", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Load reads CmdFile.Query.Name outside any Try, so a missing CmdFile raises an error here.
    ''' Domain is applied last, after the list is filled, and shows as the combo's text even if it
    ''' is not in the list.
    ''' </summary>
    Private Sub CmdLineConfigForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set the default attachment type
        AttachmentCbo.SelectedIndex = 0

        'Load domains
        Try

            ' A failure to read remembered domains is only logged, and the list is left empty for
            ' manual entry.
            Dim userDomains As List(Of String) = SettingsEditor.UserDomains

            If userDomains IsNot Nothing AndAlso userDomains.Count <> 0 Then

                For Each userDomain As String In userDomains

                    DomainCbo.Items.Add(userDomain)

                Next

            End If

        Catch ex As Exception

            Log.WriteDebugEntry("Error loading remembered domains: " & ex.Message)

        End Try

        'Load SMTP server settings if they exist
        Try

            ' This reads the same file the SMTP button writes. If the file is missing or fails to
            ' load, the empty settings from the field initialiser remain.
            If File.Exists(Path.Combine(Log.AppDataPath, "SmtpSettings.xml")) Then

                _EmailSettings = SmtpServerSettings.LoadFromFile(Path.Combine(Log.AppDataPath, "SmtpSettings.xml"))

            End If

        Catch ex As Exception

            Log.WriteDebugEntry("Error loading SMTP server settings from file: " & ex.Message)

        End Try

        'Load the name of the query
        QueryLbl.Text = CmdFile.Query.Name

        'Set the domain
        DomainCbo.Text = Domain

    End Sub

    Private Sub BrowseFileBtn_Click(sender As Object, e As EventArgs) Handles BrowseFileBtn.Click

        Using saveDlg As New SaveFileDialog

            ' The filter only helps pick a path. The email attachment format is chosen separately
            ' in AttachmentCbo.
            saveDlg.Filter = "CSV Files (*.csv)|*.csv|HTML Files (*.html)|*.html|Excel Files (*.xlsx;*.xls)|*.xlsx;*.xls|Text Files (*.txt)|*.txt"

            saveDlg.FilterIndex = 0

            If saveDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                ExportBox.Text = saveDlg.FileName

            End If


        End Using

    End Sub

    Private Sub AltCredChk_CheckedChanged(sender As Object, e As EventArgs) Handles AltCredChk.CheckedChanged

        ' The credential inputs are editable only while alternate credentials are ticked. OK
        ' checks and saves them only in that case.
        CredLbl.Enabled = AltCredChk.Checked
        PasswordLbl.Enabled = AltCredChk.Checked
        UsernameLbl.Enabled = AltCredChk.Checked
        PassBox.Enabled = AltCredChk.Checked
        UsernameBox.Enabled = AltCredChk.Checked

    End Sub

    Private Sub ExportChk_CheckedChanged(sender As Object, e As EventArgs) Handles ExportChk.CheckedChanged

        ' The path box and browse button follow ExportChk. OK requires a path only when it is
        ' ticked.
        ExportBox.Enabled = ExportChk.Checked
        PathLbl.Enabled = ExportChk.Checked
        BrowseFileBtn.Enabled = ExportChk.Checked

    End Sub

    Private Sub EmailChk_CheckedChanged(sender As Object, e As EventArgs) Handles EmailChk.CheckedChanged

        ' AttachmentNameBox is not disabled here, so it follows AttachmentNameChk alone even when
        ' email is off.
        EmailRecipientBox.Enabled = EmailChk.Checked
        AttachmentCbo.Enabled = EmailChk.Checked
        AttachmentLbl.Enabled = EmailChk.Checked
        SmtpBtn.Enabled = EmailChk.Checked
        AttachmentNameChk.Enabled = EmailChk.Checked

    End Sub

    Private Sub SmtpBtn_Click(sender As Object, e As EventArgs) Handles SmtpBtn.Click

        'Open the SMTP server configuration dialog
        Using editSmtpDlg As New EditSmtpDialog

        ' The current settings prefill the dialog. On OK they replace the field and are saved to
        ' the file that Load reads, so the next instance of this form starts with them.
        editSmtpDlg.SmtpSettings = _EmailSettings

        If editSmtpDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            _EmailSettings = editSmtpDlg.SmtpSettings

            'Save the settings to file
            Try

                _EmailSettings.SaveToFile(Path.Combine(Log.AppDataPath, "SmtpSettings.xml"))

            Catch ex As Exception

                ' A save failure only warns. The new settings remain in use for this form and for
                ' the config file.
                MessageBox.Show("Error saving SMTP server preferences to file. You may have to enter your SMTP server settings again next time you generate a command line config file. Error reported: " & ex.Message, "Error Saving SMTP Settings", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try

        End If

        End Using

    End Sub

    Private Sub AttachmentNameChk_CheckedChanged(sender As Object, e As EventArgs) Handles AttachmentNameChk.CheckedChanged

        AttachmentNameBox.Enabled = AttachmentNameChk.Checked

    End Sub

    Private Sub CustomPortChk_CheckedChanged(sender As Object, e As EventArgs) Handles CustomPortChk.CheckedChanged

        ' UseSslChk is enabled only with custom ports, matching OK, which reads its value only in
        ' that case.
        GcPortBox.Enabled = CustomPortChk.Checked
        GcPortLbl.Enabled = CustomPortChk.Checked
        LdaPortLbl.Enabled = CustomPortChk.Checked
        LdapPortBox.Enabled = CustomPortChk.Checked
        UseSslChk.Enabled = CustomPortChk.Checked

    End Sub

    Private Sub UseSslChk_CheckedChanged(sender As Object, e As EventArgs) Handles UseSslChk.CheckedChanged

        If UseSslChk.Checked Then

            ' Toggling SSL overwrites both port boxes with the SSL ports, 636 for LDAP and 3269
            ' for Global Catalog, or back to 389 and 3268, discarding any values typed earlier.
            LdapPortBox.Text = "636"
            GcPortBox.Text = "3269"

        Else

            LdapPortBox.Text = "389"
            GcPortBox.Text = "3268"

        End If

    End Sub
End Class
