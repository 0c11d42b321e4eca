''' <summary>
''' Base for database targets. A subclass supplies the connection, the data adapter and the SQL
''' text, and this class turns them into commands on one shared connection, fills lookup tables and
''' tables of existing rows, and builds importers. The parameters it creates are named New plus the
''' column name and Old plus the key column name, matching the names the subclass's SQL uses, and
''' they are added in the order that SQL lists them.
''' </summary>
Public MustInherit Class DbTargetProvider
    Inherits TargetProvider

    Private _connection As IDbConnection
    ''' <summary>
    ''' Bookkeeping columns carried in imported tables; they are left out of generated SQL and get
    ''' no parameters, so they never reach the database.
    ''' </summary>
    Protected ignoreFields() As String = {"_Source_Table", "_Source_Row", "_duplicates"}

    Public Sub New(connectionString As String)
        MyBase.new(connectionString)
        ' CreateConnection runs inside this constructor, before a subclass's field initializers
        ' and constructor body, so overrides must not depend on subclass state.
        _connection = CreateConnection(connectionString)
    End Sub

    Public ReadOnly Property Connection() As IDbConnection
        Get
            Return _connection
        End Get
    End Property

    Protected MustOverride Function CreateConnection(connectionString As String) As IDbConnection
    Protected MustOverride Function CreateDataAdapter() As IDbDataAdapter
    Protected MustOverride Function GenerateLookupCommand(lookupColumn As String, resultColumn As String, lookupTable As String) As String
    Protected MustOverride Function GenerateInsertCommand(table As ImportedDataTable) As String
    Protected MustOverride Function GenerateUpdateCommand(table As ImportedDataTable) As String
    Protected MustOverride Function GenerateSelectCommand(tableName As String) As String

    Public Function CreateCommand() As IDbCommand
        ' Every command comes from the one Connection, which DbTableImporter needs because it runs
        ' insert and update in one transaction.
        Return Connection.CreateCommand
    End Function

    Public Function CreateCommand(command As String) As IDbCommand
        Dim cmd As IDbCommand = CreateCommand()
        cmd.CommandText = command
        Return cmd
    End Function

    Public Overrides Sub FillLookupTable(lookupColumn As String, resultColumn As String, lookupTable As String, table As DataTable)
        Dim adaptor As Common.DbDataAdapter = CreateDataAdapter()
        adaptor.SelectCommand = CreateCommand(GenerateLookupCommand(lookupColumn, resultColumn, lookupTable))
        ' Fill opens the connection itself if it is closed and closes it again afterwards.
        adaptor.Fill(table)
    End Sub

    Public Overrides Function CreateImporter(table As ImportedDataTable) As TableImporter
        Dim insertCmd As IDbCommand = CreateCommand(GenerateInsertCommand(table))
        Dim updateCmd As IDbCommand = CreateCommand(GenerateUpdateCommand(table))

        ' For columns Id, Name and _Source_Row with key Id, the insert gets NewId and NewName, and
        ' the update gets NewId, NewName and then OldId. New parameters come in column order and
        ' Old ones follow in key order.
        For Each column As DataColumn In table.Columns
            If Not ignoreFields.Contains(column.ColumnName) Then
                Dim param As IDataParameter = insertCmd.CreateParameter
                param.ParameterName = "New" & column.ColumnName
                param.DbType = TypeToDbType(column.DataType)
                insertCmd.Parameters.Add(param)

                param = updateCmd.CreateParameter
                param.ParameterName = "New" & column.ColumnName
                param.DbType = TypeToDbType(column.DataType)
                updateCmd.Parameters.Add(param)
            End If
        Next
        For Each pk As DataColumn In table.PrimaryKey
            Dim param As IDataParameter = updateCmd.CreateParameter
            param.ParameterName = "Old" & pk.ColumnName
            param.DbType = TypeToDbType(pk.DataType)
            updateCmd.Parameters.Add(param)
        Next

        Return New DbTableImporter(insertCmd, updateCmd, table)
    End Function

    Public Overrides Sub FillTable(table As ImportedDataTable)
        Dim adaptor As Common.DbDataAdapter = CreateDataAdapter()
        adaptor.SelectCommand = CreateCommand(GenerateSelectCommand(table.TableName))
        ' A source row whose key is already in the target is refreshed from it, as unchanged rows
        ' are; without this, Fill adds a second row with that key and fails on the constraint.
        adaptor.FillLoadOption = LoadOption.OverwriteChanges
        adaptor.Fill(table)
    End Sub

    ''' <summary>
    ''' Maps a column's .NET type to a DbType by exact type match, for example Integer to Int32; any
    ''' unlisted type, such as a byte array or Char, falls to Object.
    ''' </summary>
    Private Function TypeToDbType(type As Type) As DbType
        If type Is GetType(Byte) Then
            Return DbType.Byte
        ElseIf type Is GetType(Boolean) Then
            Return DbType.Boolean
        ElseIf type Is GetType(Date) Then
            Return DbType.DateTime
        ElseIf type Is GetType(Decimal) Then
            Return DbType.Decimal
        ElseIf type Is GetType(Double) Then
            Return DbType.Double
        ElseIf type Is GetType(Guid) Then
            Return DbType.Guid
        ElseIf type Is GetType(Short) Then
            Return DbType.Int16
        ElseIf type Is GetType(Integer) Then
            Return DbType.Int32
        ElseIf type Is GetType(Long) Then
            Return DbType.Int64
        ElseIf type Is GetType(SByte) Then
            Return DbType.SByte
        ElseIf type Is GetType(Single) Then
            Return DbType.Single
        ElseIf type Is GetType(String) Then
            Return DbType.String
        ElseIf type Is GetType(TimeSpan) Then
            Return DbType.Time
        ElseIf type Is GetType(UShort) Then
            Return DbType.UInt16
        ElseIf type Is GetType(UInteger) Then
            Return DbType.UInt32
        ElseIf type Is GetType(ULong) Then
            Return DbType.UInt64
        Else
            Return DbType.Object
        End If
    End Function
End Class
