''' <summary>
''' An object type as listed in QueryDesignForm's type box: the type, shown by its friendly name
''' </summary>
Public Class ObjectTypeAndString

    Public Sub New(ByVal Type As Query.ObjectType)
        TypeValue = Type
    End Sub

    Public Property TypeValue As Query.ObjectType

    Public Overrides Function ToString() As String
        Return Query.GetFriendlyObjectTypeName(TypeValue)
    End Function

End Class
