' Creates an object of a type through the factory named by the type's FactoryAttribute; a type
' without the attribute yields Nothing.
Imports System.Reflection

Public Module ObjectFactory

    Public Function CreateObject(ByVal t As Type) As Object
        Dim a As FactoryAttribute = AttributeHelper.GetAttribute(Of FactoryAttribute)(t, False)
        If a Is Nothing Then
            Return Nothing
        End If
        Dim f As IFactory = DirectCast(Activator.CreateInstance(a.FactoryType), IFactory)
        Return f.CreateObject()
    End Function
 
End Module
