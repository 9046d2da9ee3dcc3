Imports System.Reflection

''' <summary>
''' ADInfoCmd's MainModule reached through reflection, so that a test starts behind its licence check
''' </summary>
Public Module BehindLicenceCheck

    Public ReadOnly Exe As String = Path.Combine(Path.GetDirectoryName(GetType(BehindLicenceCheck).Assembly.Location), "ADInfoCmd.exe")
    Public ReadOnly Main As Type = Assembly.LoadFrom(Exe).GetType("ADInfoCmd.MainModule")

    Public Function CallPrivate(Name As String, ParamArray Arguments() As Object) As Object
        Return Main.GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Arguments)
    End Function

    ''' <summary>Runs the config as Main goes on after the licence check: parse it, run its query, export and email</summary>
    Public Sub RunBehindLicenceCheck(ConfigPath As String)
        Main.GetField("_ConfigFilePath", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, ConfigPath)
        Dim Cmd = CType(CallPrivate("ParseConfigFile"), CommandLineFile)
        Assert.NotNull(Cmd)
        Main.GetField("_CmdFile", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Cmd)
        Dim Runner As New QueryRunner With {.DomainName = Cmd.Domain, .LdapPort = Cmd.LdapPort, .GcPort = Cmd.GcPort, .IncludedAttributes = Cmd.IncludedAttributes,
                                            .ContainerPath = Cmd.ContainerPath, .IncludeSubContainers = Cmd.IncludeSubContainers, .ConnectAsUsername = Cmd.Username, .ConnectAsPassword = Cmd.Password}
        AddHandler Runner.ProgressUpdated, Sub(e) CallPrivate("Query_ProgressUpdated", e)
        AddHandler Runner.Completed, Sub(e) CallPrivate("Query_Completed", e)
        Runner.Run(Cmd.Query)
    End Sub

End Module
