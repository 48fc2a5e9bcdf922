Namespace ImageEditor

''' <summary>
''' Pairs a fixed Id with a display Name. ToString returns Name, so list controls show the name
''' while code reads Id.
''' </summary>
Public Class NamedItem
    Private aId As String = ""
    Private aName As String = ""
    Public Sub New(ByVal Id As String, ByVal Name As String)
        ' The constructor
        aId = Id
        aName = Name
    End Sub
    Public ReadOnly Property Id() As String
        'Creating the "Id" function to get the value
        Get
            Return aId
        End Get
    End Property
    Public ReadOnly Property Name() As String
        'Creating the "Name" function to get the value
        Get
            Return aName
        End Get
    End Property
    Public Overrides Function ToString() As String
        'return the value
        Return aName
    End Function
End Class
End Namespace
