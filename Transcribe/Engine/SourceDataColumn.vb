' Data column that owns one mapper and keeps the mapper's back-reference to it in step, raising
' MapperChanged whenever the mapper is assigned.
Imports System.ComponentModel

Public Class SourceDataColumn : Inherits DataColumn
    
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal columnName As String)
        MyBase.New(columnName)
    End Sub

    Public Sub New(ByVal columnName As String, ByVal dataType As System.Type)
        MyBase.New(columnName, dataType)
    End Sub

    ReadOnly Property ImportableTable() As SourceDataTable
        Get
            Return Me.Table
        End Get
    End Property

    Private _mapper As ColumnMapperBase
    Property Mapper() As ColumnMapperBase
        Get
            Return _mapper
        End Get
        Set(ByVal value As ColumnMapperBase)
            ' The outgoing mapper is unbound first so it no longer points at this column.
            If Not _mapper Is Nothing Then
                _mapper.SetSourceColumn(Nothing)
            End If

            _mapper = value
            ' While the source is still loading, the new mapper is left unbound. The table binds
            ' each column's mapper once loading finishes.
            If Not _mapper Is Nothing AndAlso _
                Not Me.ImportableTable.Source.Loading Then
                _mapper.SetSourceColumn(Me)
            End If
            ' Raised even when the same mapper or Nothing is assigned.
            Me.OnMapperChanged(EventArgs.Empty)
        End Set
    End Property

    Public Event MapperChanged As EventHandler

    Protected Overridable Sub OnMapperChanged(ByVal e As EventArgs)
        RaiseEvent MapperChanged(Me, e)
    End Sub

End Class
