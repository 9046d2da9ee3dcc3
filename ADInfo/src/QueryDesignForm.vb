' Builds a Query from a chosen object type, a name and a list of QueryParameter items, optionally
' saves it as XML through QueryFile.SaveToFile, and returns it through FinalQuery with
' DialogResult OK. The caller sets SelectedObjectType, and for editing also EditMode and
' QueryToEdit, before showing the form. The Load handler reads these to lock controls and
' preselect the type. Parameters come from AddParameterDialog for the current type, and changing
' the type after load clears them. Each name change rebuilds the save path under the default user
' query folder, overwriting any browsed path.
Imports Prinovan.ADInfoLibrary
Imports System.IO

Public Class QueryDesignForm

#Region "Properties"

    'Holds the type of object for this query
    Public Property SelectedObjectType As Query.ObjectType

    'The final query object
    Public Property FinalQuery As Query

    'The path where to save the query (if successful)
    Public Property SavePath As String

    'True if the form is being used for editing an existing query
    Public Property EditMode As Boolean = False

    'The existing query if we are in edit mode
    Public Property QueryToEdit As Query

    'The index of the icon
    Public Property IconIndex As Integer = 0

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Index of the type last accepted in TypeCbo; comparing against it lets a reselection of the
    ''' same type keep the parameter list.
    ''' </summary>
    Private _LastSelectedIndex As Integer = 0

    'Set once the form has loaded
    Private Loaded As Boolean = False

#End Region

    ''' <summary>
    ''' Checks run in this order: type, name, empty-parameter confirmation, file path, edition, then
    ''' the location warning. Any failure exits with the dialog still open, because DialogResult is
    ''' only set at the very end.
    ''' </summary>
    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click

        'Check that we have a query type
        If TypeCbo.SelectedItem Is Nothing Then
            MessageBox.Show("Please select a type from the Query Type drop down list", "No Type Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Check that the name is specified
        If NameBox.TextLength < 1 Then
            MessageBox.Show("Please enter a name for this Query", "No Name Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Check that we have some parameters
        If ParametersListBox.Items.Count < 1 AndAlso MessageBox.Show("You have not added any parameters so all objects of the specified type will be found. Are you sure this is how you want the query to function?", "No Parameters Added", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        'Check the file path is specified if we are saving
        If DontSaveChk.Checked = False Then

            If FilePathBox.TextLength < 1 Then
                MessageBox.Show("Please enter the full path to the XML file that you would like to save this query to", "No File Path", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If


        'Don't bother saving if it's the free edition
        If Helper.IsFreeEdition Then
            ' This check comes after the input checks, so input problems are reported first.
            MessageBox.Show("Creating custom queries is not possible in the free edition", "Sorry, Standard Edition Only", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Warn the user if their specified location for saving queries is not in the list of query file locations
        If DontSaveChk.Checked = False Then

            Dim PathAlreadyIncluded As Boolean = False

            'Check default user query path
            If FilePathBox.Text.StartsWith(Helper.DefaultUserQueryFilePath, StringComparison.OrdinalIgnoreCase) Then PathAlreadyIncluded = True

            'Check GPO query path(s)
            If PathAlreadyIncluded = False Then

                For Each QueryPath As String In Helper.GpoQueryFileLocations
                    If FilePathBox.Text.StartsWith(QueryPath, StringComparison.OrdinalIgnoreCase) Then
                        PathAlreadyIncluded = True
                        Exit For
                    End If
                Next

            End If

            If PathAlreadyIncluded = False Then

                For Each QueryPath As String In Helper.GpoQueryFileLocations
                    If FilePathBox.Text.StartsWith(QueryPath, StringComparison.OrdinalIgnoreCase) Then
                        PathAlreadyIncluded = True
                        Exit For
                    End If
                Next

            End If

            'Warn the user
            If PathAlreadyIncluded = False Then
                ' Only Yes continues; No leaves the form open for a different path.
                If MessageBox.Show("The location you have selected for the query XML file to be saved is not in your list of query file locations so will not appear in your query list when you restart the application (you can edit your query file locations in the Tools -> Options window)." & vbCrLf & vbCrLf & "Would you like to continue anyway?", "Destination Not In Query File Locations", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If

        End If

        'Create our query object
        Dim FinalQueryObject As New Query

        Try

            ' In edit mode the name, author, creation date, type and AllowModify are copied from
            ' QueryToEdit rather than read from the controls. Only the icon index and parameter
            ' list come from this form.
            If EditMode Then

                FinalQueryObject.Name = QueryToEdit.Name
                FinalQueryObject.AllowModify = QueryToEdit.AllowModify
                FinalQueryObject.Author = QueryToEdit.Author
                FinalQueryObject.CreationDate = QueryToEdit.CreationDate
                FinalQueryObject.Type = QueryToEdit.Type
                FinalQueryObject.IconIndex = _IconIndex

                ' The listed parameter objects are added in display order, so the query keeps the
                ' order the user built.
                For Each Parameter As QueryParameter In ParametersListBox.Items
                    FinalQueryObject.Parameters.Add(Parameter)
                Next

            Else

                With FinalQueryObject
                    .Name = NameBox.Text
                    .Author = Environment.UserName
                    ' The creation date is stored as the current local time converted to a string.
                    .CreationDate = Now.ToString
                    .Type = CType(TypeCbo.SelectedItem, ObjectTypeAndString).TypeValue
                    .IconIndex = _IconIndex
                    For Each Parameter As QueryParameter In ParametersListBox.Items
                        .Parameters.Add(Parameter)
                    Next
                    ' New queries are always marked modifiable.
                    .AllowModify = True
                End With

            End If

        Catch ex As Exception
            MessageBox.Show("Error creating query: " & ex.Message, "Unable To Create Query", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        'Save the XML file if needed
        If DontSaveChk.Checked = False Then

            'Attempt to save the file
            Try

                'Create the directory if needed
                Dim QueryFileDirectory As String = Path.GetDirectoryName(FilePathBox.Text)
                ' The folder is created before the existence check and the save, so a new path
                ' under a missing folder still works.
                If Directory.Exists(QueryFileDirectory) = False Then
                    Log.WriteDebugEntry("Specified query file location does not exist, attempting to create the following directory: " & QueryFileDirectory)
                    Directory.CreateDirectory(QueryFileDirectory)
                End If

                'Warn if the name already exists
                If EditMode = False AndAlso File.Exists(FilePathBox.Text) Then
                    MessageBox.Show("A query file with this name already exists in the specified location, please choose a different name or remove the existing query file", "File Already Exists", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                'Save
                QueryFile.SaveToFile(FilePathBox.Text, FinalQueryObject)

                'Update the query path
                _SavePath = FilePathBox.Text

            Catch ex As Exception
                MessageBox.Show("Query file could not be created due to the following error: " & vbNewLine & ex.Message, "Error Creating Query", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            'Let the user know that it was successful
            MessageBox.Show("Query saved successfully", "Query Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

        'Return the query
        _FinalQuery = FinalQueryObject

        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub RemoveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveBtn.Click

        ' Without a selection SelectedIndex is -1, so RemoveAt would fail; the guard avoids that.
        If ParametersListBox.SelectedItem Is Nothing Then Exit Sub

        ParametersListBox.Items.RemoveAt(ParametersListBox.SelectedIndex)

    End Sub

    Private Sub AddBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddBtn.Click

        If TypeCbo.SelectedItem Is Nothing Then
            MessageBox.Show("Please select a type from the Query Type drop down list", "No Type Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The Using block disposes the dialog only after its Parameter has been added to the list.
        Using AddParameterDialog As New AddParameterDialog()

            'Set the selected object type
            AddParameterDialog.SelectedObjectType = CType(TypeCbo.SelectedItem, ObjectTypeAndString).TypeValue

            If AddParameterDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ParametersListBox.Items.Add(AddParameterDialog.Parameter)
            End If

        End Using

    End Sub

    Private Sub TypeCbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeCbo.SelectedIndexChanged

        ' Events raised while Load fills and preselects the combo are ignored until Loaded is set.
        If Loaded Then
            ' Clearing happens only for a different index, because parameters built for one type
            ' are dropped when the type changes.
            If TypeCbo.SelectedIndex <> _LastSelectedIndex Then
                ParametersListBox.Items.Clear()
                _LastSelectedIndex = TypeCbo.SelectedIndex
            End If
        End If

    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub QueryDesignForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Set up the form for new/edit mode
        If EditMode = False Then

            'Set the query path to the default
            UpdatePathBox()

        Else

            'Set the style
            NameBox.ReadOnly = True
            TypeCbo.Enabled = False
            Me.Text = "Edit Query"
            TitleLbl.Text = "Edit parameters for this query"
            FilePathBox.ReadOnly = True
            BrowseBtn.Enabled = False
            DontSaveChk.Enabled = False
            RunNowChk.Enabled = False

        End If

        'Load Types into the drop down list
        TypeCbo.Items.AddRange(New Object() {New ObjectTypeAndString(Query.ObjectType.Users), New ObjectTypeAndString(Query.ObjectType.Groups), New ObjectTypeAndString(Query.ObjectType.Computers), New ObjectTypeAndString(Query.ObjectType.Printers), New ObjectTypeAndString(Query.ObjectType.Containers), New ObjectTypeAndString(Query.ObjectType.GroupPolicyObjects), New ObjectTypeAndString(Query.ObjectType.Contacts)})

        'Select the correct type
        For i As Integer = 0 To TypeCbo.Items.Count - 1
            ' Preselects the entry matching SelectedObjectType and records it as the last index.
            ' If none matches, nothing is selected and both OK and Add refuse until the user picks
            ' a type.
            If CType(TypeCbo.Items(i), ObjectTypeAndString).TypeValue = SelectedObjectType Then
                TypeCbo.SelectedIndex = i
                _LastSelectedIndex = i
                Exit For
            End If
        Next

        'Flag that we can now listen to TypeCbo_SelectedIndexChanged events
        Loaded = True

    End Sub

    ''' <summary>
    ''' Joins the default user query folder with the sanitised name plus ".xml". For example,
    ''' "Locked Users" gives "&lt;default folder&gt;\Locked Users.xml" if FixIllegalFileChars leaves
    ''' the name unchanged. On an exception the box keeps its old text and the error is shown.
    ''' </summary>
    Private Sub UpdatePathBox()

        Try
            FilePathBox.Text = Path.Combine(Helper.DefaultUserQueryFilePath, Helper.FixIllegalFileChars(NameBox.Text) & ".xml")
        Catch ex As Exception
            MessageBox.Show("Error generating query file path: " & ex.Message, "Error Generating Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub DontSaveChk_CheckedChanged(sender As Object, e As EventArgs) Handles DontSaveChk.CheckedChanged

        ' Not saving forces RunNowChk on and disables it, along with the path controls. Unchecking
        ' re-enables those controls but leaves RunNowChk checked.
        If DontSaveChk.Checked Then
            RunNowChk.Checked = True
            RunNowChk.Enabled = False
            FilePathBox.Enabled = False
            BrowseBtn.Enabled = False
            SaveLbl.Enabled = False
        Else
            RunNowChk.Enabled = True
            FilePathBox.Enabled = True
            BrowseBtn.Enabled = True
            SaveLbl.Enabled = True
        End If

    End Sub

    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click

        Using sfd As New SaveFileDialog()
            sfd.Filter = "XML Files (*.xml)|*.xml"
            ' The dialog is seeded with the raw name, not the sanitised one used by UpdatePathBox.
            sfd.FileName = NameBox.Text
            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then FilePathBox.Text = sfd.FileName
        End Using

    End Sub

    Private Sub NameBox_TextChanged(sender As Object, e As EventArgs) Handles NameBox.TextChanged

        ' Runs on every keystroke, so any path chosen with Browse is replaced once the name is
        ' edited again.
        UpdatePathBox()

    End Sub

    Private Sub ChangeIconBtn_Click(sender As Object, e As EventArgs) Handles ChangeIconBtn.Click

        Using sid As New SelectIconDialog()
            If sid.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Writes the backing field of IconIndex, which OKBtn_Click copies into the query.
                _IconIndex = sid.SelectedIconIndex
                ' The preview image comes from the QueryImages list of the open form named
                ' "MainForm" at the chosen index, so that form must be open for the cast and
                ' lookup to succeed.
                IconPreviewBox.Image = CType(Application.OpenForms("MainForm"), MainForm).QueryImages.Images(_IconIndex)
            End If
        End Using

    End Sub

End Class
