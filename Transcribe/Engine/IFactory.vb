''' <summary>
''' Contract for any factory that produces an untyped object on request.
''' </summary>
Public Interface IFactory

    Function CreateObject() As Object

End Interface
