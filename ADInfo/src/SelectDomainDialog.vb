' Shows a modal list of the domains returned by ActiveDirectoryHelper and lets the user pick one.
' On load it adds the domain icon to the image list, then adds one tree node per domain. OK and a
' double-click on the tree both go through DomainSelected, which stores the chosen node's text in
' SelectedDomainName and ends the dialog with OK. Cancel ends it without changing the name.
Imports System.Windows.Forms
Imports Prinovan.ADInfoLibrary
Imports System.Drawing

Public Class SelectDomainDialog
    ''' <summary>
    ''' Starts empty, so a caller reading it after Cancel gets an empty string unless it was set
    ''' beforehand.
    ''' </summary>
    Private _SelectedDomainName As String = String.Empty

    ''' <summary>
    ''' The selected domain name
    ''' </summary>
    Public Property SelectedDomainName() As String
        Get
            Return _SelectedDomainName
        End Get
        Set(ByVal Value As String)
            _SelectedDomainName = Value
        End Set
    End Property

    ''' <summary>
    ''' Setup the form...
    ''' </summary>
    Private Sub SelectDomainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            'Get domain icon
            DomainImage.Images.Add(ActiveDirectoryHelper.DomainIcon)
        Catch ex As Exception
            'Problem getting the domain icon, just continue
            Log.WriteDebugEntry("Error getting domain icon: " & ex.Message)
        End Try
        Dim domains As List(Of String) = Nothing
        ' On failure the error is shown and the dialog is cancelled before the loop, so the loop
        ' never sees a Nothing list.
        Try
            domains = ActiveDirectoryHelper.GetAvailableDomains()
        Catch ex As Exception
            MessageBox.Show("The following error was encountered whilst trying to enumerate domains: " & vbCrLf & ex.Message, "Error Getting Domains", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.Cancel
            Return
        End Try

        'List the domains
        For Each domainName As String In domains
            ' Key and text are both the domain name; image index 0 is the domain icon added above.
            DomainsTreeView.Nodes.Add(domainName, domainName, 0)
        Next
    End Sub

    ''' <summary>
    ''' User picked ok...
    ''' </summary>
    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        DomainSelected()
    End Sub

    ''' <summary>
    ''' The user has selected a domain
    ''' </summary>
    Private Sub DomainSelected()
        'Make sure one domain is picked
        If DomainsTreeView.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a domain or click the Cancel button to exit this window without making any changes", "No Domain Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Returning without setting DialogResult keeps the dialog open for another choice.
            Return
        End If

        SelectedDomainName = DomainsTreeView.SelectedNode.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub DomainsTreeView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles DomainsTreeView.DoubleClick
        ' Uses the same selection check as the OK button.
        DomainSelected()
    End Sub
End Class
