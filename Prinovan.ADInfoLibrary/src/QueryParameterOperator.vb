''' <summary>
''' Represents a single operator used during constructing queries
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class QueryParameterOperator
    Implements IEquatable(Of QueryParameterOperator)

#Region "Operator enumerations"

    ''' <summary>
    ''' The values are explicit and skip &amp;H5. Reordering members is safe, but changing a value
    ''' changes the meaning of any stored operator number.
    ''' </summary>
    Enum ParameterOperator
        Equals = &H1
        DoesNotEqual = &H2
        LargerThan = &H3
        LessThan = &H4
        IsMoreRecentThan = &H6
        IsBefore = &H7
        Contains = &H8
        DoesNotContain = &H9
        BeginsWith = &HA
        EndsWith = &HB
        ShorterThan = &HC
        LongerThan = &HD
        DoesNotBeginWith = &HE
        DoesNotEndWith = &HF
    End Enum

#End Region

    ''' <remarks>Stores the actual logical operator used for the query parameter</remarks>
    Public Property OperatorType() As ParameterOperator
        Get
            Return _OperatorType
        End Get
        Set(value As ParameterOperator)
            _OperatorType = value
        End Set
    End Property
    ''' <summary>
    ''' A default instance holds 0, which matches no member. Its ToString gives "unrecognised
    ''' operator".
    ''' </summary>
    Private _OperatorType As ParameterOperator

    ''' <remarks>Constructor to enable XML serialisation (not for general use)</remarks>
    Public Sub New()

    End Sub

    ''' <remarks>Creates an operator with the specified operator type</remarks>
    Public Sub New(Type As ParameterOperator)
        _OperatorType = Type
    End Sub

    ''' <remarks>Converts a simple string representation of an operator into an actual operator instance</remarks>
    Public Shared Function FromString(OperatorName As String) As QueryParameterOperator
        ' Matching ignores case but does not trim. An unmatched name, including one with
        ' surrounding spaces, returns Nothing.
        Select Case OperatorName.ToLower
            Case "is" : Return New QueryParameterOperator(ParameterOperator.Equals)
            Case "is not" : Return New QueryParameterOperator(ParameterOperator.DoesNotEqual)
            ' Both spellings map to the same operator. Converting back through
            ' GetOperatorDisplayName always yields "is before", and likewise "is after" for the
            ' next line.
            Case "is before", "is earlier than" : Return New QueryParameterOperator(ParameterOperator.IsBefore)
            Case "is after", "is more recent than" : Return New QueryParameterOperator(ParameterOperator.IsMoreRecentThan)
            Case "is larger than" : Return New QueryParameterOperator(ParameterOperator.LargerThan)
            Case "is less than" : Return New QueryParameterOperator(ParameterOperator.LessThan)
            Case "contains" : Return New QueryParameterOperator(ParameterOperator.Contains)
            Case "does not contain" : Return New QueryParameterOperator(ParameterOperator.DoesNotContain)
            Case "begins with" : Return New QueryParameterOperator(ParameterOperator.BeginsWith)
            Case "ends with" : Return New QueryParameterOperator(ParameterOperator.EndsWith)
            Case "is shorter than" : Return New QueryParameterOperator(ParameterOperator.ShorterThan)
            Case "is longer than" : Return New QueryParameterOperator(ParameterOperator.LongerThan)
            Case "does not begin with" : Return New QueryParameterOperator(ParameterOperator.DoesNotBeginWith)
            Case "does not end with" : Return New QueryParameterOperator(ParameterOperator.DoesNotEndWith)
        End Select
        Return Nothing
    End Function

    ''' <remarks>Converts an enumerated ParameterOperator type to the user displayed name (i.e. "is" or "is after")</remarks>
    Public Shared Function GetOperatorDisplayName(RawOperator As ParameterOperator) As String
        ' Every string returned here except "unrecognised operator" is accepted again by
        ' FromString.
        Select Case RawOperator
            Case ParameterOperator.DoesNotEqual : Return "is not"
            Case ParameterOperator.Equals : Return "is"
            Case ParameterOperator.IsBefore : Return "is before"
            Case ParameterOperator.IsMoreRecentThan : Return "is after"
            Case ParameterOperator.LargerThan : Return "is larger than"
            Case ParameterOperator.LessThan : Return "is less than"
            Case ParameterOperator.Contains : Return "contains"
            Case ParameterOperator.DoesNotContain : Return "does not contain"
            Case ParameterOperator.BeginsWith : Return "begins with"
            Case ParameterOperator.EndsWith : Return "ends with"
            Case ParameterOperator.ShorterThan : Return "is shorter than"
            Case ParameterOperator.LongerThan : Return "is longer than"
            Case ParameterOperator.DoesNotBeginWith : Return "does not begin with"
            Case ParameterOperator.DoesNotEndWith : Return "does not end with"
            Case Else : Return "unrecognised operator"
        End Select
    End Function

    ''' <remarks>Converts the current instance into a user displayable value using GetOperatorDisplayName</remarks>
    Public Overrides Function ToString() As String
        Return GetOperatorDisplayName(OperatorType)
    End Function

    ''' <remarks>Provides equality based on the instance type and the operator type</remarks>
    Public Overrides Function Equals(obj As Object) As Boolean
        ' Only the exact runtime type and OperatorType are compared, so two separate instances of
        ' the same operator are equal.
        Return obj IsNot Nothing AndAlso obj.GetType Is Me.GetType AndAlso CType(obj, QueryParameterOperator).OperatorType = OperatorType
    End Function

    ''' <remarks>Implements an equals function for the current type - compares the operator property</remarks>
    Public Overloads Function Equals(other As QueryParameterOperator) As Boolean _
        Implements IEquatable(Of QueryParameterOperator).Equals
        ' This routes through the Object overload so both forms of Equals give the same answer.
        Return Equals(CObj(other))
    End Function
End Class
