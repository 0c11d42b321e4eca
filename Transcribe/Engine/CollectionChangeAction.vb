''' <summary>
''' Kinds of change a collection can report, numbered zero to four.
''' </summary>
Public Enum CollectionChangeAction
    Add = 0
    Move = 1
    Remove = 2
    Replace = 3
    Reset = 4
End Enum
