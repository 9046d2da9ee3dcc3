' Builds one query parameter for a chosen object type. The caller sets SelectedObjectType before
' showing the dialog. Loading fills the attribute list, and each attribute choice refills the
' operator list. The edit button opens a value-entry dialog, and its results wait in private
' fields until OK. OK copies those fields, plus the selected attribute and operator, into a new
' QueryParameter and exposes it through Parameter. Changing the attribute clears the stored value
' and relative date settings, but not the prompt and no-value flags.
Imports Prinovan.ADInfoLibrary
Imports Prinovan.ADInfoLibrary.ADAttribute
Imports Prinovan.ADInfoLibrary.Query

Public Class AddParameterDialog
    ''' <summary>
    ''' Must be set before the form loads, because the load handler reads it for the image and the
    ''' attribute list.
    ''' </summary>
    Private _SelectedObjectType As ObjectType

    Public Property SelectedObjectType() As ObjectType
        Get
            Return _SelectedObjectType
        End Get
        Set(ByVal value As ObjectType)
            _SelectedObjectType = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing unless OK passes validation, so callers should read it only after a
    ''' DialogResult of OK.
    ''' </summary>
    Private _Parameter As QueryParameter

    Public Property Parameter() As QueryParameter
        Get
            Return _Parameter
        End Get
        Set(ByVal value As QueryParameter)
            _Parameter = value
        End Set
    End Property

    ''' <summary>
    ''' These fields carry the edit dialog's results until OK copies them into the new parameter.
    ''' </summary>
    Private _ParamValue As Object
    Private _Prompt As Boolean = False
    Private _NoValue As Boolean = False
    ''' <summary>
    ''' -1 is the value written back on every reset; it is passed unchanged to RelativeDateDays.
    ''' </summary>
    Private _RelativeDays As Integer = -1
    Private _RelativeDirection As Boolean = False

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub AddParameterDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MainImage.Image = ADInfo.Helper.getImageFromObjectType(Me._SelectedObjectType)
        ' The plural is formed by appending "s" to the friendly type name.
        Me.WhereLbl.Text = "Find " + GetFriendlyObjectTypeName(Me._SelectedObjectType) + "s where:"

        Try
            'Populate the list of available attributes
            Dim attribs As List(Of ADAttribute) = GetAvailableAttributes(Me._SelectedObjectType)
            ' The order comes from ADAttribute's own comparison.
            attribs.Sort()
            For i As Integer = 0 To attribs.Count - 1
                Me.AttributeCbo.Items.Add(attribs.Item(i))
            Next
            ' Selecting the first item raises SelectedIndexChanged, which fills the operator list;
            ' an empty attribute list makes this throw, and the catch below reports it.
            Me.AttributeCbo.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Unexpected error populating attribute list: " & ex.Message, "Error Loading Attributes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        'Create the parameter
        'First validate that the appropriate values have been selected
        If AttributeCbo.SelectedItem Is Nothing OrElse OperatorCbo.SelectedItem Is Nothing OrElse ValueBox.TextLength < 1 Then
            MessageBox.Show("Please select an attribute, an operator and a value for this parameter", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim p As New QueryParameter
        p.Prompt = Me._Prompt
        p.NoValue = Me._NoValue
        p.RelativeDateDays = Me._RelativeDays
        p.RelativeDateDirection = Me._RelativeDirection

        ' With prompting or no value, Value is left at its default rather than given a stale
        ' entry.
        If Not p.Prompt AndAlso Not p.NoValue Then
            p.Value = _ParamValue
        End If
        p.Attribute = CType(AttributeCbo.SelectedItem, ADAttribute)
        p.SpecifiedOperator = CType(OperatorCbo.SelectedItem, QueryParameterOperator)

        Me.Parameter = p
        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub AttributeCbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AttributeCbo.SelectedIndexChanged
        ' Clearing ValueBox forces the user through the edit dialog again before OK will accept
        ' the new attribute.
        OperatorCbo.Items.Clear()
        ValueBox.Clear()
        Me._ParamValue = Nothing
        Me._RelativeDays = -1
        Me._RelativeDirection = False

        If Not AttributeCbo.SelectedItem Is Nothing Then
            For Each Operator1 As QueryParameterOperator In CType(AttributeCbo.SelectedItem, ADAttribute).ValidOperators
                OperatorCbo.Items.Add(Operator1)
            Next
        End If
    End Sub

    Private Sub EditBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditBtn.Click
        If AttributeCbo.SelectedItem Is Nothing OrElse OperatorCbo.SelectedItem Is Nothing Then
            MessageBox.Show("Please select an attribute and operator before setting a value for this parameter", "No Attribute Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim attribute As ADAttribute = CType(AttributeCbo.SelectedItem, ADAttribute)
        Dim createdOperator As QueryParameterOperator = CType(OperatorCbo.SelectedItem, QueryParameterOperator)

        ' The entry dialog is chosen from the attribute's value type, its attribute type and the
        ' operator, so the operator must already be selected.
        Dim pDiag As BaseAttributeDialog = ADInfo.Helper.getParamEntryDialog(attribute.TypeOfValue, attribute.Type, createdOperator.OperatorType)

        pDiag.ConnectAsPassword = ADInfo.Helper.ConnectionPassword
        pDiag.ConnectAsUsername = ADInfo.Helper.ConnectionUsername
        pDiag.ParamTitleLbl.Text = "Find " + GetFriendlyObjectTypeName(SelectedObjectType) + "s where " + attribute.DisplayName + " " + _
                                    QueryParameterOperator.GetOperatorDisplayName(createdOperator.OperatorType)
        pDiag.DomainName = ADInfo.Helper.DomainName
        pDiag.MainImage.Image = Helper.getImageFromObjectType(Me._SelectedObjectType)

        ' An empty value is only allowed with the is and is not operators, which then test that the attribute is absent or present.
        pDiag.AllowNoValue = (createdOperator.OperatorType = QueryParameterOperator.ParameterOperator.DoesNotEqual _
                                                                Or createdOperator.OperatorType = QueryParameterOperator.ParameterOperator.Equals)

        If pDiag.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me._ParamValue = pDiag.SpecifiedValue
            Me._Prompt = pDiag.PromptChk.Checked
            Me._NoValue = pDiag.NoValue
            ' Relative settings are reset first so that the prompt and no-value branches cannot
            ' keep values from an earlier edit.
            Me._RelativeDays = -1
            Me._RelativeDirection = False
            ' If both Prompt and NoValue are set, Prompt wins for the display text.
            If Me._Prompt Then
                ValueBox.Text = "[User Specified Value]"
            ElseIf Me._NoValue Then
                ValueBox.Text = "[No Value]"
            Else
                ' Relative date settings are only taken for a fixed value; the prompt and no-value
                ' branches leave them cleared.
                Me._RelativeDays = pDiag.RelativeDays
                Me._RelativeDirection = pDiag.RelativeDirection
                Try
                    ' The last argument is True only for the text length operators (is shorter than, is longer than).
                    ValueBox.Text = GetValueDisplayName(pDiag.SpecifiedValue, attribute.TypeOfValue, attribute.Type = ADAttribute.AttributeType.GroupType, Helper.ShowFullDNs, Me._RelativeDays, Me._RelativeDirection, createdOperator.OperatorType = QueryParameterOperator.ParameterOperator.ShorterThan OrElse createdOperator.OperatorType = QueryParameterOperator.ParameterOperator.LongerThan)
                Catch ex As Exception
                    ' The value fields are already stored when this fails; ValueBox keeps its
                    ' earlier text, and if that is empty OK will still reject the parameter.
                    MessageBox.Show("Error generating display text for the specified value: " + ex.Message, "Error Generating Display String", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
        ' Disposal comes after every property of the entry dialog has been read, whether it
        ' returned OK or not.
        pDiag.Dispose()
    End Sub
End Class
