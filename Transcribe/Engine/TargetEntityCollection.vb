' Keeps target entities addressable by name; adding a second entity with an existing name throws.
Imports System.Collections.ObjectModel

Public Class TargetEntityCollection
    Inherits KeyedCollection(Of String, TargetEntity)

    Protected Overrides Function GetKeyForItem(ByVal item As TargetEntity) As String
        Return item.Name
    End Function
End Class
