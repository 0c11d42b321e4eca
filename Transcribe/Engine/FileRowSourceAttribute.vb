''' <summary>
''' Marks a RowSource type as file-based and carries the open-dialog filter text with the friendly
''' name, image resource name and factory type; the three-argument constructor names
''' FileRowSourceFactory as the factory.
''' </summary>
Public Class FileRowSourceAttribute
    Inherits RowSourceAttribute

    Private _filter As String

    Public Sub New(ByVal friendlyName As String, ByVal imageResourceName As String, ByVal filter As String)
        Me.New(friendlyName, imageResourceName, GetType(FileRowSourceFactory), filter)
    End Sub

    Public Sub New(ByVal friendlyName As String, ByVal imageResourceName As String, ByVal factoryType As Type, ByVal filter As String)
        MyBase.New(friendlyName, imageResourceName, factoryType)
        _filter = filter
    End Sub


    Public ReadOnly Property Filter() As String
        Get
            Return _filter
        End Get
    End Property

End Class
