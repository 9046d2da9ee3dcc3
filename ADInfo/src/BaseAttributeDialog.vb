Imports System.Windows.Forms
Imports Prinovan.ADInfoLibrary

''' <summary>
''' Base dialog for entering a query parameter value. Derived dialogs add their own inputs, which
''' this class enables or disables by control name.
''' </summary>
Public Class BaseAttributeDialog

    Public Property SpecifiedValue As Object   'Create a property to store the value passed back by the dialog
    Public Property RelativeDirection As Boolean = False
    Public Property RelativeDays As Integer = -1
    Public Property DomainName As String   'Primary domain name
    Public Property ConnectAsPassword As String   'Connect as user's password
    Public Property ConnectAsUsername As String   'Connect as user's username
    Public Property UseSsl As Boolean  'Connect over SSL?
    Public Property NoValue As Boolean
    Public Property AllowNoValue As Boolean = True
    ''' <summary>
    ''' Names listed here stay disabled even when prompting is turned off.
    ''' </summary>
    Protected _ControlNamesToIgnore As New List(Of String)

    ''' <summary>
    ''' Only the form's top-level controls are visited; controls inside containers follow their
    ''' parent's Enabled state. Checking the box disables every input, and unchecking re-enables all
    ''' but the ignored names.
    ''' </summary>
    Private Sub PromptChk_CheckedChanged(sender As Object, e As EventArgs) Handles PromptChk.CheckedChanged   'Used to detect when the user changes if they want to be prompted for this value
        For Each ctrl As Control In Me.Controls
            ' Matching is by Name, so renaming these controls in a derived dialog breaks this
            ' exclusion.
            If (ctrl.Name <> "PromptChk") AndAlso (ctrl.Name <> "TitleLbl") AndAlso (ctrl.Name <> "OKBtn") AndAlso (ctrl.Name <> "CancelBtn") Then    'Ignore these controls
                ' When no-value queries are disallowed, NoValueRadio is skipped so it stays
                ' disabled as set in Load.
                If (ctrl.Name <> "NoValueRadio") OrElse AllowNoValue Then   'Ignore the NoValueRadio control if the user has disallowed no value queries

                    If PromptChk.Checked = False Then   'The prompt checkbox was unchecked
                        If _ControlNamesToIgnore IsNot Nothing AndAlso _ControlNamesToIgnore.Contains(ctrl.Name) = True Then
                            ctrl.Enabled = False
                        Else
                            ctrl.Enabled = True
                        End If
                    Else    'The prompt checkbox was checked
                        ctrl.Enabled = False
                    End If

                End If
            End If

        Next
    End Sub

    Private Sub BaseAttributeDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If AllowNoValue = False Then   'Disallow a no value query
            For Each ctrl As Control In Me.Controls
                If ctrl.Name = "NoValueRadio" Then   'Then disable the control that allows the user to opt for a no value query
                    ctrl.Enabled = False
                    Exit For
                End If
            Next
        End If

        Try
            ' The browse button is optional. A failure to load the icon is only logged, so the
            ' dialog still opens.
            If Me.Controls.ContainsKey("ContainerBrowseBtn") Then   'Attempt to apply an OU icon to the OU browse button if there is one on this dialog
                CType(Me.Controls.Item("ContainerBrowseBtn"), Button).Image = ActiveDirectoryHelper.OUIcon.ToBitmap
            End If

        Catch ex As Exception
            Log.WriteDebugEntry("Error loading OU icon: " & ex.Message)
        End Try

    End Sub
End Class
