''' <summary>
''' Query design is for the standard edition: these tests start behind the edition check
''' </summary>
<Collection("Gui")>
Public Class QueryDesignTests

    ''' <summary>Answers for the Add Parameter window and the value window it opens: attribute, operator and text value</summary>
    Private Shared Function AddParameter(Attribute As String, OperatorName As String, Value As String) As Action(Of Form)()
        ' Two answers in the order the windows open: the Add Parameter window, then the value
        ' window its EditBtn opens. The Add Parameter OKBtn runs only after the value window has
        ' been answered and closed.
        Return {Sub(Window)
                    Dim Add = CType(Window, AddParameterDialog)
                    ' First throws if no attribute with that display name is offered, failing the
                    ' answer and closing the window.
                    Add.AttributeCbo.SelectedItem = Add.AttributeCbo.Items.Cast(Of ADAttribute).First(Function(A) A.DisplayName = Attribute)
                    ' OperatorName must be text that FromString accepts.
                    Add.OperatorCbo.SelectedItem = QueryParameterOperator.FromString(OperatorName)
                    Add.EditBtn.PerformClick()
                    Add.OKBtn.PerformClick()
                End Sub,
                Sub(Window)
                    CType(Window, EnterPlainStringDialog).StringValueBox.Text = Value
                    Ok(Window)
                End Sub}
    End Function

    <Fact>
    Public Sub AQueryIsDesignedSavedLoadedEditedRenamedAndDeleted()
        Helper.IsFreeEdition = False
        ' Makes New Query open the new query options window first, which the first answer expects.
        Helper.ShowNewQueryOptionsDialog = True
        Dim SavedAs As String = Nothing
        Try
            Using Main = StartMainForm()
                SavedAs = Path.Combine(Helper.DefaultUserQueryFilePath, "Smiths.xml")
                ' Answers for the whole chain. First come the options window and the design form,
                ' whose AddBtn opens Add Parameter and its value window. The last is the message
                ' after OK, whose title must be Query Saved.
                Dim Answers As New List(Of Action(Of Form)) From {
                    Sub(Options)
                        CType(Options, NewQueryOptionsDialog).BlankQueryRadio.Checked = True
                        CType(Options, NewQueryOptionsDialog).NextBtn.PerformClick()
                    End Sub,
                    Sub(Window)
                        Dim Design = CType(Window, QueryDesignForm)
                        Design.TypeCbo.SelectedItem = Design.TypeCbo.Items.Cast(Of ObjectTypeAndString).First(Function(T) T.TypeValue = Query.ObjectType.Users)
                        Design.NameBox.Text = "Smiths"
                        Design.FilePathBox.Text = SavedAs
                        Design.AddBtn.PerformClick()
                        Design.OKBtn.PerformClick()
                    End Sub}
                Answers.AddRange(AddParameter("Last Name", "begins with", "Smith"))
                Answers.Add(Ok)
                Assert.Contains("Query Saved", Answering(Sub() Main.NewQueryBtn.PerformClick(), Answers.ToArray))
            End Using
            ' Read from disk, so the check covers what was written and not what the form held.
            Assert.Equal("Smith", CStr(QueryFile.LoadFromFile(SavedAs).Parameters.Single.Value))

            Using Main = StartMainForm()
                SelectQuery(Main, Main.UsersListView, "Smiths")
                Dim Shown As String = Nothing
                Answering(Sub() Main.PropertiesToolStripMenuItem.PerformClick(),
                          Sub(Window)
                              Dim Properties = CType(Window, ViewQueryPropertiesForm)
                              ' Title, location and parameter lines joined, checked below for the
                              ' name, the path and the Smith value.
                              Shown = Properties.TitleLbl.Text & "|" & Properties.LocationBox.Text & "|" & String.Join(",", Properties.ParametersListBox.Items.Cast(Of String))
                              Properties.OKBtn.PerformClick()
                          End Sub)
                Assert.StartsWith("Smiths|" & SavedAs & "|", Shown)
                Assert.Contains("Smith", Shown)

                ' The design form opens with the saved query; its answer adds a second parameter
                ' and saves again.
                Dim EditAnswers As New List(Of Action(Of Form)) From {
                    Sub(Window)
                        CType(Window, QueryDesignForm).AddBtn.PerformClick()
                        CType(Window, QueryDesignForm).OKBtn.PerformClick()
                    End Sub}
                EditAnswers.AddRange(AddParameter("First Name", "begins with", "A"))
                EditAnswers.Add(Ok)
                ' Each command acts on the list selection, so the query is selected by name before
                ' each one.
                SelectQuery(Main, Main.UsersListView, "Smiths")
                Answering(Sub() Main.EditQueryBtn.PerformClick(), EditAnswers.ToArray)
                ' The original parameter plus the one just added.
                Assert.Equal(2, QueryFile.LoadFromFile(SavedAs).Parameters.Count)

                SelectQuery(Main, Main.UsersListView, "Smiths")
                Answering(Sub() Main.RenameToolStripMenuItem.PerformClick(),
                          Sub(Window)
                              Dim Rename = CType(Window, RenameQueryForm)
                              Rename.NewNameBox.Text = "Smiths in staff"
                              ' With RenameXmlChk checked the file is renamed too, so the old path
                              ' must be gone and the new file must hold the new name.
                              Rename.RenameXmlChk.Checked = True
                              Rename.OKBtn.PerformClick()
                          End Sub)
                Dim Renamed = Path.Combine(Helper.DefaultUserQueryFilePath, "Smiths in staff.xml")
                Assert.False(File.Exists(SavedAs))
                Assert.Equal("Smiths in staff", QueryFile.LoadFromFile(Renamed).Name)
                ' SavedAs follows the rename so the Finally block removes the file that exists if
                ' a later step fails.
                SavedAs = Renamed

                SelectQuery(Main, Main.UsersListView, "Smiths in staff")
                Assert.Contains("Confirm Query File Delete", Answering(Sub() Main.DeleteQueryBtn.PerformClick(), Click("Yes")))
                Assert.False(File.Exists(Renamed))
                Assert.DoesNotContain(Main.UsersListView.Items.Cast(Of ListViewItem), Function(Item) Item.Text = "Smiths in staff")
            End Using
        Finally
            Helper.IsFreeEdition = True
            ' File.Delete does nothing when the file is already gone, as it is after the delete
            ' step succeeds.
            If SavedAs IsNot Nothing Then File.Delete(SavedAs)
        End Try
    End Sub

    <Fact>
    Public Sub TheFreeEditionSaysQueriesCannotBeSaved()
        Helper.ShowNewQueryOptionsDialog = False
        Using Main = StartMainForm()
            ' The free edition shows its refusal before the design form opens and again when OK
            ' tries to save. Hence the Ok answers before and after the design answers, and the
            ' count of two below.
            Dim Titles = Answering(Sub() Main.NewQueryBtn.PerformClick(), Ok,
                                   Sub(Window)
                                       Dim Design = CType(Window, QueryDesignForm)
                                       ' Any object type will do, since nothing is saved.
                                       Design.TypeCbo.SelectedIndex = 0
                                       Design.NameBox.Text = "Not saved"
                                       Design.AddBtn.PerformClick()
                                       Design.OKBtn.PerformClick()
                                       Design.CancelBtn.PerformClick()
                                   End Sub, AddParameter("Last Name", "is", "Jones")(0), AddParameter("Last Name", "is", "Jones")(1), Ok)
            Assert.Equal(2, Titles.Where(Function(T) T = "Sorry, Standard Edition Only").Count)
            ' Nothing was written for the refused query.
            Assert.False(File.Exists(Path.Combine(Helper.DefaultUserQueryFilePath, "Not saved.xml")))
        End Using
    End Sub

End Class
