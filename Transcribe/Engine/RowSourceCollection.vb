' Observable list of row sources that also keeps a name index, so sources can be found, tested and
' removed by name. Every insert, removal, replacement and clear updates that index and attaches or
' detaches the rename handlers. On a rename, the entry is dropped under the old name before the
' change and added under the new name after it. When the collection is built with a project, each
' source put into it is given that project.
Imports System.Collections.ObjectModel

Public Class RowSourceCollection
    Inherits ObservableCollection(Of RowSource)

    ''' <summary>
    ''' Maps each Name to its RowSource. Hashtable.Add throws on a duplicate name or on a Name of
    ''' Nothing, so such a source cannot be inserted.
    ''' </summary>
    Private _hashtable As New Hashtable
    Private _project As ImportProject

    Public Sub New()
    End Sub

    Public Sub New(ByVal project As ImportProject)
        _project = project
    End Sub

    Public Overloads ReadOnly Property Item(ByVal name As String) As RowSource
        Get
            ' Accepts a table name too: "Import_Orders" loses its 7-character prefix and is looked
            ' up as "Orders", matching RowSource.Refresh. A name that is not indexed gives
            ' Nothing.
            If name.StartsWith("Import_") Then Return Me.Item(name.Substring(7))
            Return CType(_hashtable.Item(name), RowSource)
        End Get
    End Property

    Public ReadOnly Property Project() As ImportProject
        Get
            Return _project
        End Get
    End Property

    Public Overloads Function Contains(ByVal name As String) As Boolean
        Return _hashtable.ContainsKey(name)
    End Function

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RowSource)
        ' The index is updated first, so a duplicate name throws before the list changes or raises
        ' its change event.
        _hashtable.Add(item.Name, item)
        MyBase.InsertItem(index, item)
        If Not Project Is Nothing Then item.Project = Project
        AddHandler item.BeforeNameChanged, AddressOf RowSource_BeforeNameChanged
        AddHandler item.NameChanged, AddressOf RowSource_NameChanged
    End Sub

    Public Overloads Function Remove(ByVal name As String) As RowSource
        Dim returnValue As RowSource = Me.Item(name)
        ' Goes through the base Remove, which finds the position and ends in RemoveItem.
        Remove(returnValue)
        Return returnValue
    End Function

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        _hashtable.Remove(Me.Item(index).Name)
        RemoveHandler Me.Item(index).BeforeNameChanged, AddressOf RowSource_BeforeNameChanged
        RemoveHandler Me.Item(index).NameChanged, AddressOf RowSource_NameChanged
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        ' Handlers are detached before the base clear, while the items are still in the list.
        For Each item As RowSource In Me
            RemoveHandler item.BeforeNameChanged, AddressOf RowSource_BeforeNameChanged
            RemoveHandler item.NameChanged, AddressOf RowSource_NameChanged
        Next
        _hashtable.Clear()
        MyBase.ClearItems()
    End Sub

    ''' <summary>
    ''' The old source leaves the name index and the new one enters it, as in RemoveItem and
    ''' InsertItem.
    ''' </summary>
    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As RowSource)
        Dim oldItem As RowSource = Me.Item(index)
        _hashtable.Remove(oldItem.Name)
        _hashtable.Add(item.Name, item)
        RemoveHandler oldItem.BeforeNameChanged, AddressOf RowSource_BeforeNameChanged
        RemoveHandler oldItem.NameChanged, AddressOf RowSource_NameChanged
        MyBase.SetItem(index, item)
        If Not Project Is Nothing Then item.Project = Project
        AddHandler item.BeforeNameChanged, AddressOf RowSource_BeforeNameChanged
        AddHandler item.NameChanged, AddressOf RowSource_NameChanged
    End Sub

    Private Sub RowSource_BeforeNameChanged(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is RowSource Then _hashtable.Remove(CType(sender, RowSource).Name)
    End Sub
    Private Sub RowSource_NameChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs after the name is set, so the entry goes in under the new name; Hashtable.Add
        ' throws if that name is already indexed.
        If TypeOf sender Is RowSource Then _hashtable.Add(CType(sender, RowSource).Name, sender)
    End Sub
End Class
