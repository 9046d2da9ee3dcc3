''' <summary>
''' Points to a specific file location
''' </summary>
''' <remarks></remarks>
Public Class QueryFileLocation

    Private _Path As String
    Private _Type As LocationType

    ''' <remarks>The file system path of the location</remarks>
    Public Property Path() As String
        Get
            Return _Path
        End Get
        Set(value As String)
            _Path = value
        End Set
    End Property

    ''' <remarks>Type of path being indicated</remarks>
    Public Property Type() As LocationType
        Get
            Return _Type
        End Get
        Set(value As LocationType)
            _Type = value
        End Set
    End Property
    ''' <summary>
    ''' Represents the type of file location being described
    ''' </summary>
    ''' <remarks></remarks>
    <Flags()> _
    Enum LocationType
        ''' <summary>
        ''' The values start at 2, so no member is zero. A location whose Type was never set carries
        ''' no flags. Members can be combined: for example, DefaultLocation Or UserLocation is 10.
        ''' </summary>
        DefaultLocation = 2
        GpoLocation = 4
        UserLocation = 8
        ProgramLocation = 16
    End Enum

    ''' <remarks>Empty constructor required for serialisation</remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Makes a new file path instance with the specified values
    ''' </summary>
    ''' <param name="FileLocationPath">The file system path</param>
    ''' <param name="FileLocationType">Type of file system path</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal FileLocationPath As String, ByVal FileLocationType As LocationType)
        _Type = FileLocationType
        _Path = FileLocationPath
    End Sub

    ''' <remarks>For use on user interfaces</remarks>
    Public Overrides Function ToString() As String
        ' This tests the bit rather than comparing for equality. A combined value such as 10 still
        ' gets the "[DEFAULT] " prefix.
        If (Type And LocationType.DefaultLocation) <> 0 Then
            Return "[DEFAULT] " & _Path
        Else
            Return _Path
        End If
    End Function
End Class
