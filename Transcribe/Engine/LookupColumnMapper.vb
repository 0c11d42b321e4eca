' Translates a source value into another field's value by searching a lookup table for the target
' entity. The table is filled through the project's target provider and stored in the source data
' set under the entity's name, so mappers naming the same entity reuse it. It is refilled whenever
' the project raises CreatingImportDataSet. Binding and unbinding the source column keep that
' event subscription in step, so only a bound mapper listens.
Imports System.Xml.Serialization

Public Class LookupColumnMapper : Inherits ColumnMapper

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal destination As String, ByVal defaultValue As String, ByVal lookupEntity As String, ByVal lookupField As String, ByVal resultField As String)
        MyBase.New()
        Me.Destination = destination
        Me.DefaultValue = defaultValue
        Me._lookupEntity = lookupEntity
        Me._lookupField = lookupField
        Me._resultField = resultField
    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
        Get
            Return "Lookup"
        End Get
    End Property

    Private _lookupEntity As String
    Private _lookupField As String
    Private _resultField As String

    <XmlAttribute("lookupEntity")> _
    Public Property LookupEntity() As String
        Get
            Return _lookupEntity
        End Get
        Set(ByVal value As String)
            _lookupEntity = value
        End Set
    End Property

    <XmlAttribute("lookupField")> _
    Public Property LookupField() As String
        Get
            Return _lookupField
        End Get
        Set(ByVal value As String)
            _lookupField = value
        End Set
    End Property

    <XmlAttribute("resultField")> _
    Public Property ResultField() As String
        Get
            Return _resultField
        End Get
        Set(ByVal value As String)
            _resultField = value
        End Set
    End Property



    Public Overrides Function GetValue(ByVal row As DataRow) As Object

        ' Built lazily on first use if the project event has not already built it.
        If _lookupTable Is Nothing Then
            BuildLookupTable()
        End If

        ' Linear scan where the first matching row wins, so duplicate keys resolve to the earliest
        ' row.
        For Each r As DataRow In _lookupTable.Rows
            ' Compares as Object, so the lookup and source values must be comparable or this
            ' throws. An empty value on either side matches nothing.
            If Not IsDBNull(r.Item(_lookupField)) AndAlso Not IsDBNull(row.Item(SourceColumn)) AndAlso r.Item(_lookupField) = row.Item(SourceColumn) Then
                Return r.Item(_resultField)
            End If
        Next

        ' No match yields DBNull. DefaultValue is not applied here.
        Return DBNull.Value

    End Function

    Dim _lookupTable As DataTable

    Sub BuildLookupTable()
        ' Needs a bound source column, because the chain from column to project throws if it is
        ' unbound.
        Dim provider As TargetProvider = SourceTable.Source.Project.TargetInfo.GetProvider()
        ' Reuses a table already in the data set under the entity's name; otherwise it creates one
        ' and adds it so later builds find it.
        If SourceColumn.Table.DataSet.Tables.Contains(_lookupEntity) = True Then
            _lookupTable = SourceColumn.Table.DataSet.Tables(_lookupEntity)
        Else
            _lookupTable = New ImportedDataTable(_lookupEntity)
            SourceTable.DataSet.Tables.Add(_lookupTable)
        End If
        ' The fill runs on every build, including when the table was reused.
        provider.FillLookupTable(_lookupField, _resultField, _lookupEntity, _lookupTable)
    End Sub

    Protected Friend Overrides Overloads Sub SetSourceColumn(ByVal value As SourceDataColumn)
        ' Unsubscribes from the old column's project before rebinding, so a mapper moved between
        ' columns does not stay subscribed to a project it left.
        If Not SourceColumn Is Nothing Then
            RemoveHandler SourceTable.Source.Project.CreatingImportDataSet, AddressOf Project_CreatingImportDataSet
        End If

        MyBase.SetSourceColumn(value)

        If Not SourceColumn Is Nothing Then
            AddHandler SourceTable.Source.Project.CreatingImportDataSet, AddressOf Project_CreatingImportDataSet
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the lookup data each time the project creates its import data set.
    ''' </summary>
    Private Sub Project_CreatingImportDataSet(ByVal sender As Object, ByVal e As System.EventArgs)
        BuildLookupTable()
    End Sub
End Class
