''' <summary>
''' Generating a command-line config is for the standard edition: the test starts behind the edition check
''' </summary>
<Collection("Gui")>
Public Class CommandLineTests

    ''' <summary>
    ''' These GUI tests cover the standard edition's command-line config. One test drives the main
    ''' form through every dialog the Generate button opens, saves the config, and then runs it
    ''' through RunBehindLicenceCheck, checking the test mail, the export and the result mail.
    ''' Helper.IsFreeEdition is static and shared, so it is set back to True in Finally for the
    ''' free-edition test.
    ''' </summary>
    <Fact>
    Public Sub AGeneratedConfigIsRunByADInfoCmdAndTheSmtpSettingsSendATestMail()
        Dim Folder = NewFolder()
        Dim ConfigPath = Path.Combine(Folder, "config.xml")
        Dim MailDir = Path.Combine(Folder, "mail")
        Dim Port = FreePort()
        Dim Server = StartSmtpServer(Port, MailDir)
        Helper.IsFreeEdition = False
        SettingsEditor.UserCmdPromptShown = True
        Try
            Using Main = StartMainForm()
                Connect(Main)
                SelectQuery(Main, Main.UsersListView, "Users with specified last name")
                ' Answering takes the handlers in the order the windows open. These are the
                ' query's value prompt, an Ok, the config form, the SMTP dialog opened from inside
                ' the config form, the save dialog and a last Ok.
                Answering(Sub() Main.GenerateCmdBtn.PerformClick(),
                          Sub(Prompt)
                              ' "Smithers" matches only Bob Smithers, so Alice must be missing
                              ' from the export.
                              CType(Prompt, EnterPlainStringDialog).StringValueBox.Text = "Smithers"
                              Ok(Prompt)
                          End Sub,
                          Ok,
                          Sub(Window)
                              Dim Config = CType(Window, CmdLineConfigForm)
                              Config.ExportChk.Checked = True
                              Config.ExportBox.Text = Path.Combine(Folder, "smithers_%DATE%.csv")
                              Config.EmailChk.Checked = True
                              ' This opens the SMTP dialog modally. The next handler fills it in
                              ' before the lines below run.
                              Config.SmtpBtn.PerformClick()
                              Config.EmailRecipientBox.Text = "reports@adinfo.test"
                              Config.AltCredChk.Checked = True
                              Config.UsernameBox.Text = Username
                              Config.PassBox.Text = Password
                              Config.OKBtn.PerformClick()
                          End Sub,
                          Sub(Window)
                              Dim Smtp = CType(Window, EditSmtpDialog)
                              Smtp.ServerBox.Text = "127.0.0.1"
                              Smtp.PortBox.Text = CStr(Port)
                              Smtp.FromBox.Text = "adinfo@adinfo.test"
                              Smtp.TestBox.Text = "admin@adinfo.test"
                              Smtp.TestBtn.PerformClick()
                              Ok(Smtp)
                          End Sub,
                          SaveAs(ConfigPath),
                          Ok)
            End Using
            ' Single holds only here. The run below adds the results mail to the same directory.
            Assert.Contains("Subject: AD Info Test Email", ReceivedMail(MailDir).Single)

            RunBehindLicenceCheck(ConfigPath)
        Finally
            Helper.IsFreeEdition = True
            Server.Kill()
        End Try

        Dim Exported = File.ReadAllText(Directory.GetFiles(Folder, "smithers_*.csv").Single)
        Assert.Contains("""Bob Smithers""", Exported)
        Assert.DoesNotContain("Alice", Exported)
        ' A predicate is used because MailDir now holds both the test mail and the results mail.
        Assert.Contains(ReceivedMail(MailDir), Function(Mail) Mail.Contains("Subject: AD Info Query Results (Users with specified last name)"))
    End Sub

    <Fact>
    Public Sub TheFreeEditionRefusesToGenerateAConfig()
        Using Main = StartMainForm()
            SelectQuery(Main, Main.UsersListView, "All users")
            ' In the free edition, Generate opens only one message box, which is answered with Ok.
            Assert.Equal({"Sorry, Standard Edition Only"}, Answering(Sub() Main.GenerateCmdBtn.PerformClick(), Ok))
        End Using
    End Sub

End Class
