' Shows a Windows Forms dialog where the user chooses which ADAttribute items a query outputs and
' which container it searches, and exposes the choices through properties. The caller sets
' DomainName, the credentials and SelectedAttributes before showing it. Load checks the required
' attributes and any that were selected before. OK validates the form, copies the checked items
' and options into the backing fields and closes with DialogResult OK. Cancel and Add Custom both
' close with Cancel, and only Add Custom sets AddAttributes, so the caller reads that flag to tell
' them apart.
Imports Prinovan.ADInfoLibrary

Public Class SelectAttributesAndContainerDialog
    ''' <summary>
    ''' Only AddCustomBtn_Click sets this to True, so it stays False after OK or a plain cancel.
    ''' </summary>
    Private _AddAttributes As Boolean = False
    Private _DomainName As String = String.Empty
    Private _ConnectionUsername As String = String.Empty
    ''' <summary>
    ''' The credentials and DomainName are passed unchanged to the container browser in
    ''' BrowseBtn_Click.
    ''' </summary>
    Private _ConnectionPassword As String = String.Empty
    ''' <summary>
    ''' Filled from OUBox only on OK, and empty for a whole-domain search because unchecking OUChk
    ''' clears the box.
    ''' </summary>
    Private _SelectedPath As String = String.Empty
    Private _IncludeSub As Boolean
    Private _DoNotCacheGroupMembers As Boolean
    ''' <summary>
    ''' On load this is read as the previous selection, and on OK it is replaced by a new list, so a
    ''' list reference the caller held beforehand does not show the new result.
    ''' </summary>
    Private _SelectedAttributes As New List(Of ADAttribute)
    Private _WriteDirectToCsv As Boolean
    Public Property AddAttributes() As Boolean
        Get
            Return _AddAttributes
        End Get
        Set(ByVal value As Boolean)
            _AddAttributes = value
        End Set
    End Property
    Public Property DomainName() As String
        Get
            Return _DomainName
        End Get
        Set(ByVal value As String)
            _DomainName = value
        End Set
    End Property
    Public Property ConnectionUsername() As String
        Get
            Return _ConnectionUsername
        End Get
        Set(ByVal value As String)
            _ConnectionUsername = value
        End Set
    End Property
    Public Property ConnectionPassword() As String
        Get
            Return _ConnectionPassword
        End Get
        Set(ByVal value As String)
            _ConnectionPassword = value
        End Set
    End Property
    Public Property SelectedPath() As String
        Get
            Return _SelectedPath
        End Get
        Set(ByVal value As String)
            _SelectedPath = value
        End Set
    End Property
    Public Property IncludeSub() As Boolean
        Get
            Return _IncludeSub
        End Get
        Set(ByVal value As Boolean)
            _IncludeSub = value
        End Set
    End Property
    Public Property DoNotCacheGroupMembers() As Boolean
        Get
            Return _DoNotCacheGroupMembers
        End Get
        Set(ByVal value As Boolean)
            _DoNotCacheGroupMembers = value
        End Set
    End Property
    Public Property SelectedAttributes() As List(Of ADAttribute)
        Get
            Return _SelectedAttributes
        End Get
        Set(ByVal value As List(Of ADAttribute))
            _SelectedAttributes = value
        End Set
    End Property
    Public Property WriteDirectToCsv() As Boolean
        Get
            Return _WriteDirectToCsv
        End Get
        Set(ByVal value As Boolean)
            _WriteDirectToCsv = value
        End Set
    End Property
    Private Sub SelectAttributesAndContainerDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set the Browse button image
        Try
            ' If the icon cannot be loaded, the exception is swallowed and the button keeps no
            ' image rather than stopping the form from opening.
            BrowseBtn.Image = Prinovan.ADInfoLibrary.ActiveDirectoryHelper.OUIcon.ToBitmap

        Catch ex As Exception

        End Try

        'check if there is a forced search location or not and disable the options if there is
        SearchLocationGroupBox.Enabled = Not Helper.ForceDefaultSearchLocation

        'check any items that are required
        For i = 0 To AttributesListBox.Items.Count - 1
            ' Every item's Tag must hold an ADAttribute, or DirectCast throws. Required attributes
            ' are always checked, and others are checked only when the list's Contains finds them
            ' in SelectedAttributes.
            If DirectCast(AttributesListBox.Items(i).Tag, ADAttribute).IsRequired Then
                AttributesListBox.Items(i).Checked = True
            Else
                If SelectedAttributes.Contains(DirectCast(AttributesListBox.Items(i).Tag, ADAttribute)) Then
                    AttributesListBox.Items(i).Checked = True
                End If
            End If
        Next
    End Sub
    Private Sub BrowseBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseBtn.Click
        'show the select container dialog
        Dim diag As New Prinovan.ActiveDirectory.Dialogs.SelectContainerDialog
        diag.DomainName = DomainName
        diag.Username = ConnectionUsername
        diag.Password = ConnectionPassword
        diag.Title = "Select the container or OU to be searched"
        ' The container box changes only when the browser returns a true result, so cancelling it
        ' keeps the earlier path.
        If diag.ShowDialog Then
            OUBox.Text = diag.SelectedContainer
        End If
    End Sub
    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        'validate selection
        If OUChk.Checked Then
            'OU search was selected
            If OUBox.TextLength < 1 Then
                ' Returning without setting DialogResult keeps the dialog open so the user can
                ' correct the choice, and every Exit Sub below works the same way.
                MessageBox.Show("Please select a container or choose to search the entire domain", "No Container Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub

            End If
        End If
        If AttributesListBox.CheckedItems.Count < 1 Then
            MessageBox.Show("Please select at least one attribute to be included in the query output", "No Attributes Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Required attributes can be unchecked after load, for example by Deselect All, so they
        ' are checked again here. The first unchecked one is named and validation stops there.
        For i As Integer = 0 To AttributesListBox.Items.Count - 1
            Dim item = AttributesListBox.Items(i)
            If DirectCast(item.Tag, ADAttribute).IsRequired Then
                If item.Checked Then
                    Continue For
                End If
                MessageBox.Show("A required attribute (" & item.Text & ") has not been selected for inclusion in the output. Please select this attribute before continuing.", "Required Attribute Not Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next
        If DirectCsvChk.Checked Then
            ' Any answer other than Yes leaves the dialog open with none of the fields updated.
            If MessageBox.Show("You should only use the option to export results directly to CSV file if you are experiencing out of memory errors due to extremely large numbers of results. Results written directly to CSV file will not be sorted in any order." & vbCrLf & vbCrLf & "Are you sure you want to continue with this option enabled?", "Direct Export Information", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        If NoCacheChk.Checked Then
            If MessageBox.Show("You should only use the option not to cache group membership information if you are experiencing out of memory errors due to extremely large numbers of groups. This may make your query take much longer to complete." & vbCrLf & vbCrLf & "Are you sure you want to continue with this option enabled?", "Group Cache Information", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        'Add stuff to _SelectedAttributes
        _SelectedAttributes = New List(Of ADAttribute)
        ' Attributes are stored in the order of CheckedItems, and this runs only after every
        ' validation has passed, so a rejected OK leaves the old selection intact.
        For Each item As ListViewItem In AttributesListBox.CheckedItems
            _SelectedAttributes.Add(DirectCast(item.Tag, ADAttribute))
        Next
        'Add stuff to _SelectedPath
        _SelectedPath = OUBox.Text
        _IncludeSub = IncludeSubChk.Checked
        _DoNotCacheGroupMembers = NoCacheChk.Checked
        _WriteDirectToCsv = DirectCsvChk.Checked
        ' A whole-domain search always includes sub-containers whatever IncludeSubChk shows,
        ' matching the state that OUChk_CheckedChanged_1 puts the checkbox in.
        If Not OUChk.Checked Then
            'include sub containers will be checked and option disabled.
            _IncludeSub = True
        End If
        ' Setting DialogResult on a modal form closes it and returns OK to the caller's
        ' ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBtn.Click
        'close form with a cancel result
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub
    Private Sub SelectAllBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllBtn.Click
        For i = 0 To AttributesListBox.Items.Count - 1
            AttributesListBox.Items(i).Checked = True
        Next
    End Sub

    ''' <summary>
    ''' This also unchecks required attributes, which OK then refuses until they are checked again.
    ''' </summary>
    Private Sub DeselectAllBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeselectAllBtn.Click
        For i = 0 To AttributesListBox.Items.Count - 1
            AttributesListBox.Items(i).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' When OU search is turned off, the path is cleared and IncludeSubChk is checked before it is
    ''' disabled, so its state stays consistent with the forced value on OK.
    ''' </summary>
    Private Sub OUChk_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUChk.CheckedChanged
        'clear the container choice if OU based search is disabled.
        If Not OUChk.Checked Then
            OUBox.Clear()
            IncludeSubChk.Checked = True

        End If
        BrowseBtn.Enabled = OUChk.Checked
        IncludeSubChk.Enabled = OUChk.Checked
    End Sub

    Private Sub AddCustomBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCustomBtn.Click
        ' The flag is set before closing with Cancel so the caller can tell a request to add
        ' custom attributes from a plain cancel. None of the selection fields are updated on this
        ' path.
        _AddAttributes = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
