''' <summary>
''' Marks a plugin RowSource with its display name, image and factory type, with the factory
''' interface fixed to IFactory.
''' </summary>
Public Class RowSourceAttribute
    Inherits FactoryAttribute

    Public Sub New(ByVal friendlyName As String, ByVal imageResourceName As String, ByVal factoryType As System.Type)
        MyBase.New(friendlyName, imageResourceName, GetType(IFactory), factoryType)
    End Sub

End Class
