' Holds SMTP server connection details and persists them as XML with XmlSerializer. SaveToFile
' writes the public read/write properties to a file, and LoadFromFile reads them back and records
' the path they came from. ValidSettings checks that the minimum fields are filled before the
' settings are used.
Imports System.IO
Imports System.Xml.Serialization
Public Class SmtpServerSettings
#Region "Properties"
  Private _Server As String
  Public Property Server() As String
    Get
      Return _Server
    End Get
    Set(ByVal value As String)
      _Server = value
    End Set
  End Property

  Private _Port As Integer
  Public Property Port() As Integer
    Get
      Return _Port
    End Get
    Set(ByVal value As Integer)
      _Port = value
    End Set
  End Property

  Private _RequiresSsl As Boolean
  Public Property RequiresSsl() As Boolean
    Get
      Return _RequiresSsl
    End Get
    Set(ByVal value As Boolean)
      _RequiresSsl = value
    End Set
  End Property

  Private _Username As String
  Public Property Username() As String
    Get
      Return _Username
    End Get
    Set(ByVal value As String)
      _Username = value
    End Set
  End Property

  ''' <summary>
  ''' The value is kept and serialised exactly as given; this class neither encrypts nor decrypts
  ''' it.
  ''' </summary>
  Private _EncryptedPassword As String
  Public Property EncryptedPassword() As String
    Get
      Return _EncryptedPassword
    End Get
    Set(ByVal value As String)
      _EncryptedPassword = value
    End Set
  End Property

  Private _FromAddress As String
  Public Property FromAddress() As String
    Get
      Return _FromAddress
    End Get
    Set(ByVal value As String)
      _FromAddress = value
    End Set
  End Property

  Private _FilePath As String
  ''' <summary>
  ''' Excluded from the XML, so a saved file does not record its own location; LoadFromFile sets it
  ''' after reading.
  ''' </summary>
  <XmlIgnore()> _
  Public Property FilePath() As String
    Get
      Return _FilePath
    End Get
    Set(ByVal value As String)
      _FilePath = value
    End Set
  End Property
#End Region

#Region "Methods"
  Public Sub SaveToFile(ByVal FilePath As String)
    ' For a bare file name GetDirectoryName returns an empty string, and no directory is
    ' created.
    If Not String.IsNullOrEmpty(Path.GetDirectoryName(FilePath)) AndAlso Not Directory.Exists(Path.GetDirectoryName(FilePath)) Then
      Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
    End If

    ' FileMode.Create overwrites an existing file at this path.
    Using SettingsFile As New FileStream(FilePath, FileMode.Create)
      Dim Serialiser As New XmlSerializer(GetType(SmtpServerSettings))
      Serialiser.Serialize(SettingsFile, Me)
    End Using

  End Sub

  Public Shared Function LoadFromFile(ByVal FilePath As String) As SmtpServerSettings
    ' FileMode.Open throws if the file does not exist.
    Using SettingsFile As New FileStream(FilePath, FileMode.Open)
      Dim Deserializer As New XmlSerializer(GetType(SmtpServerSettings))
      Dim Settings As SmtpServerSettings = DirectCast(Deserializer.Deserialize(SettingsFile), SmtpServerSettings)
      If Not Settings Is Nothing Then Settings.FilePath = FilePath
      Return Settings

    End Using
  End Function

  ''' <summary>
  ''' Port 0, the Integer default, counts as unset. Username and password are not checked.
  ''' </summary>
  Public Function ValidSettings() As Boolean
    'Checks if everything has been set up at least:
    If String.IsNullOrEmpty(Server) _
        OrElse Port = 0 _
        OrElse String.IsNullOrEmpty(FromAddress) Then
      Return False
    Else
      Return True
    End If
  End Function
#End Region
End Class
