' Stand-in for the maker's container picker (Prinovan.ActiveDirectory.Dialogs.SelectContainerDialog),
' which can't be had: a plain Windows Forms window listing the domain and its containers and OUs,
' read over LDAP. Only the members AD Info calls. Compiled into the GUI.
' Searchers are not disposed: now and then Mono's DirectorySearcher.Dispose fails in its LDAP client.
Imports System.DirectoryServices
Imports System.Windows.Forms

Namespace Global.Prinovan.ActiveDirectory.Dialogs

    Public Class SelectContainerDialog

        Public Property Title As String = "Select a container"
        Public Property DomainName As String
        Public Property Username As String
        Public Property Password As String

        ''' <summary>The distinguished name of the chosen container</summary>
        Public Property SelectedContainer As String

        ''' <summary>The window while it is shown</summary>
        Public Property Window As Form

        ''' <summary>Shows the list of containers; True when one was chosen with OK, False on cancel</summary>
        Public Function ShowDialog() As Boolean?
            Dim Domain As String = If(String.IsNullOrEmpty(DomainName), Environment.GetEnvironmentVariable("USERDNSDOMAIN"), DomainName)
            Dim DomainDn As String = "DC=" & Domain.Replace(".", ",DC=")
            Dim Containers As New List(Of String)
            Using Root As New DirectoryEntry("LDAP://" & Domain & "/" & DomainDn)
                If Not String.IsNullOrEmpty(Username) Then
                    Root.Username = Username
                    Root.Password = Password
                End If
                Dim Searcher As New DirectorySearcher(Root, "(&(|(objectClass=organizationalUnit)(objectClass=container)(objectClass=builtinDomain))(!(showInAdvancedViewOnly=TRUE)))", {"distinguishedName"})
                Searcher.PageSize = 1000
                For Each Result As SearchResult In Searcher.FindAll
                    Containers.Add(CStr(Result.Properties("distinguishedName")(0)))
                Next
            End Using
            Containers.Sort(Function(A, B) String.Compare(String.Join(",", A.Split(","c).Reverse), String.Join(",", B.Split(","c).Reverse), True))

            Window = New Form With {.Text = Title, .Width = 480, .Height = 400, .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False}
            Dim List As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
            List.Items.Add(DomainDn)
            List.Items.AddRange(Containers.ToArray)
            List.SelectedIndex = 0
            Dim Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            Dim CancelBtn As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim OKBtn As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Buttons.Controls.AddRange({CancelBtn, OKBtn})
            Window.Controls.AddRange({List, Buttons})
            Window.AcceptButton = OKBtn
            Window.CancelButton = CancelBtn
            AddHandler List.DoubleClick, Sub() Window.DialogResult = DialogResult.OK

            Using Window
                If Window.ShowDialog() = DialogResult.OK AndAlso List.SelectedItem IsNot Nothing Then
                    SelectedContainer = CStr(List.SelectedItem)
                    Return True
                End If
            End Using
            Return False
        End Function

    End Class

End Namespace
