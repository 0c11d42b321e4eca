''' <summary>
''' Links a type to the factory that creates it. ObjectFactory uses this link.
''' </summary>
Public MustInherit Class FactoryAttribute
    Inherits Attribute
    ''' <summary>
    ''' All four arguments are kept as given except a Nothing factoryBaseType; factoryType goes
    ''' straight into its field, so the FactoryType setter's check does not run here.
    ''' </summary>
    Public Sub New(ByVal friendlyName As String, ByVal imageResourceName As String, ByVal factoryBaseType As Type, ByVal factoryType As Type)
        _friendlyName = friendlyName
        _imageResourceName = imageResourceName
        ' If no base type is given, IFactory is used.
        If factoryBaseType Is Nothing Then
            _factoryBaseType = GetType(IFactory)
        Else
            _factoryBaseType = factoryBaseType
        End If
        _factoryType = factoryType
    End Sub
    Private _factoryType As Type
    ''' <summary>
    ''' The setter is Private and nothing in this class calls it, so the value stays as the
    ''' constructor set it.
    ''' </summary>
    Public Property FactoryType As Type
        Get
            Return _factoryType
        End Get
        Private Set(ByVal value As Type)
            If _factoryBaseType.IsAssignableFrom(_factoryType) Then
                Throw New ArgumentException("FactoryType must inherit FactoryBaseType")
            Else
                _factoryType = value
            End If
        End Set
    End Property
    Private _friendlyName As String
    Public ReadOnly Property FriendlyName As String
        Get
            Return _friendlyName
        End Get
    End Property

    Private _imageResourceName As String
    Public ReadOnly Property ImageResourceName As String
        Get
            Return _imageResourceName
        End Get
    End Property

    ''' <summary>
    ''' Read only by the FactoryType setter's IsAssignableFrom check; no property exposes it.
    ''' </summary>
    Private _factoryBaseType As Type
    Public Overrides Function ToString() As String
        ' A Nothing friendly name makes ToString return Nothing.
        Return FriendlyName
    End Function
End Class
