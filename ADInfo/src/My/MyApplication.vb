' Sets up the Windows Forms application framework with Windows authentication, visual styles,
' settings saved on exit, a splash screen ahead of the main form, and shutdown when that form
' closes, logging normal exits and reporting unhandled exceptions.
Imports Prinovan.ADInfoLibrary

Namespace My
Partial Friend Class MyApplication

    <Global.System.Diagnostics.DebuggerStepThrough()>
    Public Sub New()
        MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        ' False lets several copies run at once, each with its own main form.
        Me.IsSingleInstance = False
        Me.EnableVisualStyles = True
        Me.SaveMySettingsOnExit = True
        ' Closing the main form ends the application even while other forms remain open.
        Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub OnCreateMainForm()
        Me.MainForm = My.Forms.MainForm
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub OnCreateSplashScreen()
        Me.SplashScreen = Global.ADInfo.SplashForm
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Function OnInitialize(ByVal commandLineArgs As Global.System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
        ' Zero sets no minimum, so the splash screen closes as soon as the main form is ready.
        Me.MinimumSplashScreenDisplayTime = 0
        Return MyBase.OnInitialize(commandLineArgs)
    End Function

    Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
        Prinovan.ADInfoLibrary.Log.WriteDebugEntry("Application exiting gracefully")
    End Sub

    Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        ' The log receives the full exception text, stack trace included, before the blocking
        ' dialog appears.
        Prinovan.ADInfoLibrary.Log.WriteDebugEntry("========CRITICAL ERROR ENCOUNTERED========" & vbCrLf _
            & "EXCEPTION: " & e.Exception.ToString())
        ' ExitApplication is left at its default, so the application still ends once this box is
        ' dismissed.
        MessageBox.Show("Unhandled error: " & e.Exception.ToString(), "Critical Error Encountered", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Class
End Namespace
