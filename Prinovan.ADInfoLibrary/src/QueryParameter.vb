''' <summary>
''' A class used to store properties about a single query parameter
''' </summary>
''' <remarks></remarks>
Public Class QueryParameter

    Private _SpecifiedOperator As QueryParameterOperator
    Private _Attribute As ADAttribute
    Private _Prompt As Boolean = False
    Private _NoValue As Boolean = False
    ''' <summary>
    ''' -1 marks an absolute date. GetValueDisplayName treats any negative number the same way.
    ''' </summary>
    Private _RelativeDateDays As Integer = -1
    Private _RelativeDateDirection As Boolean = False
    Private _Value As Object

    ''' <summary>
    ''' Based on the current parameter, returns a description that can be used to display the parameter (i.e. in a query listview)
    ''' </summary>
    ''' <param name="FullDn">If this parameter refers to an attribute which uses distinguished names, indicates if the full distinguished name should be used
    ''' or only the common name</param>
    ''' <returns>A user interface display name as a string</returns>
    ''' <remarks></remarks>
    Public Function GetDescription(FullDn As Boolean) As String
        ' Attribute and SpecifiedOperator must both be set before a description is built.
        Dim st As String = _Attribute.DisplayName & " " & QueryParameterOperator.GetOperatorDisplayName(_SpecifiedOperator.OperatorType) & " "

        ' Prompt is checked first. A prompted parameter shows the placeholder even when NoValue is
        ' set or a Value is present.
        If _Prompt Then
            st += "[User Specified Value]"
        ElseIf _NoValue Then
            st += "[No Value]"
        Else
            ' The group-type flag is passed only for the GroupType attribute. LongerThan and
            ' ShorterThan make the value read as a character count, whatever the attribute's value
            ' type.
            st += ADAttribute.GetValueDisplayName(_Value, _Attribute.TypeOfValue, _
                                                    _Attribute.Type = ADAttribute.AttributeType.GroupType, FullDn, RelativeDateDays, RelativeDateDirection, (_SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.LongerThan OrElse _
                                                _SpecifiedOperator.OperatorType = QueryParameterOperator.ParameterOperator.ShorterThan))
        End If

        Return st
    End Function

    ''' <remarks>The operator used for this query parameter</remarks>
    Public Property SpecifiedOperator() As QueryParameterOperator
        Get
            Return _SpecifiedOperator
        End Get
        Set(value As QueryParameterOperator)
            _SpecifiedOperator = value
        End Set
    End Property

    ''' <remarks>The attribute being used for this query parameter</remarks>
    Public Property Attribute() As ADAttribute
        Get
            Return _Attribute
        End Get
        Set(value As ADAttribute)
            _Attribute = value
        End Set
    End Property

    ''' <remarks>If true, the user needs to be prompted for a value when the query is executed</remarks>
    Public Property Prompt() As Boolean
        Get
            Return _Prompt
        End Get
        Set(value As Boolean)
            _Prompt = value
        End Set
    End Property

    ''' <remarks>If true, the parameter matches an empty value</remarks>
    Public Property NoValue() As Boolean
        Get
            Return _NoValue
        End Get
        Set(value As Boolean)
            _NoValue = value
        End Set
    End Property

    ''' <remarks>If this value is not negative, it represents a number of days
    ''' relative to today's date.  The property RelativeDateDirection indicates whether the direction is before
    ''' or after today's date</remarks>
    Public Property RelativeDateDays() As Integer
        Get
            Return _RelativeDateDays
        End Get
        Set(value As Integer)
            _RelativeDateDays = value
        End Set
    End Property

    ''' <remarks>A False value indicates that RelativeDateDays is a number of days before the
    ''' current date, and a True value indicates after the current date</remarks>
    Public Property RelativeDateDirection() As Boolean
        Get
            Return _RelativeDateDirection
        End Get
        Set(value As Boolean)
            _RelativeDateDirection = value
        End Set
    End Property

    ''' <remarks>The value of the query parameter (can be a string, Date or other specified object)</remarks>
    Public Property Value() As Object
        Get
            Return _Value
        End Get
        Set(value As Object)
            _Value = value
        End Set
    End Property

    ''' <remarks>Friendly descriptive text (common names only)</remarks>
    Public Overrides Function ToString() As String
        ' This always shows common names. Call GetDescription(True) to show full distinguished
        ' names.
        Return GetDescription(False)
    End Function
End Class
