''' <summary>
''' Data table tied to a row source. When the source raises Loaded, it binds each column's mapper,
''' finishing the binding that SourceDataColumn defers during loading.
''' </summary>
Public Class SourceDataTable : Inherits DataTable
    
    Public Sub New(ByVal source As RowSource)
        _source = source
        AddHandler source.Loaded, AddressOf Source_Loaded
    End Sub

    Private _source As RowSource

    ReadOnly Property Source() As RowSource
        Get
            Return _source
        End Get
    End Property

    Private Sub Source_Loaded(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each col As SourceDataColumn In Columns
            col.Mapper.SetSourceColumn(col)
        Next
    End Sub
End Class
