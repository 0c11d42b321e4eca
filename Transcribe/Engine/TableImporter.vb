''' <summary>
''' Abstract importer for one table. A subclass writes the rows in Import and reports each one
''' through OnRowImported, which marks a failed row on the table itself before raising RowImported
''' to listeners.
''' </summary>
Public MustInherit Class TableImporter
    Private _table As ImportedDataTable

    Public MustOverride Sub Import()

    Public Event RowImported As EventHandler(Of RowImportedEventArgs)
    Protected Overridable Sub OnRowImported(e As RowImportedEventArgs)
        ' The error goes on column 0 of the row at RowIndex, so RowIndex must be the row's
        ' position in Table.Rows. It is set before the event, so handlers already see it on the
        ' row.
        If e.HasError Then
            e.Table.Rows(e.RowIndex).SetColumnError(0, e.ErrorMessage)
        End If
        RaiseEvent RowImported(Me, e)
    End Sub

    Public Sub New(table As ImportedDataTable)
        _table = table
    End Sub

    Public ReadOnly Property Table() As ImportedDataTable
        Get
            Return _table
        End Get
    End Property

    Public Class RowImportedEventArgs
        Inherits EventArgs

        Private _table As ImportedDataTable
        Private _rowIndex As Integer
        Private _hasError As Boolean
        Private _errorMessage As String

        Public Sub New(table As ImportedDataTable, rowIndex As Integer)
            _table = table
            _rowIndex = rowIndex
        End Sub

        ''' <summary>
        ''' This constructor marks the row as failed; the two-argument one leaves HasError False and
        ''' ErrorMessage Nothing.
        ''' </summary>
        Public Sub New(table As ImportedDataTable, rowIndex As Integer, errorMessage As String)
            Me.New(table, rowIndex)
            _hasError = True
            _errorMessage = errorMessage
        End Sub

        Public ReadOnly Property ErrorMessage() As String
            Get
                Return _errorMessage
            End Get
        End Property

        Public ReadOnly Property HasError() As Boolean
            Get
                Return _hasError
            End Get
        End Property

        Public ReadOnly Property RowIndex() As Integer
            Get
                Return _rowIndex
            End Get
        End Property

        Public ReadOnly Property Table() As ImportedDataTable
            Get
                Return _table
            End Get
        End Property
    End Class
End Class
