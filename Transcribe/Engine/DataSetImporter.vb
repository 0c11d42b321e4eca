''' <summary>
''' Runs a set of table importers one after another and gathers their progress in one place.
''' TableImporting and TableImported bracket each table, and RowImported re-raises every row event
''' of every importer in Importers. Forwarding is wired through the collection: a handler is
''' attached when an importer is added or replaced in, and detached when it is removed or replaced
''' out.
''' </summary>
Public Class DataSetImporter

    Private _dataset As ImportDataSet
    Private _importers As New ObservableCollection(Of DbTableImporter)

    Public Event RowImported As EventHandler(Of TableImporter.RowImportedEventArgs)
    Protected Overridable Sub OnRowImported(e As TableImporter.RowImportedEventArgs)
        RaiseEvent RowImported(Me, e)
    End Sub

    Public Event TableImporting As EventHandler(Of TableImportEventArgs)
    Protected Overridable Sub OnTableImporting(e As TableImportEventArgs)
        RaiseEvent TableImporting(Me, e)
    End Sub

    Public Event TableImported As EventHandler(Of TableImportEventArgs)
    Protected Overridable Sub OnTableImported(e As TableImportEventArgs)
        RaiseEvent TableImported(Me, e)
    End Sub

    Public Sub New()
        ' Subscribed in the constructor so that every importer added later has its RowImported
        ' forwarded.
        AddHandler Importers.CollectionChanged, AddressOf Importers_CollectionChanged
    End Sub

    Public ReadOnly Property DataSet() As ImportDataSet
        Get
            Return _dataset
        End Get
    End Property

    Public ReadOnly Property Importers() As ObservableCollection(Of DbTableImporter)
        Get
            Return _importers
        End Get
    End Property

    Friend Sub SetDataSet(value As DataSet)
        _dataset = value
    End Sub

    Public Sub Import()
        ' Importers run in collection order. An exception that escapes one ends the loop, so
        ' TableImported is not raised for that table and later tables are not imported.
        For Each importer In Importers
            OnTableImporting(New TableImportEventArgs(importer.Table))
            importer.Import()
            OnTableImported(New TableImportEventArgs(importer.Table))
        Next
    End Sub

    Private Sub Importers_CollectionChanged(sender As Object, e As CollectionChangedEventArgs)
        ' A Replace subscribes the new items and unsubscribes the old ones, so each importer is
        ' forwarded only while it is in the collection.
        If e.Action = CollectionChangeAction.Add Or e.Action = CollectionChangeAction.Replace Then
            For Each ti As TableImporter In e.NewItems
                AddHandler ti.RowImported, AddressOf Importer_RowImported
            Next
        End If
        If e.Action = CollectionChangeAction.Remove Or e.Action = CollectionChangeAction.Replace Then
            For Each ti As TableImporter In e.OldItems
                RemoveHandler ti.RowImported, AddressOf Importer_RowImported
            Next
        End If
    End Sub

    Private Sub Importer_RowImported(sender As Object, e As TableImporter.RowImportedEventArgs)
        ' Re-raised with this object as sender; the table stays available as e.Table.
        OnRowImported(e)
    End Sub

    Public Class TableImportEventArgs
        Inherits EventArgs

        Private _table As ImportedDataTable

        Public Sub New(table As ImportedDataTable)
            _table = table
        End Sub

        Public ReadOnly Property Table() As ImportedDataTable
            Get
                Return _table
            End Get
        End Property
    End Class

End Class
