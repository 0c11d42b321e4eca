''' <summary>
''' Base for a source of import rows. Derived types supply GetData and Save, while this class caches
''' the loaded DataTable, holds the name, file and target entity, and raises events around renames
''' and after loading. Column mappers are not kept in a list of their own: ColumnMapperCollection
''' reads and writes them on the SourceDataColumn objects of Data, so any use of Mappers loads the
''' data. BeginLoading and EndLoading bracket the restore from a RowSourceInfo, and EndLoading
''' raises Loaded.
''' </summary>
Public MustInherit Class RowSource

    Private _data As DataTable
    Private _name, _fileName, _targetEntityName As String
    Private _project As ImportProject
    Private _mappers As ColumnMapperCollection
    ''' <summary>
    ''' True between BeginLoading and EndLoading, while RowSourceInfo.CreateRowSource restores the
    ''' source.
    ''' </summary>
    Private _loading As Boolean = False

    Public Event BeforeNameChanged As EventHandler
    Public Event NameChanged As EventHandler
    Public Event Loaded As EventHandler

    Protected MustOverride Function GetData() As SourceDataTable
    Public MustOverride Sub Save()

    Public Sub New()
        _mappers = New ColumnMapperCollection(Me)
    End Sub


    Public ReadOnly Property Data() As DataTable
        Get
            ' Loaded on first read. A later Refresh replaces the whole table, so mappers held on
            ' the old columns go with it.
            If _data Is Nothing Then Refresh()
            Return _data
        End Get
    End Property

    Public Property FileName() As String
        Get
            Return _fileName
        End Get
        Set(ByVal value As String)
            _fileName = value
        End Set
    End Property

    Public ReadOnly Property Mappers() As ColumnMapperCollection
        Get
            Return _mappers
        End Get
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            ' Raised before the change so RowSourceCollection can drop its entry under the old
            ' name, and again after it so the entry can be added under the new one.
            OnBeforeNameChanged(New EventArgs)
            _name = value
            OnNameChanged(New EventArgs)
        End Set
    End Property

    Public Property Project() As ImportProject
        Get
            Return _project
        End Get
        Friend Set(ByVal value As ImportProject)
            ' Settable only inside this assembly; RowSourceCollection assigns it when a source is
            ' inserted or replaced.
            _project = value
        End Set
    End Property

    Public Property TargetEntityName() As String
        Get
            Return _targetEntityName
        End Get
        Set(ByVal value As String)
            _targetEntityName = value
        End Set
    End Property

    Public Sub Refresh()
        _data = GetData()
        ' Prefixes the name, so a source named "Orders" gives the table "Import_Orders";
        ' RowSourceCollection's string indexer strips that prefix back off.
        _data.TableName = "Import_" & Name
    End Sub

    Public Overridable Sub RefreshMappings()
        ' Resets every column to a SkipColumnMapper; the cast assumes each column in Data is a
        ' SourceDataColumn.
        For Each col As SourceDataColumn In Data.Columns
            col.Mapper = New SkipColumnMapper
        Next
    End Sub

    Protected Overridable Sub OnBeforeNameChanged(ByVal e As EventArgs)
        RaiseEvent BeforeNameChanged(Me, e)
    End Sub

    Protected Overridable Sub OnNameChanged(ByVal e As EventArgs)
        RaiseEvent NameChanged(Me, e)
    End Sub

    Public Function ToInfo() As RowSourceInfo
        Dim returnValue As New RowSourceInfo
        With returnValue
            .FileName = FileName
            .Name = Name
            .TargetEntityName = TargetEntityName
            .Type = Me.GetType()
            ' Enumeration runs by column index up to Count, so trailing columns without a mapper
            ' are never reached, and Nothing entries between mapped columns are filtered out here.
            For Each mapper In Mappers
                If Not mapper Is Nothing Then .Mappers.Add(mapper)
            Next
        End With

        Return returnValue

    End Function

    ''' <summary>
    ''' Called by RowSourceInfo.CreateRowSource before the properties and mappers are set.
    ''' </summary>
    Friend Sub BeginLoading()
        _loading = True
    End Sub

    Public ReadOnly Property Loading() As Boolean
        Get
            Return _loading
        End Get
    End Property

    Friend Sub EndLoading()
        ' The flag is cleared before Loaded is raised, so handlers already see Loading as False.
        _loading = False
        OnLoaded(EventArgs.Empty)
    End Sub

    Protected Overridable Sub OnLoaded(ByVal e As EventArgs)
        RaiseEvent Loaded(Me, e)
    End Sub

    ''' <summary>
    ''' Presents one mapper slot per column of Data: index i is the mapper of column i, while Add,
    ''' Contains and Remove locate the column by the mapper's SourceColumnName. The only state kept
    ''' here is the owning source and a version number.
    ''' </summary>
    Public Class ColumnMapperCollection
        Implements IList(Of ColumnMapperBase)

        Private _source As RowSource
        Private _version As Integer

        ''' <summary>
        ''' Walks indices from -1 upward against the live Count, and fails in MoveNext or Reset when
        ''' the stored version differs from the collection's.
        ''' </summary>
        Private Class ColumnMapperCollectionEnumerator
            Implements IEnumerator(Of ColumnMapperBase)

            Private _collection As ColumnMapperCollection
            Private _index As Integer = -1
            Private _version As Integer


            Public Sub New(ByVal collection As ColumnMapperCollection)
                _collection = collection
                _version = collection._version
            End Sub


            Public ReadOnly Property Collection() As ColumnMapperCollection
                Get
                    Return _collection
                End Get
            End Property

            Public ReadOnly Property Current() As ColumnMapperBase Implements System.Collections.Generic.IEnumerator(Of ColumnMapperBase).Current
                Get
                    If _index < Collection.Count Then
                        Return Collection.Item(_index)
                    Else
                        Throw New IndexOutOfRangeException("Index was out of range of the collection")
                    End If

                End Get
            End Property

            Private ReadOnly Property ICurrent() As Object Implements System.Collections.IEnumerator.Current
                Get
                    Return Current
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
                If _version <> Collection._version Then Throw New InvalidOperationException("The underlying collection changed")
                _index += 1
                ' Count is read again on each step, so the end follows the current last mapped
                ' column.
                Return _index < Collection.Count
            End Function

            Public Sub Reset() Implements System.Collections.IEnumerator.Reset
                If _version <> Collection._version Then Throw New InvalidOperationException("The underlying collection changed")
                _index = -1
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                    End If
                End If
                Me.disposedValue = True
            End Sub

#Region " IDisposable Support "
            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        Public Sub New(ByVal source As RowSource)
            _source = source
        End Sub

        Public Sub Add(ByVal item As ColumnMapperBase) Implements System.Collections.Generic.ICollection(Of ColumnMapperBase).Add
            ' A mapper for a column that Data lacks creates an empty SourceDataColumn of that
            ' name; otherwise it replaces the column's current mapper, so each column name holds
            ' at most one mapper.
            If Not Source.Data.Columns.Contains(item.SourceColumnName) Then Source.Data.Columns.Add(New SourceDataColumn(item.SourceColumnName))
            CType(Source.Data.Columns(item.SourceColumnName), SourceDataColumn).Mapper = item
        End Sub

        Public Sub Clear() Implements System.Collections.Generic.ICollection(Of ColumnMapperBase).Clear
            ' Columns stay in place and only lose their mappers, after which Count is 0.
            For Each col As SourceDataColumn In Source.Data.Columns
                col.Mapper = Nothing
            Next
        End Sub

        Public Function Contains(ByVal item As ColumnMapperBase) As Boolean Implements System.Collections.Generic.ICollection(Of ColumnMapperBase).Contains
            ' True only when the named column holds this very instance, not merely an equal
            ' mapper.
            Return Source.Data.Columns.Contains(item.SourceColumnName) AndAlso CType(Source.Data.Columns(item.SourceColumnName), SourceDataColumn).Mapper Is item
        End Function

        Public Sub CopyTo(ByVal array() As ColumnMapperBase, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of ColumnMapperBase).CopyTo
            Dim idx As Integer = 0
            ' Copies until Count or the end of the array is reached, whichever comes first, so a
            ' short array is filled as far as it goes and no error is raised.
            While idx < Count And arrayIndex + idx < array.Length
                array(arrayIndex + idx) = Item(idx)
                idx += 1
            End While
        End Sub

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of ColumnMapperBase) Implements System.Collections.Generic.IEnumerable(Of ColumnMapperBase).GetEnumerator
            Return New ColumnMapperCollectionEnumerator(Me)
        End Function

        Public Function IndexOf(ByVal item As ColumnMapperBase) As Integer Implements System.Collections.Generic.IList(Of ColumnMapperBase).IndexOf
            If Source.Data.Columns.Contains(item.SourceColumnName) Then
                ' Because mappers live on columns, the position in this list is the column's
                ' index.
                If CType(Source.Data.Columns(item.SourceColumnName), SourceDataColumn).Mapper Is item Then Return Source.Data.Columns.IndexOf(item.SourceColumnName)
                'I think it's safe to return the column index here as the column names have to be unique, so
                'Possibly the user has removed this mapper and replaced it with a different one?
                'Anyway, surely a direct match returning the index of a column with a different mapper would be
                'unexpected behaviour too.
                Return -1
            Else
                Return -1
            End If
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal item As ColumnMapperBase) Implements System.Collections.Generic.IList(Of ColumnMapperBase).Insert
            ' Nothing is shifted: the mapper of the column already at index is set, exactly as the
            ' Item setter does.
            CType(Source.Data.Columns(index), SourceDataColumn).Mapper = item
        End Sub

        Public Function Remove(ByVal item As ColumnMapperBase) As Boolean Implements System.Collections.Generic.ICollection(Of ColumnMapperBase).Remove
            If Source.Data.Columns.Contains(item.SourceColumnName) Then
                ' Clears whatever mapper the named column holds, even if it is a different
                ' instance, and reports True.
                CType(Source.Data.Columns(item.SourceColumnName), SourceDataColumn).Mapper = Nothing
                Return True
            Else
                Return False
            End If
        End Function

        Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of ColumnMapperBase).RemoveAt
            ' Leaves a Nothing slot, so later columns keep their indices.
            CType(Source.Data.Columns(index), SourceDataColumn).Mapper = Nothing
        End Sub

        Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of ColumnMapperBase).Count
            Get
                ' Count is one past the last column that has a mapper, so gaps inside are counted:
                ' for mappers (m1, Nothing, Nothing) Count is 1, while for (Nothing, m2, Nothing)
                ' it is 2 and Item(0) is Nothing.
                Dim fwd As Integer = Source.Data.Columns.Count - 1
                While fwd >= 0 AndAlso CType(Source.Data.Columns(fwd), SourceDataColumn).Mapper Is Nothing
                    fwd -= 1
                End While
                Return fwd + 1
            End Get
        End Property


        Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of ColumnMapperBase).IsReadOnly
            Get
                Return False
            End Get
        End Property

        Public Property Item(ByVal index As Integer) As ColumnMapperBase Implements System.Collections.Generic.IList(Of ColumnMapperBase).Item
            Get
                ' The index ranges over all columns, so an index at or beyond Count is still valid
                ' wherever a column exists.
                Return CType(Source.Data.Columns(index), SourceDataColumn).Mapper
            End Get
            Set(ByVal value As ColumnMapperBase)
                CType(Source.Data.Columns(index), SourceDataColumn).Mapper = value
            End Set
        End Property

        Public ReadOnly Property Source() As RowSource
            Get
                Return _source
            End Get
        End Property
    End Class
End Class
