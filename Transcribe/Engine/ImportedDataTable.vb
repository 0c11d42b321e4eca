' A DataTable for one target entity that can record duplicate rows inside its DataSet. The first
' read of DuplicationTable creates a sibling table named "Duplicates_" plus this table's name.
' That table holds l_ and r_ copies of the primary key and a Reason column, is linked back by two
' relations, and adds a computed _duplicates column. CreateDuplicationQuery follows those
' relations to list the rows a given row duplicates. ImportableRowCount counts the rows that carry
' a source table name.
Imports System
Imports System.Runtime.Serialization
Imports System.Data

Public Class ImportedDataTable
    Inherits DataTable
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal tableName As String)
        MyBase.New(tableName)
    End Sub

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Sub New(ByVal tableName As String, ByVal tableNamespace As String)
        MyBase.New(tableName, tableNamespace)
    End Sub

    ''' <summary>
    ''' Set by ImportProject.CreateImportDataSet from the target schema; StandardDuplicateChecker
    ''' reads its columns.
    ''' </summary>
    Private _targetEntity As TargetEntity
    Public Property TargetEntity() As TargetEntity
        Get
            Return _targetEntity
        End Get
        Set(ByVal value As TargetEntity)
            _targetEntity = value
        End Set
    End Property

    ''' <summary>
    ''' Left out of duplication queries; _duplicates is a computed column.
    ''' </summary>
    Private _querySkipFields() As String = New String() {"_duplicates"}

    Public ReadOnly Property DuplicationTable() As DataTable
        Get
            ' Without a DataSet there is nowhere to put the duplicates table, so Nothing is
            ' returned.
            If Me.DataSet Is Nothing Then Return Nothing
            If Not Me.DataSet.Tables.Contains("Duplicates_" + Me.TableName) Then
                CreateDuplicationTable()
            End If
            Return Me.DataSet.Tables("Duplicates_" + Me.TableName)
        End Get
    End Property

    ''' <summary>
    ''' The primary key must be set before this runs, because the l_ and r_ columns copy its column
    ''' names and types.
    ''' </summary>
    Private Sub CreateDuplicationTable()
        Dim dt As New DataTable("Duplicates_" + Me.TableName)
        Dim leftPk() As DataColumn = ArrayBuilder.BuildArray(Of DataColumn, DataColumn)(Me.PrimaryKey, Function(keyC As DataColumn) New DataColumn("l_" + keyC.ColumnName, keyC.DataType)).ToArray()
        Dim rightPk() As DataColumn = ArrayBuilder.BuildArray(Of DataColumn, DataColumn)(Me.PrimaryKey, Function(keyc As DataColumn) New DataColumn("r_" + keyc.ColumnName, keyc.DataType)).ToArray()
        dt.Columns.AddRange(leftPk)
        dt.Columns.AddRange(rightPk)
        dt.Columns.Add("Reason")
        Me.DataSet.Tables.Add(dt)
        ' Both relations add constraints, so every duplicate record's key values must exist in
        ' this table. The left relation leads from a row to the records naming it on the left, and
        ' the right relation leads from a record to the other row.
        Dim leftDrr As New DataRelation(Me.TableName + " Duplicates Left", Me.PrimaryKey, leftPk)
        Dim rightDrr As New DataRelation(Me.TableName + " Duplicates Right", Me.PrimaryKey, rightPk)
        Me.DataSet.Relations.Add(leftDrr)
        Me.DataSet.Relations.Add(rightDrr)
        ' Expression column counting each row's left-side duplicate records, stored as text. A row
        ' on the left of 2 records shows "2".
        Columns.Add("_duplicates", GetType(String), "Count(Child([" + Me.TableName + " Duplicates Left]).Reason)")
    End Sub

    Public Function CreateDuplicationQuery(ByVal dr As DataRow) As DataTable
        ' The table name includes the row's index, which is -1 if the row is not in this table.
        Dim t As New DataTable(String.Format("Duplicates for row {0}", Me.Rows.IndexOf(dr)))
        For Each c As DataColumn In Me.Columns
            If Not _querySkipFields.Contains(c.ColumnName) Then
                Dim c2 As New DataColumn(c.ColumnName, c.DataType)
                c2.ReadOnly = True
                t.Columns.Add(c2)
            End If
        Next
        ' Underscores are prefixed until the name is free. Column lookup ignores case, so an
        ' existing "Reason" column also forces "_reason".
        Dim name As String = "reason"
        While (t.Columns.Contains(name))
            name = "_" + name
        End While
        t.Columns.Add(name)
        t.Columns(name).ReadOnly = True

        ' For each record where dr is on the left, the right relation's parent is the matching
        ' row, and its values are copied.
        For Each drl As DataRow In dr.GetChildRows(Me.TableName + " Duplicates Left")
            Dim drr As DataRow = drl.GetParentRow(Me.TableName + " Duplicates Right")
            Dim nr As DataRow = t.NewRow()
            For Each c As DataColumn In Me.Columns
                If Not _querySkipFields.Contains(c.ColumnName) Then
                    nr(c.ColumnName) = drr(c)
                End If
            Next
            nr(name) = drl("Reason")
            t.Rows.Add(nr)
        Next
        Return t
    End Function

    Public ReadOnly Property ImportableRowCount() As Integer
        Get
            ' Rows whose _Source_Table is null are not counted; the column must exist or Compute
            ' throws.
            Return CInt(Me.Compute("Count(_Source_Table)", ""))
        End Get
    End Property
End Class
