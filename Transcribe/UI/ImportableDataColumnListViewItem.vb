' Shows a source column as a list row of name, mapper friendly name and destination, refreshed
' whenever the column's mapper changes.
Imports System.Windows.Forms
Imports Transcribe.Engine

Public Class ImportableDataColumnListViewItem
    Inherits ListViewItem

    Public Sub New(ByVal column As SourceDataColumn)
        Me._column = column

        ' Creates sub-items 1 and 2 so UpdateSubItems can index them; sub-item 0 is the row's own
        ' text.
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        AddHandler column.MapperChanged, AddressOf Column_MapperChanged
        UpdateSubItems()
    End Sub

    Private _column As SourceDataColumn
    Public ReadOnly Property Column() As SourceDataColumn
        Get
            Return _column
        End Get
    End Property

    Private Sub UpdateSubItems()
        Me.Text = Column.ColumnName
        SubItems(1).Text = Column.Mapper.FriendlyName
        SubItems(2).Text = Column.Mapper.Destination
    End Sub

    Private Sub Column_MapperChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateSubItems()
    End Sub
End Class
