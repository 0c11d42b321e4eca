' Collection that raises CollectionChanged after each insert, removal, replacement, clear and
' move, carrying the new items, the old items and their indexes. Each event fires after the
' underlying list has changed, so handlers see the updated contents.
Imports System.Collections.ObjectModel

Public Class ObservableCollection(Of T) : Inherits Collection(Of T)
    Public Event CollectionChanged As EventHandler(Of CollectionChangedEventArgs)

    Public Sub Move(ByVal oldIndex As Integer, ByVal newIndex As Integer)
        Me.MoveItem(oldIndex, newIndex)
    End Sub

    Protected Overrides Sub ClearItems()
        ' Old items are copied before clearing so the Reset notification can report what was
        ' removed, paired with an empty new-item list.
        Dim oldItems As New List(Of T)
        oldItems.AddRange(Me)

        MyBase.ClearItems()

        Me.OnCollectionChanged(New CollectionChangedEventArgs(CollectionChangeAction.Reset, New List(Of T), 0, oldItems, 0))
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
        Dim changedItems As New List(Of T)

        changedItems.Add(item)

        MyBase.InsertItem(index, item)

        Me.OnCollectionChanged(New CollectionChangedEventArgs(CollectionChangeAction.Add, changedItems, index))
    End Sub

    ''' <summary>
    ''' Edits the inner Items list directly, bypassing RemoveItem and InsertItem, so a move raises
    ''' one Move notification instead of a Remove and an Add.
    ''' </summary>
    Protected Overridable Sub MoveItem(ByVal oldIndex As Integer, ByVal newIndex As Integer)
        Dim changedItems As New List(Of T)
        Dim item As T = Me(oldIndex)
        changedItems.Add(item)

        Me.Items.RemoveAt(oldIndex)
        Me.Items.Insert(newIndex, item)

        ' The same single-item list serves as both new and old items, at newIndex and oldIndex.
        Me.OnCollectionChanged(New CollectionChangedEventArgs(CollectionChangeAction.Move, changedItems, newIndex, changedItems, oldIndex))
    End Sub

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        Dim changedItems As New List(Of T)
        ' Captured before removal. The notification uses -1 as the new index because nothing was
        ' added.
        changedItems.Add(Me(index))

        MyBase.RemoveItem(index)

        Me.OnCollectionChanged(New CollectionChangedEventArgs(CollectionChangeAction.Remove, New List(Of T), -1, changedItems, index))
    End Sub


    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
        Dim newChangedItems As New List(Of T)
        Dim oldChangedItems As New List(Of T)
        ' Both the replaced and the new item are reported at the same index.
        oldChangedItems.Add(Me(index))
        newChangedItems.Add(item)

        MyBase.SetItem(index, item)

        Me.OnCollectionChanged(New CollectionChangedEventArgs(CollectionChangeAction.Replace, newChangedItems, index, oldChangedItems, index))
    End Sub

    Protected Overridable Sub OnCollectionChanged(ByVal e As CollectionChangedEventArgs)
        RaiseEvent CollectionChanged(Me, e)
    End Sub
End Class
