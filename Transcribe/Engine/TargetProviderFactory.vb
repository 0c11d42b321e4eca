''' <summary>
''' Abstract factory whose CreateObject returns a string, exposed through IFactory as an untyped
''' object.
''' </summary>
Public MustInherit Class TargetProviderFactory
    Implements IFactory

    Public MustOverride Function CreateObject() As String

    Private Function IFactory_CreateObject() As Object Implements IFactory.CreateObject
        Return CreateObject()
    End Function

End Class
