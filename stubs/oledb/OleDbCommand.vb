' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement. It keeps
' the Access target database in an SQLite file and hands the SQL work to Mono.Data.Sqlite.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Keeps its parameters by name and runs its SQL through an SQLite command.
    ''' </summary>
    Friend Class OleDbCommand
        Inherits DbCommand

        Private _parameters As SqliteParameterCollection = New SqliteCommand().Parameters

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbConnection As DbConnection
        Protected Overrides Property DbTransaction As DbTransaction

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqliteParameter()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return CreateSqliteCommand().ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return CreateSqliteCommand().ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return CreateSqliteCommand().ExecuteScalar()
        End Function

        ''' <summary>
        ''' As in Jet, a bracketed name that names one of the parameters is that parameter, and the
        ''' parameters bind by position, in the order of the collection. Other bracketed names are
        ''' identifiers, which SQLite reads the same way.
        ''' </summary>
        Private Function CreateSqliteCommand() As SqliteCommand
            Dim sql As String = Regex.Replace(CommandText, "\[([^\]]*)\]", AddressOf ReplaceParameter)
            Dim command As New SqliteCommand(sql, DirectCast(Connection, OleDbConnection).Sqlite, DirectCast(Transaction, SqliteTransaction))
            For Each p As SqliteParameter In _parameters
                command.Parameters.Add(New SqliteParameter(p.DbType, p.Value))
            Next
            Return command
        End Function

        Private Function ReplaceParameter(ByVal placeholder As Match) As String
            If _parameters.Contains(placeholder.Groups(1).Value) Then Return "?"
            Return placeholder.Value
        End Function
    End Class

    ''' <summary>
    ''' Fills tables through the select command's reader.
    ''' </summary>
    Friend Class OleDbDataAdapter
        Inherits DbDataAdapter
    End Class

End Namespace
