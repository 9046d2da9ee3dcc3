''' <summary>
''' What the VB tests share: the Samba domain that stubs/samba/domain.sh starts (realm ADINFO.TEST), a local
''' SMTP server (Debian's python3-aiosmtpd) and running a program of the build under Mono
''' </summary>
Public Module TestDomain

    Public Const DomainName As String = "adinfo.test"
    Public Const Username As String = "Administrator@adinfo.test"
    Public ReadOnly Password As String = If(Environment.GetEnvironmentVariable("ADINFO_TEST_PASSWORD"), "Adinfo-Test-Pass1")

    ''' <summary>Runs a query as the programs do and returns its results and progress updates</summary>
    Public Function RunQuery(Query As Query, Attributes As String(), Optional Password As String = Nothing) As (Results As List(Of QueryResultItem), Updates As List(Of QueryRunner.QueryProgressUpdatedEventArgs))
        Dim Runner As New QueryRunner With {.DomainName = DomainName, .ConnectAsUsername = Username, .ConnectAsPassword = If(Password, TestDomain.Password),
                                            .IncludeSubContainers = True, .IncludedAttributes = Attributes.Select(Function(A) ADAttribute.FromString(A)).ToList}
        Dim Results As List(Of QueryResultItem) = Nothing
        Dim Updates As New List(Of QueryRunner.QueryProgressUpdatedEventArgs)
        AddHandler Runner.ProgressUpdated, Sub(e) Updates.Add(e)
        AddHandler Runner.Completed, Sub(e) Results = e.Results
        Runner.Run(Query)
        Return (Results, Updates)
    End Function

    ''' <summary>Runs a program of the build (under Mono when the tests run under Mono) and returns its exit code and output</summary>
    Public Function RunProgram(Exe As String, Arguments As String) As (Code As Integer, Output As String)
        Dim OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim Info As New ProcessStartInfo(If(OnMono, "mono", Exe), If(OnMono, """" & Exe & """ ", "") & Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using P As Process = Process.Start(Info)
            Dim Output As String = P.StandardOutput.ReadToEnd
            P.WaitForExit()
            Return (P.ExitCode, Output)
        End Using
    End Function

    ''' <summary>A TCP port on loopback that nothing listens on</summary>
    Public Function FreePort() As Integer
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        Return Port
    End Function

    ''' <summary>
    ''' Starts a Python server; its output goes to pipes of its own, so that it never holds open the output
    ''' of the test run should the run end without stopping it
    ''' </summary>
    Public Function StartServer(Arguments As String) As Process
        Return Process.Start(New ProcessStartInfo("/usr/bin/python3", Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
    End Function

    ''' <summary>Starts an SMTP server on loopback that stores each message it receives in a maildir</summary>
    Public Function StartSmtpServer(Port As Integer, MailDir As String) As Process
        Dim Server = StartServer("-m aiosmtpd -n -l 127.0.0.1:" & Port & " -c aiosmtpd.handlers.Mailbox " & MailDir)
        For I = 1 To 50
            Try
                Using Client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                    Return Server
                End Using
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Return Server
    End Function

    ''' <summary>The messages the SMTP server stored, parsed</summary>
    Public Function ReceivedMail(MailDir As String) As List(Of String)
        Return Directory.GetFiles(Path.Combine(MailDir, "new")).Select(Function(F) File.ReadAllText(F)).ToList
    End Function

End Module
