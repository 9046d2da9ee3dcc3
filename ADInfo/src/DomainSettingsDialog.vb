' Dialog that gathers the domain, credentials, LDAP and Global Catalog ports and an optional set
' of domain controllers. Radio buttons and the SSL checkbox switch dependent controls on or off
' and reset their values. The controller list is fetched on a background thread through
' ActiveDirectoryHelper, and the result is marshalled back to the UI thread, which refills the
' list and re-enables the form. OK only sets DialogResult once the port and domain checks pass.
Imports Prinovan.ADInfoLibrary
Public Class DomainSettingsDialog
#Region "Public properties"
    ''' <summary>
    ''' Names read after each fetch so that matching list entries come back checked. The Get DCs
    ''' button clears it first, so a manual refetch starts with nothing checked.
    ''' </summary>
    Public Property SelectedDCs As New List(Of String)
#End Region

#Region "Event handlers"

    Private Sub CancelBtn_Click(sender As System.Object, e As System.EventArgs) Handles CancelBtn.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(sender As System.Object, e As System.EventArgs) Handles OKBtn.Click
        Try
            ' OrElse short-circuits, so CInt only sees non-empty numeric text. IsNumeric accepts
            ' text such as "389.6", which CInt rounds to 390. Text too large for an Integer makes
            ' CInt throw, and the Catch below reports that.
            If String.IsNullOrEmpty(LdapPortBox.Text) OrElse Not IsNumeric(LdapPortBox.Text) OrElse CInt(LdapPortBox.Text) < 1 Then
                MessageBox.Show("Please enter a valid LDAP port number. If you are not sure which port number you should use, the standard port number is 389 so it is likely that you are using this port", "Invalid LDAP Port Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If String.IsNullOrEmpty(GcPortBox.Text) OrElse Not IsNumeric(GcPortBox.Text) OrElse CInt(GcPortBox.Text) < 1 Then
                MessageBox.Show("Please enter a valid Global Catalog port number. If you are not sure which port number you should use, the standard port number is 3268 so it is likely that you are using this port", "Invalid LDAP Port Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error checking validity of LDAP and GC port numbers: {0}", ex.Message), "Error Checking Port Numbers", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        ' Only the presence of a dot is checked: "corp" is rejected and "corp.example" passes.
        ' When the current user's domain is selected, the box is empty and not checked.
        If SpecifyDomainRadio.Checked AndAlso Not DomainBox.Text.Contains(".") Then
            MessageBox.Show("Please enter the full DNS name of the domain that you want to query", "Invalid Domain Name Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Setting DialogResult closes the modal dialog and hands the result to the caller.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Clearing the boxes means empty username and password values reach QueryRunner when current
    ''' credentials are used.
    ''' </summary>
    Private Sub CurrentCredentialsRadio_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CurrentCredentialsRadio.CheckedChanged
        If CurrentCredentialsRadio.Checked Then
            UsernameBox.Text = String.Empty
            PasswordBox.Clear()
        End If
        UserLbl.Enabled = Not CurrentCredentialsRadio.Checked
        UsernameBox.Enabled = Not CurrentCredentialsRadio.Checked
        PassLbl.Enabled = Not CurrentCredentialsRadio.Checked
        PasswordBox.Enabled = Not CurrentCredentialsRadio.Checked
    End Sub

    Private Sub CurrentUserDomainRadio_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CurrentUserDomainRadio.CheckedChanged
        If CurrentUserDomainRadio.Checked Then
            DomainBox.Text = String.Empty
        End If
        DomainLbl.Enabled = Not CurrentUserDomainRadio.Checked
        DomainBox.Enabled = Not CurrentUserDomainRadio.Checked
        DomainBrowseBtn.Enabled = Not CurrentUserDomainRadio.Checked

        ' Changing the domain mode forces All DCs, whose handler clears any list fetched for the
        ' previous domain.
        AllDCsRadio.Checked = True
    End Sub

    Private Sub AllDCsRadio_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles AllDCsRadio.CheckedChanged
        If AllDCsRadio.Checked Then
            ' An unchecked radio also raises CheckedChanged, so the list is only cleared when All
            ' DCs becomes selected.
            DCListBox.Items.Clear()
        End If

        GetDCsBtn.Enabled = Not AllDCsRadio.Checked
        DCListBox.Enabled = Not AllDCsRadio.Checked
        SelectAllBtn.Enabled = Not AllDCsRadio.Checked
        DeselectBtn.Enabled = Not AllDCsRadio.Checked
    End Sub

    Private Sub GetDCsBtn_Click(sender As System.Object, e As System.EventArgs) Handles GetDCsBtn.Click
        If SpecifyDomainRadio.Checked AndAlso Not DomainBox.Text.Contains(".") Then
            MessageBox.Show("Please enter the full DNS name of the domain that you want to query", "Invalid Domain Name Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        'Re-build list of DCs
        SelectedDCs.Clear()
        LoadDomainControllers()
    End Sub

    ''' <summary>
    ''' Load a list of the domain controllers for the selected domain
    ''' </summary>
    Private Sub LoadDomainControllers()
        ' QueryRunner only carries the three values into the worker, because Thread.Start passes a
        ' single Object.
        Dim dcRunner As New QueryRunner
        dcRunner.DomainName = Me.DomainBox.Text
        dcRunner.ConnectAsUsername = Me.UsernameBox.Text
        dcRunner.ConnectAsPassword = Me.PasswordBox.Text

        Dim dcThread As New Threading.Thread(AddressOf GetDomainControllers)
        ' A background thread does not keep the process alive if the dialog closes while the fetch
        ' is still running.
        dcThread.IsBackground = True
        dcThread.Start(dcRunner)

        ' DisableForm runs after Start but still before any results are added. The worker reaches
        ' the UI only through Invoke, and that waits until this handler returns.
        DisableForm()
    End Sub

    Private Sub GetDomainControllers(Args As Object)
        Dim RunArgs As QueryRunner = CType(Args, QueryRunner)

        Try
            ' Runs on the worker thread. Any exception from the lookup is routed to the failure
            ' path, so the form is always re-enabled.
            Dim dcList = ActiveDirectoryHelper.GetDomainControllers(RunArgs.DomainName, RunArgs.ConnectAsUsername, RunArgs.ConnectAsPassword)
            GetDomainControllersSuccess(dcList)
        Catch ex As Exception
            GetDomainControllersFail(ex.Message)
        End Try
    End Sub

    Private Sub GetDomainControllersSuccess(DcList As List(Of String))
        ' On the worker thread, the method re-enters itself on the UI thread through Invoke. The
        ' worker blocks until the list has been filled.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of List(Of String))(AddressOf GetDomainControllersSuccess), DcList)
            Return
        End If

        ' The dialog may have been closed while the fetch ran, so a disposed form is left
        ' untouched.
        If Not Me.IsDisposed Then
            EnableForm()

            For Each Controller In DcList
                DCListBox.Items.Add(Controller)
            Next

            ' For each remembered name, every list entry is compared, so duplicates in the list
            ' are all checked.
            For Each Controller In SelectedDCs
                For i = DCListBox.Items.Count - 1 To 0 Step -1
                    If Controller = CStr(DCListBox.Items(i)) Then
                        DCListBox.SetItemChecked(i, True)
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub GetDomainControllersFail(ErrorMessage As String)
        If Me.InvokeRequired Then
            ' Same marshalling as the success path, so the message box is shown by the UI thread.
            Me.Invoke(New Action(Of String)(AddressOf GetDomainControllersFail), ErrorMessage)
            Return
        End If

        If Not Me.IsDisposed Then
            EnableForm()
            MessageBox.Show(String.Format("Failed to retrieve list of domain controllers due to the following error: {0}{1}", vbNewLine, ErrorMessage), "Error Getting Domain Controller List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Reverses DisableForm. OK stays disabled while a fetch runs, so the dialog cannot be accepted
    ''' with a half-filled list.
    ''' </summary>
    Private Sub EnableForm()
        ProgBar.Visible = False
        DomainBrowseBtn.Enabled = True
        CredentialsGroupBox.Enabled = True
        DomainControllersGroupBox.Enabled = True
        DomainGroupBox.Enabled = True
        OKBtn.Enabled = True
    End Sub

    Private Sub DisableForm()
        DomainBrowseBtn.Enabled = False
        DCListBox.Items.Clear()
        OKBtn.Enabled = False

        ProgBar.Visible = True
        CredentialsGroupBox.Enabled = False
        DomainControllersGroupBox.Enabled = False
        DomainGroupBox.Enabled = False
    End Sub

    Private Sub DomainSettingsDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Opening the dialog with specific DCs chosen fetches at once, using whatever domain and
        ' credentials are already in the boxes.
        If SpecificDCsRadio.Checked Then LoadDomainControllers()
        Try
            ' A failure to load the icon is only logged, and the button keeps its default look.
            DomainBrowseBtn.Image = ActiveDirectoryHelper.DomainIcon.ToBitmap
        Catch ex As Exception
            Log.WriteDebugEntry(String.Format("Error getting domain icon: {0}", ex.Message))
        End Try
    End Sub

    Private Sub DomainBrowseBtn_Click(sender As System.Object, e As System.EventArgs) Handles DomainBrowseBtn.Click
        Using selectDomainDialog As New SelectDomainDialog
            If (selectDomainDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                DomainBox.Text = selectDomainDialog.SelectedDomainName
                ' Picking a new domain invalidates the old controller list, so the dialog switches
                ' back to All DCs.
                Me.AllDCsRadio.Checked = True
            End If
        End Using
    End Sub

    Private Sub DeselectBtn_Click(sender As System.Object, e As System.EventArgs) Handles DeselectBtn.Click
        ' These buttons are disabled along with the list, but the guard also stops checks from
        ' changing while the list is inactive.
        If DCListBox.Enabled Then
            For i = 0 To DCListBox.Items.Count - 1
                DCListBox.SetItemChecked(i, False)
            Next
        End If
    End Sub

    Private Sub SelectAllBtn_Click(sender As System.Object, e As System.EventArgs) Handles SelectAllBtn.Click
        If DCListBox.Enabled Then
            For i = 0 To DCListBox.Items.Count - 1
                DCListBox.SetItemChecked(i, True)
            Next
        End If
    End Sub

    Private Sub UseSslChk_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles UseSslChk.CheckedChanged
        ' Toggling SSL overwrites any custom ports with the standard ones: 636/3269 with SSL,
        ' 389/3268 without.
        If UseSslChk.Checked Then
            LdapPortBox.Text = "636"
            GcPortBox.Text = "3269"
        Else
            LdapPortBox.Text = "389"
            GcPortBox.Text = "3268"
        End If
    End Sub

#End Region

End Class
