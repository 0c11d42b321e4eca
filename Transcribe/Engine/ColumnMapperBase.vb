' Base for mappers that turn a row of a source table into a value for a destination field. A
' mapper is bound to one source column through SetSourceColumn, and while bound that column's
' table supplies the rows and the source. Before binding, for example just after deserialization,
' only the stored column name is known.
Imports System.Xml.Serialization
Imports System.ComponentModel

Public MustInherit Class ColumnMapperBase

    Private _sourceColumn As DataColumn
    <XmlAttribute("destination")> _
    Public MustOverride Property Destination As String
    Public MustOverride ReadOnly Property FriendlyName As String

    Public MustOverride Function GetValue(ByVal row As DataRow) As Object

    ReadOnly Property SourceColumn() As SourceDataColumn
        Get
            Return _sourceColumn
        End Get
    End Property

    Public ReadOnly Property SourceTable As SourceDataTable
        Get
            ' Nothing while unbound.
            If SourceColumn Is Nothing Then
                Return Nothing
            Else
                Return SourceColumn.Table
            End If
        End Get
    End Property

    ''' <summary>
    ''' Finds the row by position in the bound column's table, then defers to the row overload.
    ''' Throws if the mapper is unbound.
    ''' </summary>
    Public Function GetValue(ByVal rowIndex As Integer) As Object
        Return GetValue(SourceColumn.Table.Rows(rowIndex))
    End Function

    Private _sourceColumnName As String

    <XmlAttribute("sourceColumn")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Property SourceColumnName() As String
        Get
            ' Prefers the live column's name and falls back to the name read from XML.
            If SourceColumn Is Nothing Then
                Return _sourceColumnName
            Else
                Return SourceColumn.ColumnName
            End If
        End Get
        Set(ByVal value As String)
            _sourceColumnName = value
        End Set
    End Property

    Protected Friend Overridable Overloads Sub SetSourceColumn(ByVal value As SourceDataColumn)
        Me._sourceColumn = value
        If Not value Is Nothing Then
            ' Copies the bound column's name so it survives later unbinding. Passing Nothing keeps
            ' the last name.
            Me.SourceColumnName = SourceColumn.ColumnName
        End If
    End Sub


End Class
