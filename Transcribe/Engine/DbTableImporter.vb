''' <summary>
''' Writes one table's new and edited rows to the database through an insert command and an update
''' command that share one connection, all inside a single transaction. Each row is reported through
''' RowImported, with the exception text when its command fails, and a failing row stops neither the
''' other rows nor the commit.
''' </summary>
Public Class DbTableImporter
    Inherits TableImporter

    Private _insertCommand As IDbCommand
    Private _updateCommand As IDbCommand

    Public Sub New(insertCommand As IDbCommand, updateCommand As IDbCommand, table As ImportedDataTable)
        MyBase.New(table)

        ' Import reads the connection from InsertCommand and puts one transaction on both
        ' commands, so the two must end up on the same connection. If only one has a connection,
        ' the other gets it; if neither has one, or each has a different one, this throws.
        If insertCommand.Connection Is Nothing And updateCommand.Connection Is Nothing Then
            Throw New ArgumentException("insertCommand and updateCommand must connections set")
        ElseIf insertCommand.Connection Is Nothing Xor updateCommand.Connection Is Nothing Then
            If insertCommand.Connection Is Nothing Then
                insertCommand.Connection = updateCommand.Connection
            Else
                updateCommand.Connection = insertCommand.Connection
            End If
        ElseIf insertCommand.Connection IsNot updateCommand.Connection Then
            Throw New ArgumentException("insertCommand and updateCommand must have the same connections set")
        End If

        _insertCommand = insertCommand
        _updateCommand = updateCommand
    End Sub

    Public ReadOnly Property InsertCommand() As IDbCommand
        Get
            Return _insertCommand
        End Get
    End Property

    Public ReadOnly Property UpdateCommand() As IDbCommand
        Get
            Return _updateCommand
        End Get
    End Property

    Public Overrides Sub Import()
        Dim conn As IDbConnection = InsertCommand.Connection
        Dim wasClosed As Boolean = conn.State <> ConnectionState.Open
        ' Opened here only if it was closed, and closed again after the commit.
        If wasClosed Then conn.Open()

        Dim trns As IDbTransaction = conn.BeginTransaction
        InsertCommand.Transaction = trns
        UpdateCommand.Transaction = trns

        Dim i As Integer
        Dim cmd As IDbCommand
        Dim param As IDbDataParameter
        ' i is the row's position in Table.Rows: for rows Added, Unchanged, Modified it is 0, 1,
        ' 2. Unchanged and deleted rows run no command but are still reported, so every index gets
        ' an event and OnRowImported can find the row by it.
        For Each row As DataRow In Table.Rows
            cmd = Nothing

            If row.RowState = DataRowState.Added Then
                cmd = InsertCommand
            ElseIf row.RowState = DataRowState.Modified Then
                cmd = UpdateCommand
                ' The WHERE part finds the row by its key as it was read, so an edited key still
                ' updates that row.
                For Each dataCol As DataColumn In Table.PrimaryKey
                    param = CType(cmd.Parameters("Old" & dataCol.ColumnName), IDbDataParameter)
                    param.Value = row(dataCol, DataRowVersion.Original)
                Next
            End If

            Try
                If cmd IsNot Nothing Then
                    For Each dataCol As DataColumn In Table.Columns
                        ' Bookkeeping columns have no New parameter and are skipped; the value set
                        ' is the row's current version.
                        If cmd.Parameters.Contains("New" & dataCol.ColumnName) Then
                            param = CType(cmd.Parameters("New" & dataCol.ColumnName), IDbDataParameter)
                            param.Value = row(dataCol)
                        End If
                    Next

                    cmd.ExecuteNonQuery()
                End If

                OnRowImported(New RowImportedEventArgs(Table, i))
            Catch ex As Exception
                OnRowImported(New RowImportedEventArgs(Table, i, String.Format("{0}: {1}", ex.GetType.FullName, ex.Message)))
            End Try
            i += 1
        Next

        ' Committed even when some rows failed, so the rows that succeeded are kept. The importer
        ' owns the transaction and both commands and disposes them here.
        trns.Commit()
        If wasClosed Then conn.Close()
        trns.Dispose()
        InsertCommand.Dispose()
        UpdateCommand.Dispose()
    End Sub
End Class
