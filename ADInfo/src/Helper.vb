Imports System.Globalization
Imports System.IO
Imports Prinovan.ADInfoLibrary
Imports System.Net

''' <summary>
''' Helper class to assist with parsing adinfo-specific settings.
''' </summary>
Friend Class Helper

    Friend Const LatestVersionInfoUrl As String = "http://www.adtools-vendor.example/Software/ADReportingTool/LatestVersion.txt"
    Friend Const LatestVersionDownloadUrl As String = "http://www.adtools-vendor.example/Software/ADReportingTool/ADInfoInstaller.zip"

    ''' <summary>
    ''' LoadPreferences uses this comparer so that query locations differing only in letter case
    ''' count as the same folder. For example, "C:\Queries" and "c:\queries" match. It compares with
    ''' the current culture and ignores case.
    ''' </summary>
    Private Shared _CaseInsensitiveComparer As IEqualityComparer(Of String) = StringComparer.Create(Globalization.CultureInfo.CurrentCulture, True)

    ''' <summary>
    ''' Starts as True. RefreshCustomAttributes loads an existing custom attribute file only when
    ''' this is False.
    ''' </summary>
    Public Shared Property IsFreeEdition As Boolean = True
    Public Shared Property DomainName As String
    Public Shared Property ConnectionUsername As String
    Public Shared Property ConnectionPassword As String

    ''' <summary>
    ''' LoadPreferences sets each of these flags to True when the Group Policy value for the
    ''' matching setting was present and so took precedence over the user value. It never sets one
    ''' back to False, except DefaultLocationSetViaGpo when the policy folder does not exist.
    ''' </summary>
    Public Shared Property ShowNewQueryOptionsDialogSetViaGpo As Boolean
    Public Shared Property GetDomainAtStartupSetViaGpo As Boolean
    Public Shared Property CheckForUpdatesSetViaGpo As Boolean
    Public Shared Property ShowFullDNsSetViaGpo As Boolean
    Public Shared Property StopOnSingleDCFailureSetViaGpo As Boolean
    Public Shared Property DefaultLocationSetViaGpo As Boolean
    Public Shared Property RememberAttributesSetViaGpo As Boolean
    Public Shared Property GroupAttributesSetViaGpo As Boolean
    Public Shared Property SeparateLinesSetViaGpo As Boolean
    Public Shared Property AppendParentContainersSetViaGpo As Boolean
    Public Shared Property DefaultContainerSetViaGpo As Boolean
    Public Shared Property DefaultContainerIncludeSubSetViaGpo As Boolean
    Public Shared Property CustomAttributeFilePathSetViaGpo As Boolean

    ''' <summary>
    ''' Built-in query folder under the log's application data path. LoadPreferences replaces it
    ''' only with a configured folder that actually exists on disk.
    ''' </summary>
    Private Shared _DefaultUserQueryFilePath As String = Path.Combine(Log.AppDataPath, "Query Files")

    ''' <summary>
    ''' Gets or sets the Default location for QueryFiles.
    ''' </summary>
    Public Shared Property DefaultUserQueryFilePath As String
        Get
            Return _DefaultUserQueryFilePath
        End Get
        Set(value As String)
            ' The setter writes the stored user setting first and updates the cached field only if
            ' that write succeeds. On failure the old value stays in place, and the error is
            ' logged and rethrown to the caller. The other persisting setters in this class use
            ' the same order.
            Try
                SettingsEditor.UserDefaultQueryFileLocation = value
                _DefaultUserQueryFilePath = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting DefaultUserQueryFilePath registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    ''' <summary>
    ''' LoadPreferences clears and refills this list in place. It holds only the stored user
    ''' locations that are not also policy locations.
    ''' </summary>
    Private Shared _UserQueryFileLocations As New List(Of String)
    ''' <summary>
    ''' Gets or sets the list of user-defined query file locations.
    ''' </summary>
    Public Shared Property UserQueryFileLocations As List(Of String)
        Get
            Return _UserQueryFileLocations
        End Get
        Set(value As List(Of String))
            ' Assigning a new list replaces the cached instance after it has been saved. Any
            ' reference a caller got from the getter earlier still points to the old list.
            Try
                SettingsEditor.UserQueryFileLocations = value
                _UserQueryFileLocations = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error saving user query file locations to registry: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Policy locations are never written back. The setter only swaps the cached list, unlike the
    ''' user list, which is saved through SettingsEditor.
    ''' </summary>
    Private Shared _GpoQueryFileLocations As New List(Of String)
    ''' <summary>
    ''' Gets or sets the list of Group Policy-defined query file locations.
    ''' </summary>
    Public Shared Property GpoQueryFileLocations As List(Of String)
        Get
            Return _GpoQueryFileLocations
        End Get
        Set(value As List(Of String))
            _GpoQueryFileLocations = value
        End Set
    End Property

    ''' <summary>
    ''' Together with the fields that follow, this holds the value in effect when LoadPreferences
    ''' cannot read the setting. Most default to True; ShowFullDNs and StopOnSingleDCFailure default
    ''' to False.
    ''' </summary>
    Private Shared _ShowNewQueryOptionsDialog As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether to display the additional query options dialog after clicking new in the Query Builder.
    ''' </summary>
    Public Shared Property ShowNewQueryOptionsDialog As Boolean
        Get
            Return _ShowNewQueryOptionsDialog
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserShowNewQueryOptionsDialog = value
                _ShowNewQueryOptionsDialog = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting ShowNewQueryOptionsDialog registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _SeparateLines As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether multivalued parameters should be put on separate lines in the query file.
    ''' </summary>
    Public Shared Property SeparateLines As Boolean
        Get
            Return _SeparateLines
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserSeparateLines = value
                _SeparateLines = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting SeparateLines registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    ''' <summary>
    ''' This setting is plain and not persisted. LoadPreferences derives it from the policy value
    ''' alone, so no user setting can turn it on.
    ''' </summary>
    Public Shared Property ForceDefaultSearchLocation As Boolean

    Private Shared _GetDomainAtStartup As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether the program should try and obtain the domain at startup.
    ''' </summary>
    Public Shared Property GetDomainAtStartup As Boolean
        Get
            Return _GetDomainAtStartup
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserGetDomainAtStartup = value
                _GetDomainAtStartup = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting GetDomainAtStartup registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _RememberAttributeSelections As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether to remember the last selected set of attributes for each individual query
    ''' </summary>
    Public Shared Property RememberAttributeSelections As Boolean
        Get
            Return _RememberAttributeSelections
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserRememberAttributeSelections = value
                _RememberAttributeSelections = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting RememberAttributeSelections registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _AppendParentContainers As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether to append parent containers. When true, parent containers are automatically appended to searchbase parameters when performing queries. 
    ''' When false, we only search for child objects of the base OU. This option appears on the Options page of the parameter screen of the Query Builder.
    ''' </summary>
    Public Shared Property AppendParentContainers As Boolean
        Get
            Return _AppendParentContainers
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserAppendParentContainers = value
                _AppendParentContainers = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting AppendParentContainers registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _CheckForUpdates As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether ADInfo should check for updates at launch.
    ''' </summary>
    Public Shared Property CheckForUpdates As Boolean
        Get
            Return _CheckForUpdates
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserCheckForUpdates = value
                _CheckForUpdates = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting CheckForUpdates registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _DefaultContainerIncludeSub As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether a new query should include subcontainers of the default container. 
    ''' An example usage for this would be in the prerequisite reports if these are modified to search a particular area, such as an OU named "xyz corp account admins". If this is set to
    ''' true they are searched along with all the OU's within this OU, whereas if it is set to false, they will not.
    ''' </summary>
    Public Shared Property DefaultContainerIncludeSub As Boolean
        Get
            Return _DefaultContainerIncludeSub
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserDefaultContainerIncludeSub = value
                _DefaultContainerIncludeSub = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting DefaultContainerIncludeSub registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _GroupAttributes As Boolean = True
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether to group the attributes on the query results columns selection screen.
    ''' </summary>
    Public Shared Property GroupAttributes As Boolean
        Get
            Return _GroupAttributes
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserGroupAttributes = value
                _GroupAttributes = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting GroupAttributes registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _CustomAttributeFilePath As String = String.Empty
    ''' <summary>
    ''' Gets or sets the location where the XML custom attributes file is located.
    ''' </summary>
    Public Shared Property CustomAttributeFilePath As String
        Get
            ' An empty or Nothing path makes the getter fall back to CustomAttributes.xml in the
            ' application data folder. Callers therefore always receive a usable path, even when
            ' no value was loaded or a blank one was stored.
            If String.IsNullOrEmpty(_CustomAttributeFilePath) Then
                Return Path.Combine(Log.AppDataPath, "CustomAttributes.xml")
            Else
                Return _CustomAttributeFilePath
            End If
        End Get
        Set(value As String)
            Try
                SettingsEditor.UserCustomAttributeFilePath = value
                _CustomAttributeFilePath = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting CustomAttributeFilePath registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _DefaultContainer As String = String.Empty
    ''' <summary>
    ''' Gets or sets the default container to be used at startup. Set to a blank string to use the root of the current domain or forest
    ''' The container defined must be set as a distinguished name, e.g. "DC=company,DC=corp,DC=local". Otherwise, it is set as a partial name -
    ''' e.g. "OU=Users", this will be translated onto the domain/forest root, e.g. "OU=Users,DC=company,DC=corp,DC=local".
    ''' </summary>
    Public Shared Property DefaultContainer As String
        Get
            Return _DefaultContainer
        End Get
        Set(value As String)
            Try
                SettingsEditor.UserDefaultContainer = value
                _DefaultContainer = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting DefaultContainer registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _ShowFullDNs As Boolean = False
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether the full distinguished name should be displayed (as 'distinguished name') or the principal name (displayed as 'common name')
    ''' </summary>
    Public Shared Property ShowFullDNs As Boolean
        Get
            Return _ShowFullDNs
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserShowFullDNs = value
                _ShowFullDNs = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting ShowFullDNs registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    Private Shared _StopOnSingleDCFailure As Boolean = False
    ''' <summary>
    ''' Gets or sets a boolean value indicating whether a query should stop if a single domain controller cannot be reached when the tool tries to perform a query for each DC searched.
    ''' </summary>
    Public Shared Property StopOnSingleDCFailure As Boolean
        Get
            Return _StopOnSingleDCFailure
        End Get
        Set(value As Boolean)
            Try
                SettingsEditor.UserStopOnSingleDCFailure = value
                _StopOnSingleDCFailure = value
            Catch ex As Exception
                Log.WriteDebugEntry("Error setting StopOnSingleDCFailure registry value: " & ex.Message)
                Throw
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The selection is stored as the attributes' UniqueID values joined by commas. For example,
    ''' attributes with IDs A, B and C become "A,B,C", and an empty list stores an empty string.
    ''' Errors are shown in a message box instead of thrown, so the caller carries on.
    ''' GetSelectedAttributes reverses this format.
    ''' </summary>
    Friend Shared Sub SaveAttributeSelections(ByVal QueryName As String, ByVal SelectedAttributes As List(Of ADAttribute))
        Try
            Dim UniqueIDs As String = String.Empty

            For count As Integer = 0 To SelectedAttributes.Count - 1
                ' A comma goes before every item except the first, so the string has no leading or
                ' trailing separator for the split in GetSelectedAttributes to trip over.
                If count <> 0 Then UniqueIDs &= ","

                UniqueIDs &= SelectedAttributes(count).UniqueID
            Next

            SettingsEditor.SaveAttributeSelections(QueryName, UniqueIDs)
        Catch ex As Exception
            MessageBox.Show("Error saving attribute selections: " & ex.Message, "Error Saving Selections", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the comma-joined string written by SaveAttributeSelections and converts each ID back
    ''' with ADAttribute.FromString. IDs that are no longer recognised are logged and skipped, so
    ''' the result can be shorter than what was saved. Exceptions from SettingsEditor are not caught
    ''' here and reach the caller.
    ''' </summary>
    Friend Shared Function GetSelectedAttributes(ByVal QueryName As String) As List(Of ADAttribute)
        Dim AttributeUniqueIDString As String = SettingsEditor.GetSelectedAttributes(QueryName)

        Dim RetVal As New List(Of ADAttribute)

        ' Without this guard, splitting an empty string would yield one empty item. That item
        ' would then be logged as an unrecognised attribute.
        If Not String.IsNullOrEmpty(AttributeUniqueIDString) Then
            Dim IDStringArray = AttributeUniqueIDString.Split(","c)

            For Each Item In IDStringArray
                Dim Attr = ADAttribute.FromString(Item)

                If Attr IsNot Nothing Then
                    RetVal.Add(Attr)
                Else
                    Log.WriteDebugEntry("The remembered attribute """ & Item & """ for query """ & QueryName & """ is not a recognised attribute type")
                End If
            Next
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Launches the purchase web page in the users default browser.
    ''' </summary>
    Friend Shared Sub LaunchPurchaseWebPage()
        Try
            ' Process.Start on an address opens it with the shell's default handler. Any failure
            ' shows the address so the user can enter it manually, and nothing is thrown.
            System.Diagnostics.Process.Start("http://www.adtools-vendor.example/Software/ADReportingTool/Purchase.html")
        Catch ex As Exception
            MessageBox.Show("Error launching browser, please manually navigate to http://www.adtools-vendor.example/Software/ADReportingTool/Purchase.html", "Unexpected Error Opening Web Browser", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the users' settings from the various locations checking them in the correct precedence order.
    ''' </summary>
    Friend Shared Sub LoadPreferences()
        ' Preferences load in a fixed order: policy query locations, then user locations, then the
        ' default location, then each setting. Each step has its own Try, so one failure does not
        ' stop the rest. Policy locations must come first because the user list filtering and the
        ' default location step both consult them.
        Try
            ' The list is cleared and refilled in place through the getter, so the list instance
            ' already handed out stays current.
            GpoQueryFileLocations.Clear()

            GpoQueryFileLocations.AddRange(SettingsEditor.GpoQueryFileLocations)
        Catch ex As Exception
            MessageBox.Show("Error loading query file locations deployed via Group Policy: " & ex.Message, "Error Loading Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            _UserQueryFileLocations.Clear()

            Dim UserLoc = SettingsEditor.UserQueryFileLocations

            For Each Loc As String In UserLoc
                ' A user location that duplicates a policy location, ignoring case, is dropped.
                ' The policy entry takes its place, so each folder appears once.
                If Not GpoQueryFileLocations.Contains(Loc, _CaseInsensitiveComparer) Then
                    _UserQueryFileLocations.Add(Loc)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Error loading user defined query file locations: " & ex.Message, "Error Loading Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            Dim TempString As String = Nothing

            ' A non-empty policy value wins. The user value is consulted only when the policy
            ' value is empty or Nothing.
            TempString = SettingsEditor.GpoDefaultQueryFileLocation

            If String.IsNullOrEmpty(TempString) Then
                TempString = SettingsEditor.UserDefaultQueryFileLocation
            Else
                DefaultLocationSetViaGpo = True
            End If

            If Not String.IsNullOrEmpty(TempString) Then
                ' A configured folder that doesn't exist is reported and ignored, and the built-in
                ' path is kept. If the folder came from policy, its flag is cleared so the
                ' built-in path is not treated as policy-enforced.
                If Not Directory.Exists(TempString) Then
                    If DefaultLocationSetViaGpo Then
                        DefaultLocationSetViaGpo = False
                    End If

                    ' At this point DefaultUserQueryFilePath still returns the built-in path,
                    ' which the message names as the fallback.
                    MessageBox.Show("The default query file location specified does not exist or is not accessible so the default setting will be used (" & DefaultUserQueryFilePath & ").  " & _
                                    Environment.NewLine & Environment.NewLine & _
                                    "The location that could not be found/accessed was: " & TempString, "Invalid Default Location", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' Assigning the field directly, rather than the property, avoids the setter's
                    ' write-back to the user setting. This also means a policy folder is never
                    ' copied into the user's own settings.
                    _DefaultUserQueryFilePath = TempString
                End If
            End If

            ' This block keeps the default folder in exactly one list. When the folder is set by
            ' policy, it is added to the policy list and removed from the user list. Otherwise it
            ' is appended to the user list unless either list already holds it, ignoring case. For
            ' example, a default of "D:\Q" with a user list of ["d:\q"] adds nothing.
            If DefaultLocationSetViaGpo Then
                If Not GpoQueryFileLocations.Contains(_DefaultUserQueryFilePath) Then GpoQueryFileLocations.Add(_DefaultUserQueryFilePath)
                If UserQueryFileLocations.Contains(_DefaultUserQueryFilePath) Then UserQueryFileLocations.Remove(_DefaultUserQueryFilePath)
            Else
                If Not UserQueryFileLocations.Contains(_DefaultUserQueryFilePath, _CaseInsensitiveComparer) AndAlso Not GpoQueryFileLocations.Contains(_DefaultUserQueryFilePath, _CaseInsensitiveComparer) Then UserQueryFileLocations.Add(_DefaultUserQueryFilePath)
            End If
        Catch ex As Exception
            MessageBox.Show("An error was encountered whilst trying to load the default query file location setting, so the default setting will be used (" & DefaultUserQueryFilePath & ").  " & _
                            Environment.NewLine & Environment.NewLine & _
                            "The error reported was: " & ex.Message, "Error Loading Default Location", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Each failed setting appends its name to this text, and every failure overwrites
        ' LastError. The user sees one message at the end that lists all failures but only the
        ' last error's text.
        Dim SettingsErrors = "Errors were encountered whilst attempting to load the following settings (defaults for these settings will be used) : " & _
                             Environment.NewLine & Environment.NewLine
        Dim LastError = String.Empty

        Try
            ' Every boolean setting below follows this pattern. The policy getter returns Nothing
            ' when no policy applies, in which case the user value is read. If the value is still
            ' Nothing, reading .Value throws, and the catch records the setting as failed while
            ' the field keeps its default.
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoGetDomainAtStartup

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserGetDomainAtStartup
            Else
                GetDomainAtStartupSetViaGpo = True
            End If

            ' The field is written directly so that loading does not save the value back through
            ' the property setter.
            _GetDomainAtStartup = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "GetDomainAtStartup" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoShowNewQueryOptionsDialog

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserShowNewQueryOptionsDialog
            Else
                ShowNewQueryOptionsDialogSetViaGpo = True
            End If

            _ShowNewQueryOptionsDialog = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "ShowNewQueryOptionsDialog" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoAppendParentContainers

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserAppendParentContainers
            Else
                AppendParentContainersSetViaGpo = True
            End If

            _AppendParentContainers = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "AppendParentContainers" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoCheckForUpdates

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserCheckForUpdates
            Else
                CheckForUpdatesSetViaGpo = True
            End If

            _CheckForUpdates = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "CheckForUpdates" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoSeparateLines

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserSeparateLines
            Else
                SeparateLinesSetViaGpo = True
            End If

            _SeparateLines = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "SeparateLines" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoShowFullDNs

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserShowFullDNs
            Else
                ShowFullDNsSetViaGpo = True
            End If

            _ShowFullDNs = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "ShowFullDNs" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoGroupAttributes

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserGroupAttributes
            Else
                GroupAttributesSetViaGpo = True
            End If

            _GroupAttributes = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "GroupAttributes" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoRememberAttributeSelections

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserRememberAttributeSelections
            Else
                RememberAttributesSetViaGpo = True
            End If

            _RememberAttributeSelections = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "RememberAttributeSelections" & Environment.NewLine
        End Try

        ' For string settings, an empty policy string counts as unset, just as Nothing does. An
        ' empty user value is stored as it is. For DefaultContainer, blank means the domain or
        ' forest root.
        Try
            Dim TempString As String = Nothing

            TempString = SettingsEditor.GpoDefaultContainer

            If String.IsNullOrEmpty(TempString) Then
                TempString = SettingsEditor.UserDefaultContainer
            Else
                DefaultContainerSetViaGpo = True
            End If

            _DefaultContainer = TempString
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "DefaultContainer" & Environment.NewLine
        End Try

        Try
            Dim TempString As String = Nothing

            TempString = SettingsEditor.GpoCustomAttributeFilePath

            If String.IsNullOrEmpty(TempString) Then
                TempString = SettingsEditor.UserCustomAttributeFilePath
            Else
                CustomAttributeFilePathSetViaGpo = True
            End If

            ' If both sources are empty, the field stays empty, and the CustomAttributeFilePath
            ' getter falls back to the file in the application data folder.
            _CustomAttributeFilePath = TempString
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "CustomAttributeFilePath" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoDefaultContainerIncludeSub

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserDefaultContainerIncludeSub
            Else
                DefaultContainerIncludeSubSetViaGpo = True
            End If

            _DefaultContainerIncludeSub = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "DefaultContainerIncludeSub" & Environment.NewLine
        End Try

        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoStopOnSingleDCFailure

            If TempBoolean Is Nothing Then
                TempBoolean = SettingsEditor.UserStopOnSingleDCFailure
            Else
                StopOnSingleDCFailureSetViaGpo = True
            End If

            _StopOnSingleDCFailure = TempBoolean.Value
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "StopOnSingleDCFailure" & Environment.NewLine
        End Try

        ' This setting comes from policy only; no user value is read.
        Try
            Dim TempBoolean As Boolean? = Nothing

            TempBoolean = SettingsEditor.GpoForceDefaultSearchLocation

            ' OrElse short-circuits, so Not is applied only to a non-Nothing value. The result is
            ' True only when policy explicitly sets True, and both missing and False give False.
            If TempBoolean Is Nothing OrElse Not TempBoolean Then
                ForceDefaultSearchLocation = False
            Else
                ForceDefaultSearchLocation = True
            End If
        Catch ex As Exception
            LastError = ex.Message
            SettingsErrors &= "ForceDefaultSearchLocation" & Environment.NewLine
        End Try

        ' LastError changes only inside a catch, so a non-empty value shows that at least one
        ' setting failed to load.
        If LastError <> String.Empty Then
            MessageBox.Show(SettingsErrors & Environment.NewLine & Environment.NewLine & _
                            "The last error reported was: " & LastError, _
                            "Error Loading Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Each character from GetInvalidFileNameChars is replaced with an underscore. For example,
    ''' "Users: A/B?" becomes "Users_ A_B_". Path separators are among those characters, so the
    ''' result is a single file name, not a path. Passing Nothing throws at the first Replace.
    ''' </summary>
    Public Shared Function FixIllegalFileChars(ByVal OriginalFileName As String) As String
        Dim RetVal As String = OriginalFileName
        Dim InvalidChars = System.IO.Path.GetInvalidFileNameChars

        For Each c In InvalidChars
            RetVal = RetVal.Replace(c, "_"c)
        Next

        Return RetVal
    End Function

    ''' <summary>
    ''' Refreshes the custom attribute dropdown.
    ''' This checks a user-defined XML file under %USERPROFILE% %APPDATA% as the user may not have permissions to alter the program files folder.
    ''' </summary>
    Public Shared Sub RefreshCustomAttributes()
        ' There are three cases. In a non-free edition with an existing file, the file is loaded.
        ' With no file, in any edition, the file is created from the current in-memory list. In
        ' the free edition with an existing file, neither branch runs and the custom attribute
        ' list is left unchanged.
        If Not Helper.IsFreeEdition AndAlso File.Exists(Helper.CustomAttributeFilePath) Then
            ' File already exists

            Try
                Using xmlStream As New FileStream(Helper.CustomAttributeFilePath, FileMode.Open)
                    Dim attrList = ADAttribute.ConvertFromXML(xmlStream)

                    ' The shared list is cleared only after ConvertFromXML has returned. If
                    ' parsing throws, the previously loaded custom attributes stay intact.
                    ADAttribute.CustomAttributes.Clear()
                    ADAttribute.CustomAttributes.AddRange(attrList)

                    ' For each positive text operator an attribute allows, the matching negated
                    ' operator is added. For example, an attribute with only "begins with" gains
                    ' "does not begin with". The Contains checks stop a second copy from being
                    ' added when the file already lists it.
                    For Each attr In attrList
                        If attr.ValidOperators IsNot Nothing Then
                            If attr.ValidOperators.Contains(QueryParameterOperator.FromString("begins with")) AndAlso
                                        Not attr.ValidOperators.Contains(QueryParameterOperator.FromString("does not begin with")) Then
                                attr.ValidOperators.Add(QueryParameterOperator.FromString("does not begin with"))
                            End If

                            If attr.ValidOperators.Contains(QueryParameterOperator.FromString("ends with")) AndAlso
                                        Not attr.ValidOperators.Contains(QueryParameterOperator.FromString("does not end with")) Then
                                attr.ValidOperators.Add(QueryParameterOperator.FromString("does not end with"))
                            End If
                        End If
                    Next
                End Using
            Catch ex As Exception
                ' Only the original message is carried into the new ApplicationException, which
                ' the caller is expected to report.
                Throw New ApplicationException("Custom attribute XML file found but error encountered whilst loading attributes: " & ex.Message)
            End Try
        ElseIf Not File.Exists(Helper.CustomAttributeFilePath) Then
            ' File doesn't exist

            Try
                ' FileMode.Create creates the file, or truncates it if it appeared after the
                ' existence check. It then writes the current in-memory custom attributes, leaving
                ' the user a file to edit.
                Using xmlStream As New FileStream(Helper.CustomAttributeFilePath, FileMode.Create)
                    ADAttribute.ConvertToXML(ADAttribute.CustomAttributes, xmlStream)
                End Using
            Catch ex As Exception
                Throw New ApplicationException("Custom attribute XML file was not found and the following error was encountered whilst trying to create it: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Maps each query object type to an image resource. Any type not listed returns Nothing, so
    ''' callers must cope with a missing image.
    ''' </summary>
    Public Shared Function GetImageFromObjectType(ByVal Type As Query.ObjectType) As Drawing.Image
        Select Case Type
            Case Query.ObjectType.Computers
                Return My.Resources.monitor_48
            Case Query.ObjectType.Contacts
                Return My.Resources.account_mail_48
            Case Query.ObjectType.Containers
                Return My.Resources.folder_48
            Case Query.ObjectType.GroupPolicyObjects
                Return My.Resources.script_48
            Case Query.ObjectType.Groups
                Return My.Resources.group_48
            Case Query.ObjectType.Printers
                Return My.Resources.printer_48
            Case Query.ObjectType.Users
                Return My.Resources.user_48
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The dialog is chosen by the attribute's expected value type, then adjusted for its real
    ''' attribute type and the selected operator. For object-name values, BaseFilter is an LDAP
    ''' filter that restricts which directory objects the dialog offers. An expected type with no
    ''' matching case returns Nothing.
    ''' </summary>
    Friend Shared Function GetParamEntryDialog(ByVal AttributeExpectedType As ADAttribute.ExpectedValueType, ByVal AttributeRealType As ADAttribute.AttributeType, ByVal SelectedOperator As QueryParameterOperator.ParameterOperator) As BaseAttributeDialog
        Dim AttributeEntryDialog As BaseAttributeDialog = Nothing

        Select Case AttributeExpectedType
            Case ADAttribute.ExpectedValueType.ADObjectNameValue
                AttributeEntryDialog = New EnterADObjectDialog

                If AttributeRealType = ADAttribute.AttributeType.GroupMembers Then
                    ' Group members may be users, computers, contacts or groups, so the filter ORs
                    ' those four object classes.
                    CType(AttributeEntryDialog, EnterADObjectDialog).BaseFilter = "(|(objectClass=user)(objectClass=computer)(objectClass=contact)(objectClass=group))"
                ElseIf AttributeRealType = ADAttribute.AttributeType.DirectGroupMembership OrElse
                        AttributeRealType = ADAttribute.AttributeType.PrimaryGroup OrElse
                        AttributeRealType = ADAttribute.AttributeType.IndirectGroupMembership OrElse
                        AttributeRealType = ADAttribute.AttributeType.AllGroupMembership Then
                    ' All four membership-style attributes accept only groups, so they reuse the
                    ' group filter that Query builds.
                    CType(AttributeEntryDialog, EnterADObjectDialog).BaseFilter = Query.GetFilterFromType(Query.ObjectType.Groups, False)
                ElseIf AttributeRealType = ADAttribute.AttributeType.ExchangeForwardTo Then
                    ' Forwarding targets must be users, contacts or groups that have at least one
                    ' proxyAddresses value. They must also not be flagged
                    ' showInAdvancedViewOnly=TRUE.
                    CType(AttributeEntryDialog, EnterADObjectDialog).BaseFilter = "(&(|(objectClass=user)(objectClass=contact)(objectClass=group))(proxyAddresses=*)(!showInAdvancedViewOnly=TRUE))"
                ElseIf AttributeRealType = ADAttribute.AttributeType.Manager Then
                    CType(AttributeEntryDialog, EnterADObjectDialog).BaseFilter = "(|(objectClass=user)(objectClass=contact)(objectClass=group)(objectClass=computer))"
                ElseIf AttributeRealType = ADAttribute.AttributeType.ManagedObjects Then
                    CType(AttributeEntryDialog, EnterADObjectDialog).BaseFilter = "(|(objectClass=user)(objectClass=contact)(objectClass=group))"
                Else
                    ' Any other object-name attribute accepts an object of any class.
                    CType(AttributeEntryDialog, EnterADObjectDialog).BaseFilter = "(objectClass=*)"
                End If
            Case ADAttribute.ExpectedValueType.BooleanValue
                AttributeEntryDialog = New EnterBooleanDialog

                ' The group type is stored as a boolean, so the radio labels are renamed. True
                ' then reads as a security group and False as a distribution group.
                If AttributeRealType = ADAttribute.AttributeType.GroupType Then
                    CType(AttributeEntryDialog, EnterBooleanDialog).TrueRadio.Text = "Security Group"
                    CType(AttributeEntryDialog, EnterBooleanDialog).FalseRadio.Text = "Distribution Group"
                End If
            Case ADAttribute.ExpectedValueType.ContainerValue
                AttributeEntryDialog = New EnterContainerDialog

                Try
                    ' A failure to get the icon is only logged. The dialog is still returned, just
                    ' without the button image.
                    CType(AttributeEntryDialog, EnterContainerDialog).ContainerBrowseBtn.Image = ActiveDirectoryHelper.OUIcon.ToBitmap
                Catch ex As Exception
                    Log.WriteDebugEntry("Error getting OU icon: " & ex.Message)
                End Try
            Case ADAttribute.ExpectedValueType.DateValue
                AttributeEntryDialog = New EnterDateDialog
            Case ADAttribute.ExpectedValueType.DriveLetterValue
                AttributeEntryDialog = New EnterDriveLetterDialog
                ' Selects the first drive letter entry, so the dialog opens with a value already
                ' chosen.
                CType(AttributeEntryDialog, EnterDriveLetterDialog).DriveBox.SelectedIndex = 0
            Case ADAttribute.ExpectedValueType.GroupScopeValue
                AttributeEntryDialog = New EnterGroupScopeDialog
            Case ADAttribute.ExpectedValueType.PlainStringValue, ADAttribute.ExpectedValueType.SIDValue, ADAttribute.ExpectedValueType.ByteArrayValue
                ' The "shorter than" and "longer than" operators compare a length, so they get the
                ' length dialog whatever the string, SID or byte type. For other operators,
                ' ManagedObjects uses the container dialog and everything else uses plain text
                ' entry.
                If SelectedOperator = QueryParameterOperator.ParameterOperator.ShorterThan OrElse SelectedOperator = QueryParameterOperator.ParameterOperator.LongerThan Then
                    AttributeEntryDialog = New EnterTextLengthDialog
                Else
                    If AttributeRealType = ADAttribute.AttributeType.ManagedObjects Then
                        AttributeEntryDialog = New EnterContainerDialog
                    Else
                        AttributeEntryDialog = New EnterPlainStringDialog
                    End If
                End If
            Case ADAttribute.ExpectedValueType.IntegerValue
                AttributeEntryDialog = New EnterIntegerDialog
            Case ADAttribute.ExpectedValueType.LargeIntegerValue
                AttributeEntryDialog = New EnterIntegerDialog With {.IsLargeInteger = True}
            Case ADAttribute.ExpectedValueType.GpoStatusValue
                AttributeEntryDialog = New EnterGpoStateDialog
            Case ADAttribute.ExpectedValueType.DialInValue
                AttributeEntryDialog = New EnterDialInDialog
        End Select

        Return AttributeEntryDialog
    End Function

    ''' <summary>
    ''' Downloads the version file through the configured proxy, parses its content as a Version and
    ''' compares it with the running application's version. The result is True only when the online
    ''' version is strictly greater. If silent, any error is logged and False returned; otherwise
    ''' the error is rethrown for the caller to report.
    ''' </summary>
    Friend Shared Function IsUpdateAvailable(ByVal Silent As Boolean) As Boolean
        Try
            Dim CurrentVersion As Version
            Dim LatestVersion As Version
            Dim LatestVersionFileContents As String = String.Empty

            Log.WriteDebugEntry("Checking for updates (Silent=" & Silent.ToString & ")...")

            Dim webReq As WebRequest = WebRequest.Create(LatestVersionInfoUrl)
            ' GetProxy returns Nothing when no proxy address is stored. A Nothing proxy makes the
            ' request connect directly.
            webReq.Proxy = GetProxy()

            ' Read stream
            Using webResponse As WebResponse = webReq.GetResponse
                Using webStream As Stream = webResponse.GetResponseStream
                    Using versionReader As New StreamReader(webStream)
                        LatestVersionFileContents = versionReader.ReadToEnd
                    End Using
                End Using
            End Using

            ' An empty file is treated as an error. Text that is not a valid version makes the
            ' Version constructor throw, and that error also goes to the catch below.
            If String.IsNullOrEmpty(LatestVersionFileContents) Then
                ' No version info

                Throw New ApplicationException("Could not find valid version information file online - please report this error to support@adtools-vendor.example")
            Else
                ' Get core version info

                LatestVersion = New Version(LatestVersionFileContents)
                CurrentVersion = My.Application.Info.Version

                Log.WriteDebugEntry("Checked for updates successfully - current version is " & CurrentVersion.ToString & " and latest version is " & LatestVersion.ToString)

                If LatestVersion > CurrentVersion Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Log.WriteDebugEntry("Error checking for updates: " & ex.Message)

            If Not Silent Then
                Throw ex
            Else
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Gets the Proxy that was defined in Internet Explorer.
    ''' </summary>
    ''' <returns>An object of type <see cref="IWebProxy"/> containing proxy information for connecting to web servers.</returns>
    Friend Shared Function GetProxy() As IWebProxy
        ' The proxy is built only from stored user settings, and Nothing is returned when the
        ' address is empty. If authentication is required and no username is stored, the current
        ' user's default credentials are used. Otherwise an explicit NetworkCredential is built
        ' from the username, password and domain. If authentication isn't required, the WebProxy
        ' credential defaults are left as they are. Any error is rethrown as an
        ' ApplicationException.
        Try
            Dim NewProxy As WebProxy

            Log.WriteDebugEntry("Getting proxy configuration...")

            If Not String.IsNullOrEmpty(Prinovan.ADInfoLibrary.SettingsEditor.UserProxyAddress) Then
                ' The WebProxy host-and-port constructor combines the address and port into an
                ' http URI, which the debug entry below prints.
                NewProxy = New WebProxy(SettingsEditor.UserProxyAddress, SettingsEditor.UserProxyPort)

                If SettingsEditor.UserProxyAuthRequired Then
                    If String.IsNullOrEmpty(SettingsEditor.UserProxyUsername) Then
                        NewProxy.UseDefaultCredentials = True
                    Else
                        NewProxy.UseDefaultCredentials = False
                        NewProxy.Credentials = New NetworkCredential(SettingsEditor.UserProxyUsername, SettingsEditor.UserProxyPassword, SettingsEditor.UserProxyDomain)
                    End If
                End If

                Log.WriteDebugEntry("Successfully loaded proxy config: " & NewProxy.Address.ToString)

                Return NewProxy
            Else
                Log.WriteDebugEntry("No proxy settings found")

                Return Nothing
            End If
        Catch ex As Exception
            Throw New ApplicationException("Error loading proxy settings: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds a name-to-object map of every resource in the "en" resource set. Passing True for
    ''' createIfNotExists and tryParents lets the lookup fall back to the parent (neutral)
    ''' resources. Keys are collected first, then each value is fetched through GetItem. GetObject
    ''' uses the current UI culture, so values can come from a different culture than the one that
    ''' supplied the names.
    ''' </summary>
    Public Shared Function GetMyResourcesDictionary() As Dictionary(Of String, Object)
        Dim RetVal As New Dictionary(Of String, Object)
        Dim items As New List(Of String)
        Dim resources As Collections.IDictionaryEnumerator = My.Resources.ResourceManager.GetResourceSet(New CultureInfo("en"), True, True).GetEnumerator()

        While resources.MoveNext()
            items.Add(resources.Key.ToString)
        End While

        For Each item In items
            RetVal.Add(item, GetItem(item))
        Next

        items = Nothing

        Return RetVal
    End Function

    ''' <summary>
    ''' Looks up one resource by name with the resource manager's default culture rules. It returns
    ''' Nothing when the name is not found.
    ''' </summary>
    Private Shared Function GetItem(ByVal resourceName As String) As Object
        Return My.Resources.ResourceManager.GetObject(resourceName)
    End Function

End Class
