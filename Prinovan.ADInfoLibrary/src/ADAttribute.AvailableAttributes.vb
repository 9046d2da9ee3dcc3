' Builds, for one directory object type, the list of ADAttribute entries a caller may work with,
' by mapping the type to a fixed set of AttributeType members and converting each one through
' FromString. The shared function GetAvailableAttributes picks one of seven hand-written lists in
' a Select Case, appends whatever GetCustomAttributesByObjectType reports for the same type, then
' sorts the combined list before returning it. Because sorting happens last, the order of the Add
' calls inside each branch has no effect on what callers see. Any object type outside the seven
' handled cases raises an ApplicationException, so callers must pass one of those values.
Partial Public Class ADAttribute

    ''' <summary>
    ''' Returns a list of attribute objects that pertain to the object type passed in
    ''' </summary>
    ''' <param name="ObjectType">The object type</param>
    ''' <returns>List(Of ADAttribute)</returns>
    ''' <remarks>Includes all supported core and extended properties for a given object type</remarks>
    Public Shared Function GetAvailableAttributes(ByVal ObjectType As Query.ObjectType) As List(Of ADAttribute)

        ' Stays unassigned until a branch of the Select Case sets it; the only branch that does
        ' not assign it throws instead, so Results always refers to a list by the time AddRange
        ' runs below.
        Dim Results As List(Of ADAttribute)

        ' Seven object types are handled, each with its own literal list, so an attribute meant
        ' for several types must be added to each branch separately. Seven attributes appear in
        ' all seven lists: CreationDate, ModificationDate, DistinguishedName, GUID, IsDeleted,
        ' IsCriticalSystemObject and LastKnownParent.
        Select Case ObjectType

            ' Computers get 32 built-in entries, mixing identity values such as Cn, SID, GUID and
            ' DnsHostName with password, logon and group-membership values.
            Case Query.ObjectType.Computers

                ' A fresh list is built on each call, so a caller that adds to or removes from the
                ' returned list does not change what later calls return.
                Dim ComputerPropList As New List(Of ADAttribute)
                ' Each entry is produced by passing the enum member's name, as given by ToString,
                ' to FromString, so FromString must recognise every member name listed in this
                ' function; renaming an AttributeType member changes the string it receives.
                ComputerPropList.Add(FromString(AttributeType.CreationDate.ToString))
                ComputerPropList.Add(FromString(AttributeType.ModificationDate.ToString))
                ComputerPropList.Add(FromString(AttributeType.Cn.ToString))
                ComputerPropList.Add(FromString(AttributeType.OperatingSystem.ToString))
                ComputerPropList.Add(FromString(AttributeType.Description.ToString))
                ComputerPropList.Add(FromString(AttributeType.ServicePack.ToString))
                ComputerPropList.Add(FromString(AttributeType.OperatingSystemVersionNumber.ToString))
                ComputerPropList.Add(FromString(AttributeType.PrimaryGroup.ToString))
                ' AllGroupMembership, DirectGroupMembership and IndirectGroupMembership are three
                ' separate entries, and the same three are added to the contact, group and user
                ' lists.
                ComputerPropList.Add(FromString(AttributeType.AllGroupMembership.ToString))
                ComputerPropList.Add(FromString(AttributeType.DirectGroupMembership.ToString))
                ComputerPropList.Add(FromString(AttributeType.IndirectGroupMembership.ToString))
                ComputerPropList.Add(FromString(AttributeType.GUID.ToString))
                ComputerPropList.Add(FromString(AttributeType.PasswordNotRequired.ToString))
                ComputerPropList.Add(FromString(AttributeType.PasswordLastChanged.ToString))
                ComputerPropList.Add(FromString(AttributeType.PasswordAge.ToString))
                ComputerPropList.Add(FromString(AttributeType.IsCriticalSystemObject.ToString))
                ' DisabledUserComputer is offered only in the computer and user lists.
                ComputerPropList.Add(FromString(AttributeType.DisabledUserComputer.ToString))
                ComputerPropList.Add(FromString(AttributeType.LastLogon.ToString))
                ComputerPropList.Add(FromString(AttributeType.LastLogonDC.ToString))
                ComputerPropList.Add(FromString(AttributeType.ParentContainer.ToString))
                ComputerPropList.Add(FromString(AttributeType.ParentContainerReversed.ToString))
                ComputerPropList.Add(FromString(AttributeType.SID.ToString))
                ComputerPropList.Add(FromString(AttributeType.ShowInAdvancedViewOnly.ToString))
                ComputerPropList.Add(FromString(AttributeType.IsDeleted.ToString))
                ComputerPropList.Add(FromString(AttributeType.DistinguishedName.ToString))
                ' Manager, ManagerDescription, ManagerLocation and ManagerObjectType are added as
                ' a block, and the same four appear in the contact, group and user lists.
                ComputerPropList.Add(FromString(AttributeType.Manager.ToString))
                ComputerPropList.Add(FromString(AttributeType.ManagerDescription.ToString))
                ComputerPropList.Add(FromString(AttributeType.ManagerLocation.ToString))
                ComputerPropList.Add(FromString(AttributeType.ManagerObjectType.ToString))
                ComputerPropList.Add(FromString(AttributeType.DnsHostName.ToString))
                ComputerPropList.Add(FromString(AttributeType.ProtectedFromDeletion.ToString))
                ComputerPropList.Add(FromString(AttributeType.LastKnownParent.ToString))
                ' Results now holds the 32 computer entries; custom attributes are appended after
                ' the Select Case.
                Results = ComputerPropList


            ' Contacts get 50 built-in entries, covering name, address, phone, Exchange and
            ' organisation values alongside the seven common ones.
            Case Query.ObjectType.Contacts

                Dim ContactsPropList As New List(Of ADAttribute)
                ContactsPropList.Add(FromString(AttributeType.CreationDate.ToString))
                ContactsPropList.Add(FromString(AttributeType.ModificationDate.ToString))
                ' HasThumbnailPhoto appears only in the contact and user lists.
                ContactsPropList.Add(FromString(AttributeType.HasThumbnailPhoto.ToString))
                ContactsPropList.Add(FromString(AttributeType.Cn.ToString))
                ' ManagedObjects is paired with NumberOfManagedObjects further down; contacts,
                ' groups and users carry both.
                ContactsPropList.Add(FromString(AttributeType.ManagedObjects.ToString))
                ContactsPropList.Add(FromString(AttributeType.Initials.ToString))
                ContactsPropList.Add(FromString(AttributeType.ParentContainerReversed.ToString))
                ContactsPropList.Add(FromString(AttributeType.GUID.ToString))
                ContactsPropList.Add(FromString(AttributeType.FirstName.ToString))
                ContactsPropList.Add(FromString(AttributeType.Surname.ToString))
                ContactsPropList.Add(FromString(AttributeType.DistinguishedName.ToString))
                ContactsPropList.Add(FromString(AttributeType.DisplayName.ToString))
                ContactsPropList.Add(FromString(AttributeType.Description.ToString))
                ContactsPropList.Add(FromString(AttributeType.Office.ToString))
                ContactsPropList.Add(FromString(AttributeType.HomePhone.ToString))
                ContactsPropList.Add(FromString(AttributeType.MobilePhone.ToString))
                ContactsPropList.Add(FromString(AttributeType.IpPhone.ToString))
                ContactsPropList.Add(FromString(AttributeType.Fax.ToString))
                ' ExchangeAlias, ExchangeHideFromGal, ExchangeAllSmtp and ExchangePrimarySmtp also
                ' appear in the group and user lists; users additionally get mailbox storage and
                ' retention entries.
                ContactsPropList.Add(FromString(AttributeType.ExchangeAlias.ToString))
                ContactsPropList.Add(FromString(AttributeType.ExchangeHideFromGal.ToString))
                ContactsPropList.Add(FromString(AttributeType.ExchangeAllSmtp.ToString))
                ContactsPropList.Add(FromString(AttributeType.ExchangePrimarySmtp.ToString))
                ContactsPropList.Add(FromString(AttributeType.TelephoneNumber.ToString))
                ContactsPropList.Add(FromString(AttributeType.Street.ToString))
                ContactsPropList.Add(FromString(AttributeType.PoBox.ToString))
                ContactsPropList.Add(FromString(AttributeType.State.ToString))
                ContactsPropList.Add(FromString(AttributeType.ZipCode.ToString))
                ContactsPropList.Add(FromString(AttributeType.City.ToString))
                ContactsPropList.Add(FromString(AttributeType.Country.ToString))
                ' EmailAddress is a separate entry from the Exchange SMTP ones; contacts and users
                ' carry both.
                ContactsPropList.Add(FromString(AttributeType.EmailAddress.ToString))
                ContactsPropList.Add(FromString(AttributeType.WebPage.ToString))
                ContactsPropList.Add(FromString(AttributeType.AllGroupMembership.ToString))
                ContactsPropList.Add(FromString(AttributeType.JobTitle.ToString))
                ContactsPropList.Add(FromString(AttributeType.Division.ToString))
                ContactsPropList.Add(FromString(AttributeType.Department.ToString))
                ContactsPropList.Add(FromString(AttributeType.IsCriticalSystemObject.ToString))
                ContactsPropList.Add(FromString(AttributeType.Company.ToString))
                ContactsPropList.Add(FromString(AttributeType.DirectGroupMembership.ToString))
                ContactsPropList.Add(FromString(AttributeType.IndirectGroupMembership.ToString))
                ContactsPropList.Add(FromString(AttributeType.NumberOfManagedObjects.ToString))
                ContactsPropList.Add(FromString(AttributeType.ParentContainer.ToString))
                ContactsPropList.Add(FromString(AttributeType.ShowInAdvancedViewOnly.ToString))
                ContactsPropList.Add(FromString(AttributeType.Manager.ToString))
                ContactsPropList.Add(FromString(AttributeType.ManagerDescription.ToString))
                ContactsPropList.Add(FromString(AttributeType.ManagerLocation.ToString))
                ContactsPropList.Add(FromString(AttributeType.ManagerObjectType.ToString))
                ContactsPropList.Add(FromString(AttributeType.IsDeleted.ToString))
                ContactsPropList.Add(FromString(AttributeType.Notes.ToString))
                ContactsPropList.Add(FromString(AttributeType.ProtectedFromDeletion.ToString))
                ContactsPropList.Add(FromString(AttributeType.LastKnownParent.ToString))
                ' Results now holds the 50 contact entries.
                Results = ContactsPropList


            ' Containers get 18 built-in entries; this is the only branch that uses Name instead
            ' of Cn, GPOName or PrinterName.
            Case Query.ObjectType.Containers

                Dim ContainerPropList As New List(Of ADAttribute)
                ContainerPropList.Add(FromString(AttributeType.CreationDate.ToString))
                ContainerPropList.Add(FromString(AttributeType.ModificationDate.ToString))
                ContainerPropList.Add(FromString(AttributeType.Name.ToString))
                ContainerPropList.Add(FromString(AttributeType.DistinguishedName.ToString))
                ContainerPropList.Add(FromString(AttributeType.Description.ToString))
                ContainerPropList.Add(FromString(AttributeType.GUID.ToString))
                ' The four NumberOfChild counts are offered only for containers.
                ContainerPropList.Add(FromString(AttributeType.NumberOfChildObjects.ToString))
                ContainerPropList.Add(FromString(AttributeType.NumberOfChildUserObjects.ToString))
                ContainerPropList.Add(FromString(AttributeType.NumberOfChildGroupObjects.ToString))
                ContainerPropList.Add(FromString(AttributeType.NumberOfChildComputerObjects.ToString))
                ' HasGPOLinked and LinkedGPONames are also container-only, unlike the GPO-prefixed
                ' entries of the next branch.
                ContainerPropList.Add(FromString(AttributeType.HasGPOLinked.ToString))
                ContainerPropList.Add(FromString(AttributeType.ParentContainerReversed.ToString))
                ContainerPropList.Add(FromString(AttributeType.LinkedGPONames.ToString))
                ContainerPropList.Add(FromString(AttributeType.ParentContainer.ToString))
                ContainerPropList.Add(FromString(AttributeType.IsCriticalSystemObject.ToString))
                ContainerPropList.Add(FromString(AttributeType.IsDeleted.ToString))
                ContainerPropList.Add(FromString(AttributeType.ProtectedFromDeletion.ToString))
                ContainerPropList.Add(FromString(AttributeType.LastKnownParent.ToString))
                ' Results now holds the 18 container entries.
                Results = ContainerPropList

            ' Group policy objects get 15 built-in entries, and they carry both GPOGUID and GUID
            ' as two distinct attributes.
            Case Query.ObjectType.GroupPolicyObjects

                Dim GPOPropList As New List(Of ADAttribute)
                GPOPropList.Add(FromString(AttributeType.CreationDate.ToString))
                GPOPropList.Add(FromString(AttributeType.ModificationDate.ToString))
                GPOPropList.Add(FromString(AttributeType.GPOName.ToString))
                GPOPropList.Add(FromString(AttributeType.ParentContainerReversed.ToString))
                GPOPropList.Add(FromString(AttributeType.DistinguishedName.ToString))
                ' Every GPO-prefixed entry (GPOName, GPOUserVersion, GPOComputerVersion,
                ' GPOStatus, GPOFilePath and GPOGUID) is found only in this branch.
                GPOPropList.Add(FromString(AttributeType.GPOUserVersion.ToString))
                GPOPropList.Add(FromString(AttributeType.GPOComputerVersion.ToString))
                GPOPropList.Add(FromString(AttributeType.GPOStatus.ToString))
                GPOPropList.Add(FromString(AttributeType.IsDeleted.ToString))
                GPOPropList.Add(FromString(AttributeType.GPOFilePath.ToString))
                GPOPropList.Add(FromString(AttributeType.IsCriticalSystemObject.ToString))
                GPOPropList.Add(FromString(AttributeType.ShowInAdvancedViewOnly.ToString))
                GPOPropList.Add(FromString(AttributeType.LastKnownParent.ToString))
                GPOPropList.Add(FromString(AttributeType.GPOGUID.ToString))
                GPOPropList.Add(FromString(AttributeType.GUID.ToString))
                ' Results now holds the 15 GPO entries.
                Results = GPOPropList


            ' Groups get 38 built-in entries, covering both the group's own members (GroupMembers,
            ' GroupMembersIndirect, AllGroupMembers, NumberOfMembers) and the groups it belongs
            ' to.
            Case Query.ObjectType.Groups

                Dim GroupsPropList As New List(Of ADAttribute)
                GroupsPropList.Add(FromString(AttributeType.CreationDate.ToString))
                GroupsPropList.Add(FromString(AttributeType.ModificationDate.ToString))
                GroupsPropList.Add(FromString(AttributeType.Cn.ToString))
                ' ContainsMemberFromExternalDomain, GroupScope, GroupType, IsPrimaryGroup and
                ' GroupNamePre2000 appear in no other branch.
                GroupsPropList.Add(FromString(AttributeType.ContainsMemberFromExternalDomain.ToString))
                GroupsPropList.Add(FromString(AttributeType.AllGroupMembers.ToString))
                GroupsPropList.Add(FromString(AttributeType.ManagedObjects.ToString))
                ' SIDHistory is offered only for groups and users; computers get SID but not
                ' SIDHistory.
                GroupsPropList.Add(FromString(AttributeType.SIDHistory.ToString))
                GroupsPropList.Add(FromString(AttributeType.ExchangePrimarySmtp.ToString))
                GroupsPropList.Add(FromString(AttributeType.ExchangeAllSmtp.ToString))
                GroupsPropList.Add(FromString(AttributeType.ParentContainerReversed.ToString))
                GroupsPropList.Add(FromString(AttributeType.ExchangeAlias.ToString))
                GroupsPropList.Add(FromString(AttributeType.NumberOfManagedObjects.ToString))
                GroupsPropList.Add(FromString(AttributeType.ExchangeHideFromGal.ToString))
                GroupsPropList.Add(FromString(AttributeType.GroupNamePre2000.ToString))
                GroupsPropList.Add(FromString(AttributeType.Description.ToString))
                GroupsPropList.Add(FromString(AttributeType.NumberOfMembers.ToString))
                GroupsPropList.Add(FromString(AttributeType.DistinguishedName.ToString))
                GroupsPropList.Add(FromString(AttributeType.GroupMembers.ToString))
                GroupsPropList.Add(FromString(AttributeType.GroupScope.ToString))
                GroupsPropList.Add(FromString(AttributeType.GroupType.ToString))
                GroupsPropList.Add(FromString(AttributeType.AllGroupMembership.ToString))
                GroupsPropList.Add(FromString(AttributeType.DirectGroupMembership.ToString))
                GroupsPropList.Add(FromString(AttributeType.IndirectGroupMembership.ToString))
                GroupsPropList.Add(FromString(AttributeType.IsPrimaryGroup.ToString))
                GroupsPropList.Add(FromString(AttributeType.ParentContainer.ToString))
                GroupsPropList.Add(FromString(AttributeType.SID.ToString))
                GroupsPropList.Add(FromString(AttributeType.GUID.ToString))
                GroupsPropList.Add(FromString(AttributeType.Manager.ToString))
                GroupsPropList.Add(FromString(AttributeType.ManagerDescription.ToString))
                GroupsPropList.Add(FromString(AttributeType.ManagerLocation.ToString))
                GroupsPropList.Add(FromString(AttributeType.ManagerObjectType.ToString))
                GroupsPropList.Add(FromString(AttributeType.ShowInAdvancedViewOnly.ToString))
                GroupsPropList.Add(FromString(AttributeType.IsDeleted.ToString))
                GroupsPropList.Add(FromString(AttributeType.IsCriticalSystemObject.ToString))
                GroupsPropList.Add(FromString(AttributeType.ProtectedFromDeletion.ToString))
                GroupsPropList.Add(FromString(AttributeType.GroupMembersIndirect.ToString))
                GroupsPropList.Add(FromString(AttributeType.Notes.ToString))
                GroupsPropList.Add(FromString(AttributeType.LastKnownParent.ToString))
                ' Results now holds the 38 group entries.
                Results = GroupsPropList

            ' Printers get 15 built-in entries: the seven common ones, ShowInAdvancedViewOnly, and
            ' seven Printer-prefixed values. No Cn, ParentContainer, ParentContainerReversed or
            ' ProtectedFromDeletion entry is included.
            Case Query.ObjectType.Printers

                Dim PrinterPropList As New List(Of ADAttribute)
                PrinterPropList.Add(FromString(AttributeType.CreationDate.ToString))
                PrinterPropList.Add(FromString(AttributeType.ModificationDate.ToString))
                PrinterPropList.Add(FromString(AttributeType.PrinterName.ToString))
                PrinterPropList.Add(FromString(AttributeType.DistinguishedName.ToString))
                PrinterPropList.Add(FromString(AttributeType.PrinterComment.ToString))
                PrinterPropList.Add(FromString(AttributeType.PrinterDriverName.ToString))
                PrinterPropList.Add(FromString(AttributeType.PrinterLocation.ToString))
                PrinterPropList.Add(FromString(AttributeType.PrinterShareName.ToString))
                PrinterPropList.Add(FromString(AttributeType.PrinterPortName.ToString))
                PrinterPropList.Add(FromString(AttributeType.PrinterServerName.ToString))
                PrinterPropList.Add(FromString(AttributeType.IsDeleted.ToString))
                PrinterPropList.Add(FromString(AttributeType.IsCriticalSystemObject.ToString))
                PrinterPropList.Add(FromString(AttributeType.LastKnownParent.ToString))
                PrinterPropList.Add(FromString(AttributeType.ShowInAdvancedViewOnly.ToString))
                PrinterPropList.Add(FromString(AttributeType.GUID.ToString))
                ' Results now holds the 15 printer entries.
                Results = PrinterPropList

            ' Users get the longest list, 89 built-in entries, covering account and password
            ' state, logon details, profile paths, Exchange mailbox settings and group membership
            ' split several ways.
            Case Query.ObjectType.Users

                Dim UsersPropList As New List(Of ADAttribute)
                UsersPropList.Add(FromString(AttributeType.CreationDate.ToString))
                UsersPropList.Add(FromString(AttributeType.ModificationDate.ToString))
                UsersPropList.Add(FromString(AttributeType.Cn.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeAlias.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeAllSmtp.ToString))
                ' RequireSmartCard, ReversibleEncryption, MustChangePassword,
                ' PasswordNeverExpires, CannotChangePassword and LockedOut appear only in this
                ' branch, while PasswordNotRequired is shared with computers.
                UsersPropList.Add(FromString(AttributeType.RequireSmartCard.ToString))
                UsersPropList.Add(FromString(AttributeType.ReversibleEncryption.ToString))
                UsersPropList.Add(FromString(AttributeType.HomePhone.ToString))
                UsersPropList.Add(FromString(AttributeType.City.ToString))
                UsersPropList.Add(FromString(AttributeType.HasThumbnailPhoto.ToString))
                UsersPropList.Add(FromString(AttributeType.MobilePhone.ToString))
                UsersPropList.Add(FromString(AttributeType.IpPhone.ToString))
                UsersPropList.Add(FromString(AttributeType.Initials.ToString))
                UsersPropList.Add(FromString(AttributeType.Division.ToString))
                UsersPropList.Add(FromString(AttributeType.ParentContainerReversed.ToString))
                UsersPropList.Add(FromString(AttributeType.Fax.ToString))
                UsersPropList.Add(FromString(AttributeType.Manager.ToString))
                UsersPropList.Add(FromString(AttributeType.NumberOfManagedObjects.ToString))
                UsersPropList.Add(FromString(AttributeType.ManagerDescription.ToString))
                UsersPropList.Add(FromString(AttributeType.ManagerLocation.ToString))
                UsersPropList.Add(FromString(AttributeType.ManagerObjectType.ToString))
                UsersPropList.Add(FromString(AttributeType.Street.ToString))
                UsersPropList.Add(FromString(AttributeType.ManagedObjects.ToString))
                UsersPropList.Add(FromString(AttributeType.PoBox.ToString))
                UsersPropList.Add(FromString(AttributeType.State.ToString))
                UsersPropList.Add(FromString(AttributeType.ZipCode.ToString))
                UsersPropList.Add(FromString(AttributeType.Country.ToString))
                UsersPropList.Add(FromString(AttributeType.Username.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangePrimarySmtp.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeHideFromGal.ToString))
                ' These eight entries, from ExchangeDeletedRetentionDays through
                ' ExchangeStorageWarning, are user-only and sit beside the four Exchange entries
                ' shared with contacts and groups.
                UsersPropList.Add(FromString(AttributeType.ExchangeDeletedRetentionDays.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeDeletedRetentionUseDefaults.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeForwardTo.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeMailboxStore.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeStoragePreventSend.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeStoragePreventSendReceive.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeStorageUseDefaults.ToString))
                UsersPropList.Add(FromString(AttributeType.ExchangeStorageWarning.ToString))
                UsersPropList.Add(FromString(AttributeType.EmployeeID.ToString))
                UsersPropList.Add(FromString(AttributeType.UsernamePre2000.ToString))
                UsersPropList.Add(FromString(AttributeType.FirstName.ToString))
                UsersPropList.Add(FromString(AttributeType.Surname.ToString))
                UsersPropList.Add(FromString(AttributeType.DistinguishedName.ToString))
                UsersPropList.Add(FromString(AttributeType.DisplayName.ToString))
                UsersPropList.Add(FromString(AttributeType.AllGroupMembership.ToString))
                UsersPropList.Add(FromString(AttributeType.Description.ToString))
                UsersPropList.Add(FromString(AttributeType.Office.ToString))
                ' PasswordAge and PasswordLastChanged are shared with computers, but
                ' PasswordExpirationDate is offered only for users.
                UsersPropList.Add(FromString(AttributeType.PasswordExpirationDate.ToString))
                UsersPropList.Add(FromString(AttributeType.PasswordAge.ToString))
                UsersPropList.Add(FromString(AttributeType.TelephoneNumber.ToString))
                UsersPropList.Add(FromString(AttributeType.EmailAddress.ToString))
                UsersPropList.Add(FromString(AttributeType.WebPage.ToString))
                UsersPropList.Add(FromString(AttributeType.AllowLogOnTo.ToString))
                UsersPropList.Add(FromString(AttributeType.LastLogon.ToString))
                UsersPropList.Add(FromString(AttributeType.LockoutDate.ToString))
                UsersPropList.Add(FromString(AttributeType.LastLogonDC.ToString))
                UsersPropList.Add(FromString(AttributeType.MustChangePassword.ToString))
                UsersPropList.Add(FromString(AttributeType.PasswordNeverExpires.ToString))
                UsersPropList.Add(FromString(AttributeType.CannotChangePassword.ToString))
                UsersPropList.Add(FromString(AttributeType.LockedOut.ToString))
                UsersPropList.Add(FromString(AttributeType.AccountExpires.ToString))
                UsersPropList.Add(FromString(AttributeType.DisabledUserComputer.ToString))
                UsersPropList.Add(FromString(AttributeType.HomeFolder.ToString))
                UsersPropList.Add(FromString(AttributeType.HomeDriveLetter.ToString))
                UsersPropList.Add(FromString(AttributeType.ProfilePath.ToString))
                UsersPropList.Add(FromString(AttributeType.PasswordLastChanged.ToString))
                UsersPropList.Add(FromString(AttributeType.LogonScript.ToString))
                UsersPropList.Add(FromString(AttributeType.DialInPermission.ToString))
                UsersPropList.Add(FromString(AttributeType.PrimaryGroup.ToString))
                UsersPropList.Add(FromString(AttributeType.DirectGroupMembership.ToString))
                UsersPropList.Add(FromString(AttributeType.IndirectGroupMembership.ToString))
                UsersPropList.Add(FromString(AttributeType.ParentContainer.ToString))
                UsersPropList.Add(FromString(AttributeType.PasswordNotRequired.ToString))
                UsersPropList.Add(FromString(AttributeType.JobTitle.ToString))
                UsersPropList.Add(FromString(AttributeType.Department.ToString))
                UsersPropList.Add(FromString(AttributeType.Company.ToString))
                UsersPropList.Add(FromString(AttributeType.SID.ToString))
                UsersPropList.Add(FromString(AttributeType.SIDHistory.ToString))
                UsersPropList.Add(FromString(AttributeType.BadPasswordCount.ToString))
                UsersPropList.Add(FromString(AttributeType.BadPasswordTime.ToString))
                UsersPropList.Add(FromString(AttributeType.IsDeleted.ToString))
                UsersPropList.Add(FromString(AttributeType.ShowInAdvancedViewOnly.ToString))
                UsersPropList.Add(FromString(AttributeType.IsCriticalSystemObject.ToString))
                UsersPropList.Add(FromString(AttributeType.LastKnownParent.ToString))
                UsersPropList.Add(FromString(AttributeType.ProtectedFromDeletion.ToString))
                UsersPropList.Add(FromString(AttributeType.Notes.ToString))
                ' SecurityGroupMembership and DistributionGroupMembership are offered only to
                ' users, on top of the All, Direct and Indirect membership entries added earlier.
                UsersPropList.Add(FromString(AttributeType.SecurityGroupMembership.ToString))
                UsersPropList.Add(FromString(AttributeType.DistributionGroupMembership.ToString))
                UsersPropList.Add(FromString(AttributeType.GUID.ToString))
                ' Results now holds the 89 user entries.
                Results = UsersPropList

            ' Any value not matched by the seven cases above lands here, and throwing keeps
            ' Results from ever being used while unassigned.
            Case Else
                ' The exception is raised before GetCustomAttributesByObjectType is reached, so
                ' custom attributes are never looked up for an unhandled type.
                Throw New ApplicationException("Invalid object type passed to GetAvailableAttributes function")

        End Select

        ' Custom attributes for the same type are appended after the built-in entries. AddRange
        ' does no duplicate check, so a returned attribute equal to a built-in one appears twice.
        ' If the call returned Nothing, AddRange would throw ArgumentNullException. For example,
        ' the Printers branch yields 15 entries, and two custom printer attributes would make 17
        ' before sorting.
        Results.AddRange(GetCustomAttributesByObjectType(ObjectType))

        ' Sort uses the default comparer for ADAttribute, so ADAttribute must be comparable or
        ' Sort throws InvalidOperationException. This call sets the final order, not the Add
        ' sequence above. List.Sort is not stable, so entries that compare equal may come back in
        ' either order.
        Results.Sort()

        ' The caller receives the sorted list built during this call; nothing here caches it or
        ' shares it between calls.
        Return Results

    End Function

End Class
