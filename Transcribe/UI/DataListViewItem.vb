''' <summary>
''' A ListView row that holds one value of type T, fixed when constructed and read back through
''' Object.
''' </summary>
Public Class DataListViewItem(Of T) : Inherits ListViewItem
    Private _object As T
    Public Sub New(ByVal [object] As T)
        _object = [object]
    End Sub
    Public ReadOnly Property [Object]() As T
        Get
            Return _object
        End Get
    End Property
End Class
