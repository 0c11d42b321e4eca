''' <summary>
''' Attribute giving a provider a display name and image resource, and passing TargetProviderFactory
''' plus the given factory type to its base.
''' </summary>
Public Class TargetProviderAttribute
    Inherits FactoryAttribute

    Public Sub New(ByVal friendlyName As String, ByVal imageResourceName As String, ByVal factoryType As System.Type)
        MyBase.New(friendlyName, imageResourceName, GetType(TargetProviderFactory), factoryType)
    End Sub

End Class
