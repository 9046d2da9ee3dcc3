''' <summary>
''' An error met while the main form starts up, listed afterwards in StartupErrorsForm
''' </summary>
Public Class StartupErrorInfo

    ''' <summary>
    ''' What the program was doing when the error was met
    ''' </summary>
    Public Enum OperationType
        LoadingQueryFiles
        LoadingCustomAttributes
        LoadingPreferences
    End Enum

    Public Sub New(ByVal ErrorDetails As String, ByVal ErrorOperation As OperationType)
        Details = ErrorDetails
        Operation = ErrorOperation
    End Sub

    Public Property Details As String

    Public Property Operation As OperationType

End Class
