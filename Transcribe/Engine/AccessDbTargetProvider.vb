' Implements an Access database target over OLE DB. The base class holds the shared connection and
' builds the importers; this class supplies the OleDb connection and adapter, the bracketed SQL
' for reads, lookups, inserts and updates, and a schema read that lists tables, columns and
' primary-key columns. The insert and update SQL name their values [NewX] and [OldX], which Jet
' reads as parameters, and the base class adds parameters in that same order. The factory asks for
' a database file and turns its path into a Jet connection string.
Imports System.Data.OleDb

<TargetProvider("Access Database", "mdb.png", GetType(AccessDbTargetProviderFactory))>
Public Class AccessDbTargetProvider
    Inherits DbTargetProvider

    Public Sub New(connectionString As String)
        MyBase.New(connectionString)
    End Sub

    ''' <summary>
    ''' Called from the base constructor before this class's constructor body runs, so it uses only
    ''' its argument.
    ''' </summary>
    Protected Overrides Function CreateConnection(connectionString As String) As Data.IDbConnection
        Return New OleDbConnection(connectionString)
    End Function

    Protected Overrides Function CreateDataAdapter() As Data.IDbDataAdapter
        Return New OleDbDataAdapter
    End Function

    ''' <summary>
    ''' Builds, for columns Name, Qty and _Source_Row of table Items: INSERT INTO [Items] ([Name],
    ''' [Qty]) VALUES ([NewName], [NewQty]). Jet treats each unknown bracketed name as a parameter,
    ''' and OLE DB binds parameters by position, so the values must appear in the order
    ''' CreateImporter adds them.
    ''' </summary>
    Protected Overrides Function GenerateInsertCommand(table As ImportedDataTable) As String
        Dim sql As String = String.Format("INSERT INTO [{0}] (", table.TableName)
        Dim i As Integer = 0
        Dim first As Boolean = True

        ' Both loops skip the same ignoreFields in the same column order, so the Nth listed column
        ' always lines up with the Nth value.
        For i = 0 To table.Columns.Count - 1
            If Not ignoreFields.Contains(table.Columns(i).ColumnName) Then
                If Not first Then sql &= ", "
                sql &= String.Format("[{0}]", table.Columns(i).ColumnName)
                first = False
            End If
        Next
        sql &= ") VALUES ("

        first = True
        For i = 0 To table.Columns.Count - 1
            If Not ignoreFields.Contains(table.Columns(i).ColumnName) Then
                If Not first Then sql &= ", "
                sql &= String.Format("[New{0}]", table.Columns(i).ColumnName)
                first = False
            End If
        Next
        sql &= ")"

        Return sql
    End Function

    Protected Overrides Function GenerateLookupCommand(lookupColumn As String, resultColumn As String, lookupTable As String) As String
        ' The constant columns _Source_Table = 'Database' and _Source_Row = 0 give lookup rows the
        ' same bookkeeping columns as imported rows; both are in ignoreFields and are never
        ' written back.
        Return "SELECT [" & lookupColumn & "], [" & resultColumn & "], 'Database' AS _Source_Table, 0 AS _Source_Row FROM [" & lookupTable & "];"
    End Function

    ''' <summary>
    ''' For columns Id, Name and _Source_Row with key Id, builds UPDATE [Items] SET [Id] = [NewId],
    ''' [Name] = [NewName] WHERE [Id] = [OldId]. New values come first in column order and Old
    ''' values follow in key order, which is the order CreateImporter adds the parameters, as
    ''' positional binding needs.
    ''' </summary>
    Protected Overrides Function GenerateUpdateCommand(table As ImportedDataTable) As String
        Dim sql As String = String.Format("UPDATE [{0}] SET ", table.TableName)
        Dim i As Integer = 0
        Dim first As Boolean = True

        For i = 0 To table.Columns.Count - 1
            If Not ignoreFields.Contains(table.Columns(i).ColumnName) Then
                If Not first Then sql &= ", "
                sql &= String.Format("[{0}] = [New{0}]", table.Columns(i).ColumnName)
                first = False
            End If
        Next
        sql &= " WHERE "

        first = True
        For i = 0 To table.PrimaryKey.Length - 1
            If Not ignoreFields.Contains(table.PrimaryKey(i).ColumnName) Then
                If Not first Then sql &= " AND "
                sql &= String.Format("[{0}] = [Old{0}]", table.PrimaryKey(i).ColumnName)
                first = False
            End If
        Next

        Return sql
    End Function

    Public Overrides Function GetEntities() As TargetEntityCollection
        Dim entities As New TargetEntityCollection
        ' The three passes must run in this order. Tables come first so columns attach only to
        ' known tables, and columns come next so index rows can find the column to mark. Tables
        ' whose names start with MSys are left out, and so are their columns and indexes.
        Dim schemaTable As Data.DataTable = GetSchemaTable("Tables")
        For Each schemaRow As Data.DataRow In schemaTable.Rows
            If Not CStr(schemaRow("TABLE_NAME")).StartsWith("MSys") Then
                Dim entity As New TargetEntity(CStr(schemaRow("TABLE_NAME")))
                entities.Add(entity)
            End If
        Next

        schemaTable = GetSchemaTable("Columns")
        For Each schemaRow As Data.DataRow In schemaTable.Rows
            If entities.Contains(CStr(schemaRow("TABLE_NAME"))) Then
                Dim entity As TargetEntity = entities(schemaRow("TABLE_NAME"))
                ' Each column starts as non-primary with a duplicate score of 1; the Indexes pass
                ' below sets Primary.
                Dim column As New TargetColumn(CStr(schemaRow("COLUMN_NAME")), False, 1)
                entity.Columns.Add(column)
            End If
        Next

        schemaTable = GetSchemaTable("Indexes")
        For Each schemaRow As Data.DataRow In schemaTable.Rows
            ' Each index row names one column of one index, and only primary-key index rows count,
            ' so a two-column key marks both columns.
            If CBool(schemaRow("PRIMARY_KEY")) AndAlso entities.Contains(CStr(schemaRow("TABLE_NAME"))) Then
                Dim entity As TargetEntity = entities(schemaRow("TABLE_NAME"))
                If entity.Columns.Contains(CStr(schemaRow("COLUMN_NAME"))) Then
                    Dim column As TargetColumn = entity.Columns(schemaRow("COLUMN_NAME"))
                    column.Primary = True
                End If
            End If
        Next

        Return entities
    End Function

    Private Function GetSchemaTable(type As String) As Data.DataTable
        ' Opens the connection only if it was not open, and closes it again afterwards, so the
        ' caller's connection state is kept.
        Dim wasClosed As Boolean = Connection.State <> Data.ConnectionState.Open
        If wasClosed Then Connection.Open()
        Dim schemaTable As Data.DataTable = CType(Connection, OleDbConnection).GetSchema(type)
        If wasClosed Then Connection.Close()
        Return schemaTable
    End Function

    Protected Overrides Function GenerateSelectCommand(tableName As String) As String
        ' Like the lookup query, this tags every existing row as coming from 'Database' with row
        ' 0.
        Return "SELECT *, 'Database' AS _Source_Table, 0 AS _Source_Row FROM [" & tableName & "];"
    End Function
End Class

Public Class AccessDbTargetProviderFactory
    Inherits TargetProviderFactory

    Public Overrides Function CreateObject() As String
        Dim filePath As String
        ' An OperationCanceledException from OpenFile means no file was chosen, and Nothing is
        ' returned instead of a connection string.
        Try
            filePath = UIManager.UI.OpenFile("Choose Target Database", "Microsoft Access Database|*.mdb;*.accdb|All Files|*.*")
        Catch ex As OperationCanceledException
            Return Nothing
        End Try

        ' The path is wrapped in double quotes inside the Data Source value.
        Return "Provider = Microsoft.Jet.OLEDB.4.0;" & _
               "Data Source=""" & filePath & """"
    End Function
End Class
