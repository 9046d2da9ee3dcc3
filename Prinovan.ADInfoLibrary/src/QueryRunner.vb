' Runs a user-defined Active Directory report. Run turns a Query's parameters into an LDAP filter,
' searches one chosen domain controller, and checks each hit in code against the parameters the
' filter cannot express. It then gathers display values for the included attributes and reports
' through the ProgressUpdated and Completed events. When any parameter or included attribute has
' SingleDC False, matches are first held in a dictionary keyed by relative DN.
' CheckNonReplicatedAttributes then searches every other listed DC with the same searcher, keeps
' the newest logon and bad-password values, and rechecks those parameters before the final values
' are added. GetAttributeValue turns raw search properties into typed or display values and
' ObjectMatchesParameter compares them with parameters. Per-run state such as the deleted-objects
' flag, GC path, chosen DC and the caches lives in fields that Run resets or clears, so two
' overlapping runs on one instance would share it.
Imports System.DirectoryServices
Imports System.Security.Principal
Imports System.DirectoryServices.ActiveDirectory

''' <summary>
''' Callers set the connection, scope and attribute properties, subscribe to the two events and then
''' call Run. Run is synchronous and raises every event on the thread that called it, so listeners
''' run inside the query loop and slow handlers slow the query.
''' </summary>
Public Class QueryRunner

  ''' <summary>
  ''' Carries one progress message; Type tells the listener how to present Details. ErrorUpdate is
  ''' used both for fatal stops and for problems that only drop one object or one value, so an error
  ''' alone does not mean the run ended. The end is signalled by Completed, except for the two setup
  ''' failures before the domain is contacted, which exit Run without it.
  ''' </summary>
  Public Class QueryProgressUpdatedEventArgs
    Public Enum UpdateType
      InfoUpdate
      WarningUpdate
      ErrorUpdate
      FinishedUpdate
      GeneralStatusUpdate
    End Enum

    ''' <summary>
    ''' Leaves Type at its default, InfoUpdate (the first enum member, value 0), and Details at
    ''' Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal TypeArg As UpdateType, ByVal DetailsArg As String)
      Type = TypeArg
      Details = DetailsArg
    End Sub

    Public Property Type As UpdateType
    Public Property Details As String

  End Class

  ''' <summary>
  ''' Delivered with Completed. When DirectExport is on, rows go to the file, Results stays an empty
  ''' list and NumberOfResults counts the rows written; otherwise NumberOfResults equals
  ''' Results.Count. A cancelled run clears the list before it is delivered.
  ''' </summary>
  Public Class QueryCompletedEventArgs
    Public Property NumberOfResults As Integer
    Public Property Results As List(Of QueryResultItem)
  End Class

  ''' <summary>
  ''' Marker that is stored and returned whenever an attribute has no readable value.
  ''' ObjectMatchesParameter, GetIncludedAttributes and Run compare values against it, so every
  ''' no-value path must return this same constant for matching and display to stay consistent.
  ''' </summary>
  Private Const ATTRIBUTE_NO_VALUE As String = ""

  ''' <summary>
  ''' Helper holding the credentials and SSL flag that Run copies in at the start of each run. Every
  ''' DirectoryEntry this class binds itself goes through its ConfigureAuthentication, and it also
  ''' supplies primary group IDs for filters and values.
  ''' </summary>
  Public Property _AdHelper As ActiveDirectoryHelper = New ActiveDirectoryHelper


#Region "Constructor"

  Public Sub New()

  End Sub

#End Region 'Constructor


#Region "Properties"

  Public Property LdapPort As Integer
  Public Property GcPort As Integer
  ''' <summary>
  ''' Read by CombineMultipleObjectNames: when True, each name in a multi-valued object list is
  ''' shown as its CN followed by three spaces and its parent container in parentheses.
  ''' </summary>
  Public Property AppendParentContainerToAccountNames As Boolean = True
  ''' <summary>
  ''' When True, the helper is told not to cache primary group names and group member lists are not
  ''' added to _GroupMembersCache, so each result triggers fresh directory reads.
  ''' </summary>
  Public Property NoCache As Boolean = False
  ''' <summary>
  ''' Decides what happens when another DC cannot be searched for non-replicated values. True turns
  ''' the failure into a warning and skips that DC; False aborts the merge, and Run then reports the
  ''' error and discards all results.
  ''' </summary>
  Public Property IgnoreNonReplicatedErrors As Boolean = False
  Public Property ConnectAsUsername As String = String.Empty
  Public Property ConnectAsPassword As String = String.Empty
  ''' <summary>
  ''' Set by Run from DomainName; used for the forest's global catalog lookup and for primary group
  ''' resolution, and cleared in Run's Finally block.
  ''' </summary>
  Private Property DomainToSearch As Domain = Nothing
  ''' <summary>
  ''' Empty means the current user's domain. Run writes the resolved name back here and also strips
  ''' a trailing dot before turning it into DC= components, so a run can change this property.
  ''' </summary>
  Public Property DomainName As String = String.Empty
  ''' <summary>
  ''' The caller may preset the DCs to query for non-replicated values. When the list is empty, Run
  ''' discovers them and keeps them here, so a later run on the same instance reuses that list.
  ''' Names are compared case-insensitively with the chosen DC, which is skipped during the merge.
  ''' </summary>
  Public Property DomainControllers As List(Of String) = New List(Of String)
  ''' <summary>
  ''' Domain head entry. GetAttributeValue reads the lockoutDuration and maxPwdAge policy values
  ''' from it, and managed-object searches and primary group checks use it as their root. Run
  ''' disposes it in its Finally block.
  ''' </summary>
  Private Property DomainToSearchDirectoryEntry As DirectoryEntry
  ''' <summary>
  ''' Must be set before Run. Run sorts it in place, takes the first IsRequired entry as the name
  ''' column and uses the sorted order for export columns. A Nothing list makes Run stop at the sort
  ''' with an error update and no Completed event.
  ''' </summary>
  Public Property IncludedAttributes As List(Of ADAttribute)
  ''' <summary>
  ''' DN of the container to search on the chosen DC; empty means the domain root. With
  ''' IncludeSubContainers False only the container's direct children are returned.
  ''' </summary>
  Public Property ContainerPath As String = String.Empty
  Public Property IncludeSubContainers As Boolean = False
  ''' <summary>
  ''' Polled between search results and between DCs; setting it cannot interrupt a FindAll that is
  ''' already running. Run resets it when it starts.
  ''' </summary>
  Public Property Cancelled As Boolean = False
  ''' <summary>
  ''' Output CSV path. Run overwrites the file and writes it in UTF-8; the path is only used when
  ''' DirectExport is True and no non-replicated attribute is involved.
  ''' </summary>
  Public Property DirectExportFilePath As String = String.Empty
  Public Property DirectExport As Boolean = False
  Public Property UseSsl As Boolean


  ''' <summary>
  ''' Per-run caches: primary group names by ID (filled by the helper when caching is allowed),
  ''' member lists by group path, and a GPO cache. Run's Finally block clears all three, so nothing
  ''' carries over between runs.
  ''' </summary>
  Private _PrimaryGroupCache As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
  Private _GroupMembersCache As Dictionary(Of String, List(Of String)) = New Dictionary(Of String, List(Of String))
  Private _LinkedGpoCache As Dictionary(Of String, List(Of String)) = New Dictionary(Of String, List(Of String))
  ''' <summary>
  ''' Domain lockout duration, read on the first locked-out account of a run. Its default (Nothing,
  ''' which for a TimeSpan is zero) means not yet read; TimeSpan.MinValue means a lockout that does
  ''' not expire on its own.
  ''' </summary>
  Private _LockoutDuration As TimeSpan
  ''' <summary>
  ''' Name of the DC picked for the initial search. GPO, manager, group-nesting and foreign SID
  ''' lookups bind to it by name, and Run clears it after each run.
  ''' </summary>
  Private _DCForReplicatedAttributes As String = String.Empty
  ''' <summary>
  ''' True when the query includes an IsDeleted parameter. Searches then include tombstones, and
  ''' GetAttributeValue returns no value (or False) for the many attributes it does not read from
  ''' deleted objects.
  ''' </summary>
  Private _Deleted As Boolean = False
  ''' <summary>
  ''' "server:port" used for binds that need forest-wide data, such as group members and universal
  ''' group membership. It is reset at each run and only filled when RequiresGC finds that a
  ''' parameter or attribute needs it.
  ''' </summary>
  Private _GlobalCatalogWithPort As String = String.Empty


#End Region 'Properties


#Region "Events"

  ' Used to update UI during run
  Public Event ProgressUpdated(ByVal e As QueryProgressUpdatedEventArgs)

  ' This event signals to the UI that the query is complete and passes the results back to the UI for display in the results grid etc.
  Public Event Completed(ByVal e As QueryCompletedEventArgs)

#End Region 'Events


  ''' <summary>
  ''' Only sets the flag. Run notices it at its next check, clears the collected results and still
  ''' raises Completed from its Finally block.
  ''' </summary>
  Public Sub Cancel()
    Cancelled = True
  End Sub


  ' Perform the query and pass the results back to the UI through the Completed event
  Public Sub Run(ByVal SelectedQuery As Query)

    ' Reset first so that a Cancel from an earlier run does not stop this one. _Deleted and
    ' _GlobalCatalogWithPort are reset for the same reason, because they are fields shared across
    ' runs.
    Cancelled = False
    Dim CurrentDCCheckLastLogonOrBadPwd As Boolean = False

    _Deleted = False
    _GlobalCatalogWithPort = String.Empty

    ' Create a list ready to hold the final query results
    Dim ResultsList As New List(Of QueryResultItem)

    ' Create a dictionary ready to hold the intermediate query results if querying replicated attributes from different DCs in the same domain (key = LDAP relative path, value = QueryResultItem)
    Dim ResultsDictionary As New Dictionary(Of String, QueryResultItem)

    ' Boolean to determine if query returns non replicated attributes that need to be checked on more than one DC
    Dim IncludesNonReplicatedAttributes As Boolean = False

    ' Collection to hold the search results
    Dim SearchResults As SearchResultCollection = Nothing

    ' StreamWriter for writing selected attributes of each result directly to file if required
    Dim DirectExportWriter As IO.StreamWriter = Nothing

    ' Get the attribute that will be used for CN
    Dim CnAttributeLdapName As String = "cn"

    ' Int to count total results
    Dim NumberOfResults As Integer = 0

    ' Check the ldap port number property
    If LdapPort = 0 Then
      LdapPort = 389
    End If

    ' Check the GC port number property
    If GcPort = 0 Then
      GcPort = 3268
    End If

    ' Setup authentication credentials for this run
    _AdHelper.Username = ConnectAsUsername
    ' Credentials go into the helper before any bind. The domain-context calls below also receive
    ' them directly, because they connect without a DirectoryEntry.
    _AdHelper.Password = ConnectAsPassword
    _AdHelper.UseSsl = UseSsl

    ' This Try sits before the main Try/Finally, so an exit here ends Run without raising
    ' Completed; a listener waiting for Completed must also watch for this error update.
    Try

      ' Sort the list of included attributes
      IncludedAttributes.Sort()

      ' Find the required attribute that will be used as the name column
      For Each Attribute In IncludedAttributes
        ' The first required attribute in sorted order supplies the name column. Its Type name is
        ' also the key Run reads from each result's values when writing an export row; with no
        ' required attribute the key stays "cn".
        If Attribute.IsRequired Then
          CnAttributeLdapName = Attribute.Type.ToString
          Exit For
        End If
      Next
    Catch ex As Exception
      RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error sorting included attribute list: " & ex.Message))
      Exit Sub
    End Try

    ' If debug logging is on, record the query parameters in the log
    If Log.DebugEnabled Then

      Try
        Dim QueryDescriptionBuilder As New System.Text.StringBuilder("Starting query..." & ControlChars.NewLine & vbTab & "QUERY NAME = " & SelectedQuery.Name & ControlChars.NewLine & vbTab & "QUERY TYPE = " & SelectedQuery.Type.ToString & ControlChars.NewLine & vbTab & "CONTAINER PATH = " & ContainerPath & ControlChars.NewLine & vbTab & "INCLUDE SUB CONTAINERS = " & IncludeSubContainers & ControlChars.NewLine & vbTab & "IGNORE NON REPLICATED ERRORS = " & IgnoreNonReplicatedErrors & ControlChars.NewLine & vbTab & _
                                                        "DO NOT CACHE GROUP MEMBERSHIP = " & NoCache & ControlChars.NewLine & vbTab & "EXPORT DIRECT TO FILE = " & DirectExport & ControlChars.NewLine & vbTab & "INCLUDED ATTRIBUTES = ")

        For Each AttributeToInclude In IncludedAttributes
          QueryDescriptionBuilder.Append(AttributeToInclude.Type.ToString & ", ")
        Next

        ' Drops the trailing ", " separator. With no included attributes there is no separator, so
        ' this removes the last two characters of the label instead; the parameter list below
        ' behaves the same way.
        QueryDescriptionBuilder.Remove(QueryDescriptionBuilder.Length - 2, 2)
        QueryDescriptionBuilder.Append(ControlChars.NewLine & vbTab & "QUERY PARAMETERS = ")

        For Each ParameterToInclude In SelectedQuery.Parameters
          QueryDescriptionBuilder.Append(ParameterToInclude.ToString & ", ")
        Next

        QueryDescriptionBuilder.Remove(QueryDescriptionBuilder.Length - 2, 2)
        Log.WriteDebugEntry(QueryDescriptionBuilder.ToString)
        QueryDescriptionBuilder = Nothing
      Catch ex As Exception

        RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error checking query settings and writing query description to log file: " & ex.Message))
        Exit Sub

      End Try

    End If

    RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Getting domain and domain controller"))

    ' From here on the outer Try has a Finally block. Every Exit Sub below therefore still raises
    ' Completed with whatever ResultsList holds, and disposes the writer, the domain entry and the
    ' search results.
    Try

      If String.IsNullOrEmpty(DomainName) Then

        ' Get the current user's domain name
        Try
          ' The resolved name is written back to DomainName, so later runs on this instance target
          ' the same domain without resolving it again.
          DomainName = ActiveDirectoryHelper.GetUserDomainName
        Catch ex As Exception
          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error getting current user's domain name: " & ex.Message))
          Exit Sub
        End Try

      End If

      ' Get a handle on the domain object
      Try

        ' Binding uses the supplied credentials. The domain head entry obtained here is reused
        ' later for policy values, managed-object searches and primary-group checks, so a failure
        ' here is fatal for the run.
        DomainToSearch = Domain.GetDomain(ActiveDirectoryHelper.GetDomainContext(DomainName, ConnectAsUsername, ConnectAsPassword))
        DomainToSearchDirectoryEntry = DomainToSearch.GetDirectoryEntry
        _AdHelper.ConfigureAuthentication(DomainToSearchDirectoryEntry)
      Catch ex As Exception
        RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error binding to specified domain: " & ex.Message))
        Exit Sub
      End Try

      ' Get an AD DC for this domain
      RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Finding domain controller"))
      Dim DomainControllerPreferredForReplicatedAttributes As String = String.Empty
      Try
        ' One DC serves the whole first pass. Its name starts the search path, is stripped from
        ' result paths to form relative DNs, and is recorded as LastLogonDC when no other DC has a
        ' newer logon.
        DomainControllerPreferredForReplicatedAttributes = ActiveDirectoryHelper.GetSingleDomainController(DomainName, ConnectAsUsername, ConnectAsPassword)
      Catch ex As Exception
        RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error locating domain controller: " & ex.Message))
        Exit Sub
      End Try
      _DCForReplicatedAttributes = DomainControllerPreferredForReplicatedAttributes
      RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Using " & DomainControllerPreferredForReplicatedAttributes))

      ' Check list of parameters and output attributes to find out if a global catalog needs to be used
      If RequiresGC(SelectedQuery.Parameters, IncludedAttributes) Then

        RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Locating global catalog server"))
        Dim GCIPv4 As String = String.Empty

        Try
          ' The GC is found through the forest and only its name is kept, joined with GcPort; for
          ' example "gc1" and 3268 give "gc1:3268". A failure here is only a warning because of
          ' the fallback below.
          Using GC As System.DirectoryServices.ActiveDirectory.GlobalCatalog = DomainToSearch.Forest.FindGlobalCatalog
            If GC IsNot Nothing AndAlso Not String.IsNullOrEmpty(GC.Name) Then
              _GlobalCatalogWithPort = GC.Name & ":" & GcPort
            End If
          End Using
        Catch ex As Exception
          Log.WriteDebugEntry("Error locating global catalog server: " & ex.Message)
          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Failed to find a global catalog server due to the following error: " & ex.Message))
        End Try

        ' Fallback when no GC name was found: the chosen DC with LdapPort is used as the GC path,
        ' so lookups that rely on it still bind but may return incomplete data, as the warning
        ' says.
        If String.IsNullOrEmpty(_GlobalCatalogWithPort) Then
          _GlobalCatalogWithPort = _DCForReplicatedAttributes & ":" & LdapPort
          Log.WriteDebugEntry("No valid GC IP address could be found so using regular DC with GC port")
          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Failed to find an IPv4 IP address for global catalog server " & GCIPv4 & " - Attributes that rely on global catalog queries may not be accurate"))
        End If

        Log.WriteDebugEntry("Using global catalog server: " & _GlobalCatalogWithPort)

      End If

      ' Find out if any parameters or included attributes will require connection to all DCs in the domain (used to determine how to run query)
      Try

        ' Any parameter or included attribute with SingleDC False switches Run into two-pass mode.
        ' Results are held in ResultsDictionary and are only finished after
        ' CheckNonReplicatedAttributes has visited the other DCs.
        If IncludesNonReplicated(SelectedQuery.Parameters, IncludedAttributes) Then
          IncludesNonReplicatedAttributes = True

          ' Get all DCs for this domain (if they haven't already been provided by the caller)
          If DomainControllers Is Nothing OrElse DomainControllers.Count < 1 Then
            RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Finding domain controllers to use for non replicated attributes"))
            DomainControllers = ActiveDirectoryHelper.GetDomainControllers(DomainName, ConnectAsUsername, ConnectAsPassword)
          End If

          ' Set flag to show whether the DC used for replicated attributes is in the list of domain controllers
          CurrentDCCheckLastLogonOrBadPwd = ListContainsString(DomainControllers, DomainControllerPreferredForReplicatedAttributes)

        End If
      Catch ex As Exception
        RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error locating domain controllers to use for non replicated values: " & ex.Message))
        Exit Sub
      End Try

      ' Check if the results should be exported directly to file and if so create a streamwriter and open the file ready to be written
      If DirectExport Then

        Try

          ' Export rows are written one by one during the first pass, before other DCs are
          ' consulted, so merged non-replicated values could never reach the file. The run stops
          ' here instead, and Completed still fires with no results.
          If IncludesNonReplicatedAttributes Then
            RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "The option to export results directly to file currently cannot be used when non replicated values are included in the query parameters or output attributes. You can see which attributes are not replicated on this web page: http://www.vendor.example/Software/ADReportingTool/Attributes.html"))
            Exit Sub
          End If

          ' Open a file stream and write the header to the file
          DirectExportWriter = New IO.StreamWriter(DirectExportFilePath, False, System.Text.Encoding.UTF8)
          DirectExportWriter.Write(Chr(34) & ADAttribute.FromString(CnAttributeLdapName).DisplayName & Chr(34))
          For I As Integer = 0 To IncludedAttributes.Count - 1
            If IncludedAttributes(I).IsRequired = False Then
              DirectExportWriter.Write("," & Chr(34) & IncludedAttributes(I).DisplayName & Chr(34))
            End If
          Next
          DirectExportWriter.WriteLine()
          ' Flushing after the header and after each row keeps the file current during a long run
          ' and limits what is lost if the run stops part way.
          DirectExportWriter.Flush()

        Catch ex As Exception
          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Could not write to specified export file (" & DirectExportFilePath & ") due to the following error: " & ex.Message))
          Log.WriteDebugEntry("Could not write to export file (" & DirectExportFilePath & ") due to error: " & ex.Message)
          Exit Sub
        End Try

      End If

      ' Set up ready to start query of the specified container
      Log.WriteDebugEntry("Building initial LDAP query")
      ' Search root for the first pass only. CheckNonReplicatedAttributes later swaps the
      ' searcher's SearchRoot for each other DC, while this entry is disposed when the Using ends.
      Using QueryEntry As New DirectoryEntry

        ' Apply the connection credentials
        _AdHelper.ConfigureAuthentication(QueryEntry)

        ' Set up the AD path of the container to query

        If String.IsNullOrEmpty(ContainerPath) Then

          ' Search root is domain level (convert domain DNS into DN)
          If DomainName.EndsWith(".") Then
            ' Example: DomainName "corp.local." loses its dot, then Replace gives
            ' "DC=corp,DC=local", so the path becomes "dc1:389/DC=corp,DC=local".
            DomainName = DomainName.Remove(DomainName.Length - 1, 1)
          End If
          QueryEntry.Path = DomainControllerPreferredForReplicatedAttributes & ":" & LdapPort & "/" & "DC=" & DomainName.Replace(".", ",DC=")

        Else

          ' Search root will be ldap path supplied (container path)
          QueryEntry.Path = DomainControllerPreferredForReplicatedAttributes & ":" & LdapPort & "/" & ContainerPath

        End If

        ' Make sure the path has the LDAP prefix
        If Not QueryEntry.Path.StartsWith("LDAP://", StringComparison.CurrentCultureIgnoreCase) Then

          QueryEntry.Path = QueryEntry.Path.Insert(0, "LDAP://")

        End If

        ' Create a search object for telling AD what we want to search for and what info we want back
        Using Dirsearch As New System.DirectoryServices.DirectorySearcher(QueryEntry)
          ' Setting a page size makes DirectorySearcher fetch results in pages of 1000, so a
          ' search that returns more objects than the server's per-request limit is still
          ' complete.
          Dirsearch.PageSize = 1000
          If IncludeSubContainers = False Then
            ' OneLevel returns only the direct children of the search root; leaving the default
            ' scope searches the whole subtree.
            Dirsearch.SearchScope = SearchScope.OneLevel
          End If

          ' Determine if deleted/tombstoned objects should be included in the search
          _Deleted = IncludeDeletedObjects(SelectedQuery.Parameters)
          ' This must happen before the filter is built, because GetFilterFromType receives
          ' _Deleted and GetAttributeValue checks it for every result.
          If _Deleted Then SetTombstone(Dirsearch)

          ' Add the list of LDAP properties to load to the search object
          For Each AttributeToLoad In IncludedAttributes

            If Not String.IsNullOrEmpty(AttributeToLoad.LdapName) Then
              Dirsearch.PropertiesToLoad.Add(AttributeToLoad.LdapName)
            End If

            If Not AttributeToLoad.AdditionalLdapNames Is Nothing Then
              For Each AdditionalAttributeLdapName As String In AttributeToLoad.AdditionalLdapNames
                Dirsearch.PropertiesToLoad.Add(AdditionalAttributeLdapName)
              Next
            End If
          Next

          ' Check the parameters specified by user to see if they can be queried for directly using LDAP queries, build query string at the same time
          ' Start building the LDAP query string
          Dim QueryStringBuilder As New System.Text.StringBuilder("(&" & Query.GetFilterFromType(SelectedQuery.Type, _Deleted))
          For Each ParameterToTest As QueryParameter In SelectedQuery.Parameters

            ' A parameter whose attribute has no LDAP name adds nothing to the filter; it is
            ' evaluated per result only if the condition in the results loop selects it.
            If Not String.IsNullOrEmpty(ParameterToTest.Attribute.LdapName) Then

              ' Filterable means PlainLdapStringAllowed and an operator other than LongerThan or
              ' ShorterThan, since an LDAP filter cannot test value length. The results loop uses
              ' the mirror of this condition to decide which parameters still need a check in
              ' code.
              If ParameterToTest.Attribute.PlainLdapStringAllowed AndAlso Not ParameterToTest.SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.LongerThan AndAlso Not ParameterToTest.SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.ShorterThan Then

                ' Process the filter criteria ready to add clause to LDAP query
                Dim ParameterLDAPQueryBuilder As New System.Text.StringBuilder

                Dim ParameterValueString As String = String.Empty

                Dim LdapQueryComplete As Boolean = False

                ' Disabled comes from bit 2 of userAccountControl, the same bit GetAttributeValue
                ' tests, so it is filtered with a bitwise matching rule rather than an attribute
                ' value. Equals True selects accounts with the bit set; any other operator is
                ' handled as the inverse.
                If ParameterToTest.Attribute.Type = ADAttribute.AttributeType.DisabledUserComputer Then

                  If ParameterToTest.SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.Equals Then
                    If CBool(ParameterToTest.Value) = True Then
                      ParameterLDAPQueryBuilder.Append("(userAccountControl:1.2.840.113556.1.4.803:=2)")
                    Else
                      ParameterLDAPQueryBuilder.Append("(!userAccountControl:1.2.840.113556.1.4.803:=2)")
                    End If
                  Else
                    ' assume != operator for disabled values
                    If CBool(ParameterToTest.Value) = True Then
                      ParameterLDAPQueryBuilder.Append("(!userAccountControl:1.2.840.113556.1.4.803:=2)")
                    Else
                      ParameterLDAPQueryBuilder.Append("(userAccountControl:1.2.840.113556.1.4.803:=2)")
                    End If
                  End If
                  LdapQueryComplete = True
                ElseIf ParameterToTest.Attribute.Type = ADAttribute.AttributeType.DirectGroupMembership Then

                  ' Only groups of this domain can be matched through memberOf on this DC. A group
                  ' from another domain is skipped here and checked per result, which needs
                  ' memberOf, distinguishedName and primaryGroupId loaded.
                  If Not ActiveDirectoryHelper.IsSameDomain("DC=" & DomainName.Replace(".", ",DC="), CStr(ParameterToTest.Value)) Then
                    ' Direct group membership in a domain other than the current one will need to be checked after the search
                    Dirsearch.PropertiesToLoad.AddRange(New String() {"memberOf", "distinguishedName", "primaryGroupId"})
                    Continue For
                  End If


                  If ParameterToTest.SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.Contains Then
                    ' memberOf does not list a user's primary group, so the clause also compares
                    ' primaryGroupID with the ID returned by GetPrimaryGroupID. The negated form
                    ' requires both tests to fail; the regex below rewrites each "(!x=y)" inside
                    ' it to "(!(x=y))".
                    ParameterLDAPQueryBuilder.Append("(|(memberOf=" & ActiveDirectoryHelper.ReplaceLdapValueSpecialChars(CStr(ParameterToTest.Value)) & ")(primaryGroupID=" & _AdHelper.GetPrimaryGroupID(CStr(ParameterToTest.Value), DomainToSearch) & "))")
                  Else
                    ParameterLDAPQueryBuilder.Append("(&(!memberOf=" & ActiveDirectoryHelper.ReplaceLdapValueSpecialChars(CStr(ParameterToTest.Value)) & ")(!primaryGroupID=" & _AdHelper.GetPrimaryGroupID(CStr(ParameterToTest.Value), DomainToSearch) & "))")
                  End If
                  LdapQueryComplete = True
                Else


                  ' Opens the clause as "(attr="; each operator case below completes it, sometimes
                  ' inserting "!" at index 1 to negate it. For example "(mail=" becomes "(!mail="
                  ' and then "(!mail=*)".
                  ParameterLDAPQueryBuilder.Append("(" & ParameterToTest.Attribute.LdapName & "=")

                  Try
                    If Not ParameterToTest.NoValue Then
                      ' A NoValue parameter leaves ParameterValueString at String.Empty, which the
                      ' operator cases turn into a presence test. A failure to format the value is
                      ' fatal for the whole run, because the filter would otherwise be incomplete.
                      ParameterValueString = GetLdapSearchStringForValue(ParameterToTest)
                    End If
                  Catch ex As Exception
                    Log.WriteDebugEntry("Error setting up LDAP filter: " & ex.Message)
                    RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error building LDAP filter: " & ex.Message))
                    Exit Sub
                  End Try

                End If

                ' Only continue with additional LDAP filter logic if the filter for this parameter has not already been built
                If LdapQueryComplete = False Then

                  Select Case ParameterToTest.SpecifiedOperator.OperatorType
                    Case QueryParameterOperator.ParameterOperator.Equals
                      ' Equals with no value means the attribute must be absent: "(attr=" becomes
                      ' "(!attr=*)", which the regex later turns into "(!(attr=*))".
                      If ParameterValueString = String.Empty Then
                        ' No value specified so check the attribute does not exist
                        ParameterLDAPQueryBuilder.Insert(1, "!")
                        ParameterLDAPQueryBuilder.Append("*)")
                      Else
                        ParameterLDAPQueryBuilder.Append(ParameterValueString & ")")
                      End If

                    Case QueryParameterOperator.ParameterOperator.DoesNotEqual

                      ' DoesNotEqual with no value means the attribute must be present, giving
                      ' "(attr=*)".
                      If ParameterValueString = String.Empty Then
                        ParameterLDAPQueryBuilder.Append("*)")
                      Else
                        ParameterLDAPQueryBuilder.Insert(1, "!")
                        ParameterLDAPQueryBuilder.Append(ParameterValueString & ")")
                      End If


                    Case QueryParameterOperator.ParameterOperator.Contains
                      If ParameterValueString = String.Empty Then

                        ParameterLDAPQueryBuilder.Insert(1, "!")
                        ParameterLDAPQueryBuilder.Append("*)")

                      Else

                        ' Multi-valued attributes must match a whole value, mirroring
                        ' ObjectMatchesParameter, which compares each list item for equality.
                        ' Single values get a substring match: "abc" and "*abc*" both give
                        ' "(attr=*abc*)" after the Trim.
                        If ParameterToTest.Attribute.MultiValue Then
                          ParameterLDAPQueryBuilder.Append(ParameterValueString & ")")
                        Else
                          ParameterLDAPQueryBuilder.Append("*" & ParameterValueString.Trim("*"c) & "*)")
                        End If

                      End If

                    Case QueryParameterOperator.ParameterOperator.DoesNotContain

                      ' With no value, "does not contain" becomes a presence test "(attr=*)";
                      ' otherwise the Contains clause is built and negated.
                      If ParameterValueString = String.Empty Then
                        ParameterLDAPQueryBuilder.Append("*)")
                      ElseIf ParameterToTest.Attribute.MultiValue Then
                        ParameterLDAPQueryBuilder.Insert(1, "!")
                        ParameterLDAPQueryBuilder.Append(ParameterValueString & ")")
                      Else
                        ParameterLDAPQueryBuilder.Insert(1, "!")
                        ParameterLDAPQueryBuilder.Append("*" & ParameterValueString.Trim("*"c) & "*)")
                      End If


                    Case QueryParameterOperator.ParameterOperator.BeginsWith
                      ' BeginsWith and EndsWith only add a wildcard; an empty value gives
                      ' "(attr=*)", which matches any present value.
                      ParameterLDAPQueryBuilder.Append(ParameterValueString & "*)")

                    Case QueryParameterOperator.ParameterOperator.EndsWith
                      ParameterLDAPQueryBuilder.Append("*" & ParameterValueString & ")")

                    Case QueryParameterOperator.ParameterOperator.LargerThan
                      ' Ldap Filter requires >=
                      ParameterLDAPQueryBuilder.Remove(ParameterLDAPQueryBuilder.Length - 1, 1) ' Remove the trailing "="
                      ParameterLDAPQueryBuilder.Append(">=" & ParameterValueString & ")")

                    Case QueryParameterOperator.ParameterOperator.LessThan

                      ParameterLDAPQueryBuilder.Remove(ParameterLDAPQueryBuilder.Length - 1, 1) ' Remove the trailing "="
                      ParameterLDAPQueryBuilder.Append("<=" & ParameterValueString & ")")

                    Case QueryParameterOperator.ParameterOperator.DoesNotBeginWith
                      ParameterLDAPQueryBuilder.Insert(1, "!")
                      ParameterLDAPQueryBuilder.Append(ParameterValueString & "*)")

                    Case QueryParameterOperator.ParameterOperator.DoesNotEndWith
                      ParameterLDAPQueryBuilder.Insert(1, "!")
                      ParameterLDAPQueryBuilder.Append("*" & ParameterValueString & ")")

                  End Select

                End If

                ' Add the filter for the current parameter to the main LDAP filter
                QueryStringBuilder.Append(ParameterLDAPQueryBuilder.ToString)

              Else

                ' Attribute will need to be checked after the LDAP query so add it to the properties to load
                Dirsearch.PropertiesToLoad.Add(ParameterToTest.Attribute.LdapName)
                If Not ParameterToTest.Attribute.AdditionalLdapNames Is Nothing Then
                  For Each AdditionalAttributeLdapName As String In ParameterToTest.Attribute.AdditionalLdapNames
                    Dirsearch.PropertiesToLoad.Add(AdditionalAttributeLdapName)
                  Next
                End If

              End If

            End If
          Next

          ' Close the LDAP query string
          QueryStringBuilder.Append(")")

          ' Apply the filter to the search. A negation written as "(!attr=value)" is put in the
          ' standard form "(!(attr=value))", which every LDAP client parses.
          Dirsearch.Filter = System.Text.RegularExpressions.Regex.Replace(QueryStringBuilder.ToString, "\(!(?!\()([^()]*)\)", "(!($1))")
          Log.WriteDebugEntry("Starting search with filter: " & Dirsearch.Filter)

          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.GeneralStatusUpdate, "Querying " & DomainControllerPreferredForReplicatedAttributes))

          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Performing LDAP query against " & QueryEntry.Path))

          Try
            ' FindAll returns a collection that runs the paged search. It is kept in SearchResults
            ' because the two-pass mode enumerates it a second time and the Finally block disposes
            ' it.
            SearchResults = Dirsearch.FindAll
          Catch ex As Exception
            RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Could not start search due to the following error: " & ex.Message))
            Log.WriteDebugEntry("Search failed with error: " & ex.Message)
            Exit Sub
          End Try

          Log.WriteDebugEntry("Initial LDAP search complete. Running results through other parameters...")

          ' Go through each object in the AD search result collection and check it against the remaining parameters
          For Each result As SearchResult In SearchResults

            ' Check if user has cancelled
            If Cancelled Then
              ' Cancelling discards everything gathered so far. The Finally block still raises
              ' Completed, with zero results unless rows were already exported.
              ResultsList.Clear()
              Exit Sub
            End If

            ' Check result matches all other parameters
            Dim ObjectMatches As Boolean = True ' boolean to indicate whether an AD object matches all of the query criteria or not

            ' Dictionary to hold any already found attribute values 
            Dim AttributesAndValues As New Dictionary(Of String, Object)

            ' Dictionary to hold attribute values found as a result of checking the parameters 
            Dim ParameterAttributesAndValues As New Dictionary(Of String, Object)

            For Each ResultParameter As QueryParameter In SelectedQuery.Parameters

              ' Parameters already applied in the LDAP filter are skipped here. Because AndAlso
              ' binds tighter than OrElse, a manual check is forced by a non-filterable attribute
              ' with SingleDC True, by a group from another domain, or by a length operator.
              ' Non-replicated, non-filterable parameters wait for the final check in
              ' CheckNonReplicatedAttributes.
              If ResultParameter.Attribute.SingleDC AndAlso ResultParameter.Attribute.PlainLdapStringAllowed = False OrElse (ResultParameter.Attribute.Type = ADAttribute.AttributeType.DirectGroupMembership AndAlso Not ActiveDirectoryHelper.IsSameDomain("DC=" & DomainName.Replace(".", ",DC="), CStr(ResultParameter.Value))) OrElse ResultParameter.SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.ShorterThan OrElse ResultParameter.SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.LongerThan Then

                ' Attribute could not be checked with the LDAP filter so test it manually

                If ParameterAttributesAndValues.ContainsKey(ResultParameter.Attribute.UniqueID) Then

                  If ObjectMatchesParameter(ParameterAttributesAndValues.Item(ResultParameter.Attribute.UniqueID), ResultParameter) Then
                    Continue For
                  Else
                    ObjectMatches = False
                    Exit For
                  End If

                Else

                  Try

                    Dim ParameterAttributeValue As Object = New Object

                    ' The ByRef overload returns the raw value it tested, so one directory read
                    ' serves both the match and the output column.
                    If Not ObjectMatchesParameter(result, ResultParameter, ParameterAttributeValue) Then
                      ObjectMatches = False ' no point in checking any other parameters as 1 does not match ad object
                      Exit For
                    Else
                      ' Unique ID needed as key to cope with boolean attributes (key must be unique).
                      ParameterAttributesAndValues.Add(ResultParameter.Attribute.UniqueID, ParameterAttributeValue)
                    End If

                    ' If the parameter attribute is also an included attribute then add its value to the results dictionary
                    If IncludedAttributes.Contains(ResultParameter.Attribute) Then

                      ' Converted into the same display form GetIncludedAttributes produces.
                      ' GetIncludedAttributes skips non-filterable attributes that are also
                      ' parameters, so for those columns this is where the value comes from.
                      If ResultParameter.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.ADObjectNameValue Then
                        If TypeOf ParameterAttributeValue Is String AndAlso CStr(ParameterAttributeValue) = ATTRIBUTE_NO_VALUE Then
                          AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, ATTRIBUTE_NO_VALUE)
                        ElseIf ResultParameter.Attribute.MultiValue = True Then
                          AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, CombineMultipleObjectNames(CType(ParameterAttributeValue, List(Of String)), True))
                        Else
                          AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, ActiveDirectoryHelper.GetCnFromDistinguishedName(CStr(ParameterAttributeValue)))
                        End If
                      ElseIf ResultParameter.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.DateValue Then
                        If String.IsNullOrEmpty(CStr(ParameterAttributeValue)) Then
                          AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, Nothing)
                        Else
                          AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, ParameterAttributeValue)
                        End If
                      ElseIf ResultParameter.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.BooleanValue AndAlso ResultParameter.Attribute.Type = ADAttribute.AttributeType.GroupType Then
                        ' GroupType holds True for security groups, shown as text here.
                        If CBool(ParameterAttributeValue) Then
                          AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, "Security Group")
                        Else
                          AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, "Distribution Group")
                        End If
                      ElseIf ResultParameter.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.GpoStatusValue Then
                        ' This is an integer that needs to be translated into a text value
                        AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, ActiveDirectoryHelper.GetGpoStateDisplayName(CStr(ParameterAttributeValue)))
                      Else
                        AttributesAndValues.Add(ResultParameter.Attribute.UniqueID, ParameterAttributeValue)
                      End If

                    End If
                  Catch ex As Exception
                    ' Any exception while reading or testing a value drops only this object and
                    ' reports it; the run continues with the next result.
                    ObjectMatches = False
                    RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error encountered whilst checking " & ResultParameter.Attribute.DisplayName & " attribute for " & result.Path & " : " & ex.Message & ". This object will not be included in the query results"))
                    Log.WriteDebugEntry("Error encountered whilst checking " & ResultParameter.Attribute.DisplayName & " attribute for " & result.Path & " : " & ex.Message)
                    Exit For
                  End Try

                End If

              End If

            Next

            If ObjectMatches Then

              ' Current object matches all parameters so store values for all selected attributes

              If IncludesNonReplicatedAttributes Then

                ' Two-pass mode: the first DC's raw values for non-replicated attributes are
                ' stored unformatted so CheckNonReplicatedAttributes can compare them as dates.
                ' Formatted replicated values are only added after the merge.
                Dim CheckLastLogonAndBadPassword As Boolean = False
                Dim NeedsBadPwdUpdate As Boolean = False

                If CurrentDCCheckLastLogonOrBadPwd Then
                  For Each Attribute In IncludedAttributes
                    ' Both loops note whether logon or bad-password attributes are involved, and
                    ' store raw first-DC values for each attribute with SingleDC False. The
                    ' parameter loop skips keys the included loop already added, since Add would
                    ' throw on a duplicate key.
                    If Attribute.Type = ADAttribute.AttributeType.LastLogon OrElse Attribute.Type = ADAttribute.AttributeType.LastLogonDC Then
                      CheckLastLogonAndBadPassword = True
                    ElseIf Attribute.Type = ADAttribute.AttributeType.BadPasswordCount OrElse Attribute.Type = ADAttribute.AttributeType.BadPasswordTime Then
                      NeedsBadPwdUpdate = True
                    End If
                    If Attribute.SingleDC = False Then
                      AttributesAndValues.Add(Attribute.UniqueID, GetAttributeValue(result, Attribute))
                    End If
                  Next
                  For Each Attribute In SelectedQuery.Parameters
                    If Attribute.Attribute.Type = ADAttribute.AttributeType.LastLogon OrElse Attribute.Attribute.Type = ADAttribute.AttributeType.LastLogonDC Then
                      CheckLastLogonAndBadPassword = True
                    ElseIf Attribute.Attribute.Type = ADAttribute.AttributeType.BadPasswordCount OrElse Attribute.Attribute.Type = ADAttribute.AttributeType.BadPasswordTime Then
                      NeedsBadPwdUpdate = True
                    End If
                    If Attribute.Attribute.SingleDC = False AndAlso AttributesAndValues.ContainsKey(Attribute.Attribute.UniqueID) = False Then
                      AttributesAndValues.Add(Attribute.Attribute.UniqueID, GetAttributeValue(result, Attribute.Attribute))
                    End If
                  Next


                  If CheckLastLogonAndBadPassword Then

                    ' LastLogon is seeded whenever either logon attribute is in use, because
                    ' LastLogonDC is derived from which DC holds the newest LastLogon. This DC is
                    ' recorded only when it has a logon value at all.
                    If AttributesAndValues.ContainsKey(ADAttribute.AttributeType.LastLogon.ToString) = False Then
                      AttributesAndValues.Add(ADAttribute.AttributeType.LastLogon.ToString, GetAttributeValue(result, New ADAttribute With {.Type = ADAttribute.AttributeType.LastLogon}))
                    End If

                    If Not String.IsNullOrEmpty(CStr(AttributesAndValues.Item(ADAttribute.AttributeType.LastLogon.ToString))) Then

                      If AttributesAndValues.ContainsKey(ADAttribute.AttributeType.LastLogon.ToString) Then
                        AttributesAndValues.Item(ADAttribute.AttributeType.LastLogonDC.ToString) = DomainControllerPreferredForReplicatedAttributes
                      Else
                        AttributesAndValues.Add(ADAttribute.AttributeType.LastLogonDC.ToString, DomainControllerPreferredForReplicatedAttributes)

                      End If
                    End If

                  End If

                  If NeedsBadPwdUpdate Then
                    ' Count and time are seeded together, because the merge replaces the count
                    ' whenever another DC has a newer bad-password time.
                    If AttributesAndValues.ContainsKey(ADAttribute.AttributeType.BadPasswordCount.ToString) = False Then
                      AttributesAndValues.Add(ADAttribute.AttributeType.BadPasswordCount.ToString, GetAttributeValue(result, New ADAttribute With {.Type = ADAttribute.AttributeType.BadPasswordCount}))
                    End If
                    If AttributesAndValues.ContainsKey(ADAttribute.AttributeType.BadPasswordTime.ToString) = False Then
                      AttributesAndValues.Add(ADAttribute.AttributeType.BadPasswordTime.ToString, GetAttributeValue(result, New ADAttribute With {.Type = ADAttribute.AttributeType.BadPasswordTime}))
                    End If
                  End If
                End If

                ' Add the LDAP relative path of the current result (key) to the main container for this set of results 
                ResultsDictionary.Add(result.Path.Replace("LDAP://" & DomainControllerPreferredForReplicatedAttributes & ":" & LdapPort & "/", String.Empty), New QueryResultItem With {.Attributes = AttributesAndValues})

              Else
                ' Query only includes replicated attributes so all values can be gathered from this DC

                ' Add the chosen attributes to the dictionary
                GetIncludedAttributes(result, DomainControllerPreferredForReplicatedAttributes, SelectedQuery, AttributesAndValues)

                If DirectExport Then

                  Log.WriteDebugEntry("Writing selected attributes for " & result.Path & " to file...")

                  ' Write the name column
                  Dim CnValue As String = CStr(AttributesAndValues.Item(CnAttributeLdapName))
                  ' Rows follow the header's column order. An empty value is written as one space,
                  ' quotes are doubled for CSV, and CRLF inside attribute values becomes a space
                  ' so each object stays on one line; a value He said "hi" is written as "He said
                  ' ""hi""".
                  If String.IsNullOrEmpty(CnValue) Then
                    CnValue = " "
                  End If
                  DirectExportWriter.Write(Chr(34) & CnValue.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34))

                  ' Write attribute values to file in CSV format
                  For I As Integer = 0 To IncludedAttributes.Count - 1

                    Try
                      If IncludedAttributes(I).IsRequired = False Then
                        ' A key that was never stored makes this lookup throw. Only that cell is
                        ' lost: an error is reported and the rest of the row is still written.
                        Dim TextValue As String = CStr(AttributesAndValues(IncludedAttributes.Item(I).UniqueID))

                        If String.IsNullOrEmpty(TextValue) Then
                          TextValue = " "
                        End If
                        DirectExportWriter.Write("," & Chr(34) & TextValue.Replace(vbCrLf, " ").Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34))
                      End If
                    Catch ex As Exception
                      RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error encountered whilst writing value of " & IncludedAttributes.Item(I).DisplayName & " for object " & result.Path & " to file :" & ex.Message & ". This attribute value may be missing from the query results"))
                      Log.WriteDebugEntry("Error encountered writing value of attribute " & IncludedAttributes.Item(I).Type.ToString & " to file: " & ex.Message)
                    End Try

                  Next

                  ' End the current line in the export file
                  DirectExportWriter.WriteLine()
                  DirectExportWriter.Flush()
                  ' Only export mode counts here; otherwise the Finally block takes the count from
                  ' ResultsList.
                  NumberOfResults += 1

                  ' Clear the attributes and values found for the current result ready for the next result to be checked
                  AttributesAndValues.Clear()
                  ' Rows are not kept in memory when exporting, so both dictionaries are emptied
                  ' after each row.
                  ParameterAttributesAndValues.Clear()

                Else

                  ' Create a QueryResultItem object to hold the attributes and values for the current result and add it to the main resultslist object
                  ResultsList.Add(New QueryResultItem With {.Attributes = AttributesAndValues})

                End If

              End If

            End If

            ' Release the dictionaries ready for the next search result
            AttributesAndValues = Nothing
            ' This only drops the loop's references. Dictionaries already handed to a
            ' QueryResultItem stay alive in ResultsList or ResultsDictionary.
            ParameterAttributesAndValues = Nothing

            If Cancelled Then
              Exit Sub
            End If

          Next

          ' Close export file
          If DirectExportWriter IsNot Nothing Then

            ' Closed here when the loop finishes normally; early exits rely on the Dispose in the
            ' Finally block instead.
            DirectExportWriter.Close()

          End If

          ' All search results have been processed so now perform queries for any non replicated attributes across DCs
          If IncludesNonReplicatedAttributes Then

            ' Query all additional DCs for non replicated attributes in the dictionary
            Dim CalculatedAD As Dictionary(Of String, QueryResultItem) = Nothing
            Try
              ' Searches every other DC with the same searcher and filter and merges the newest
              ' logon and bad-password values into ResultsDictionary. It then retests the
              ' non-replicated parameters and returns only the objects that still match, emptying
              ' ResultsDictionary in the process.
              CalculatedAD = CheckNonReplicatedAttributes(SelectedQuery, DomainControllerPreferredForReplicatedAttributes, ResultsDictionary, Dirsearch)
            Catch ex As Exception
              RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error checking non replicated attribute values: " & ex.Message))
              ResultsList.Clear()

              Exit Sub

            End Try

            ' Get values for all replicated attributes from the current DC
            RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.GeneralStatusUpdate, "Getting replicated attribute values from " & DomainControllerPreferredForReplicatedAttributes))

            ' Second pass over the first DC's results. Each object that survived the merge gets
            ' its replicated attributes formatted and added, skipping keys the merge already set,
            ' and is then added to the final list in the original search order.
            For Each Result As SearchResult In SearchResults

              ' Check if user has cancelled
              If Cancelled Then
                ResultsList.Clear()
                Exit Sub
              End If

              For Each ADObject In CalculatedAD

                If Result.Path.Replace("LDAP://" & DomainControllerPreferredForReplicatedAttributes & ":" & LdapPort & "/", String.Empty) = ADObject.Key Then

                  RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Getting replicated attribute values for " & Result.Path))

                  ' Add the chosen replicated attributes to the existing dictionary
                  GetIncludedAttributes(Result, DomainControllerPreferredForReplicatedAttributes, SelectedQuery, ADObject.Value.Attributes)

                  ' Add the result to the final results list
                  ResultsList.Add(ADObject.Value)

                  Exit For 'ADObject

                End If

              Next

            Next

            CalculatedAD.Clear()
            CalculatedAD = Nothing

          End If

        End Using

      End Using

    Catch ex As Exception

      Log.WriteDebugEntry("Unexpected error during query: " & ex.ToString)
      RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Unexpected error: " & ex.Message))

    Finally


      If Not DirectExport Then
        ' In export mode the count was kept while writing; otherwise it is whatever ResultsList
        ' holds, which is zero after a cancellation.
        NumberOfResults = ResultsList.Count
      End If

      Log.WriteDebugEntry("Query finished. " & NumberOfResults & " result(s) found")
      ' Signal to the UI that the query is finished and pass any results (only the total number of results if exporting direct to file)
      RaiseEvent Completed(New QueryCompletedEventArgs With {.NumberOfResults = NumberOfResults, .Results = ResultsList})

      ' Clear any variables to free memory
      DomainToSearch = Nothing
      _LockoutDuration = Nothing
      _DCForReplicatedAttributes = Nothing
      ResultsDictionary = Nothing
      _LinkedGpoCache.Clear()
      _PrimaryGroupCache.Clear()
      _GroupMembersCache.Clear()

      If DirectExportWriter IsNot Nothing Then
        ' Disposing after Close does no harm, and it also closes the file on exits that never
        ' reached Close.
        DirectExportWriter.Dispose()
        DirectExportWriter = Nothing
      End If

      If DomainToSearchDirectoryEntry IsNot Nothing Then
        DomainToSearchDirectoryEntry.Dispose()
      End If
      DomainToSearchDirectoryEntry = Nothing

      If SearchResults IsNot Nothing Then
        SearchResults.Dispose()
      End If

    End Try

  End Sub


  ''' <summary>
  ''' Fills AttributesAndValues with display-ready values for the included attributes. Keys already
  ''' present are left alone, which is how values stored during parameter checks or by the DC merge
  ''' survive. An attribute that fails is stored as ATTRIBUTE_NO_VALUE after an error update, so
  ''' later lookups by key still succeed.
  ''' </summary>
  Private Sub GetIncludedAttributes(ByVal CurrentResult As SearchResult, ByVal DC As String, ByVal SelectedQuery As Query, ByVal AttributesAndValues As Dictionary(Of String, Object))

    ' Gets the value of all included attributes for the current query result and adds them to the supplied dictionary

    ' Get the relative ldap path of the current result
    Dim CurrentResultDN As String = CurrentResult.Path.Replace("LDAP://" & DC & ":" & LdapPort & "/", String.Empty)

    Log.WriteDebugEntry(CurrentResultDN & " matches all parameters. Gathering values for requested attributes...")

    ' For each attribute requested by the user, add the value of the attribute to the dictionary
    For Each Attribute In IncludedAttributes

      ' Skips attributes that are non-filterable and also a parameter, because Run already stored
      ' their formatted value while checking parameters and reading them again would repeat the
      ' directory lookups.
      If (Attribute.PlainLdapStringAllowed OrElse Not IsAttributeInParameters(SelectedQuery.Parameters, Attribute.UniqueID)) Then

        If Not AttributesAndValues.ContainsKey(Attribute.UniqueID) Then
          Try

            Dim CurrentAttributeValue As Object = GetAttributeValue(CurrentResult, Attribute)

            If Attribute.TypeOfValue = ADAttribute.ExpectedValueType.ADObjectNameValue Then
              If CurrentAttributeValue Is Nothing OrElse CurrentAttributeValue.ToString = ATTRIBUTE_NO_VALUE Then
                AttributesAndValues.Add(Attribute.UniqueID, ATTRIBUTE_NO_VALUE)
              Else
                If Attribute.MultiValue = True Then
                  ' Multi-valued object names become one sorted string of CNs, optionally with
                  ' parent containers; single names are reduced to their CN.
                  AttributesAndValues.Add(Attribute.UniqueID, CombineMultipleObjectNames(CType(CurrentAttributeValue, List(Of String)), True))
                Else
                  AttributesAndValues.Add(Attribute.UniqueID, ActiveDirectoryHelper.GetCnFromDistinguishedName(CStr(CurrentAttributeValue)))
                End If
              End If
            ElseIf Attribute.TypeOfValue = ADAttribute.ExpectedValueType.DateValue Then
              ' Dates without a value are stored as Nothing rather than the no-value marker.
              If String.IsNullOrEmpty(CStr(CurrentAttributeValue)) Then
                AttributesAndValues.Add(Attribute.UniqueID, Nothing)
              Else
                AttributesAndValues.Add(Attribute.UniqueID, CurrentAttributeValue)
              End If
            ElseIf Attribute.TypeOfValue = ADAttribute.ExpectedValueType.BooleanValue AndAlso Attribute.Type = ADAttribute.AttributeType.GroupType Then
              If CBool(CurrentAttributeValue) = True Then
                AttributesAndValues.Add(Attribute.UniqueID, "Security Group")
              Else
                AttributesAndValues.Add(Attribute.UniqueID, "Distribution Group")
              End If
            ElseIf Attribute.TypeOfValue = ADAttribute.ExpectedValueType.GpoStatusValue Then
              ' This is an integer value that needs to be translated into a text value
              AttributesAndValues.Add(Attribute.UniqueID, ActiveDirectoryHelper.GetGpoStateDisplayName(CStr(CurrentAttributeValue)))
            Else
              If CurrentAttributeValue Is Nothing OrElse CurrentAttributeValue.ToString = ATTRIBUTE_NO_VALUE Then
                AttributesAndValues.Add(Attribute.UniqueID, ATTRIBUTE_NO_VALUE)
              Else
                If Attribute.MultiValue = True Then
                  ' Other multi-valued attributes are joined as they are, sorted, without CN
                  ' extraction. The cast expects GetAttributeValue to have returned a List(Of
                  ' String).
                  AttributesAndValues.Add(Attribute.UniqueID, CombineMultipleObjectNames(CType(CurrentAttributeValue, List(Of String)), False))
                Else
                  AttributesAndValues.Add(Attribute.UniqueID, CurrentAttributeValue)
                End If
              End If
            End If
          Catch ex As Exception
            Log.WriteDebugEntry("Error getting value of " & Attribute.DisplayName & " attribute for " & CurrentResultDN & " : " & ex.Message)
            RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error getting value of " & Attribute.DisplayName & " attribute for " & ActiveDirectoryHelper.GetCnFromDistinguishedName(CurrentResultDN) & " : " & ex.Message))
            AttributesAndValues.Add(Attribute.UniqueID, ATTRIBUTE_NO_VALUE)
          End Try

        End If
      End If
    Next

    Log.WriteDebugEntry("Finished gathering attribute values for " & CurrentResult.Path)

  End Sub


#Region "Recursive query functions"

  ''' <summary>
  ''' Walks memberOf upward from GroupPath and adds each ancestor group DN to CurrentList. Ignore
  ''' True keeps GroupPath itself out, so callers can pass direct groups and collect only nested
  ''' ones unless a starting group is reached again as a parent. A group already in CurrentList is
  ''' not visited again, which also ends loops in circular nesting.
  ''' </summary>
  Public Sub RecursiveGetGroupMembership(ByVal Ignore As Boolean, ByVal CurrentList As List(Of String), ByVal GroupPath As String, ByVal LdapPrefix As String)

    ' Queries the current group's memberOf attribute to look for nested groups, and if found, recursively calls this function

    If CurrentList.Contains(GroupPath) = False Then

      If Ignore = False Then

        CurrentList.Add(GroupPath)

      End If

      Try
        ' A "/" inside a DN is escaped as "\/" because an ADsPath uses "/" to separate the server
        ' from the DN; "CN=A/B,DC=x" becomes "CN=A\/B,DC=x".
        Using CurrentObject As New DirectoryEntry(LdapPrefix & GroupPath.Replace("/", "\/"))
          _AdHelper.ConfigureAuthentication(CurrentObject)

          If CurrentObject.Properties.Contains("memberOf") Then

            For Each ParentGroupValue In CurrentObject.Properties("memberOf")
              RecursiveGetGroupMembership(False, CurrentList, CStr(ParentGroupValue), LdapPrefix) ' will call again if any further nested items are found
            Next
          End If
        End Using
      Catch ex As Exception
        ' A bind or read failure only drops this branch of the nesting and is reported as a
        ' warning.
        RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Error reading memberOf attribute from " & GroupPath & " : " & ex.Message))
        Log.WriteDebugEntry("Error getting membership of group " & GroupPath & " : " & ex.Message)
      End Try
    End If
  End Sub




  ''' <summary>
  ''' Case-insensitive lookup used for DC names, so "DC1.corp.local" matches "dc1.CORP.local". A
  ''' Nothing list throws.
  ''' </summary>
  Public Shared Function ListContainsString(ByVal List As List(Of String), ByVal Str As String) As Boolean

    ' Performs a case insensitive search

    For Each Item In List
      If String.Compare(Item, Str, True) = 0 Then
        Return True
      End If
    Next

    Return False

  End Function


  ''' <summary>
  ''' OriginalMatches holds the first DC's raw values keyed by relative DN and is updated in place.
  ''' Searcher keeps its filter, loaded properties, scope and paging, and only its SearchRoot is
  ''' swapped for each DC. After all DCs, objects failing a non-replicated parameter are dropped and
  ''' the remaining values are trimmed to the included attributes.
  ''' </summary>
  Private Function CheckNonReplicatedAttributes(ByVal SelectedQuery As Query, ByVal OriginalDC As String, ByVal OriginalMatches As Dictionary(Of String, QueryResultItem), ByVal Searcher As System.DirectoryServices.DirectorySearcher) As Dictionary(Of String, QueryResultItem)

    ' Queries all other domain controllers in the domain for attributes that are not replicated across domain controllers and keeps the most recent values


    ' Dictionary to hold the final results
    Dim CalculatedResultsDictionary As New Dictionary(Of String, QueryResultItem)

    ' The search root path without the server name
    Dim SearchRootDN As String = Searcher.SearchRoot.Path.Remove(0, Searcher.SearchRoot.Path.IndexOf(":" & LdapPort))

    ' Attributes whose values differ between domain controllers
    Dim NonreplicatedAttributeEquivalentsThatPointToDifferentValuesBasedOnDc As New List(Of ADAttribute) From {ADAttribute.FromString(ADAttribute.AttributeType.LastLogon.ToString), ADAttribute.FromString(ADAttribute.AttributeType.LastLogonDC.ToString), ADAttribute.FromString(ADAttribute.AttributeType.BadPasswordCount.ToString), ADAttribute.FromString(ADAttribute.AttributeType.BadPasswordTime.ToString)}

    ' Find out which of these attributes are used by the query
    Dim CheckLastLogonAndBadPassword As Boolean = False
    ' One flag per family, set when any member of that family is an included attribute or a
    ' parameter; a family that is not in use is never compared.
    Dim CheckLogonsAgainstBadPaswword As Boolean = False
    For Each Attribute In NonreplicatedAttributeEquivalentsThatPointToDifferentValuesBasedOnDc
      If IsAttributeInIncludedAttributes(Attribute.UniqueID) OrElse IsAttributeInParameters(SelectedQuery.Parameters, Attribute.UniqueID) Then
        If Attribute.Type = ADAttribute.AttributeType.LastLogon OrElse Attribute.Type = ADAttribute.AttributeType.LastLogonDC Then
          CheckLastLogonAndBadPassword = True
        ElseIf Attribute.Type = ADAttribute.AttributeType.BadPasswordCount OrElse Attribute.Type = ADAttribute.AttributeType.BadPasswordTime Then
          CheckLogonsAgainstBadPaswword = True
        End If
      End If
    Next

    ' Now query all other domain controllers in the domain and if a value is more recent, update it in the current dictionary

    ' Counter variable for progress reporting
    Dim CurrentDcNumber As Integer = 0

    ' DCs are visited in list order, and the progress counter also counts the skipped first DC, so
    ' the messages run from 1 to DomainControllers.Count.
    For Each DomainController As String In DomainControllers

      If Cancelled Then
        ' Returns the still-empty final dictionary, since it is only filled after all DCs; Run
        ' then sees Cancelled at its next check.
        Return CalculatedResultsDictionary
      End If

      CurrentDcNumber += 1

      RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.GeneralStatusUpdate, "Querying " & DomainController & " for non replicated attributes (" & CurrentDcNumber & " of " & DomainControllers.Count & ")"))

      ' The first DC's values are already in OriginalMatches, so that DC is skipped, matched by
      ' name case-insensitively.
      If String.Compare(DomainController, OriginalDC, True) <> 0 Then

        Using QueryEntry As New DirectoryEntry
          _AdHelper.ConfigureAuthentication(QueryEntry)

          ' Search the same container on the current DC
          QueryEntry.Path = "LDAP://" & DomainController & SearchRootDN

          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Performing LDAP query against " & QueryEntry.Path))

          ' Swapping SearchRoot reuses the first search's filter and loaded properties. The new
          ' entry is disposed when this Using ends, so the searcher is not used again afterwards.
          Searcher.SearchRoot = QueryEntry

          ' Perform the query against the current dc
          Dim SeachResults As SearchResultCollection = Nothing

          Try

            Try
              SeachResults = Searcher.FindAll
            Catch ex As Exception

              If IgnoreNonReplicatedErrors Then

                RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Error connecting to " & DomainController & " (ignoring error at user's request) : " & ex.Message.Trim))
                ' Continue For inside the Try still runs the Finally; SeachResults is Nothing
                ' here, so nothing is disposed.
                Continue For

              Else

                ' Aborts the whole merge; Run catches this, reports it and clears all results.
                Throw New ApplicationException("Error connecting to " & DomainController & " : " & ex.Message.Trim & " - If this server is no longer accessible, please remove it from the list of DCs in Tools -> Domain Settings")

              End If

            End Try

            ' Process the results and compare the values that may differ between DCs
            If SeachResults IsNot Nothing Then


              For Each CurrentResult As SearchResult In SeachResults

                ' Relative DN, keyed the same way as Run's dictionary. Objects this DC returns
                ' that the first DC did not are ignored.
                Dim CurrentResultDN As String = CurrentResult.Path.Replace("LDAP://" & DomainController & ":" & LdapPort & "/", String.Empty)

                ' Check if the search result is one of the objects already found
                If OriginalMatches.ContainsKey(CurrentResultDN) Then

                  RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, "Getting non replicated attribute values for " & CurrentResult.Path))

                  Dim CurrentAttributesAndValues As Dictionary(Of String, Object) = OriginalMatches.Item(CurrentResultDN).Attributes

                  Dim LastLogonValuesAddedFromThisDC As Boolean = False
                  Dim BadPwdValuesAddedFromThisDC As Boolean = False

                  For Each IncludedAttribute As ADAttribute In NonreplicatedAttributeEquivalentsThatPointToDifferentValuesBasedOnDc

                    ' The last logon and bad password values should only be processed once for each DC
                    If IsAttributeInIncludedAttributes(IncludedAttribute.Type.ToString) OrElse IsAttributeInParameters(SelectedQuery.Parameters, IncludedAttribute.UniqueID) Then
                      If (IncludedAttribute.Type = ADAttribute.AttributeType.LastLogon OrElse IncludedAttribute.Type = ADAttribute.AttributeType.LastLogonDC) AndAlso LastLogonValuesAddedFromThisDC Then
                        Continue For
                      End If
                      If (IncludedAttribute.Type = ADAttribute.AttributeType.BadPasswordCount OrElse IncludedAttribute.Type = ADAttribute.AttributeType.BadPasswordTime) AndAlso BadPwdValuesAddedFromThisDC Then
                        Continue For
                      End If
                    End If

                    ' Only the two date attributes are compared; the other two are updated as a
                    ' side effect below.
                    If IncludedAttribute.Type = ADAttribute.AttributeType.LastLogon OrElse IncludedAttribute.Type = ADAttribute.AttributeType.BadPasswordTime Then

                      If IncludedAttribute.Type = ADAttribute.AttributeType.LastLogon Then
                        If Not CheckLastLogonAndBadPassword Then
                          Continue For
                        Else
                          LastLogonValuesAddedFromThisDC = True
                        End If
                      ElseIf IncludedAttribute.Type = ADAttribute.AttributeType.BadPasswordTime Then
                        If Not CheckLogonsAgainstBadPaswword Then
                          Continue For
                        Else
                          BadPwdValuesAddedFromThisDC = True
                        End If
                      End If

                      ' Compare the value from this DC with the value found so far and keep the most recent one

                      Dim CurrentNonReplicatedValueDifferentAcrossDCs As Object = GetAttributeValue(CurrentResult, IncludedAttribute)

                      Dim CurrentReplicatedDateValue As DateTime = DateTime.MinValue
                      ' Blank values compare as the earliest date: a blank from this DC becomes
                      ' DateTime.MinValue, and a blank stored value becomes Nothing, which CDate
                      ' also turns into the earliest date. A stored blank therefore loses to any
                      ' real date, and equal dates keep the stored value and its DC.
                      If Not String.IsNullOrEmpty(CStr(CurrentNonReplicatedValueDifferentAcrossDCs)) Then
                        CurrentReplicatedDateValue = CDate(CurrentNonReplicatedValueDifferentAcrossDCs)
                      End If

                      Dim CurrentReplicatedValue As Object = Nothing
                      If CurrentAttributesAndValues.ContainsKey(IncludedAttribute.Type.ToString) Then
                        CurrentReplicatedValue = OriginalMatches.Item(CurrentResultDN).Attributes.Item(IncludedAttribute.Type.ToString)
                      End If

                      Dim CurrentReplicatedValueNoNothing As Object = CurrentReplicatedValue
                      If String.IsNullOrEmpty(CStr(CurrentReplicatedValue)) Then
                        CurrentReplicatedValueNoNothing = Nothing
                      Else
                        CurrentReplicatedValueNoNothing = CurrentReplicatedValue
                      End If

                      If CurrentReplicatedDateValue > CDate(CurrentReplicatedValueNoNothing) Then

                        ' Example: dc1's stored LastLogon is a week older than dc2's, so dc2's
                        ' date replaces it and LastLogonDC becomes "dc2". A newer BadPasswordTime
                        ' also brings that DC's badPwdCount, so count and time always come from
                        ' the same DC.
                        OriginalMatches.Item(CurrentResultDN).Attributes.Item(IncludedAttribute.Type.ToString) = CurrentReplicatedDateValue
                        If IncludedAttribute.Type = ADAttribute.AttributeType.LastLogon Then

                          ' Record which DC the most recent last logon value came from
                          If CurrentAttributesAndValues.ContainsKey(ADAttribute.AttributeType.LastLogonDC.ToString) Then
                            OriginalMatches.Item(CurrentResultDN).Attributes.Item(ADAttribute.AttributeType.LastLogonDC.ToString) = DomainController
                          Else
                            OriginalMatches.Item(CurrentResultDN).Attributes.Add(ADAttribute.AttributeType.LastLogonDC.ToString, DomainController)
                          End If
                        ElseIf IncludedAttribute.Type = ADAttribute.AttributeType.BadPasswordTime Then
                          ' Update the bad password count to match the more recent bad password time
                          If CurrentAttributesAndValues.ContainsKey(ADAttribute.AttributeType.BadPasswordCount.ToString) Then
                            OriginalMatches.Item(CurrentResultDN).Attributes.Item(ADAttribute.AttributeType.BadPasswordCount.ToString) = GetAttributeValue(CurrentResult, ADAttribute.FromString(ADAttribute.AttributeType.BadPasswordCount.ToString))
                          Else
                            OriginalMatches.Item(CurrentResultDN).Attributes.Add(ADAttribute.AttributeType.BadPasswordCount.ToString, GetAttributeValue(CurrentResult, ADAttribute.FromString(ADAttribute.AttributeType.BadPasswordCount.ToString)))
                          End If

                        End If

                      End If

                    End If

                  Next

                End If
              Next

            End If

          Finally
            If SeachResults IsNot Nothing Then
              SeachResults.Dispose()
            End If

          End Try

        End Using

      End If

    Next

    ' Now that all available DCs have been queried, remove any items from the results that no longer match the parameters
    Log.WriteDebugEntry("All further DC non replicated lookups done - running parameter match final check on matched AD objects...")
    ' Final check with the merged values: each non-replicated parameter is retested against the
    ' stored value. Parameters on replicated attributes were already satisfied during the first
    ' pass.
    For Each Result As String In OriginalMatches.Keys
      Dim CurrentResultMatchesParam As Boolean = True
      For Each Param As QueryParameter In SelectedQuery.Parameters
        If Param.Attribute.SingleDC = False Then
          If ObjectMatchesParameter(OriginalMatches.Item(Result).Attributes.Item(Param.Attribute.Type.ToString), Param) = False Then
            CurrentResultMatchesParam = False
            Exit For
          End If
        End If
      Next

      ' Add the object to the final list if it matched all parameters after checking all other DCs - also remove any non required attributes
      If CurrentResultMatchesParam Then
        ' Values that were only loaded for parameters or merge bookkeeping are removed, walking
        ' the keys from last to first, so each result carries only included columns.
        Dim TargetCollection As Dictionary(Of String, Object).KeyCollection = OriginalMatches.Item(Result).Attributes.Keys
        ' Go through each value and if the value is not in included attributes delete it
        For I As Integer = TargetCollection.Count - 1 To 0 Step -1
          If Not IsAttributeInIncludedAttributes(TargetCollection(I)) Then
            OriginalMatches.Item(Result).Attributes.Remove(TargetCollection(I))
          End If
        Next
        ' The same QueryResultItem objects move to the returned dictionary, so clearing
        ' OriginalMatches afterwards does not affect them.
        CalculatedResultsDictionary.Add(Result, OriginalMatches.Item(Result))
      End If
    Next

    OriginalMatches.Clear()

    Return CalculatedResultsDictionary

  End Function

  ''' <summary>
  ''' Matches on the Type name, not UniqueID; used both for merge decisions and for trimming the
  ''' result columns.
  ''' </summary>
  Private Function IsAttributeInIncludedAttributes(ByVal AttributeTypeName As String) As Boolean

    For Each IncludedAttribute In IncludedAttributes
      If IncludedAttribute.Type.ToString = AttributeTypeName Then
        Return True
      End If
    Next
    Return False

  End Function
#End Region 'Recursive query functions


#Region "Get Attribute Value Functions"

  ''' <summary>
  ''' Nothing gives String.Empty. AD object names are reduced to their CN, with three spaces and the
  ''' parent container in parentheses when AppendParentContainerToAccountNames is True. The list is
  ''' sorted and joined with "; " plus a line break, so the DNs of groups B and A give "A;" followed
  ''' by "B" on the next line.
  ''' </summary>
  Private Function CombineMultipleObjectNames(ByVal Objects As List(Of String), ByVal IsADObject As Boolean) As String

    ' Returns the string representation of a multiple-value attribute
    If Objects Is Nothing Then
      Return String.Empty
    Else

      Dim LessWeirdObjectCollection As New List(Of String)

      If IsADObject Then
        For Each ObjectItem In Objects
          If AppendParentContainerToAccountNames Then
            LessWeirdObjectCollection.Add(ActiveDirectoryHelper.GetCnFromDistinguishedName(ObjectItem) & "   (" & ActiveDirectoryHelper.GetParentContainerFromPath(ObjectItem) & ")")
          Else
            LessWeirdObjectCollection.Add(ActiveDirectoryHelper.GetCnFromDistinguishedName(ObjectItem))
          End If
        Next
      Else
        LessWeirdObjectCollection.AddRange(Objects)
      End If

      LessWeirdObjectCollection.Sort()

      Dim ObjectListBuilder As New System.Text.StringBuilder
      For I As Integer = 0 To LessWeirdObjectCollection.Count - 1
        ObjectListBuilder.Append(LessWeirdObjectCollection(I))
        If Not I = LessWeirdObjectCollection.Count - 1 Then
          ObjectListBuilder.Append("; " & ControlChars.NewLine)
        End If
      Next
      Return ObjectListBuilder.ToString
    End If

  End Function

  ''' <summary>
  ''' Formats a parameter value for the filter. Booleans are upper-cased to the LDAP Boolean form
  ''' ("true" gives "TRUE"), primary group DNs become the numeric ID that primaryGroupID holds, and
  ''' all other values have filter special characters escaped by the helper.
  ''' </summary>
  Private Function GetLdapSearchStringForValue(ByVal param As QueryParameter) As String

    ' Get the parameter value in the format required for the ldap query

    If param.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.BooleanValue Then
      Return CStr(param.Value).ToUpper
    ElseIf param.Attribute.Type = ADAttribute.AttributeType.PrimaryGroup Then
      Return _AdHelper.GetPrimaryGroupID(CStr(param.Value), DomainToSearch)
    Else
      Return ActiveDirectoryHelper.ReplaceLdapValueSpecialChars(CStr(param.Value))
    End If

  End Function

  ''' <summary>
  ''' Reads the value once, hands it back through ReturnValue for display, then lets the value-based
  ''' overload decide the match.
  ''' </summary>
  Private Function ObjectMatchesParameter(ByVal AdObject As SearchResult, ByVal Param As QueryParameter, ByRef ReturnValue As Object) As Boolean

    ' Gets the value of the parameter attribute for the ad object, returns it in ReturnValue and checks whether it matches the parameter

    Dim AttributeValue As Object = Nothing

    AttributeValue = GetAttributeValue(AdObject, Param.Attribute)

    ReturnValue = AttributeValue ' Return the value for the current attribute to add to the attributes and values dictionary

    Return ObjectMatchesParameter(AttributeValue, Param)

  End Function

  ''' <summary>
  ''' Compares an already-read value with the parameter, by operator. Values arrive in the forms
  ''' GetAttributeValue returns: strings, Booleans, dates, numbers, lists or ATTRIBUTE_NO_VALUE. An
  ''' unsupported operator throws, which Run treats as a per-object error.
  ''' </summary>
  Private Function ObjectMatchesParameter(ByVal ObjectAttributeValue As Object, ByVal Param As QueryParameter) As Boolean

    Select Case Param.SpecifiedOperator.OperatorType

      Case QueryParameterOperator.ParameterOperator.Equals

        ' Check if value is required to be empty
        If Param.NoValue Then
          ' A NoValue parameter tests for absence: Equals is true for a missing value,
          ' DoesNotEqual for a present one.
          Return String.IsNullOrEmpty(CStr(ObjectAttributeValue))
        Else
          If Param.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.BooleanValue Then
            ' CBool accepts both real Booleans and the text "False" that GetAttributeValue returns
            ' for missing plain Boolean attributes.
            If CBool(Param.Value) = CBool(ObjectAttributeValue) Then
              Return True
            Else
              Return False
            End If
          ElseIf Param.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.DateValue Then

            If CStr(ObjectAttributeValue) = ATTRIBUTE_NO_VALUE Then
              Return False
            Else

              ' Dates are equal when they fall on the same calendar day: DateDiff in days counts
              ' day boundaries, so 09:00 and 23:59 of one day give 0.
              If DateDiff(DateInterval.Day, CDate(Param.Value), CDate(ObjectAttributeValue)) = 0 Then
                Return True
              Else
                Return False
              End If

            End If

          Else
            ' Otherwise assume the value is of string type
            Dim CaseIncorrectParameterString As String = CStr(Param.Value)
            ' Case-insensitive, so "Sales" equals "SALES".
            If Not String.Compare(CaseIncorrectParameterString, CStr(ObjectAttributeValue), True) = 0 Then
              Return False
            Else

              Return True

            End If
          End If

        End If

      Case QueryParameterOperator.ParameterOperator.DoesNotEqual

        ' Check if value is required to be not empty
        If Param.NoValue Then
          Return Not String.IsNullOrEmpty(CStr(ObjectAttributeValue))
        Else

          If Param.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.BooleanValue Then
            If CBool(Param.Value) = CBool(ObjectAttributeValue) Then
              Return False
            Else
              Return True

            End If
          ElseIf Param.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.DateValue Then

            If CStr(ObjectAttributeValue) = ATTRIBUTE_NO_VALUE Then
              ' If the attribute has no value then it does not equal the date value
              Return True
            Else

              If DateDiff(DateInterval.Day, CDate(Param.Value), CDate(ObjectAttributeValue)) = 0 Then
                Return False
              Else
                Return True
              End If

            End If

          Else
            ' Otherwise assume the value is of string type
            If Not String.Compare(CStr(Param.Value), CStr(ObjectAttributeValue), True) = 0 Then
              Return True
            Else

              Return False

            End If
          End If

        End If

      Case QueryParameterOperator.ParameterOperator.Contains

        ' A missing value never contains anything. Multi-valued lists need one whole item equal to
        ' the parameter; single values use a case-insensitive substring test, so "Head Office"
        ' contains "office".
        If TypeOf (ObjectAttributeValue) Is String AndAlso CStr(ObjectAttributeValue) = ATTRIBUTE_NO_VALUE Then
          Return False
        ElseIf Param.Attribute.MultiValue Then
          For Each Item In CType(ObjectAttributeValue, List(Of String))
            If Item = CStr(Param.Value) Then
              Return True
            End If
          Next
          Return False
        Else
          Return CStr(ObjectAttributeValue).IndexOf(CStr(Param.Value), 0, StringComparison.OrdinalIgnoreCase) > -1
        End If

      Case QueryParameterOperator.ParameterOperator.DoesNotContain

        If TypeOf (ObjectAttributeValue) Is String AndAlso CStr(ObjectAttributeValue) = ATTRIBUTE_NO_VALUE Then
          Return True ' has no value so does not have any value that contains the parameter value
        ElseIf Param.Attribute.MultiValue Then
          For Each Item In CType(ObjectAttributeValue, List(Of String))
            If Item = CStr(Param.Value) Then
              Return False
            End If
          Next
          Return True
        Else
          If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
            Return True
          Else
            Return CStr(ObjectAttributeValue).IndexOf(CStr(Param.Value), 0, StringComparison.OrdinalIgnoreCase) = -1
          End If
        End If

      Case QueryParameterOperator.ParameterOperator.LargerThan

        ' A missing value fails both comparisons. LargeIntegerValue attributes compare as Long and
        ' all others as Integer.
        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return False
        Else
          If Param.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.LargeIntegerValue Then
            Return CLng(ObjectAttributeValue) > CLng(Param.Value)
          Else
            Return CInt(ObjectAttributeValue) > CInt(Param.Value)
          End If
        End If

      Case QueryParameterOperator.ParameterOperator.LessThan

        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return False
        Else
          If Param.Attribute.TypeOfValue = ADAttribute.ExpectedValueType.LargeIntegerValue Then
            Return CLng(ObjectAttributeValue) < CLng(Param.Value)
          Else
            Return CInt(ObjectAttributeValue) < CInt(Param.Value)
          End If
        End If

      ' Strict comparison; a value without a date never counts as more recent.
      Case QueryParameterOperator.ParameterOperator.IsMoreRecentThan

        If CStr(ObjectAttributeValue) = ATTRIBUTE_NO_VALUE Then
          Return False ' Attribute does not have a date value
        Else
          Return CType(ObjectAttributeValue, Date) > CType(Param.Value, Date)
        End If

      Case QueryParameterOperator.ParameterOperator.IsBefore

        If CStr(ObjectAttributeValue) = ATTRIBUTE_NO_VALUE Then
          ' An AccountExpires with no value means the account never expires, so it is not before
          ' any date; every other missing date counts as before.
          If Param.Attribute.Type = ADAttribute.AttributeType.AccountExpires Then
            Return False
          Else
            Return True
          End If

        Else
          Return CType(ObjectAttributeValue, Date) < CType(Param.Value, Date)
        End If

      Case QueryParameterOperator.ParameterOperator.BeginsWith

        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return False
        Else
          Return CStr(ObjectAttributeValue).StartsWith(CStr(Param.Value), StringComparison.OrdinalIgnoreCase)
        End If

      Case QueryParameterOperator.ParameterOperator.EndsWith

        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return False
        Else
          Return CStr(ObjectAttributeValue).EndsWith(CStr(Param.Value), StringComparison.OrdinalIgnoreCase)
        End If

      Case QueryParameterOperator.ParameterOperator.DoesNotBeginWith

        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return True
        Else
          Dim CaseIncorrectParameterString As String = CStr(Param.Value)
          Return Not CStr(ObjectAttributeValue).StartsWith(CaseIncorrectParameterString, StringComparison.OrdinalIgnoreCase)
        End If

      Case QueryParameterOperator.ParameterOperator.DoesNotEndWith

        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return True
        Else
          Return Not CStr(ObjectAttributeValue).EndsWith(CStr(Param.Value), StringComparison.OrdinalIgnoreCase)
        End If

      ' Length tests count characters: "abc" is ShorterThan 4 and LongerThan 2. A missing value
      ' counts as shorter than any length and is never longer.
      Case QueryParameterOperator.ParameterOperator.ShorterThan

        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return True
        Else
          Return CStr(ObjectAttributeValue).Length < CInt(Param.Value)
        End If

      Case QueryParameterOperator.ParameterOperator.LongerThan

        If String.IsNullOrEmpty(CStr(ObjectAttributeValue)) Then
          Return False
        Else
          Return CStr(ObjectAttributeValue).Length > CInt(Param.Value)
        End If

      Case Else
        ' Reached for operators that have no case here; Run catches it and drops the object with
        ' an error update.
        Throw New ApplicationException("Internal error: Failed to check if attribute value matched parameter (" & Param.ToString & ") - please report this error to support@vendor.example")
    End Select


  End Function

  ''' <summary>
  ''' Maps one attribute of a search result to a value. Plain single-valued LDAP attributes are read
  ''' directly, Custom attributes are converted by their expected value type, and every other type
  ''' has its own case, some of which bind further objects. Only properties the search loaded are
  ''' visible, so Run must have requested the names these cases read.
  ''' </summary>
  Private Function GetAttributeValue(ByVal AdObject As SearchResult, ByVal TargetAttribute As ADAttribute) As Object

    ' Gathers the value of the current attribute for the current search result object - if the attribute has a plain LDAP value then it just accesses this property directly, otherwise additional processing is required

    Dim strQueryValue As String = "Getting value of attribute: " & TargetAttribute.ToString & " for object: " & AdObject.Path

    Log.WriteDebugEntry(strQueryValue)
    ' Plain means the first value of the LDAP property is used without processing.
    ' SpecialCasePlainLdap and multi-valued attributes go to the later branches even when they are
    ' filterable.
    If TargetAttribute.PlainLdapStringAllowed AndAlso TargetAttribute.SpecialCasePlainLdap = False AndAlso TargetAttribute.MultiValue = False Then

      If AdObject.Properties.Contains(TargetAttribute.LdapName) Then
        ' Return field value in properties as string.
        Dim strGetStringValue As String = CStr(AdObject.Properties(TargetAttribute.LdapName)(0))

        ' Remove the suffix that AD adds to the names of deleted objects
        If Not String.IsNullOrEmpty(strGetStringValue) AndAlso strGetStringValue.Contains(vbLf & "DEL") Then
          ' Names of deleted objects carry a line feed followed by a DEL marker; everything from
          ' the line feed on is cut off, leaving the name the object had before deletion.
          strGetStringValue = strGetStringValue.Remove(strGetStringValue.IndexOf(vbLf & "DEL"))
        End If

        Return strGetStringValue

      Else

        If TargetAttribute.TypeOfValue = ADAttribute.ExpectedValueType.BooleanValue Then
          ' A missing plain Boolean reads as the text "False", so Boolean comparisons and CBool
          ' still work on it.
          Return "False"
        Else
          Return ATTRIBUTE_NO_VALUE
        End If

      End If

    ElseIf TargetAttribute.Type = ADAttribute.AttributeType.Custom Then

      ' Custom attributes are converted based on their expected value type

      Select Case TargetAttribute.TypeOfValue

        Case ADAttribute.ExpectedValueType.BooleanValue

          If AdObject.Properties.Contains(TargetAttribute.LdapName) Then
            ' Multi-valued Custom attributes return typed lists (Boolean, Integer or Long) or
            ' string lists; single values return one converted value.
            If TargetAttribute.MultiValue Then
              Dim AttributeValueList As New List(Of Boolean)
              For Each AttributeValue In AdObject.Properties(TargetAttribute.LdapName)
                AttributeValueList.Add(CType(AttributeValue, Boolean))
              Next
              Return AttributeValueList
            Else
              Return CType(AdObject.Properties(TargetAttribute.LdapName)(0), Boolean)
            End If
          Else
            Return ATTRIBUTE_NO_VALUE

          End If

        Case ADAttribute.ExpectedValueType.ByteArrayValue

          If AdObject.Properties.Contains(TargetAttribute.LdapName) Then

            If TargetAttribute.MultiValue Then
              Dim AttributeValueList As New List(Of String)
              ' Each byte becomes two upper-case hex digits; bytes 10 and 255 give "0AFF".
              For Each AttributeByteArray As Byte() In AdObject.Properties(TargetAttribute.LdapName)

                ' Convert the byte array to a hex string
                Dim ByteStringResult As New System.Text.StringBuilder
                For I As Integer = 0 To AttributeByteArray.Length - 1
                  ByteStringResult.AppendFormat("{0:X2}", AttributeByteArray(I))
                Next
                AttributeValueList.Add(ByteStringResult.ToString)

              Next
              Return AttributeValueList
            Else

              ' Convert the byte array to a hex string
              Dim AttributeByteArray As Byte() = CType(AdObject.Properties(TargetAttribute.LdapName)(0), Byte())
              Dim ByteStringResult As New System.Text.StringBuilder(AttributeByteArray.Length * 2)
              For I As Integer = 0 To AttributeByteArray.Length - 1
                ByteStringResult.AppendFormat("{0:X2}", AttributeByteArray(I))
              Next

              Return ByteStringResult.ToString

            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.ExpectedValueType.IntegerValue

          If AdObject.Properties.Contains(TargetAttribute.LdapName) Then
            If TargetAttribute.MultiValue Then
              Dim AttributeValueList As New List(Of Integer)

              For Each AttributeValue In AdObject.Properties(TargetAttribute.LdapName)
                AttributeValueList.Add(CType(AttributeValue, Integer))
              Next

              Return AttributeValueList

            Else
              Return CType(AdObject.Properties(TargetAttribute.LdapName)(0), Integer)
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.ExpectedValueType.LargeIntegerValue

          If AdObject.Properties.Contains(TargetAttribute.LdapName) Then
            If TargetAttribute.MultiValue Then
              Dim AttributeValueList As New List(Of Long)

              For Each AttributeValue In AdObject.Properties(TargetAttribute.LdapName)
                AttributeValueList.Add(CType(AttributeValue, Long))
              Next

              Return AttributeValueList

            Else
              Return CType(AdObject.Properties(TargetAttribute.LdapName)(0), Long)
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.ExpectedValueType.SIDValue

          If AdObject.Properties.Contains(TargetAttribute.LdapName) Then

            If TargetAttribute.MultiValue Then

              ' Convert each byte array into a SID string
              Dim AttributeValueList As New List(Of String)
              For Each AttributeByteArray As Byte() In AdObject.Properties(TargetAttribute.LdapName)
                ' Binary SIDs are converted to their string form, reading from offset 0.
                AttributeValueList.Add(New SecurityIdentifier(AttributeByteArray, 0).ToString)
              Next
              Return AttributeValueList
            Else
              Return New SecurityIdentifier(CType(AdObject.Properties(TargetAttribute.LdapName)(0), Byte()), 0).ToString

            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case Else
          If AdObject.Properties.Contains(TargetAttribute.LdapName) Then

            If TargetAttribute.MultiValue Then

              Dim AttributeValueList As New List(Of String)

              For Each AttributeValue In AdObject.Properties(TargetAttribute.LdapName)
                AttributeValueList.Add(CStr(AttributeValue))
              Next

              Return AttributeValueList

            Else
              Return CStr(AdObject.Properties(TargetAttribute.LdapName)(0))

            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If
      End Select


    Else
      ' Special cases 

      ' Log the more time consuming attributes to the UI
      If TargetAttribute.PotentiallyLongRunning Then
        RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.InfoUpdate, strQueryValue))
      End If

      Select Case TargetAttribute.Type

        Case ADAttribute.AttributeType.CreationDate

          If AdObject.Properties.Contains("whenCreated") Then
            ' The ".0Z" suffix is removed before parsing, and the parsed time is converted with
            ' ToLocalTime.
            Dim AttributeDate As Date = Date.Parse(CStr(AdObject.Properties("whenCreated")(0)).Replace(".0Z", String.Empty))
            Return AttributeDate.ToLocalTime
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ModificationDate
          If AdObject.Properties.Contains("whenChanged") Then
            Dim AttributeDate As Date = Date.Parse(CStr(AdObject.Properties("whenChanged")(0)).Replace(".0Z", String.Empty))
            Return AttributeDate.ToLocalTime
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.DisabledUserComputer

          ' While deleted objects are being searched, Disabled always has no value.
          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE

          Else
            If AdObject.Properties.Contains("userAccountControl") Then
              Dim UacValue As Integer = CInt(AdObject.Properties("userAccountControl")(0))
              ' A zero userAccountControl is treated as unreadable rather than as "enabled". The
              ' exception drops the object in Run or leaves an empty cell in
              ' GetIncludedAttributes; the later userAccountControl cases work the same way.
              If UacValue = 0 Then
                Throw New ApplicationException("Unable to get value for Disabled attribute, could not read userAccountControl attribute. This is likely to be due to not having the required permissions to query this attribute")
              Else
                ' Bit 2 set means disabled: a value of 6 (4 + 2) gives True and 8 gives False.
                Return (UacValue And 2) <> 0
              End If

            Else
              Return ATTRIBUTE_NO_VALUE
            End If
          End If

        Case ADAttribute.AttributeType.PrimaryGroup
          ' The primary group cache will be cleared after each search
          Return ActiveDirectoryHelper.GetPrimaryGroup(DomainToSearch, AdObject, _PrimaryGroupCache, Not NoCache)

        Case ADAttribute.AttributeType.GUID
          If AdObject.Properties.Contains("objectGuid") Then
            ' The GUID bytes become an upper-case string wrapped in braces.
            Return "{" & New Guid(CType(AdObject.Properties("objectGuid")(0), Byte())).ToString.ToUpper & "}"
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.SID

          If AdObject.Properties.Contains("objectSid") Then
            ' Convert from byte array to SID in SDDL format
            Return New SecurityIdentifier(CType(AdObject.Properties("objectsid")(0), Byte()), 0).ToString
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.LastLogon
          If AdObject.Properties.Contains("sAMAccountType") Then
            Dim adAcctType As Integer = CInt(AdObject.Properties("sAMAccountType")(0))
            ' Determine if current query result is a user or a computer
            Dim lastLogon As Date = Date.MinValue
            ' Computers and users need different helper calls, chosen by comparing sAMAccountType
            ' with the helper's computer constant. Date.MinValue from either call means no logon
            ' was recorded.
            If adAcctType = ActiveDirectoryHelper.COMPUTER_SAM_TYPE Then
              lastLogon = ActiveDirectoryHelper.GetComputerLastLogonTime(AdObject)
            Else
              lastLogon = ActiveDirectoryHelper.GetUserLastLogonTime(AdObject)
            End If
            If lastLogon = Date.MinValue Then
              Return ATTRIBUTE_NO_VALUE
            Else
              Return lastLogon
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.DirectGroupMembership

          ' Group membership of deleted objects cannot be determined so return an empty value
          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Return GetDirectGroupMembershipAndPrimaryGroup(AdObject)
          End If

        Case ADAttribute.AttributeType.IndirectGroupMembership

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Return GetIndirectGroupMembership(AdObject, Nothing)
          End If

        Case ADAttribute.AttributeType.AllGroupMembership

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else

            ' Get direct group membership and primary group, then the nested groups
            Dim GroupList As New List(Of String)
            ' The direct groups are passed on so nesting is resolved from them without reading
            ' them again. Duplicates from overlapping paths are then removed, keeping the first
            ' occurrence.
            GroupList.AddRange(GetDirectGroupMembershipAndPrimaryGroup(AdObject))

            GroupList.AddRange(GetIndirectGroupMembership(AdObject, GroupList))


            ' Now remove duplicates
            Dim cleanList As New List(Of String)

            For Each item In GroupList
              If Not cleanList.Contains(item) Then cleanList.Add(item)
            Next

            Return cleanList
          End If

        Case ADAttribute.AttributeType.GroupScope
          If AdObject.Properties.Contains("groupType") Then
            Dim GrpTyp As Integer = CInt(AdObject.Properties("groupType")(0))
            ' The scope flags are tested in the order 2, 4, 8; a value with none of them falls out
            ' of the Select and the method returns Nothing.
            If (GrpTyp And 2) <> 0 Then
              Return "Global"
            ElseIf (GrpTyp And 4) <> 0 Then
              Return "Domain Local"
            ElseIf (GrpTyp And 8) <> 0 Then
              Return "Universal"
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.GroupType
          If AdObject.Properties.Contains("groupType") Then

            ' groupType is a signed Integer whose sign bit marks a security group, so any negative
            ' value ANDed with &H80000000L gives a non-zero result and True.
            Return (CInt(AdObject.Properties("groupType")(0)) And &H80000000L) <> 0

          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.HasGPOLinked

          If AdObject.Properties.Contains("gPLink") Then
            ' Each link entry in gPLink starts with "[", so a single bracket means at least one
            ' GPO is linked.
            Return CStr(AdObject.Properties("gPLink")(0)).IndexOf("[") > -1
          Else
            Return False
          End If

        Case ADAttribute.AttributeType.AccountExpires

          ' Account expires must be converted into a date
          If AdObject.Properties.Contains("accountExpires") Then
            ' 0 and Long.MaxValue both mean the account never expires. Otherwise the stored
            ' instant minus one day is returned as a date only, so an instant at midnight at the
            ' start of one day gives the previous calendar day.
            Dim ExpiryTime As Long = CLng(AdObject.Properties("accountExpires")(0))
            If ExpiryTime = 0 Then
              Return ATTRIBUTE_NO_VALUE
            Else
              If ExpiryTime = Long.MaxValue Then

                ' If account expires is never, the attribute will have a special value of maximum large integer
                Return ATTRIBUTE_NO_VALUE

              Else

                Dim ValueAsDate As Date = ActiveDirectoryHelper.GetDateFromADInterval(AdObject, "accountExpires")
                ValueAsDate = ValueAsDate.Subtract(TimeSpan.FromDays(1))
                Return ValueAsDate.Date

              End If

            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.BadPasswordTime

          If AdObject.Properties.Contains("badPasswordTime") Then
            Dim BadPwdTime As Date = ActiveDirectoryHelper.GetDateFromADInterval(AdObject, "badPasswordTime")
            If BadPwdTime = Date.MinValue Then
              Return ATTRIBUTE_NO_VALUE
            Else
              Return BadPwdTime
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.BadPasswordCount

          If AdObject.Properties.Contains("badPwdCount") Then
            Return CInt(AdObject.Properties("badPwdCount")(0))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.CannotChangePassword

          If _Deleted Then
            ' This value cannot be retrieved for a deleted object
            Return ATTRIBUTE_NO_VALUE
          Else
            ' The helper reports whether the user can change the password, and the result is
            ' negated to fit this attribute.
            Return Not ActiveDirectoryHelper.UserCanChangePassword(AdObject)
          End If

        Case ADAttribute.AttributeType.PasswordNeverExpires

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else

            If AdObject.Properties.Contains("userAccountControl") Then
              Dim UacValue As Integer = CInt(AdObject.Properties("userAccountControl")(0))
              If UacValue = 0 Then
                Throw New ApplicationException("Unable to get value for Password Never Expires attribute, could not read userAccountControl attribute. This is likely to be due to not having the required permissions to query this attribute")
              Else
                ' Bit 65536 of userAccountControl marks a password that never expires.
                Return (UacValue And 65536) <> 0
              End If
            Else
              Return ATTRIBUTE_NO_VALUE
            End If

          End If

        Case ADAttribute.AttributeType.AllowLogOnTo
          If AdObject.Properties.Contains("userWorkstations") Then
            Return CStr(AdObject.Properties("userWorkstations")(0))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If


        Case ADAttribute.AttributeType.MustChangePassword

          If AdObject.Properties.Contains("pwdLastSet") Then
            ' A pwdLastSet of 0 means the password must be changed at the next logon.
            Return CLng(AdObject.Properties("pwdLastSet")(0)) = 0
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.IsPrimaryGroup

          If _Deleted Then
            Return False
          Else
            ' Checks through the domain head entry whether any account uses this group as its
            ' primary group.
            Return ActiveDirectoryHelper.IsUsedAsPrimaryGroup(DomainToSearchDirectoryEntry, AdObject)
          End If

        Case ADAttribute.AttributeType.NumberOfMembers

          If _Deleted Then
            ' Deleted objects no longer have a member attribute
            Return ATTRIBUTE_NO_VALUE
          Else
            ' Use the cached member list if it has been built already
            If _GroupMembersCache.ContainsKey(AdObject.Path) Then
              ' Cached lists are keyed by the result's full path and already include primary-group
              ' members.
              Return _GroupMembersCache.Item(AdObject.Path).Count
            Else
              Dim GroupMemberList As New List(Of String)
              GroupMemberList.AddRange(GetGroupMembers(AdObject))
              GroupMemberList.AddRange(ActiveDirectoryHelper.GetGroupPrimaryMembers(DomainToSearchDirectoryEntry, AdObject))

              ' Unless the no cache option is set, add the group's members to the cache
              If NoCache = False Then
                _GroupMembersCache.Add(AdObject.Path, GroupMemberList)
              End If
              Return GroupMemberList.Count
            End If
          End If

        Case ADAttribute.AttributeType.GroupMembers

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else

            If _GroupMembersCache.ContainsKey(AdObject.Path) Then
              Return _GroupMembersCache.Item(AdObject.Path)
            Else
              Dim GroupMemberList As New List(Of String)
              GroupMemberList.AddRange(GetGroupMembers(AdObject))
              GroupMemberList.AddRange(ActiveDirectoryHelper.GetGroupPrimaryMembers(DomainToSearchDirectoryEntry, AdObject))

              ' Unless the no cache option is set, add the group's members to the cache
              If NoCache = False Then
                _GroupMembersCache.Add(AdObject.Path, GroupMemberList)
              End If
              Return GroupMemberList
            End If
          End If

        Case ADAttribute.AttributeType.GroupMembersIndirect

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            ' Use the cached direct members if available
            Dim DirectMembers As List(Of String) = Nothing

            If _GroupMembersCache.ContainsKey(AdObject.Path) Then
              DirectMembers = _GroupMembersCache.Item(AdObject.Path)
            End If

            ' Passing the cached direct members avoids another ranged member read; Nothing makes
            ' GetIndirectGroupMembers read them itself.
            Return GetIndirectGroupMembers(AdObject, DirectMembers)
          End If

        Case ADAttribute.AttributeType.AllGroupMembers

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else

            Dim RetMembers As New List(Of String)
            ' Direct members come from the cache when it has them; nested members are added and
            ' duplicates are removed, keeping the first occurrence.
            If _GroupMembersCache.ContainsKey(AdObject.Path) Then
              RetMembers.AddRange(_GroupMembersCache.Item(AdObject.Path))
            Else
              RetMembers.AddRange(GetGroupMembers(AdObject))
            End If
            RetMembers.AddRange(GetIndirectGroupMembers(AdObject, RetMembers))

            ' Remove any duplicates
            Dim DeDupedGroupMemberList As New List(Of String)

            For Each Member In RetMembers
              If Not DeDupedGroupMemberList.Contains(Member) Then DeDupedGroupMemberList.Add(Member)
            Next

            Return DeDupedGroupMemberList

          End If

        Case ADAttribute.AttributeType.ContainsMemberFromExternalDomain

          If _Deleted Then
            Return False
          Else
            Return GroupContainsForeignPrincipal(AdObject)
          End If

        Case ADAttribute.AttributeType.ParentContainer
          If AdObject.Properties.Contains("distinguishedName") Then
            Return ActiveDirectoryHelper.GetParentContainerFromPath(CStr(AdObject.Properties("distinguishedName")(0)))
          Else
            Log.WriteDebugEntry("Could not find a value for distinguishedName attribute for " & AdObject.Path)
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ParentContainerReversed
          ' Get the parent container and reverse the order of its parts
          If AdObject.Properties.Contains("distinguishedName") Then
            Dim PreviousValueNotReversed As String = ActiveDirectoryHelper.GetParentContainerFromPath(CStr(AdObject.Properties("distinguishedName")(0)))
            If String.IsNullOrEmpty(PreviousValueNotReversed) Then
              Return ATTRIBUTE_NO_VALUE
            Else
              ' The parent container's parts are reversed and joined with backslashes: "a/b/c"
              ' becomes "c\b\a".
              Dim NotReversedSplitter() As String = PreviousValueNotReversed.Split(CChar("/"))
              If NotReversedSplitter.Length = 0 Then
                Return PreviousValueNotReversed
              Else
                Dim ReversedContainerPath As String = String.Empty
                For I As Integer = NotReversedSplitter.Length - 1 To 0 Step -1
                  If I = 0 Then
                    ReversedContainerPath &= NotReversedSplitter(0)
                  Else
                    ReversedContainerPath &= NotReversedSplitter(I) & "\"
                  End If
                Next
                Return ReversedContainerPath
              End If
            End If
          Else
            Log.WriteDebugEntry("Could not find a value for distinguishedName attribute for " & AdObject.Path)
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.DistinguishedName
          If AdObject.Properties.Contains("distinguishedName") Then
            ' Returned as the raw property value, without conversion to String.
            Return AdObject.Properties("distinguishedName")(0)
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.NumberOfChildUserObjects

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Dim userCounter As Integer = 0
            Using SearchOB As DirectoryEntry = AdObject.GetDirectoryEntry
              ' Each child's schema class name is read in turn, so the cost grows with the number
              ' of children; the total-count case below counts every child without reading its
              ' class.
              For Each End0 As DirectoryEntry In SearchOB.Children
                If End0.SchemaClassName = "user" Then
                  userCounter += 1
                End If
              Next
            End Using
            Return userCounter
          End If

        Case ADAttribute.AttributeType.NumberOfChildGroupObjects

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Dim groupCounter As Integer = 0
            Using SearchOB As DirectoryEntry = AdObject.GetDirectoryEntry
              For Each End1 As DirectoryEntry In SearchOB.Children
                If End1.SchemaClassName = "group" Then
                  groupCounter += 1
                End If
              Next
            End Using
            Return groupCounter
          End If

        Case ADAttribute.AttributeType.NumberOfChildComputerObjects

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Dim compCounter As Integer = 0
            Using SearchOB As DirectoryEntry = AdObject.GetDirectoryEntry
              For Each End2 As DirectoryEntry In SearchOB.Children
                If End2.SchemaClassName = "computer" Then
                  compCounter += 1
                End If
              Next
            End Using
            Return compCounter
          End If

        Case ADAttribute.AttributeType.NumberOfChildObjects

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Dim diverseCounter As Integer = 0
            Using SearchOB As DirectoryEntry = AdObject.GetDirectoryEntry
              For Each End2 In SearchOB.Children
                diverseCounter += 1
              Next
            End Using
            Return diverseCounter
          End If

        Case ADAttribute.AttributeType.GPOUserVersion

          If AdObject.Properties.Contains("versionNumber") Then
            ' The user version is stored in the upper 16 bits of the version number
            Return CInt(BitConverter.ToInt16(BitConverter.GetBytes(CInt(AdObject.Properties("versionNumber")(0))), 2))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.GPOComputerVersion

          If AdObject.Properties.Contains("versionNumber") Then
            ' The computer version is stored in the lower 16 bits of the version number
            Return CInt(BitConverter.ToInt16(BitConverter.GetBytes(CInt(AdObject.Properties("versionNumber")(0))), 0))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.LinkedGPONames

          If AdObject.Properties.Contains("gPLink") Then

            Dim LinkedGPOList As New System.Text.StringBuilder
            Dim LinkString As String = CStr(AdObject.Properties("gPLink")(0))
            Dim NextOpenBracketPos As Integer = 0
            ' Each pass finds the next "[" and its matching "]", cuts out that entry, and resumes
            ' searching at the "]". A "[" without a closing bracket stops the parsing.
            While NextOpenBracketPos <> -1
              ' More than one GPO can be linked - keep looking for GPO links until no more open brackets are found
              NextOpenBracketPos = LinkString.IndexOf("[", NextOpenBracketPos)
              If NextOpenBracketPos <> -1 Then
                Dim NextClosedBracketPosition As Integer = LinkString.IndexOf("]", NextOpenBracketPos)
                If NextClosedBracketPosition = -1 Then
                  Exit While
                End If
                Dim LinkedGpoSddlPath As String = LinkString.Substring(NextOpenBracketPos, NextClosedBracketPosition - NextOpenBracketPos + 1)
                LinkedGpoSddlPath = LinkedGpoSddlPath.Remove(0, 1).Remove(LinkedGpoSddlPath.Length - 4).Replace("LDAP://", "LDAP://" & _DCForReplicatedAttributes & ":" & LdapPort & "/")

                ' Get the GPO's display name
                Using CurrentGpo As New DirectoryEntry(LinkedGpoSddlPath)
                  _AdHelper.ConfigureAuthentication(CurrentGpo)

                  Try
                    If CurrentGpo.Properties.Contains("displayName") Then
                      ' Names are joined with "; ", and the returned string keeps a trailing
                      ' separator.
                      LinkedGPOList.Append(CStr(CurrentGpo.Properties("displayName").Value) & "; ")
                    Else
                      ' Without a displayName, the path is shown from just after ":port/"; the
                      ' fixed offset 5 is the length of ":389/".
                      LinkedGPOList.Append(LinkedGpoSddlPath.Remove(0, LinkedGpoSddlPath.IndexOf(":" & LdapPort & "/") + 5) & "; ")
                    End If
                  Catch ex As Exception
                    ' A GPO that cannot be read only loses its name; the other linked GPOs are
                    ' still listed.
                    RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error getting name of a GPO linked to this OU (GPO = " & LinkedGpoSddlPath & ". The link may refer to a GPO that you do not have permission to access or that no longer exists. " & ex.Message))
                  End Try

                End Using
                NextOpenBracketPos = NextClosedBracketPosition
              End If
            End While
            Return LinkedGPOList.ToString
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.LockedOut

          If AdObject.Properties.Contains("lockoutTime") Then

            ' A lockoutTime of 0 means the account was unlocked or never locked.
            If CLng(AdObject.Properties("lockoutTime")(0)) = 0 Then
              Return False
            Else

              ' Get the lockout duration value if it has not yet been found by this query
              If _LockoutDuration = Nothing Then
                Try
                  ' lockoutDuration is stored as negative ticks on the domain head entry and is
                  ' read at most once per run.
                  Dim lockoutDurringMicroseconds As Long = ActiveDirectoryHelper.GetTicksFromIADSLargeInteger(CType(_DomainToSearchDirectoryEntry.Properties("lockoutDuration").Value, ActiveDirectoryHelper.IADsLargeInteger))
                  Dim lockoutTimeSpan As TimeSpan = TimeSpan.FromTicks(lockoutDurringMicroseconds)

                  ' Convert the negative lockout duration value returned by AD into a positive time interval
                  If lockoutTimeSpan = TimeSpan.MinValue Then
                    _LockoutDuration = lockoutTimeSpan
                  Else
                    _LockoutDuration = TimeSpan.FromTicks(-lockoutDurringMicroseconds)
                  End If
                Catch ex As Exception
                  Throw New ApplicationException("Unable to get lockout duration from domain security policy due to the following error: " & ex.Message)
                End Try
              End If

              If _LockoutDuration = TimeSpan.MinValue Then
                ' Accounts stay locked out until an administrator unlocks them
                Return True
              Else
                ' The account is still locked while the lockout time plus the duration lies in the
                ' future; locked at 10:00 with a 30-minute duration, it reads True until 10:30.
                Return ActiveDirectoryHelper.GetDateFromADInterval(AdObject, "lockoutTime").Add(_LockoutDuration) > Now
              End If
            End If
          Else
            Return False
          End If


        Case ADAttribute.AttributeType.LockoutDate

          If AdObject.Properties.Contains("lockoutTime") Then
            If CLng(AdObject.Properties("lockoutTime")(0)) = 0 Then
              Return ATTRIBUTE_NO_VALUE
            Else
              Return ActiveDirectoryHelper.GetDateFromADInterval(AdObject, "lockoutTime")
            End If

          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.SIDHistory

          If AdObject.Properties.Contains("sidHistory") Then
            ' Convert the collection of byte arrays into a concatenated string of SIDs

            Dim SidHistoryStringBuilder As New System.Text.StringBuilder
            For Each FSP As Byte() In AdObject.Properties("sidHistory")
              Try

                ' SIDs are joined with "; " and keep a trailing separator; an unreadable entry is
                ' reported and skipped.
                SidHistoryStringBuilder.Append(New SecurityIdentifier(FSP, 0).ToString & "; ")

              Catch ex As Exception

                RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.ErrorUpdate, "Error converting byte array in sidHistory attribute to SID in SSDL form: " & ex.Message))

              End Try

            Next


            Return SidHistoryStringBuilder.ToString


          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.PasswordLastChanged

          If AdObject.Properties.Contains("pwdLastSet") Then
            ' A pwdLastSet below 1 (0 means the password must be changed) gives no last-changed
            ' date.
            If CLng(AdObject.Properties("pwdLastSet")(0)) < 1 Then
              Return ATTRIBUTE_NO_VALUE
            Else
              Return ActiveDirectoryHelper.GetDateFromADInterval(AdObject, "pwdLastSet")
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If
        Case ADAttribute.AttributeType.PasswordAge

          If AdObject.Properties.Contains("pwdLastSet") Then
            If CLng(AdObject.Properties("pwdLastSet")(0)) < 1 Then
              Return ATTRIBUTE_NO_VALUE
            Else
              ' Age in whole days, counted by DateDiff as day boundaries up to today.
              Return CInt(DateDiff(DateInterval.Day, ActiveDirectoryHelper.GetDateFromADInterval(AdObject, "pwdLastSet"), Today))
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.DialInPermission

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            If AdObject.Properties.Contains("msNPAllowDialin") Then
              Dim DialInAters As Boolean = CBool(AdObject.Properties("msNPAllowDialin")(0))
              If DialInAters Then
                Return "Allow access"
              Else
                Return "Deny access"
              End If
            Else
              ' With no msNPAllowDialin value, dial-in is left to the network policy server,
              ' reported as a third state.
              Return "Control access through RAS/NPS"
            End If
          End If

        Case ADAttribute.AttributeType.GPOFilePath

          If AdObject.Properties.Contains("gPCFileSysPath") Then
            Return CStr(AdObject.Properties("gPCFileSysPath")(0))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.PasswordExpirationDate

          If AdObject.Properties.Contains("userAccountControl") Then
            ' Check if account password never expires
            Dim UacValue As Integer = CInt(AdObject.Properties("userAccountControl")(0))
            If UacValue = 0 Then
              Throw New ApplicationException("Unable to get value for Password Expiration Date attribute, could not read userAccountControl attribute. This is likely to be due to not having the required permissions to query this attribute")
            Else
              ' A password that never expires has no expiration date; without userAccountControl
              ' the code goes on to the pwdLastSet check.
              If (UacValue And 65536) <> 0 Then
                Return ATTRIBUTE_NO_VALUE
              End If
            End If
          End If

          ' Get the password last changed time and add the maximum password age from the domain policy
          If AdObject.Properties.Contains("pwdLastSet") Then
            Dim PasswordExpirationDate As Date = Date.MinValue

            If CLng(AdObject.Properties("pwdLastSet")(0)) < 1 Then
              Return ATTRIBUTE_NO_VALUE
            Else

              PasswordExpirationDate = ActiveDirectoryHelper.GetDateFromADInterval(AdObject, "pwdLastSet")

              ' Get the maximum password age (stored as a negative number of ticks)
              Dim passwordAgeTicks As Long = ActiveDirectoryHelper.GetTicksFromIADSLargeInteger(CType(_DomainToSearchDirectoryEntry.Properties("maxPwdAge").Value, ActiveDirectoryHelper.IADsLargeInteger))

              If passwordAgeTicks = 0 OrElse passwordAgeTicks = Long.MinValue Then
                Return ATTRIBUTE_NO_VALUE
              Else
                ' maxPwdAge is stored as negative ticks, so negating it adds the maximum age: a
                ' 42-day policy is -36,288,000,000,000 ticks and moves the date 42 days on. 0 or
                ' Long.MinValue means passwords do not expire.
                Return PasswordExpirationDate.AddTicks(-passwordAgeTicks)
              End If
            End If

          Else
            Return ATTRIBUTE_NO_VALUE
          End If
        Case ADAttribute.AttributeType.PasswordNotRequired

          If AdObject.Properties.Contains("userAccountControl") Then
            Dim UacValue As Integer = CInt(AdObject.Properties("userAccountControl")(0))
            If UacValue = 0 Then
              Throw New ApplicationException("Unable to get value for Password Not Required attribute, could not read userAccountControl attribute. This is likely to be due to not having the required permissions to query this attribute")
            Else
              ' Bit 32 set gives True.
              Return (UacValue And 32) <> 0
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.Street

          If AdObject.Properties.Contains("streetAddress") Then
            ' Multi-line street addresses are joined on one line with "; ".
            Return CStr(AdObject.Properties("streetAddress")(0)).Replace(vbCrLf, "; ")
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ExchangeAllSmtp

          If AdObject.Properties.Contains("proxyAddresses") Then
            ' Loop through proxy addresses and add all smtp values to string
            Dim SmtpAddressList As String = String.Empty
            For I As Integer = 0 To AdObject.Properties("proxyAddresses").Count - 1
              Dim ProxyAddress As String = CStr(AdObject.Properties("proxyAddresses")(I))
              ' The prefix test is case-insensitive, so both "SMTP:" and "smtp:" entries are
              ' included; the text after the first colon is kept.
              If ProxyAddress.StartsWith("smtp:", StringComparison.CurrentCultureIgnoreCase) Then
                If Not String.IsNullOrEmpty(SmtpAddressList) Then
                  SmtpAddressList &= "; "
                End If
                SmtpAddressList &= ProxyAddress.Split(CChar(":"))(1)
              End If
            Next
            Return SmtpAddressList
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ExchangePrimarySmtp

          If AdObject.Properties.Contains("proxyAddresses") Then

            ' The primary address has an upper case prefix
            For I As Integer = 0 To AdObject.Properties("proxyAddresses").Count - 1
              Dim ProxyAddress As String = CStr(AdObject.Properties("proxyAddresses")(I))
              ' Case-sensitive: only the upper-case prefix marks the primary address. If no entry
              ' has it, the loop ends, the Select falls through and Nothing is returned.
              If ProxyAddress.StartsWith("SMTP:") Then
                Return ProxyAddress.Split(CChar(":"))(1)
              End If
            Next

          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ExchangeDeletedRetentionDays
          If AdObject.Properties.Contains("garbageCollPeriod") Then
            If AdObject.Properties.Contains("deletedItemFlags") Then
              If CInt(AdObject.Properties("deletedItemFlags")(0)) = 0 Then
                Return ATTRIBUTE_NO_VALUE
              Else
                ' Convert seconds to days
                Return CInt(CInt(AdObject.Properties("garbageCollPeriod")(0)) / (60 * 60 * 24))
              End If
            Else
              Return ATTRIBUTE_NO_VALUE
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ExchangeDeletedRetentionUseDefaults
          If AdObject.Properties.Contains("deletedItemFlags") Then
            ' A deletedItemFlags of 0, or no value at all, means the store defaults apply.
            Return CInt(AdObject.Properties("deletedItemFlags")(0)) = 0
          Else
            Return True
          End If

        Case ADAttribute.AttributeType.ExchangeForwardTo
          If AdObject.Properties.Contains("altRecipient") Then
            Dim AltRecipient As String = CStr(AdObject.Properties("altRecipient")(0))
            If Not String.IsNullOrEmpty(AltRecipient) Then
              Return AltRecipient
            End If
          End If
          Return ATTRIBUTE_NO_VALUE

        Case ADAttribute.AttributeType.ExchangeMailboxStore

          If AdObject.Properties.Contains("homeMDB") Then
            Dim HomeMDB As String = CStr(AdObject.Properties("homeMDB")(0))
            If Not String.IsNullOrEmpty(HomeMDB) Then

              Dim OrgName As String = String.Empty
              Dim serverName As String = String.Empty
              Dim admingroupName As String = String.Empty
              Dim mailboxStoreName As String = String.Empty


              Dim NextNode As Integer = 0
              ' Read the nodes of the mailbox store path in turn
              mailboxStoreName = ActiveDirectoryHelper.GetNodeAtIndexFromDn(NextNode, HomeMDB, NextNode).Remove(0, 3)
              serverName = ActiveDirectoryHelper.GetNodeAtIndexFromDn(NextNode, HomeMDB, NextNode).Remove(0, 3)
              admingroupName = ActiveDirectoryHelper.GetNodeAtIndexFromDn(NextNode, HomeMDB, NextNode)
              OrgName = ActiveDirectoryHelper.GetNodeAtIndexFromDn(NextNode, HomeMDB, NextNode).Remove(0, 3)

              If OrgName = "Administrative Groups" Then
                OrgName = ActiveDirectoryHelper.GetNodeAtIndexFromDn(NextNode, HomeMDB, NextNode).Remove(0, 3)
              End If
              Return OrgName & "/" & serverName & "/" & mailboxStoreName

            End If
          End If

          Return ATTRIBUTE_NO_VALUE

        Case ADAttribute.AttributeType.ExchangeStorageWarning
          ' When the mailbox uses the store defaults, no per-mailbox quota is reported; the two
          ' limits below follow the same rule.
          If AdObject.Properties.Contains("mDBUseDefaults") AndAlso CBool(AdObject.Properties("mDBUseDefaults")(0)) = True Then
            Return ATTRIBUTE_NO_VALUE
          End If
          If AdObject.Properties.Contains("mDBStorageQuota") Then
            Return CInt(AdObject.Properties("mDBStorageQuota")(0))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ExchangeStoragePreventSend
          If AdObject.Properties.Contains("mDBUseDefaults") AndAlso CBool(AdObject.Properties("mDBUseDefaults")(0)) = True Then
            Return ATTRIBUTE_NO_VALUE
          End If
          If AdObject.Properties.Contains("mDBOverQuotaLimit") Then
            Return CInt(AdObject.Properties("mDBOverQuotaLimit")(0))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ExchangeStoragePreventSendReceive
          If AdObject.Properties.Contains("mDBUseDefaults") AndAlso CBool(AdObject.Properties("mDBUseDefaults")(0)) = True Then
            Return ATTRIBUTE_NO_VALUE
          End If
          If AdObject.Properties.Contains("mDBOverHardQuotaLimit") Then
            Return CInt(AdObject.Properties("mDBOverHardQuotaLimit")(0))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If


        Case ADAttribute.AttributeType.HasThumbnailPhoto

          ' Only checks whether the object has a thumbnail photo
          If AdObject.Properties.Contains("thumbnailPhoto") AndAlso AdObject.Properties("thumbnailPhoto") IsNot Nothing Then
            Return True
          End If
          Return False

        Case ADAttribute.AttributeType.RequireSmartCard

          If AdObject.Properties.Contains("userAccountControl") Then
            Dim UacValue As Integer = CInt(AdObject.Properties("userAccountControl")(0))
            If UacValue = 0 Then
              Throw New ApplicationException("Unable to get value for Smart Card Required For Logon attribute, could not read userAccountControl attribute. This is likely to be due to not having the required permissions to query this attribute")
            Else
              ' Bit 262144 set gives True.
              Return (UacValue And 262144) <> 0
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ReversibleEncryption

          If AdObject.Properties.Contains("userAccountControl") Then
            Dim UacValue As Integer = CInt(AdObject.Properties("userAccountControl")(0))
            If UacValue = 0 Then
              Throw New ApplicationException("Unable to get value for Store Password Using Reversible Encryption attribute, could not read userAccountControl attribute. This is likely to be due to not having the required permissions to query this attribute")
            Else
              ' Bit 128 set gives True.
              Return (UacValue And 128) <> 0
            End If
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.ManagedObjects

          If AdObject.Properties.Contains("distinguishedName") Then

            ' Searches the whole domain for objects whose manager or managedBy equals this DN; the
            ' count case below runs the same search.
            Return GetManagedObjects(CStr(AdObject.Properties("distinguishedName")(0)))
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.NumberOfManagedObjects

          If AdObject.Properties.Contains("distinguishedName") Then

            Return GetManagedObjects(CStr(AdObject.Properties("distinguishedName")(0))).Count
          Else
            Return ATTRIBUTE_NO_VALUE
          End If

        Case ADAttribute.AttributeType.Manager

          ' manager takes precedence over managedBy; GetManagerDistinguishedName returns Nothing
          ' when neither was loaded.
          Dim ManagerDn As String = GetManagerDistinguishedName(AdObject)
          If String.IsNullOrEmpty(ManagerDn) Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Return ManagerDn
          End If

        Case ADAttribute.AttributeType.ManagerDescription

          ' The caller owns the entry returned by GetManagerDirectoryEntry, so it is disposed
          ' here. A manager without a description falls through and the method returns Nothing.
          Using ManagerDE As DirectoryEntry = GetManagerDirectoryEntry(AdObject)
            If ManagerDE Is Nothing Then
              Return ATTRIBUTE_NO_VALUE
            Else
              If ManagerDE.Properties.Contains("description") Then
                Return CStr(ManagerDE.Properties("description").Value)
              End If
            End If
          End Using

        Case ADAttribute.AttributeType.ManagerLocation

          Dim ManagerPath As String = GetManagerDistinguishedName(AdObject)
          If String.IsNullOrEmpty(ManagerPath) Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Return ActiveDirectoryHelper.GetParentContainerFromPath(ManagerPath)
          End If

        Case ADAttribute.AttributeType.ManagerObjectType

          Using ManagerDE As DirectoryEntry = GetManagerDirectoryEntry(AdObject)
            If ManagerDE Is Nothing Then
              Return ATTRIBUTE_NO_VALUE
            Else
              ' Replace changes every occurrence of the class name's first letter to upper case;
              ' "user" gives "User".
              Return ManagerDE.SchemaClassName.Replace(ManagerDE.SchemaClassName(0), ManagerDE.SchemaClassName(0).ToString.ToUpper)
            End If

          End Using

        Case ADAttribute.AttributeType.ProtectedFromDeletion

          If _Deleted Then
            Return False
          Else

            Return ActiveDirectoryHelper.IsProtectedFromDeletion(AdObject)

          End If

        Case ADAttribute.AttributeType.SecurityGroupMembership

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            ' Direct and primary groups are filtered by their security flag, each group being read
            ' through the global catalog path.
            Return GetSpecificGroupTypeMembership(AdObject, True)
          End If

        Case ADAttribute.AttributeType.DistributionGroupMembership

          If _Deleted Then
            Return ATTRIBUTE_NO_VALUE
          Else
            Return GetSpecificGroupTypeMembership(AdObject, False)
          End If

      End Select


      ' Reached for types without a case and for cases that finish without returning, such as a
      ' groupType with no scope bit.
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Turns a foreign security principal into a DN-style name by translating its SID against the
  ''' chosen DC: "CN=" plus the domain and account, then the principal's parent container. Commas in
  ''' the translated name are escaped as "\," so the result stays parseable. If the SID is missing
  ''' or cannot be translated, the principal's own DN is returned.
  ''' </summary>
  Private Function ResolveForeignSID(ByVal ADObject As DirectoryEntry) As String

    ' Attempts to translate the SID of a foreign security principal into the account name it represents

    If ADObject.Properties.Contains("objectSid") Then
      Dim FspSid As New Security.Principal.SecurityIdentifier(CType(ADObject.Properties("objectSid").Value, Byte()), 0)
      Log.WriteDebugEntry("Attempting to translate SID " & FspSid.ToString)

      Dim SidLookupResult As Prinovan.WindowsApi.NativeSecurity.SecurityPrincipalInfo = Prinovan.WindowsApi.NativeSecurity.TranslateSidToPrincipal(FspSid, _DCForReplicatedAttributes)
      If SidLookupResult IsNot Nothing AndAlso Not String.IsNullOrEmpty(SidLookupResult.Domain) AndAlso Not String.IsNullOrEmpty(SidLookupResult.Name) Then
        Dim CurrentSidTranslation As String = SidLookupResult.Domain & "\" & SidLookupResult.Name

        Log.WriteDebugEntry("Translated SID to name " & CurrentSidTranslation)
        ' Build a DN from the translated name and the parent container of the foreign security principal
        Dim strFspSourceForTranslationDN As String = CStr(ADObject.Properties("distinguishedName").Value)
        Dim intForeignSplitIndex As Integer = 0
        ' Finds the first comma not preceded by a backslash, which ends the principal's own RDN;
        ' everything after it is the parent. "CN=X,CN=ForeignSecurityPrincipals,DC=corp,DC=local"
        ' with translation "OTHER\account" gives
        ' "CN=OTHER\account,CN=ForeignSecurityPrincipals,DC=corp,DC=local".
        For I As Integer = 1 To strFspSourceForTranslationDN.Length - 1
          If strFspSourceForTranslationDN.Chars(I) = "," AndAlso strFspSourceForTranslationDN.Chars(I - 1) <> "\" Then
            intForeignSplitIndex = I
            Exit For
          End If
        Next

        Return "CN=" & CurrentSidTranslation.Replace(",", "\,") & "," & strFspSourceForTranslationDN.Remove(0, intForeignSplitIndex + 1)
      Else
        Log.WriteDebugEntry("SID could not be translated to a domain account")
      End If
    Else
      Log.WriteDebugEntry("Could not get SID from foreign security principal object")
    End If

    ' If the SID could not be translated then return the DN of the foreign security principal
    Return CStr(ADObject.Properties("distinguishedName").Value)

  End Function

  ''' <summary>
  ''' Binds the result's own entry and reads its members in ranges; the entry is disposed once the
  ''' list is built.
  ''' </summary>
  Private Function GetGroupMembers(ByVal Group As SearchResult) As List(Of String)
    Using GroupEntry As DirectoryEntry = Group.GetDirectoryEntry()
      Return GetDirectGroupMembersRanged(GroupEntry)
    End Using
  End Function


  ''' <summary>
  ''' Reads the member attribute in ranges and binds each member through the GC path. It returns
  ''' True at the first foreign security principal and False once all ranges have been read.
  ''' </summary>
  Private Function GroupContainsForeignPrincipal(ByVal Group As SearchResult) As Boolean

    ' Checks the direct members of the group for foreign security principals

    Using GroupEntry As DirectoryEntry = Group.GetDirectoryEntry
      _AdHelper.ConfigureAuthentication(GroupEntry)
      ' Setting Filter to objectCategory does not work with range syntax queries
      Using MemberSearcher As New DirectorySearcher(GroupEntry, "objectClass=*")
        MemberSearcher.PageSize = 1000
        MemberSearcher.CacheResults = False
        MemberSearcher.SearchScope = SearchScope.Base

        ' Counters for loop to get all members
        Dim BatchComplete As Boolean = False
        Dim StartRange As Integer = 0
        ' Range walk: the first request is "member;Range=0-999", then StartRange becomes 1000 and
        ' EndRange 1998. When a requested range name is missing from the result, StartRange stays
        ' put and the next request is "member;Range=1000-*" for everything left. A second miss, or
        ' any result after that request, ends the loop.
        Dim EndRange As Integer = 999
        Dim DidLoadLargeAttributes As Boolean = False

        ' loop through ranged queries of the member attribute in batches if required
        While BatchComplete = False

          ' PropertyString holds the range of members to query
          Dim PropertyString As String = String.Empty
          If DidLoadLargeAttributes Then
            PropertyString = "member;Range=" & StartRange & "-*"
          Else
            PropertyString = "member;Range=" & StartRange & "-" & EndRange
          End If

          MemberSearcher.PropertiesToLoad.Clear()
          MemberSearcher.PropertiesToLoad.Add(PropertyString)

          Dim SingleMemberSearchResult As SearchResult = MemberSearcher.FindOne
          If SingleMemberSearchResult.Properties.Contains(PropertyString) Then

            For Each currentmember As String In SingleMemberSearchResult.Properties(PropertyString)
              ' Members are bound through the GC path so members from other domains can be read;
              ' "/" in the DN is escaped.
              Using MemberEntry As DirectoryEntry = New DirectoryEntry("LDAP://" & _GlobalCatalogWithPort & "/" & currentmember.Replace("/", "\/"))
                _AdHelper.ConfigureAuthentication(MemberEntry)

                If MemberEntry.SchemaClassName = "foreignSecurityPrincipal" Then
                  Return True
                End If

              End Using
            Next
            StartRange = EndRange + 1
            EndRange += 999

            If DidLoadLargeAttributes Then
              ' All remaining values have already been loaded so no more batches are possible
              BatchComplete = True
            End If
          Else

            ' If the ranged value was not found then request all remaining members in one batch, or finish if this has already been done
            If DidLoadLargeAttributes Then
              BatchComplete = True
            Else
              DidLoadLargeAttributes = True
            End If

          End If
        End While
      End Using
    End Using

    Return False

  End Function

  Private Function GetManagerDirectoryEntry(ByVal AdSearchResult As SearchResult) As DirectoryEntry

    ' Returns an entry for the manager bound on the chosen DC, or Nothing when there is no manager
    ' DN; the caller must dispose the entry.
    Dim ExtractedManagerDn As String = String.Empty
    ExtractedManagerDn = GetManagerDistinguishedName(AdSearchResult)

    If String.IsNullOrEmpty(ExtractedManagerDn) Then
      Return Nothing
    Else
      ' Bind to the manager if a dn path was returned
      Dim ManagerDirectoryEntry As New DirectoryEntry("LDAP://" & _DCForReplicatedAttributes & ":" & LdapPort & "/" & ExtractedManagerDn.Replace("/", "\/"))
      _AdHelper.ConfigureAuthentication(ManagerDirectoryEntry)
      Return ManagerDirectoryEntry
    End If

  End Function


  Private Function GetSpecificGroupTypeMembership(ByVal ADObject As SearchResult, ByVal SecurityGroup As Boolean) As List(Of String)

    ' Returns only the security groups or only the distribution groups that the object is a direct member of

    Dim SpecificGroupTypeList As New List(Of String)
    For Each ObjectLdapGroup In GetDirectGroupMembershipAndPrimaryGroup(ADObject)

      ' Groups are bound through the GC path so groups from other domains can be read. A group
      ' that fails is reported as a warning and left out of the list.
      Dim ObjectGroupPath As String = "LDAP://" & _GlobalCatalogWithPort & "/" & ObjectLdapGroup.Replace("/", "\/")
      Log.WriteDebugEntry("Attempting to bind to " & ObjectGroupPath)
      Using GroupEntry As New DirectoryEntry(ObjectGroupPath)
        Try
          _AdHelper.ConfigureAuthentication(GroupEntry)

          ' Refresh properties from ad to get current values
          GroupEntry.RefreshCache(New String() {"grouptype"})

          If GroupEntry.Properties.Contains("groupType") Then

            Dim FullValue As Integer = CInt(GroupEntry.Properties("groupType")(0))

            Log.WriteDebugEntry("groupType attribute value = " & FullValue.ToString)
            If SecurityGroup Then
              ' Only include groups that have the security group flag
              If (FullValue And &H80000000L) <> 0 Then
                SpecificGroupTypeList.Add(ObjectLdapGroup)
              End If
            Else
              If (FullValue And &H80000000L) = 0 Then
                ' Only include groups that don't have the security group flag
                SpecificGroupTypeList.Add(ObjectLdapGroup)
              End If
            End If
          End If

        Catch ex As Exception
          Log.WriteDebugEntry("Error binding to group and getting groupType attribute from " & ObjectLdapGroup & " : " & ex.Message)
          RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Error encountered whilst trying to determine group type for group " & ObjectLdapGroup & " : " & ex.Message))
        End Try
      End Using
    Next

    Return SpecificGroupTypeList

  End Function

  ''' <summary>
  ''' Returns Nothing, not an empty string, when neither attribute was loaded; callers test the
  ''' result with String.IsNullOrEmpty.
  ''' </summary>
  Private Function GetManagerDistinguishedName(ByVal AdSearchResult As SearchResult) As String

    ' Gets the distinguished name of the manager of the current user or the manager of the current group
    Dim ManagerDistinguishedName As String = String.Empty

    If AdSearchResult.Properties.Contains("manager") Then
      ManagerDistinguishedName = CStr(AdSearchResult.Properties("manager")(0))
    ElseIf AdSearchResult.Properties.Contains("managedBy") Then
      ManagerDistinguishedName = CStr(AdSearchResult.Properties("managedBy")(0))
    Else
      Return Nothing
    End If

    Return ManagerDistinguishedName

  End Function

  ''' <summary>
  ''' Searches from the domain head, with paging, for objects that point to this DN through manager
  ''' or managedBy; the DN is escaped for the filter. Any failure is rethrown with context, which
  ''' Run treats as a per-object error.
  ''' </summary>
  Private Function GetManagedObjects(ByVal DistinguishedName As String) As List(Of String)

    Dim ManagedList As New List(Of String)

    ' Search the domain for objects whose manager is the specified object
    Try
      Using ManagerSearcher As New DirectorySearcher(DomainToSearchDirectoryEntry)
        ManagerSearcher.PageSize = 1000
        ManagerSearcher.PropertiesToLoad.Add("distinguishedName")
        ManagerSearcher.CacheResults = False

        Dim ManagerValueForSearch As String = CStr(ActiveDirectoryHelper.ReplaceLdapValueSpecialChars(DistinguishedName))
        ManagerSearcher.Filter = "(|(manager=" & ManagerValueForSearch & ")(managedBy=" & ManagerValueForSearch & "))"
        Using ManagerSearch As SearchResultCollection = ManagerSearcher.FindAll
          For Each ReportRecord As SearchResult In ManagerSearch

            If ReportRecord.Properties.Contains("distinguishedName") Then
              ManagedList.Add(CStr(ReportRecord.Properties("distinguishedName")(0)))
            Else
              Log.WriteDebugEntry("An object was found that is managed by this account but the distinguished name of this object could not be obtained. The managed object path is: " & ReportRecord.Path)
            End If
          Next
        End Using

      End Using

      Return ManagedList

    Catch ex As Exception
      Throw New ApplicationException("Error searching domain for objects managed by " & DistinguishedName & " : " & ex.Message)
    End Try

  End Function

  ''' <summary>
  ''' Direct groups are visited with Ignore True, so the result holds the ancestor groups reached
  ''' through memberOf on the chosen DC. A starting group is left out unless it is also reached as
  ''' the parent of another group.
  ''' </summary>
  Private Function GetIndirectGroupMembership(ByVal AdObject As SearchResult, ByVal DirectGroups As List(Of String)) As List(Of String)

    ' Return all of the items queried by the recursive function
    Dim IndirectGroupList As New List(Of String)

    ' If a list of direct groups has already been collected then use this list
    Dim DirectGroupList As List(Of String)
    If DirectGroups IsNot Nothing Then
      DirectGroupList = DirectGroups
    Else
      DirectGroupList = GetDirectGroupMembershipAndPrimaryGroup(AdObject)
    End If
    ' Iterate through them all and do the recursive query to gather nested membership
    For Each GroupName In DirectGroupList
      RecursiveGetGroupMembership(True, IndirectGroupList, GroupName, "LDAP://" & _DCForReplicatedAttributes & ":" & LdapPort & "/")
    Next

    Return IndirectGroupList

  End Function

  ''' <summary>
  ''' Same pattern for members: direct members are visited with Ignore True, so only nested members
  ''' are collected, each bound through the GC path.
  ''' </summary>
  Private Function GetIndirectGroupMembers(ByVal AdObject As SearchResult, ByVal DirectGroupMembers As List(Of String)) As List(Of String)

    ' Return all of the items queried by the recursive function
    Dim IndirectMemberList As New List(Of String)

    ' If a list of direct members has already been collected then use this list
    Dim DirectMemberList As List(Of String)
    If DirectGroupMembers IsNot Nothing Then
      DirectMemberList = DirectGroupMembers
    Else
      DirectMemberList = GetGroupMembers(AdObject)
    End If
    ' Iterate through all direct members and do the recursive query to gather nested members
    For Each MemberPath In DirectMemberList
      RecursiveGetGroupMembers(True, IndirectMemberList, MemberPath, "LDAP://" & _GlobalCatalogWithPort & "/", ConnectAsUsername, ConnectAsPassword)
    Next

    Return IndirectMemberList

  End Function

  ''' <summary>
  ''' Adds MemberPath, or the translated name of a foreign principal, unless Ignore is True, then
  ''' recurses into the members of any group. The CurrentList check stops repeated visits and
  ''' circular nesting. Errors only reach the debug log, and that branch is left out of the list.
  ''' </summary>
  Private Sub RecursiveGetGroupMembers(ByVal Ignore As Boolean, ByVal CurrentList As List(Of String), ByVal MemberPath As String, ByVal LdapPrefix As String, ByVal ConnectionUsername As String, ByVal ConnectionPassword As String)

    ' Adds the current member to the list and, if it is a group, recursively adds its members

    If CurrentList.Contains(MemberPath) = False Then

      Try
        Using CurrentObject As New DirectoryEntry(LdapPrefix & MemberPath.Replace("/", "\/"))
          _AdHelper.ConfigureAuthentication(CurrentObject)
          If Ignore = False Then
            If CurrentObject.SchemaClassName = "foreignSecurityPrincipal" Then
              ' Object is a foreign security principal i.e. from an external domain so try to resolve its SID
              Try
                CurrentList.Add(ResolveForeignSID(CurrentObject))
              Catch ex As Exception
                Log.WriteDebugEntry("Error encountered during foreign SID lookup procedure: " & ex.Message)
                RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Error encountered during foreign domain SID lookup for " & MemberPath & " : " & ex.Message))
              End Try
            Else
              CurrentList.Add(MemberPath)
            End If
          End If

          If CurrentObject.SchemaClassName = "group" Then
            ' Get the members of the group
            For Each Member In GetDirectGroupMembersRanged(CurrentObject)
              RecursiveGetGroupMembers(False, CurrentList, Member, LdapPrefix, ConnectionUsername, ConnectionPassword) 'will call again if any further nested items are found
            Next
          End If
        End Using
      Catch ex As Exception
        Log.WriteDebugEntry("Error getting membership of group " & MemberPath & " : " & ex.Message)
      End Try
    End If

  End Sub

  ''' <summary>
  ''' Uses the same range walk as GroupContainsForeignPrincipal and collects each member's
  ''' distinguishedName from its GC binding. Foreign principals are stored as their translated name,
  ''' or as their DN if translation fails.
  ''' </summary>
  Private Function GetDirectGroupMembersRanged(ByVal GroupDE As DirectoryEntry) As List(Of String)

    ' Gathers all direct group members for a group object using ranged queries of the member attribute

    Dim GroupMembers As New List(Of String)

    Using MemberSearcher As New DirectorySearcher(GroupDE, "objectClass=*")
      MemberSearcher.PageSize = 1000
      MemberSearcher.CacheResults = False
      MemberSearcher.SearchScope = SearchScope.Base

      ' Counters for loop to get all members
      Dim BatchComplete As Boolean = False
      Dim StartRange As Integer = 0
      Dim EndRange As Integer = 999
      Dim DidLoadLargeAttributes As Boolean = False

      ' loop through ranged queries of the member attribute in batches if required
      Dim PropertyString As String = String.Empty
      While BatchComplete = False
        If DidLoadLargeAttributes Then
          PropertyString = "member;Range=" & StartRange & "-*"
        Else
          PropertyString = "member;Range=" & StartRange & "-" & EndRange
        End If

        MemberSearcher.PropertiesToLoad.Clear()
        MemberSearcher.PropertiesToLoad.Add(PropertyString)

        Dim SingleMemberSearchResult As SearchResult = MemberSearcher.FindOne()
        If SingleMemberSearchResult.Properties.Contains(PropertyString) Then
          For Each CurrentMember As String In SingleMemberSearchResult.Properties(PropertyString)

            Using CurrentMemberDirectoryEntry As New DirectoryEntry("LDAP://" & _GlobalCatalogWithPort & "/" & CurrentMember.Replace("/", "\/"))
              _AdHelper.ConfigureAuthentication(CurrentMemberDirectoryEntry)

              If CurrentMemberDirectoryEntry.SchemaClassName = "foreignSecurityPrincipal" Then
                ' Object is a foreign security principal so try to resolve its SID
                Log.WriteDebugEntry("Object is a foreign security principal")
                Try

                  ' Resolve the SID of the current member and add it to the list of members
                  GroupMembers.Add(ResolveForeignSID(CurrentMemberDirectoryEntry))
                  ' Skips the DN add below once the translated name is stored; when translation
                  ' fails, control falls through and the principal's DN is added instead.
                  Continue For

                Catch ex As Exception
                  Log.WriteDebugEntry("Error encountered during foreign SID lookup procedure: " & ex.Message)
                  RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Error encountered during foreign domain SID lookup for " & CurrentMemberDirectoryEntry.Path & " : " & ex.Message))
                End Try

              End If

              ' Add the member to the list of group members
              GroupMembers.Add(CStr(CurrentMemberDirectoryEntry.Properties("distinguishedName").Value))

            End Using
          Next

          ' Get the next set of values
          StartRange = EndRange + 1
          EndRange += 999
          If DidLoadLargeAttributes Then
            ' All remaining values have already been loaded so no more batches are possible
            BatchComplete = True
          End If
        Else
          ' If the ranged value was not found then request all remaining members in one batch, or finish if this has already been done
          If DidLoadLargeAttributes = False Then
            DidLoadLargeAttributes = True
          Else
            BatchComplete = True
          End If
        End If
      End While

    End Using

    Return GroupMembers

  End Function

  Private Function GetDirectGroupMembershipAndPrimaryGroup(ByVal AdObject As SearchResult) As List(Of String)

    ' Gets the object's direct group membership, its universal group membership from the global catalog and its primary group

    Dim GroupList As New List(Of String)
    Log.WriteDebugEntry("Getting local domain group membership list")
    ' memberOf from the search result lists the groups of this domain. The GC copy of the object
    ' adds universal groups from other domains, deduplicated by exact string match.
    GroupList.AddRange(ActiveDirectoryHelper.GetDirectGroupMembership(AdObject))
    Log.WriteDebugEntry("Object is a member of " & GroupList.Count & " groups in this domain")

    Log.WriteDebugEntry("Getting universal group membership list from global catalog")

    ' Find the GC version of the object
    Dim CurrentGCLdapPath As String = String.Empty
    Try
      ' Build the GC path of the current object
      If AdObject.Properties.Contains("distinguishedName") Then
        CurrentGCLdapPath = "LDAP://" & _GlobalCatalogWithPort & "/" & CStr(AdObject.Properties("distinguishedName")(0)).Replace("/", "\/")
      Else
        CurrentGCLdapPath = "LDAP://" & _GlobalCatalogWithPort & "/" & AdObject.Path.Replace("LDAP://" & _DCForReplicatedAttributes & ":" & LdapPort & "/", String.Empty).Replace("LDAP://", String.Empty)
      End If
      Log.WriteDebugEntry("Binding to " & CurrentGCLdapPath)

      ' Bind to the current object on the global catalog server
      Using ADEntryGC As New DirectoryEntry(CurrentGCLdapPath)
        _AdHelper.ConfigureAuthentication(ADEntryGC)

        For Each ADGroup As String In ADEntryGC.Properties("memberOf")
          Log.WriteDebugEntry("Found universal group membership of group " & ADGroup)
          If GroupList.Contains(ADGroup) = False Then
            GroupList.Add(ADGroup)
          End If
        Next

      End Using
    Catch ex As Exception
      ' A GC failure is only a warning; the local groups and the primary group are still returned.
      Log.WriteDebugEntry("Error getting universal group membership from GC: " & ex.Message)
      RaiseEvent ProgressUpdated(New QueryProgressUpdatedEventArgs(QueryProgressUpdatedEventArgs.UpdateType.WarningUpdate, "Unable to get universal group membership for " & AdObject.Path & " from Global Catalog server " & _GlobalCatalogWithPort & " " & ex.Message))
    End Try
    Log.WriteDebugEntry("Object is a member of " & GroupList.Count & " groups in this domain and universal groups")

    Dim PrimaryGroup As String = Nothing
    Log.WriteDebugEntry("Getting primary group membership")
    PrimaryGroup = ActiveDirectoryHelper.GetPrimaryGroup(DomainToSearch, AdObject, _PrimaryGroupCache, Not NoCache)

    ' The primary group is appended last and is not deduplicated.
    If Not String.IsNullOrEmpty(PrimaryGroup) Then
      GroupList.Add(PrimaryGroup)
    End If

    Return GroupList

  End Function

#End Region


#Region "Check Parameter Functions"

  ''' <summary>
  ''' Case-sensitive comparison on UniqueID, unlike IsAttributeInIncludedAttributes, which compares
  ''' Type names.
  ''' </summary>
  Private Function IsAttributeInParameters(ByVal QueryParamList As List(Of QueryParameter), ByVal TargetAttributeID As String) As Boolean
    For Each AttributeInList In QueryParamList
      If String.Compare(AttributeInList.Attribute.UniqueID, TargetAttributeID) = 0 Then
        Return True
      End If
    Next

    Return False

  End Function


  ''' <summary>
  ''' The presence of an IsDeleted parameter alone turns on tombstone search, whatever its
  ''' operator or value.
  ''' </summary>
  ''' <summary>
  ''' Kept out of Run: Mono's DirectorySearcher has no Tombstone property, and a method that
  ''' mentions it fails as a whole on its first call
  ''' </summary>
  Private Shared Sub SetTombstone(ByVal Searcher As DirectorySearcher)
    Searcher.Tombstone = True
  End Sub

  Private Function IncludeDeletedObjects(ByVal QueryParamList As List(Of QueryParameter)) As Boolean

    ' Checks if the user wants to search for deleted objects by looking for an isdeleted param in the list of parameters

    For Each QueryParameterToCheck In QueryParamList
      If QueryParameterToCheck.Attribute.Type = ADAttribute.AttributeType.IsDeleted Then
        Return True
      End If
    Next

    Return False

  End Function

  ''' <summary>
  ''' True as soon as one parameter or included attribute has SingleDC False, meaning it needs
  ''' values from every DC; Run then uses the two-pass mode and refuses direct export.
  ''' </summary>
  Private Function IncludesNonReplicated(ByVal QueryParamList As List(Of QueryParameter), ByVal IncludedAttributesList As List(Of ADAttribute)) As Boolean
    For Each AttributeInList In QueryParamList
      If Not AttributeInList.Attribute.SingleDC Then
        Return True
      End If
    Next
    ' Loop through included attributes too in case parameters do not include them
    For Each IncludedAttribute In IncludedAttributesList
      If Not IncludedAttribute.SingleDC Then
        Return True
      End If
    Next

    Return False

  End Function

  ''' <summary>
  ''' True when any parameter or included attribute is flagged RequiresGC; only then does Run look
  ''' for a global catalog, and otherwise the GC path stays empty.
  ''' </summary>
  Private Function RequiresGC(ByVal QueryParamList As List(Of QueryParameter), ByVal IncludedAttributesList As List(Of ADAttribute)) As Boolean

    ' Checks the properties of the included attributes and search parameters to see if the query needs to connect to a global catalog server
    For Each AttributeInList In QueryParamList
      If AttributeInList.Attribute.RequiresGC Then
        Return True
      End If
    Next

    ' Loop through included attributes too in case parameters do not include them
    For Each IncludedAttribute In IncludedAttributesList
      If IncludedAttribute.RequiresGC Then
        Return True
      End If
    Next

    Return False

  End Function

#End Region 'Check Parameter Functions

End Class
