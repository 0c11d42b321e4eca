''' <summary>
''' Display record pairing a type with its friendly name and image resource name, as PluginManager
''' builds for each discovered duplicate checker, row source and target.
''' </summary>
Public Class TypeInfo
    Private _friendlyName As String
    Private _type As System.Type
    Private _imageResourceName As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal type As System.Type, ByVal friendlyName As String, ByVal imageResourceName As String)
        _type = type
        _friendlyName = friendlyName
        _imageResourceName = imageResourceName
    End Sub

    Public Property ImageResourceName() As String
        Get
            Return _imageResourceName
        End Get
        Set(ByVal value As String)
            _imageResourceName = value
        End Set
    End Property


    Public Property FriendlyName() As String
        Get
            Return _friendlyName
        End Get
        Set(ByVal value As String)
            _friendlyName = value
        End Set
    End Property


    Public Property Type() As System.Type
        Get
            Return _type
        End Get
        Set(ByVal value As System.Type)
            _type = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Lists that show their items through ToString display the friendly name rather than the
        ' type name.
        Return FriendlyName
    End Function

End Class
