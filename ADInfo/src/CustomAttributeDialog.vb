' Lets the user pick an Active Directory attribute by its LDAP name, look up its schema details on
' a background thread, and attach a display name and the object types it applies to. Loading the
' form starts a second background thread that fills the name box's autocomplete list from the
' schema. Each thread hands its result to a method that re-invokes itself on the UI thread before
' touching controls. OK is accepted only after a successful lookup whose name has not been edited
' since, which the LdapNameChecked flag tracks; the caller then reads SelectedAttribute.
Imports Prinovan
Imports Prinovan.ActiveDirectory
Imports Prinovan.ADInfoLibrary

Public Class CustomAttributeDialog

    Private Sub LookupBtn_Click(sender As Object, e As EventArgs) Handles LookupBtn.Click

        If String.IsNullOrEmpty(LdapNameBox.Text) = True Then
            MessageBox.Show("Please enter the LDAP name of the attribute you wish to add",
                            "No LDAP Name Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Inputs stay disabled until LookupAttributeFinished re-enables them, so a second lookup
        ' cannot start and OK cannot be pressed while one is running.
        DisplayNameBox.Enabled = False
        LdapNameBox.Enabled = False
        OKBtn.Enabled = False
        ObjectTypeListView.Enabled = False
        ProgBar.Visible = True
        LookupBtn.Enabled = False

        ' The text is passed as the thread start argument, so the worker uses a snapshot of it
        ' rather than reading the control off the UI thread.
        Dim Scanner As New Threading.Thread(AddressOf LookupAttribute)
        ' A background thread does not keep the process alive if the application exits mid-lookup.
        Scanner.IsBackground = True
        Scanner.Name = "LOOKUP_ATTRIBUTE_THREAD"
        Scanner.Start(LdapNameBox.Text)
    End Sub

    ''' <summary>
    ''' Takes Object because it is started as a parameterized thread start.
    ''' </summary>
    Private Sub LookupAttribute(AttributeName As Object)
        Dim ErrorMessage As String = String.Empty
        Dim AttributeDetails As ADAttribute = Nothing
        Try
            AttributeDetails = ADAttribute.LookupAttributeDetails(CStr(AttributeName), Helper.DomainName, Helper.ConnectionUsername, Helper.ConnectionPassword)
        Catch ex As Exception
            ErrorMessage = ex.Message
        Finally
            ' Called from Finally so the form is restored whether the lookup succeeded or threw;
            ' on failure AttributeDetails stays Nothing and ErrorMessage holds the exception text.
            LookupAttributeFinished(ErrorMessage, AttributeDetails)
        End Try
    End Sub

    Private Sub LookupAttributeFinished(ByVal ErrorMessage As String, ByVal AttributeDetails As ADAttribute)

        ' First reached on the worker thread; Invoke runs this same method on the UI thread and
        ' blocks the worker until it returns.
        If Me.InvokeRequired = True Then
            Dim del As New Action(Of String, ADAttribute)(AddressOf LookupAttributeFinished)
            Me.Invoke(del, ErrorMessage, AttributeDetails)
        Else
            ' The user may have closed the dialog while the lookup was running.
            If Me.IsDisposed = True Then Return

            DisplayNameBox.Enabled = True
            LdapNameBox.Enabled = True
            OKBtn.Enabled = True
            ProgBar.Visible = False
            ObjectTypeListView.Enabled = True
            LookupBtn.Enabled = True

            ' An empty message means the lookup did not throw.
            If String.IsNullOrEmpty(ErrorMessage) Then
                LdapNameLbl.Text = AttributeDetails.LdapName
                ' The label states single-valuedness, so a multi-valued attribute shows False.
                SingleValueLbl.Text = (Not AttributeDetails.MultiValue).ToString
                Select Case AttributeDetails.TypeOfValue
                    Case ADAttribute.ExpectedValueType.ADObjectNameValue
                        TypeLbl.Text = "Active Directory Object Path"
                    Case ADAttribute.ExpectedValueType.BooleanValue
                        TypeLbl.Text = "True/False"
                    Case ADAttribute.ExpectedValueType.IntegerValue
                        TypeLbl.Text = "Numeric"
                    Case ADAttribute.ExpectedValueType.LargeIntegerValue
                        TypeLbl.Text = "Numeric"
                    Case ADAttribute.ExpectedValueType.PlainStringValue
                        TypeLbl.Text = "Plain Text"
                    Case ADAttribute.ExpectedValueType.SIDValue
                        TypeLbl.Text = "SID"
                    ' Byte array attributes set no type text, leaving TypeLbl as it was.
                    Case ADAttribute.ExpectedValueType.ByteArrayValue
                End Select

                SelectedAttribute = AttributeDetails
                ' Writes the auto-property's backing field directly; OKBtn_Click checks it
                ' together with SelectedAttribute.
                _LdapNameChecked = True
            Else
                MessageBox.Show("Error encountered during attribute lookup: " & ErrorMessage,
                                "Attribute Lookup Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                _LdapNameChecked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only while SelectedAttribute matches the text currently in LdapNameBox; any edit clears
    ''' it.
    ''' </summary>
    Public Property LdapNameChecked As Boolean = False
    Public Property SelectedAttribute As ADAttribute

    Public Sub New()
        InitializeComponent()

        LoadObjectTypes()
    End Sub

    Public Sub LoadObjectTypes()
        ' Each item's Tag carries the ObjectType value that OKBtn_Click copies into
        ' AppliesToObjectTypes.
        ObjectTypeListView.Items.Add(New ListViewItem("Computers") With {.Tag = ADInfoLibrary.Query.ObjectType.Computers})
        ObjectTypeListView.Items.Add(New ListViewItem("Contacts") With {.Tag = ADInfoLibrary.Query.ObjectType.Contacts})
        ObjectTypeListView.Items.Add(New ListViewItem("Containers") With {.Tag = ADInfoLibrary.Query.ObjectType.Containers})
        ObjectTypeListView.Items.Add(New ListViewItem("Groups") With {.Tag = ADInfoLibrary.Query.ObjectType.Groups})
        ObjectTypeListView.Items.Add(New ListViewItem("GPOs") With {.Tag = ADInfoLibrary.Query.ObjectType.GroupPolicyObjects})
        ObjectTypeListView.Items.Add(New ListViewItem("Printers") With {.Tag = ADInfoLibrary.Query.ObjectType.Printers})
        ObjectTypeListView.Items.Add(New ListViewItem("Users") With {.Tag = ADInfoLibrary.Query.ObjectType.Users})
    End Sub

    Private Sub CustomAttributeDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fetches every schema attribute name for autocomplete without blocking the form while it
        ' opens.
        Dim AttributeLoader As New Threading.Thread(AddressOf LoadAllAttributes)
        AttributeLoader.IsBackground = True
        AttributeLoader.Name = "ALL_ATTRIBUTES_THREAD"
        AttributeLoader.Start()
    End Sub

    Private Sub LoadAllAttributes()
        Try
            LoadAllAttributesFinished(ADAttribute.GetAllAvailableAttributes(Helper.DomainName, Helper.ConnectionUsername, Helper.ConnectionPassword))
        Catch ex As Exception
            ' Failure is only logged; autocomplete stays empty but a typed name can still be
            ' looked up.
            Log.WriteDebugEntry("Error loading attribute list from schema: " & ex.Message)
        End Try
    End Sub

    Private Sub LoadAllAttributesFinished(ByVal AttributeList As List(Of String))

        If Me.InvokeRequired = True Then
            Dim del As New Action(Of List(Of String))(AddressOf LoadAllAttributesFinished)
            Me.Invoke(del, AttributeList)
        Else
            If Me.IsDisposed = True Then Return

            ' Done on the UI thread because the autocomplete source belongs to the control.
            LdapNameBox.AutoCompleteCustomSource.AddRange(AttributeList.ToArray)
        End If
    End Sub

    Private Sub LdapNameBox_TextChanged(sender As Object, e As EventArgs) Handles LdapNameBox.TextChanged
        ' Any edit invalidates the earlier lookup and clears its labels, so OK demands a fresh Get
        ' Details for the new name.
        _LdapNameChecked = False
        LdapNameLbl.Text = String.Empty
        TypeLbl.Text = String.Empty
        SingleValueLbl.Text = String.Empty
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click

        If String.IsNullOrEmpty(DisplayNameBox.Text) = True Then
            MessageBox.Show("Please enter the friendly display name to be used for this attribute in queries and results column headers",
                            "No Display Name Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' CheckedItems gives the object types the attribute will be offered for; at least one is
        ' required.
        If ObjectTypeListView.CheckedItems Is Nothing OrElse ObjectTypeListView.CheckedItems.Count < 1 Then
            MessageBox.Show("Please select at least one type of object to make this attribute available for",
                            "No Object Type Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Both must hold: a lookup succeeded, and no edit to the name has happened since.
        If _LdapNameChecked = False OrElse SelectedAttribute Is Nothing Then
            MessageBox.Show("Please use the Get Details button to load the attribute details from your Active Directory schema before proceeding",
                            "Attribute Details Not Loaded", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        SelectedAttribute.DisplayName = DisplayNameBox.Text

        ' A fresh list replaces any earlier one, so it holds exactly the types checked now.
        SelectedAttribute.AppliesToObjectTypes = New List(Of ADInfoLibrary.Query.ObjectType)

        For Each Item As ListViewItem In ObjectTypeListView.CheckedItems
            SelectedAttribute.AppliesToObjectTypes.Add(DirectCast(Item.Tag, ADInfoLibrary.Query.ObjectType))
        Next

        ' Setting DialogResult closes a modally shown dialog; the caller then reads
        ' SelectedAttribute.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
