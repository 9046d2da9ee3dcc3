' Stores the application's settings as per-user registry values under HKEY_CURRENT_USER, and reads
' a parallel set of policy values from a Policies subtree that is also under HKEY_CURRENT_USER.
' Each public property converts between its .NET type and a registry string or DWORD through the
' private ReadSingleValue, SaveSingleValue/WriteSingleRegistryValue and
' ReadMultiValue/SaveMultiValue helpers. Those helpers open and close their keys on every call, so
' no registry state is held between calls. User getters treat an absent or empty value as unset
' and substitute a fixed default, while policy getters return Nothing instead. The proxy password
' passes through Encrypt on save and Decrypt on read, and both take the same shared constants.
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.IO
Imports Microsoft.Win32
Imports System.DirectoryServices
Imports System.Xml.Serialization
Imports System.Text

Public Class SettingsEditor
#Region "Declarations"
#Region "Constants"
  ''' <summary>
  ''' Policy values are read from this path under HKEY_CURRENT_USER, and nothing in this class
  ''' writes to it.
  ''' </summary>
  Private Const REG_SETTINGS_PATH_GPO As String = "Software\Policies\Prinovan\ADInfo\Settings"
  ''' <summary>
  ''' This is shared rather than constant, so assigning it at run time redirects every user read and
  ''' write, including the list subkeys and attribute selections built from it.
  ''' </summary>
  Public Shared REG_SETTINGS_PATH_USER As String = "Software\Prinovan\ADInfo\Settings"

  ''' <summary>
  ''' The pass phrase, salt, iteration count, IV and key size are passed unchanged to both Encrypt
  ''' and Decrypt. Altering any of them leaves previously stored ProxyPassword values undecryptable,
  ''' and the getter then returns an empty string.
  ''' </summary>
  Private Const strPassPhrase As String = "<PASSPHRASE>"
  Private Const strSaltValue As String = "<SALT_VALUE>"
  Private Const iPasswordIterations As Integer = 2
  Private Const strInitVector As String = "<INIT_VECTOR_16>"
  ''' <summary>
  ''' The size is in bits. Encrypt and Decrypt divide it by 8, so 192 gives a 24-byte key.
  ''' </summary>
  Private Const iKeySize As Integer = 192
#End Region
#End Region

#Region "Public/Friend Methods"
#Region "User Registry Settings"
#Region "Singular Values"
  ''' <summary>
  ''' User getters name REG_SETTINGS_PATH_USER explicitly, while setters rely on SaveSingleValue,
  ''' which always writes to that same path.
  ''' </summary>
  Public Shared Property UserDefaultDomain() As String
    Get
      Return ReadSingleValue("DefaultDomain", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("DefaultDomain", value)
    End Set
  End Property

  Public Shared Property UserDefaultUsername() As String
    Get
      Return ReadSingleValue("DefaultUsername", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("DefaultUsername", value)
    End Set
  End Property

  Public Shared Property UserLdapPort() As Integer
    Get
      Dim PortNumber As String = ReadSingleValue("LdapPort", REG_SETTINGS_PATH_USER)
      ' An absent or empty value yields the default 389. A non-numeric stored string makes CInt
      ' throw InvalidCastException to the caller.
      If String.IsNullOrEmpty(PortNumber) Then
        Return 389
      Else
        Return CInt(PortNumber)
      End If
    End Get
    Set(ByVal value As Integer)
      SaveSingleValue("LdapPort", value)
    End Set
  End Property

  Public Shared Property UserGcPort() As Integer
    Get
      Dim PortNumber As String = ReadSingleValue("GcPort", REG_SETTINGS_PATH_USER)
      ' Defaults to 3268 when unset, with the same CInt behaviour as UserLdapPort.
      If String.IsNullOrEmpty(PortNumber) Then
        Return 3268
      Else
        Return CInt(PortNumber)
      End If
    End Get
    Set(ByVal value As Integer)
      SaveSingleValue("GcPort", value)
    End Set
  End Property

  Public Shared Property UserUseSsl() As Boolean
    Get
      Dim SslValue As String = ReadSingleValue("UseSsl", REG_SETTINGS_PATH_USER)
      ' Booleans come back as strings: a DWORD 1 is read as "1" and CBool("1") is True, while 0
      ' gives False. A stored "True" or "False" string also converts.
      If String.IsNullOrEmpty(SslValue) Then
        Return False
      Else
        Return CBool(SslValue)
      End If
    End Get
    Set(ByVal value As Boolean)
      ' Booleans are written as DWORD 1 or 0 rather than as text, and the getter's CBool reads
      ' them back.
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("UseSsl", RegValue)
    End Set
  End Property

  Public Shared Property UserAppendParentContainers() As Boolean
    Get
      Dim Value As String = ReadSingleValue("AppendParentContainers", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        ' Unlike UserUseSsl, an unset value here defaults to True. Each boolean property carries
        ' its own default in its getter, so check it before changing storage.
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("AppendParentContainers", RegValue)
    End Set
  End Property

  Public Shared Property UserCmdPromptShown() As Boolean
    Get
      Dim Value As String = ReadSingleValue("CmdPromptShown", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return False
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("CmdPromptShown", RegValue)
    End Set
  End Property

  Public Shared Property UserProxyAddress() As String
    Get
      Return ReadSingleValue("ProxyAddress", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("ProxyAddress", value)
    End Set
  End Property

  Public Shared Property UserProxyPort() As Integer
    Get
      Dim Value As String = ReadSingleValue("ProxyPort", REG_SETTINGS_PATH_USER)
      ' The IsNumeric check makes a non-numeric value fall back to 0 instead of throwing, unlike
      ' the LDAP and GC port getters.
      If Not String.IsNullOrEmpty(Value) AndAlso IsNumeric(Value) Then
        Return CInt(Value)
      Else
        Return 0
      End If
    End Get
    Set(ByVal value As Integer)
      SaveSingleValue("ProxyPort", value)
    End Set
  End Property

  Public Shared Property UserProxyAuthRequired() As Boolean
    Get
      Dim Value As String = ReadSingleValue("ProxyAuthRequired", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return False
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("ProxyAuthRequired", RegValue)
    End Set
  End Property


  Public Shared Property UserProxyUsername() As String
    Get
      Return ReadSingleValue("ProxyUsername", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("ProxyUsername", value)
    End Set
  End Property

  Public Shared Property UserProxyDomain() As String
    Get
      Return ReadSingleValue("ProxyDomain", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("ProxyDomain", value)
    End Set
  End Property

  Public Shared Property UserProxyPassword() As String
    Get
      Dim CryptoPass As String = ReadSingleValue("ProxyPassword", REG_SETTINGS_PATH_USER)
      ' The stored value is Base64 ciphertext produced by Encrypt. Any decryption failure,
      ' including malformed Base64 or mismatched key parameters, is logged and reported as an
      ' empty password.
      If String.IsNullOrEmpty(CryptoPass) Then
        Return String.Empty
      Else
        Try
          Return Decrypt(CryptoPass, strPassPhrase, strSaltValue, iPasswordIterations, strInitVector, iKeySize)
        Catch ex As Exception
          Log.WriteDebugEntry("Error decrypting proxy password: " & ex.Message)
          Return String.Empty
        End Try
      End If
    End Get
    Set(ByVal value As String)
      Dim CryptoPass As String = String.Empty
      ' If encryption throws, the error is logged and CryptoPass stays empty. An empty string is
      ' then still written, replacing any earlier stored password.
      Try
        CryptoPass = Encrypt(value, strPassPhrase, strSaltValue, iPasswordIterations, strInitVector, iKeySize)
      Catch ex As Exception
        Log.WriteDebugEntry("Error encrypting proxy password: " & ex.Message)
      End Try
      SaveSingleValue("ProxyPassword", CryptoPass)
    End Set
  End Property

  Public Shared Property UserGetDomainAtStartup() As Boolean
    Get
      Dim Value As String = ReadSingleValue("GetDomainAtStartup", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("GetDomainAtStartup", RegValue)
    End Set
  End Property

  Public Shared Property UserShowNewQueryOptionsDialog() As Boolean
    Get
      Dim Value As String = ReadSingleValue("ShowNewQueryOptionsDialog", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("ShowNewQueryOptionsDialog", RegValue)
    End Set
  End Property

  Public Shared Property UserSeparateLines() As Boolean
    Get
      Dim Value As String = ReadSingleValue("SeparateLines", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("SeparateLines", RegValue)
    End Set
  End Property

  Public Shared Property UserDefaultQueryFileLocation() As String
    Get
      Return ReadSingleValue("DefaultQueryFileLocation", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("DefaultQueryFileLocation", value)
    End Set
  End Property

  Public Shared Property UserCheckForUpdates() As Boolean
    Get
      Dim Value As String = ReadSingleValue("CheckForUpdates", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("CheckForUpdates", RegValue)
    End Set
  End Property

  Public Shared Property UserGroupAttributes() As Boolean
    Get
      Dim Value As String = ReadSingleValue("GroupAttributes", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("GroupAttributes", RegValue)
    End Set
  End Property

  Public Shared Property UserDefaultContainerIncludeSub() As Boolean
    Get
      Dim Value As String = ReadSingleValue("DefaultContainerIncludeSub", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("DefaultContainerIncludeSub", RegValue)
    End Set
  End Property

  Public Shared Property UserRememberAttributeSelections() As Boolean
    Get
      Dim Value As String = ReadSingleValue("RememberAttributeSelections", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return True
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("RememberAttributeSelections", RegValue)
    End Set
  End Property

  Public Shared Property UserDefaultContainer() As String
    Get
      Return ReadSingleValue("DefaultContainer", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("DefaultContainer", value)
    End Set
  End Property

  Public Shared Property UserCustomAttributeFilePath() As String
    Get
      Return ReadSingleValue("CustomAttributeFilePath", REG_SETTINGS_PATH_USER)
    End Get
    Set(ByVal value As String)
      SaveSingleValue("CustomAttributeFilePath", value)
    End Set
  End Property

  Public Shared Property UserShowFullDNs() As Boolean
    Get
      Dim Value As String = ReadSingleValue("ShowFullDNs", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return False
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("ShowFullDNs", RegValue)
    End Set
  End Property

  Public Shared Property UserStopOnSingleDCFailure() As Boolean
    Get
      ' The value name is used as it stands, and GpoStopOnSingleDCFailure reads the same name
      ' under the policy path. Renaming it in only one place would stop existing values from being
      ' found there.
      Dim Value As String = ReadSingleValue("StopOnSinglDCFailure", REG_SETTINGS_PATH_USER)
      If String.IsNullOrEmpty(Value) Then
        Return False
      Else
        Return CBool(Value)
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim RegValue As Integer = 0
      If value Then RegValue = 1
      SaveSingleValue("StopOnSinglDCFailure", RegValue)
    End Set
  End Property
#End Region
#Region "MultiValues"
  Public Shared Property UserQueryFileLocations() As List(Of String)
    Get
      ' Each list lives as separate values under a List subkey of the user path; SaveMultiValue
      ' decides the value names.
      Return ReadMultiValue(REG_SETTINGS_PATH_USER & "\QueryFileLocations\List")
    End Get
    Set(ByVal value As List(Of String))
      SaveMultiValue(REG_SETTINGS_PATH_USER & "\QueryFileLocations\List", value)
    End Set
  End Property

  Public Shared Property UserDomains() As List(Of String)
    Get
      Return ReadMultiValue(REG_SETTINGS_PATH_USER & "\Domains\List")
    End Get
    Set(ByVal value As List(Of String))
      SaveMultiValue(REG_SETTINGS_PATH_USER & "\Domains\List", value)
    End Set
  End Property

  Public Shared Property UserUsernames() As List(Of String)
    Get
      Return ReadMultiValue(REG_SETTINGS_PATH_USER & "\Usernames\List")
    End Get
    Set(ByVal value As List(Of String))
      SaveMultiValue(REG_SETTINGS_PATH_USER & "\Usernames\List", value)
    End Set
  End Property

  Public Shared Property UserDomainControllers() As List(Of String)
    Get
      Return ReadMultiValue(REG_SETTINGS_PATH_USER & "\DomainControllers\List")
    End Get
    Set(ByVal value As List(Of String))
      SaveMultiValue(REG_SETTINGS_PATH_USER & "\DomainControllers\List", value)
    End Set
  End Property
#End Region
#End Region

#Region "GPO Registry Settings"
#Region "Single Values"
  ''' <summary>
  ''' Policy getters return Nothing when the value is absent or empty, so callers can tell "no
  ''' policy set" apart from an explicit False.
  ''' </summary>
  Public Shared ReadOnly Property GpoGetDomainAtStartup() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("GetDomainAtStartup", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoAppendParentContainers() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("AppendParentContainers", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoForceDefaultSearchLocation() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("ForceDefaultSearchLocation", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoSeparateLines() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("SeparateLines", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoShowNewQueryOptionsDialog() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("ShowNewQueryOptionsDialog", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  ''' <summary>
  ''' String policy values come back as an empty string when unset, not as Nothing.
  ''' </summary>
  Public Shared ReadOnly Property GpoDefaultQueryFileLocation() As String
    Get
      Return ReadSingleValue("DefaultQueryFileLocation", REG_SETTINGS_PATH_GPO)
    End Get
  End Property

  Public Shared ReadOnly Property GpoDefaultContainer() As String
    Get
      Return ReadSingleValue("DefaultContainer", REG_SETTINGS_PATH_GPO)
    End Get
  End Property

  Public Shared ReadOnly Property GpoCustomAttributeFilePath() As String
    Get
      Return ReadSingleValue("CustomAttributeFilePath", REG_SETTINGS_PATH_GPO)
    End Get
  End Property

  Public Shared ReadOnly Property GpoCheckForUpdates() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("CheckForUpdates", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoGroupAttributes() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("GroupAttributes", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoDefaultContainerIncludeSub() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("DefaultContainerIncludeSub", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoRememberAttributeSelections() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("RememberAttributeSelections", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoShowFullDNs() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("ShowFullDNs", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property

  Public Shared ReadOnly Property GpoStopOnSingleDCFailure() As Boolean?
    Get
      Dim Value As String = ReadSingleValue("StopOnSinglDCFailure", REG_SETTINGS_PATH_GPO)
      If String.IsNullOrEmpty(Value) Then
        Return Nothing
      Else
        Return CBool(Value)
      End If
    End Get
  End Property
#End Region
#Region "MultiValues"
  Public Shared ReadOnly Property GpoQueryFileLocations() As List(Of String)
    Get
      ' The literal path equals REG_SETTINGS_PATH_GPO followed by the list subkey. It is read
      ' through ReadMultiValue from HKEY_CURRENT_USER like the other policy values.
      Return ReadMultiValue("Software\Policies\Prinovan\ADInfo\Settings\QueryFileLocations\List")
    End Get
  End Property
#End Region
#End Region

  ''' <summary>
  ''' Each query's selected attributes are one string value, named after the query, under the
  ''' AttributeSelections subkey. An unknown query name returns an empty string.
  ''' </summary>
  Public Shared Function GetSelectedAttributes(ByVal QueryName As String) As String
    Return ReadSingleValue(QueryName, REG_SETTINGS_PATH_USER & "\AttributeSelections")
  End Function

  Public Shared Sub SaveAttributeSelections(ByVal ValueName As String, ByVal Value As String)
    ' The subkey argument begins with a backslash because WriteSingleRegistryValue appends it
    ' directly to REG_SETTINGS_PATH_USER.
    WriteSingleRegistryValue(ValueName, Value, RegistryValueKind.String, "\AttributeSelections")
  End Sub
#End Region

#Region "Private Methods"
#Region "Save Values To Registry"
  ''' <summary>
  ''' Overload resolution chooses the storage type: String values become REG_SZ and Integer values
  ''' become DWORD, which is how the boolean setters store 1 or 0.
  ''' </summary>
  Private Shared Sub SaveSingleValue(ByVal ValueName As String, ByVal Value As String)
    WriteSingleRegistryValue(ValueName, Value, RegistryValueKind.String)
  End Sub

  Private Shared Sub SaveSingleValue(ByVal ValueName As String, ByVal Value As Integer)
    WriteSingleRegistryValue(ValueName, Value, RegistryValueKind.DWord)
  End Sub

  Private Shared Sub WriteSingleRegistryValue(ByVal ValueName As String, _
                                              ByVal Value As Object, ByVal RegType As RegistryValueKind)

    ' An empty subkey name targets the settings key itself.
    WriteSingleRegistryValue(ValueName, Value, RegType, String.Empty)

  End Sub

  Private Shared Sub WriteSingleRegistryValue(ByVal ValueName As String, _
                                                ByVal Value As Object, ByVal RegType As RegistryValueKind, _
                                                ByVal SubKeyName As String)

    Dim SettingsKey As RegistryKey = Nothing
    Dim CurUser As RegistryKey = Nothing

    Try
      CurUser = Registry.CurrentUser
      ' CreateSubKey opens the key for writing, creating it and any missing parents if needed, so
      ' the first save on a new profile succeeds.
      SettingsKey = CurUser.CreateSubKey(REG_SETTINGS_PATH_USER & SubKeyName)
      SettingsKey.SetValue(ValueName, Value, RegType)

    Catch ex As Exception
      ' Every failure reaches callers as an ApplicationException that carries only the original
      ' message text.
      Throw New ApplicationException("Error writing to registry: " & ex.Message)
    Finally
      If Not SettingsKey Is Nothing Then SettingsKey.Close()
      If Not CurUser Is Nothing Then CurUser.Close()
    End Try
  End Sub

  Private Shared Sub SaveMultiValue(ByVal RegistryPath As String, _
                                      ByVal ValueList As List(Of String))

    Dim SettingsKey As RegistryKey = Nothing
    Dim CurUser As RegistryKey = Nothing

    Try

      CurUser = Registry.CurrentUser
      ' The key is opened for writing so that its existing values can be deleted before the new
      ' list is stored.
      SettingsKey = CurUser.CreateSubKey(RegistryPath)

      'Remove existing values:
      Dim ExistingValues As String() = SettingsKey.GetValueNames
      ' Clearing first keeps a shorter list from leaving stale entries: replacing three locations
      ' with two leaves only Location1 and Location2.
      For Each ValueName As String In ExistingValues
        SettingsKey.DeleteValue(ValueName)
      Next

      'Save new values:
      For Idx As Integer = 0 To (ValueList.Count - 1)
        ' Names are 1-based, so index 0 becomes Location1. A Nothing list fails at the loop bound
        ' after the old values are already deleted, and this surfaces as an ApplicationException.
        SettingsKey.SetValue("Location" & CStr(Idx + 1), ValueList(Idx), RegistryValueKind.String)
      Next

    Catch ex As Exception
      Throw New ApplicationException("Error writing to registry: " & ex.Message)
    Finally
      If Not SettingsKey Is Nothing Then SettingsKey.Close()
      If Not CurUser Is Nothing Then CurUser.Close()
    End Try

  End Sub

#End Region

#Region "Read Values From Registry"

  Private Shared Function ReadSingleValue(ByVal ValueName As String, _
                                          ByVal RegistryPath As String) As String

    Dim SettingsKey As RegistryKey = Nothing
    Dim CurUser As RegistryKey = Nothing

    Try
      CurUser = Registry.CurrentUser
      SettingsKey = CurUser.OpenSubKey(RegistryPath)
      ' A missing key and a missing value name both return an empty string without throwing, which
      ' lets the property getters apply their defaults. The name must exactly match an entry
      ' returned by GetValueNames.
      If SettingsKey Is Nothing OrElse Not SettingsKey.GetValueNames.Contains(ValueName) Then Return String.Empty
      ' CStr turns a DWORD into its decimal text, so integer and boolean settings all arrive here
      ' as strings.
      Return CStr(SettingsKey.GetValue(ValueName, String.Empty))

    Catch ex As Exception
      Throw New ApplicationException("Error reading " & ValueName & " setting from registry: " & ex.Message)
    Finally
      If Not SettingsKey Is Nothing Then SettingsKey.Close()
      If Not CurUser Is Nothing Then CurUser.Close()
    End Try

  End Function

  Private Shared Function ReadMultiValue(ByVal RegistryPath As String) As List(Of String)
    Dim SettingsKey As RegistryKey = Nothing
    Dim CurUser As RegistryKey = Nothing

    Try
      CurUser = Registry.CurrentUser
      ' The key is opened read-only. If it is missing, SettingsKey stays Nothing and an empty list
      ' is returned.
      SettingsKey = CurUser.OpenSubKey(RegistryPath)
      Dim ValueList As New List(Of String)

      If Not SettingsKey Is Nothing Then

        Dim ValueNames As String() = SettingsKey.GetValueNames
        For Each ValueName As String In ValueNames
          ' Value names are neither parsed nor sorted, so items come back in the order
          ' GetValueNames reports them, not by their LocationN index.
          ValueList.Add(CStr(SettingsKey.GetValue(ValueName)))
        Next
      End If

      Return ValueList

    Catch ex As Exception
      Throw New ApplicationException("Error reading from " & RegistryPath & " : " & ex.Message)
    Finally
      If Not SettingsKey Is Nothing Then SettingsKey.Close()
      If Not CurUser Is Nothing Then CurUser.Close()
    End Try
  End Function
#End Region

#End Region

#Region "Public Methods - Encryption"
  ''' <summary>
  ''' Turns plain text into Base64 ciphertext. A key is derived from the pass phrase and salt with
  ''' Rfc2898DeriveBytes, and the UTF-8 bytes are encrypted with Rijndael in CBC mode using the
  ''' given IV. The result is Base64-encoded so it can be stored as a registry string, and Decrypt
  ''' must receive identical parameters to reverse it.
  ''' </summary>
  Public Shared Function Encrypt(ByVal plainText As String, _
                                 ByVal passPhrase As String, _
                                 ByVal saltValue As String, _
                                 ByVal passwordIterations As Integer, _
                                 ByVal initVector As String, _
                                 ByVal keySize As Integer) As String

    Dim initVectorBytes As Byte()
    ' The IV bytes come from ASCII text and must match the block size. That is 16 bytes for
    ' RijndaelManaged's default 128-bit block; otherwise CreateEncryptor throws.
    initVectorBytes = Encoding.ASCII.GetBytes(initVector)


    Dim saltValueBytes As Byte()
    saltValueBytes = Encoding.ASCII.GetBytes(saltValue)


    Dim plainTextBytes As Byte()
    ' Encrypt and Decrypt both use UTF-8 and must keep the same encoding for stored values to read
    ' back.
    plainTextBytes = Encoding.UTF8.GetBytes(plainText)


    Dim password As Rfc2898DeriveBytes
    password = New Rfc2898DeriveBytes(passPhrase, _
                                      saltValueBytes, _
                                      passwordIterations)

    Dim keyBytes As Byte()
    ' keySize / 8 is floating-point division converted to Integer, so 192 gives 24 key bytes.
    keyBytes = password.GetBytes(CType(keySize / 8, Integer))

    Dim aes As RijndaelManaged
    aes = New RijndaelManaged

    ' No padding mode is set, so the default PKCS7 padding applies, and Decrypt relies on the same
    ' default.
    aes.Mode = CipherMode.CBC

    Dim encryptor As ICryptoTransform
    encryptor = aes.CreateEncryptor(keyBytes, initVectorBytes)

    Using memoryStream As New MemoryStream()

      Using cryptoStream As New CryptoStream(memoryStream, _
                                             encryptor, _
                                             CryptoStreamMode.Write)
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
        ' FlushFinalBlock writes the padded last block; without it the final bytes would be
        ' missing from memoryStream.
        cryptoStream.FlushFinalBlock()

        Dim cipherTextBytes As Byte()
        cipherTextBytes = memoryStream.ToArray()

        memoryStream.Close()
        cryptoStream.Close()

        Dim cipherText As String
        ' Base64 turns the binary ciphertext into text that a REG_SZ value can hold.
        cipherText = Convert.ToBase64String(cipherTextBytes)

        Return cipherText
      End Using
    End Using
  End Function


  ''' <summary>
  ''' Reverses Encrypt: it decodes the Base64, derives the same key from identical parameters, and
  ''' decrypts in CBC mode. Mismatched parameters or corrupt input make it throw, and
  ''' UserProxyPassword catches that.
  ''' </summary>
  Public Shared Function Decrypt(ByVal cipherText As String, _
                                 ByVal passPhrase As String, _
                                 ByVal saltValue As String, _
                                 ByVal passwordIterations As Integer, _
                                 ByVal initVector As String, _
                                 ByVal keySize As Integer) As String

    Dim initVectorBytes As Byte()
    initVectorBytes = Encoding.ASCII.GetBytes(initVector)


    Dim saltValueBytes As Byte()
    saltValueBytes = Encoding.ASCII.GetBytes(saltValue)


    Dim cipherTextBytes As Byte()
    ' FormatException is thrown here if the stored text is not valid Base64.
    cipherTextBytes = Convert.FromBase64String(cipherText)


    Dim password As Rfc2898DeriveBytes
    password = New Rfc2898DeriveBytes(passPhrase, _
                                      saltValueBytes, _
                                      passwordIterations)

    Dim keyBytes As Byte()
    keyBytes = password.GetBytes(CType(keySize / 8, Integer))

    Dim aes As RijndaelManaged
    aes = New RijndaelManaged

    aes.Mode = CipherMode.CBC

    Dim decryptor As ICryptoTransform
    decryptor = aes.CreateDecryptor(keyBytes, initVectorBytes)

    Dim memoryStream As MemoryStream
    memoryStream = New MemoryStream(cipherTextBytes)

    Dim cryptoStream As CryptoStream
    cryptoStream = New CryptoStream(memoryStream, _
                                    decryptor, _
                                    CryptoStreamMode.Read)

    Dim plainTextBytes As Byte()
    ' ReDim with an upper bound of Length allocates Length + 1 bytes. Padded plaintext is never
    ' longer than its ciphertext, so the buffer is large enough.
    ReDim plainTextBytes(cipherTextBytes.Length)

    Dim decryptedByteCount As Integer
    ' decryptedByteCount, not the buffer length, marks where the plaintext ends, because the
    ' decryptor strips the padding.
    decryptedByteCount = cryptoStream.Read(plainTextBytes, _
                                           0, _
                                           plainTextBytes.Length)

    memoryStream.Close()
    cryptoStream.Close()

    Dim plainText As String
    ' Only the bytes actually read are decoded, using UTF-8 to match Encrypt.
    plainText = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

    Decrypt = plainText
  End Function

#End Region

End Class
