''' <summary>
''' Represents a query result (unique object)
''' </summary>
''' <remarks></remarks>
Public Class QueryResultItem

    ''' <remarks>The result attributes, stored as a dictionary of attribute names and corresponding values</remarks>
    Public Property Attributes() As New Dictionary(Of String, Object)

    ''' <remarks>LDAP path of the object</remarks>
    Public Property Path() As String = String.Empty

End Class
