' Holds a named set of row sources plus target provider info, and drives the import steps.
' CreateImportDataSet moves each source table into a new ImportDataSet. It then copies mapped
' source rows into one ImportedDataTable per target entity, keyed on the entity's key columns and
' tagged with the source table and row. LoadExternalData and CreateDataSetImporter work on that
' data set, so CreateImportDataSet must run first, since ImportDataSet is Nothing until then. Save
' and Load round-trip the project through an ImportProjectInfo with XmlSerializer.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Public Class ImportProject
    Public Sub New()
        MyBase.New()
        ' The collection is given a reference back to this project.
        _sources = New RowSourceCollection(Me)
    End Sub

    Public Sub New(ByVal name As String, ByVal targetInfo As TargetProviderInfo)
        Me.New()
        _name = name
        _targetInfo = targetInfo
    End Sub

    Private _targetInfo As TargetProviderInfo
    Private _sources As RowSourceCollection

    Private _importDataSet As ImportDataSet

    Public Property Name As String = "New Import Project"

    Public ReadOnly Property Sources As RowSourceCollection
        Get
            Return _sources
        End Get
    End Property

    Public Property TargetInfo As TargetProviderInfo
        Get
            Return _targetInfo
        End Get
        Set(ByVal value As TargetProviderInfo)
            _targetInfo = value
            ' Raised on every set, even when the new value is the same object.
            OnTargetInfoChanged(EventArgs.Empty)
        End Set
    End Property

    Public Event TargetInfoChanged As EventHandler
    Protected Sub OnTargetInfoChanged(ByVal e As EventArgs)
        RaiseEvent TargetInfoChanged(Me, e)
    End Sub

    Public Event CreatingImportDataSet As EventHandler
    Public Event CreatedImportDataSet As EventHandler

    Public Sub CreateImportDataSet()
        ' Each call replaces the previous data set.
        _importDataSet = New ImportDataSet()
        _importDataSet.DataSetName = Me.Name
        For Each rs As RowSource In Me.Sources
            ' A DataTable can belong to only one DataSet, so it is detached from its current one
            ' before being added. That current set may be the one an earlier call built.
            If Not rs.Data.DataSet Is Nothing Then
                rs.Data.DataSet.Tables.Remove(rs.Data)
            End If
            _importDataSet.Tables.Add(rs.Data)
        Next
        ' Raised once the source tables are in the set but before any target table is built, so
        ' handlers see the source data only.
        OnCreatingImportDataSet(EventArgs.Empty)
        For Each r As RowSource In Me.Sources
            Dim dt As ImportedDataTable
            ' Sources with the same target entity share one table, and their rows are appended to
            ' it.
            If _importDataSet.Tables.Contains(r.TargetEntityName) Then
                dt = DirectCast(_importDataSet.Tables.Item(r.TargetEntityName), ImportedDataTable)
            Else
                dt = New ImportedDataTable()
                dt.TableName = r.TargetEntityName
                _importDataSet.Tables.Add(dt)
            End If
            If dt.TargetEntity Is Nothing Then
                ' The entity is looked up from the schema only the first time a table is used.
                dt.TargetEntity = Me.TargetInfo.GetSchema()(r.TargetEntityName)
            End If
            If Not dt.Columns.Contains("_Source_Table") Then
                dt.Columns.Add("_Source_Table", GetType(String))
            End If
            ' _Source_Row holds the zero-based position of the row in its source table.
            If Not dt.Columns.Contains("_Source_Row") Then
                dt.Columns.Add("_Source_Row", GetType(Integer))
            End If
            For Each sc As SourceDataColumn In r.Data.Columns
                ' Columns with no mapper or with a SkipColumnMapper are not copied. New
                ' destination columns are created with the DataColumn default type, String.
                If Not sc.Mapper Is Nothing AndAlso Not TypeOf sc.Mapper Is SkipColumnMapper Then
                    If Not dt.Columns.Contains(sc.Mapper.Destination) Then
                        Dim c As New System.Data.DataColumn(sc.Mapper.Destination)
                        dt.Columns.Add(c)
                    End If
                End If
            Next
            ' Key columns missing from the table are added, and the primary key is reset on every
            ' source pass. A primary key makes its columns unique and non-null, so adding a row
            ' with a null key or a repeated key throws.
            Dim keyCols As TargetColumnCollection = Me.TargetInfo.GetSchema()(r.TargetEntityName).GetKeyColumns()
            Dim pk(keyCols.Count - 1) As DataColumn
            Dim index As Integer = 0
            For index = 0 To keyCols.Count - 1
                Dim colName As String = keyCols(index).Name
                Dim c As DataColumn
                If dt.Columns.Contains(colName) Then
                    c = dt.Columns(colName)
                Else
                    c = New DataColumn(colName)
                    dt.Columns.Add(c)
                End If
                pk(index) = c
            Next
            dt.PrimaryKey = pk

            ' The counter is reused to number source rows, so the third row of a source gets 2.
            index = 0
            For Each dr As DataRow In r.Data.Rows
                Dim newRow As DataRow = dt.NewRow()
                For Each sc As SourceDataColumn In r.Data.Columns
                    If Not sc.Mapper Is Nothing AndAlso Not TypeOf sc.Mapper Is SkipColumnMapper Then
                        newRow(sc.Mapper.Destination) = sc.Mapper.GetValue(dr)
                    End If
                Next
                newRow("_Source_Table") = r.Data.TableName
                newRow("_Source_Row") = index
                dt.Rows.Add(newRow)
                index += 1
            Next
        Next
        ' Raised only after every source has been copied.
        OnCreatedImportDataSet(EventArgs.Empty)
    End Sub

    Protected Overridable Sub OnCreatingImportDataSet(ByVal e As EventArgs)
        RaiseEvent CreatingImportDataSet(Me, e)
    End Sub

    Protected Overridable Sub OnCreatedImportDataSet(ByVal e As EventArgs)
        RaiseEvent CreatedImportDataSet(Me, e)
    End Sub

    Public Sub LoadExternalData()
        ' Needs CreateImportDataSet to have run; the provider fills each ImportedDataTable in
        ' turn.
        For Each table As DataTable In _importDataSet.Tables
            If TypeOf table Is ImportedDataTable Then
                Me.TargetInfo.GetProvider().FillTable(DirectCast(table, ImportedDataTable))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The importer gets the whole data set plus one provider importer per ImportedDataTable, in
    ''' table order.
    ''' </summary>
    Public Function CreateDataSetImporter() As DataSetImporter
        Dim importer As New DataSetImporter()
        importer.SetDataSet(Me.ImportDataSet)
        For Each t As DataTable In Me.ImportDataSet.Tables
            If TypeOf t Is ImportedDataTable Then
                Dim it As ImportedDataTable = DirectCast(t, ImportedDataTable)

                importer.Importers.Add(Me.TargetInfo.GetProvider().CreateImporter(it))
            End If
        Next
        Return importer
    End Function

#Region "Querying"
    Public ReadOnly Property ImportDataSet As ImportDataSet
        Get
            Return _importDataSet
        End Get
    End Property

    Public Sub Save(ByVal fileName As String)
        Save(New System.IO.FileInfo(fileName))
    End Sub

    Public Sub Save(ByVal file As System.IO.FileInfo)
        ' FileMode.Create overwrites an existing file.
        Using stream As System.IO.FileStream = file.Open(IO.FileMode.Create)
            Save(stream)
        End Using
    End Sub

    Public Sub Save(ByVal stream As System.IO.Stream)
        ' Only the name, the target info and each source's info are written; the built data set is
        ' not saved.
        Dim info As ImportProjectInfo = ToInfo()
        Dim s As XmlSerializer = New XmlSerializer(info.GetType())
        s.Serialize(stream, info)
    End Sub

    Public Function ToInfo() As ImportProjectInfo
        Dim info As New ImportProjectInfo()
        info.Name = Me.Name
        info.TargetInfo = Me.TargetInfo
        For Each rs As RowSource In Me.Sources
            info.Sources.Add(rs.ToInfo())
        Next
        Return info
    End Function

    Public Shared Function Load(ByVal fileName As String) As ImportProject
        Return Load(New System.IO.FileInfo(fileName))
    End Function

    Public Shared Function Load(ByVal file As System.IO.FileInfo) As ImportProject
        ' FileMode.Open throws if the file does not exist.
        Using stream As System.IO.Stream = file.Open(IO.FileMode.Open)
            Return Load(stream)
        End Using
    End Function

    Public Shared Function Load(ByVal stream As System.IO.Stream) As ImportProject
        Dim s As XmlSerializer = New XmlSerializer(GetType(ImportProjectInfo))
        Dim info As ImportProjectInfo = DirectCast(s.Deserialize(stream), ImportProjectInfo)
        ' The info object rebuilds the project, so the data set must be recreated after loading.
        Return info.CreateImportProject()
    End Function

#End Region

End Class
