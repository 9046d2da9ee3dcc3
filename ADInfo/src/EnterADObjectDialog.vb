''' <summary>
''' The lookup path is used only while Checked is True; any edit to NameBox or entering manual mode
''' resets it, so OK then needs a new check.
''' </summary>
Public Class EnterADObjectDialog
    Inherits BaseAttributeDialog

    'A nice simple dialog that allows the user to enter the name of an object in Active Directory. This object is then found so
    'its path can be extracted
    Private Checked As Boolean = False

    'This property stores the filter applied to the object that is being found in the domain, i.e. what classes the object
    'can belong to
    Public Property BaseFilter As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' SpecifiedValue comes from the lookup, or from PathBox when entering the path manually. No
    ''' Value sets NoValue instead.
    ''' </summary>
    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        'Check the object's name has been checked, or the user just wants to delete the value (button disabled), or they
        'want to enter the LDAP path manually
        If Not Me.PromptChk.Checked AndAlso Not Me.NoValueRadio.Checked AndAlso Not Me.ManualChk.Checked AndAlso Not Checked Then
            MessageBox.Show("Please use the Check Name button to confirm the object specified exists in Active Directory before proceeding", "Name Not Checked", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If NoValueRadio.Checked Then
            Me.NoValue = True

        ElseIf Me.ValueRadio.Checked AndAlso Me.ManualChk.Checked Then
            'Check the user has actually entered a path
            If String.IsNullOrEmpty(Me.PathBox.Text) Then
                MessageBox.Show("Please enter a valid LDAP path", "No LDAP Path Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            'Remove the LDAP:// prefix from the path entered
            SpecifiedValue = Me.PathBox.Text.Replace("LDAP://", String.Empty)

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CheckNameBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckNameBtn.Click
        'Start the progress bar
        Me.ProgBar.Visible = True

        ' Every control, Cancel included, stays disabled until FindObjectsFinished runs, which
        ' happens on both success and failure.
        For Each ctrl As Control In Me.Controls
            ctrl.Enabled = False
        Next

        'Apply filter using * as wildcard rather than blank
        Dim ObjectName As String = String.Empty
        ' "*" becomes an empty name, so the trailing "*" in the filter matches every object
        ' allowed by BaseFilter.
        If Me.NameBox.Text <> "*" Then ObjectName = EscapeFilterValue(Me.NameBox.Text)

        'Attempt to find the object in the domain
        Dim Filter As String = Me.BaseFilter

        'If looking for users/groups/computers then check on both sAMAccountName AND cn attributes
        'Certain objects such as containers might not have the sAMAccountName attribute so cn has to be used
        If Filter.Contains("sAMAccountType") Then
            ' The name is a prefix match on either sAMAccountName or cn.
            Filter = Filter.Insert(0, "(&") & _
                                    "(|" & _
                                        "(sAMAccountName=" & ObjectName & "*)" & _
                                        "(cn=" & ObjectName & "*)" & _
                                    "))"

        Else
            ' Example: BaseFilter "(objectClass=group)" and name "adm" give
            ' "(&(objectClass=group)(cn=adm*))".
            Filter = Filter.Insert(0, "(&") & _
                                     "(cn=" & ObjectName & "*))"
        End If

        Dim th As New System.Threading.Thread(AddressOf Me.FindObjects)
        ' A background thread does not keep the process alive if the application exits during a
        ' slow query.
        th.IsBackground = True
        th.Start(Filter)
    End Sub

    ' "*" is left as typed so that it still works as a wildcard.
    Private Shared Function EscapeFilterValue(ByVal Value As String) As String
        Return Value.Replace("\", "\5c").Replace("(", "\28").Replace(")", "\29").Replace(ControlChars.NullChar, "\00")
    End Function

    ''' <summary>
    ''' Runs on the worker thread; every outcome ends in FindObjectsFinished, directly or through
    ''' FindObjectsFailed.
    ''' </summary>
    Private Sub FindObjects(ByVal Filter As Object)
        Try
            Dim ah As New Prinovan.ADInfoLibrary.ActiveDirectoryHelper
            ah.Username = ConnectAsUsername
            ah.Password = ConnectAsPassword
            ah.UseSsl = UseSsl

            Dim Results As List(Of Prinovan.ADInfoLibrary.QueryResultItem) = ah.FindObjectsWithName(CStr(Filter), DomainName)
            Me.FindObjectsFinished(Results)
        Catch ex As Exception
            Me.FindObjectsFailed(ex.Message)
        End Try
    End Sub

    Private Sub FindObjectsFailed(ByVal ErrorMessage As String)
        ' Invoke blocks the worker until the message box is closed on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf Me.FindObjectsFailed), ErrorMessage)

        Else
            MessageBox.Show(ErrorMessage, "Error Finding Object", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Nothing re-enables the controls and resets the checked state without also showing
            ' "not found".
            Me.FindObjectsFinished(Nothing)

        End If
    End Sub

    Private Sub FindObjectsFinished(ByVal Results As List(Of Prinovan.ADInfoLibrary.QueryResultItem))
        ' If the dialog was disposed while the search ran, the results are dropped.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of List(Of Prinovan.ADInfoLibrary.QueryResultItem))(AddressOf Me.FindObjectsFinished), Results)

        ElseIf Not Me.IsDisposed Then
            'Stop the progress bar
            Me.ProgBar.Visible = False

            ' NoValueRadio stays disabled when AllowNoValue is False.
            For Each ctrl As Control In Me.Controls
                'Don't enable the ctrl if it is the NoValue radio button and the object's path is not allowed to be empty
                If ctrl.Name = "NoValueRadio" AndAlso Not AllowNoValue Then Continue For

                ctrl.Enabled = True
            Next

            'This means that the object couldn't be found in the domain
            If Results Is Nothing Then
                'Username/password could be incorrect, and doesn't have rights to read AD. Access denied will be reported in this case
                NameNotChecked()
                Return
            End If

            'One result found in AD
            If Results.Count = 1 Then
                SpecifiedValue = CStr(Results(0).Attributes("distinguishedName"))
                'Display cn attribute of object found
                NameBox.Text = Prinovan.ADInfoLibrary.ActiveDirectoryHelper.GetCnFromDistinguishedName(CStr(SpecifiedValue))
                ' This must come after the NameBox assignment. Its TextChanged handler calls
                ' NameNotChecked, which would clear Checked and PathBox.
                NameChecked()
                PathBox.Text = CStr(SpecifiedValue)

            ElseIf Results.Count < 1 Then
                NameNotChecked()
                MessageBox.Show("The specified object could not be found in the domain", "Object Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ElseIf Results.Count > 1 Then
                'There was more than one object found with the specified name
                Using dlg As New SelectObjectForm
                    'Populate the dialog with the results
                    For i As Integer = 0 To Results.Count - 1
                        ' Each result fills the row just added; the column names must match those
                        ' in SelectObjectForm's grid.
                        dlg.ResultsDGV.Rows.Add()
                        dlg.ResultsDGV.Rows(dlg.ResultsDGV.RowCount - 1).Cells("PathCol").Value = CStr(Results(i).Attributes("distinguishedName"))
                        dlg.ResultsDGV.Rows(dlg.ResultsDGV.RowCount - 1).Cells("CnCol").Value = CStr(Results(i).Attributes("cn"))
                        dlg.ResultsDGV.Rows(dlg.ResultsDGV.RowCount - 1).Cells("DescriptionCol").Value = CStr(Results(i).Attributes("description"))
                    Next

                    Dim dr As DialogResult = dlg.ShowDialog()

                    If dr = Windows.Forms.DialogResult.OK Then
                        SpecifiedValue = dlg.SelectedObjectPath
                        'Display cn attribute of objects found
                        Me.NameBox.Text = Prinovan.ADInfoLibrary.ActiveDirectoryHelper.GetCnFromDistinguishedName(CStr(SpecifiedValue))
                        ' As above, this follows the NameBox change so the checked state is not
                        ' reset.
                        Me.NameChecked()
                        PathBox.Text = CStr(SpecifiedValue)

                    Else
                        'No objects were selected
                        Me.NameNotChecked()

                    End If
                End Using
            End If

        End If
    End Sub

    Private Sub NameBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameBox.TextChanged
        ' An empty name cannot be checked.
        CheckNameBtn.Enabled = (NameBox.TextLength > 0)

        'Reset the checked status
        NameNotChecked()
    End Sub

    Private Sub NameNotChecked()
        CheckNameLbl.Text = "Name not checked"
        Checked = False
        CheckNameImage.Image = My.Resources.info_16
        ' Any edit to the name discards the path found earlier.
        PathBox.Clear()
    End Sub

    Private Sub NameChecked()
        Me.Checked = True
        Me.CheckNameLbl.Text = "Name checked"
        Me.CheckNameImage.Image = My.Resources.ok_16
    End Sub

    Private Sub ValueRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ValueRadio.CheckedChanged
        NameBox.Enabled = ValueRadio.Checked
        CheckNameBtn.Enabled = ValueRadio.Checked
        PathBox.Enabled = ValueRadio.Checked
        CheckNameLbl.Enabled = ValueRadio.Checked
    End Sub

    Private Sub NoValueRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoValueRadio.CheckedChanged
        If NoValueRadio.Checked Then
            Me._ControlNamesToIgnore.AddRange(New String() {"NameBox", "CheckNameBtn", "PathBox", "CheckNameLbl"})

        Else
            Me._ControlNamesToIgnore.Clear()

        End If

    End Sub

    Private Sub ManualChk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ManualChk.CheckedChanged
        If ManualChk.Checked Then
            'Show the path box so the user can enter the path manually
            NameBox.Clear()
            ' Clearing NameBox above already ran NameNotChecked, so the found path is gone before
            ' typing starts.
            PathBox.ReadOnly = False
            CheckNameBtn.Enabled = False
            NameBox.Enabled = False
            'Remove indication that the path found may not be correct
            CheckNameImage.Hide()
            CheckNameLbl.Hide()

        Else
            'Disable the path box to force user to use name box to set the object's path
            PathBox.ReadOnly = True
            ' A typed path is discarded when leaving manual mode. Checked is already False, so OK
            ' needs a new check.
            PathBox.Clear()
            CheckNameBtn.Enabled = (NameBox.TextLength > 0)
            NameBox.Enabled = True
            CheckNameImage.Show()
            CheckNameLbl.Show()

        End If
    End Sub

End Class
