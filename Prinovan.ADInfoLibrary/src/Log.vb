''' <summary>
''' Provides a common point for all logging methods
''' </summary>
''' <remarks></remarks>
Public Class Log

    ''' <summary>
    ''' These are shared by every caller in the process. The static constructor sets the path before
    ''' first use, and callers may replace it afterwards.
    ''' </summary>
    Private Shared _AppDataPath As String
    Private Shared _DebugEnabled As Boolean

    ''' <remarks>Stores the location of the ADInfo configuration directory (usually %APPDATA%\Prinovan\ADInfo)</remarks>
    Public Shared Property AppDataPath() As String
        Get
            Return _AppDataPath
        End Get
        Set(value As String)
            _AppDataPath = value
        End Set
    End Property

    ''' <remarks>Indicates whether debug logging is enabled throughout the application (it is disabled by default)</remarks>
    Public Shared Property DebugEnabled() As Boolean
        Get
            Return _DebugEnabled
        End Get
        Set(value As Boolean)
            _DebugEnabled = value
        End Set
    End Property

    ''' <remarks>Static constructor that initialises the application data path</remarks>
    Shared Sub New()
        ' The second part contains a separator, so the result is two folder levels below the
        ' roaming application data folder.
        AppDataPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Prinovan\ADInfo")
    End Sub

    ''' <remarks>Enforces access by a single thread at a time</remarks>
    Public Shared Lock As New Object

    ''' <summary>
    ''' Writes a message to the debug log file
    ''' </summary>
    ''' <param name="message">The message to write to the log file</param>
    ''' <remarks></remarks>
    <Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub WriteDebugEntry(ByVal message As String)
        ' When debug logging is off, neither the folder nor the file is touched.
        If DebugEnabled Then
            ' Lock is public, so any other code that locks on it is also serialised with log
            ' writes.
            SyncLock Lock
                ' Create the folder if it does not exist
                CreateAppDataFolder()
                Try
                    ' Each entry is appended with a local-time prefix. Trim removes any trailing
                    ' line break from the message, so each entry ends with exactly one CRLF.
                    My.Computer.FileSystem.WriteAllText(IO.Path.Combine(AppDataPath, "ADInfoDebug.txt"), Now.ToString _
                                                        & " - " & message.Trim & vbCrLf, True)
                Catch ex As Exception
                    Throw New ApplicationException("Error writing to debug log file: " & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <remarks>Enforces the creation of the AppData folder (if it does not exist)</remarks>
    Public Shared Sub CreateAppDataFolder()
        Try
            ' CreateDirectory also creates any missing parent folders along the path.
            If Not IO.Directory.Exists(AppDataPath) Then IO.Directory.CreateDirectory(AppDataPath)
        Catch ex As Exception
            Throw New ApplicationException("Error creating application data folder (" & AppDataPath & ") : " & ex.Message)
        End Try
    End Sub

End Class
