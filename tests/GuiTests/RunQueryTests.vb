''' <summary>
''' Runs queries from the main window against the test domain. One has a prompted parameter, a
''' chosen attribute and a chosen container; the other uses a wrong password. The answers follow the
''' windows in the order they open. CloseWhenFinished waits for the progress window to finish and
''' returns its error rows.
''' </summary>
<Collection("Gui")>
Public Class RunQueryTests

    <Fact>
    Public Sub APromptedQueryRunsInTheChosenContainerAndFillsTheGrid()
        Using Main = StartMainForm()
            Connect(Main)
            SelectQuery(Main, Main.UsersListView, "Users with specified last name")
            Dim Errors As List(Of String) = Nothing
            Dim Containers As New List(Of String)
            Answering(Sub() Main.RunQueryBtn.PerformClick(),
                      Sub(Prompt)
                          CType(Prompt, EnterPlainStringDialog).StringValueBox.Text = "Smith"
                          CType(Prompt, EnterPlainStringDialog).OKBtn.PerformClick()
                      End Sub,
                      Sub(Window)
                          Dim Choose = CType(Window, SelectAttributesAndContainerDialog)
                          Choose.AttributesListBox.Items.Cast(Of ListViewItem).First(Function(Item) Item.Text = "Display Name").Checked = True
                          Choose.OUChk.Checked = True
                          ' BrowseBtn opens the container picker, answered by the third action
                          ' before OKBtn runs.
                          Choose.BrowseBtn.PerformClick()
                          Choose.OKBtn.PerformClick()
                      End Sub,
                      Sub(Picker)
                          Dim List = Picker.Controls.OfType(Of ListBox).Single
                          Containers.AddRange(List.Items.Cast(Of String))
                          List.SelectedItem = "OU=Staff,DC=adinfo,DC=test"
                          ' Setting DialogResult ends the modal picker without a button.
                          Picker.DialogResult = DialogResult.OK
                      End Sub,
                      Sub(Progress) Errors = CloseWhenFinished(Progress))

            Assert.Empty(Errors)
            Assert.Contains("OU=Sales,OU=Staff,DC=adinfo,DC=test", Containers)
            ' Only one user matches the last name Smith inside the chosen container.
            Assert.Equal("1 object found", Main.StatusLbl.Text)
            Assert.Equal("Alice Smith", Main.OutputDGV.Rows(0).Cells("Cn").Value)
            Assert.Equal("Alice Smith", Main.OutputDGV.Rows(0).Cells("DisplayName").Value)
        End Using
    End Sub

    <Fact>
    Public Sub AWrongPasswordShowsTheErrorInTheProgressWindow()
        Using Main = StartMainForm()
            Connect(Main, "wrong password")
            SelectQuery(Main, Main.UsersListView, "All users")
            Dim Errors As List(Of String) = Nothing
            ' The attributes window is answered with OK as offered, then the progress window is
            ' read for errors.
            Answering(Sub() Main.RunQueryBtn.PerformClick(), Ok, Sub(Progress) Errors = CloseWhenFinished(Progress))

            Assert.Contains(Errors, Function(E) E.StartsWith("Error binding to specified domain"))
            ' A failed bind leaves the grid empty.
            Assert.Equal(0, Main.OutputDGV.RowCount)
        End Using
    End Sub

End Class
