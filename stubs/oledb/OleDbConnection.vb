' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement. It keeps
' the Access target database in an SQLite file and hands the SQL work to Mono.Data.Sqlite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Opens the file named by the Jet connection string's Data Source as an SQLite database.
    ''' </summary>
    Friend Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String
        Private _sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = value
                Dim jet As New DbConnectionStringBuilder()
                jet.ConnectionString = value
                ' Like Jet, a missing database file fails to open instead of being created.
                Dim sqlite As New SqliteConnectionStringBuilder()
                sqlite.DataSource = CStr(jet("Data Source"))
                sqlite.FailIfMissing = True
                _sqlite = New SqliteConnection(sqlite.ConnectionString)
            End Set
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return _sqlite
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return _sqlite.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return _sqlite.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return _sqlite.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return _sqlite.State
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            _sqlite.ChangeDatabase(databaseName)
        End Sub

        Public Overrides Sub Close()
            _sqlite.Close()
        End Sub

        Public Overrides Sub Open()
            _sqlite.Open()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return _sqlite.BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Dim command As New OleDbCommand()
            command.Connection = Me
            Return command
        End Function

        ''' <summary>
        ''' Jet's Indexes collection has one row per key column; SQLite's Columns collection already
        ''' marks those columns with PRIMARY_KEY.
        ''' </summary>
        Public Overrides Function GetSchema(ByVal collectionName As String) As DataTable
            If collectionName <> "Indexes" Then Return _sqlite.GetSchema(collectionName)
            Return New DataView(_sqlite.GetSchema("Columns"), "PRIMARY_KEY = True", "", DataViewRowState.CurrentRows).ToTable()
        End Function
    End Class

End Namespace
