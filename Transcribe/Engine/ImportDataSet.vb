' Finds duplicate rows within each ImportedDataTable of this DataSet. For each such table it
' creates the checker type named by the table's target entity and clears the table's duplicates
' table. It then compares every ordered pair of distinct rows. Each pair scoring at least 1 is
' recorded by the left and right rows' key values and the reason.
Imports System.Collections.Generic
Imports System.Data

Public Class ImportDataSet
    Inherits DataSet

    Public Sub Deduplicate()
        ' The table list is copied first because reading DuplicationTable can add a Duplicates_
        ' table to this set, which would break enumeration over Tables itself.
        Dim tables(Me.Tables.Count - 1) As DataTable
        Me.Tables.CopyTo(tables, 0)
        For Each t As DataTable In tables
            If TypeOf t Is ImportedDataTable Then
                Dim it As ImportedDataTable = DirectCast(t, ImportedDataTable)
                Dim checker As IDuplicateChecker
                Try
                    ' If the checker cannot be created, the table is skipped and its duplicates
                    ' table is left as it was.
                    checker = DirectCast(Activator.CreateInstance(it.TargetEntity.DuplicateChecker), IDuplicateChecker)
                Catch ex As Exception
                    Continue For
                End Try
                Dim duplicates As DataTable = it.DuplicationTable
                duplicates.Rows.Clear()
                For Each dr As DataRow In it.Rows
                    ' Each pair is checked in both orders, so a match between rows A and B gives
                    ' two records, (A,B) and (B,A). For n rows that means n*(n-1) checks, so 100
                    ' rows give 9900.
                    For Each dr2 As DataRow In it.Rows
                        If Not dr Is dr2 Then
                            Dim result As DuplicateCheckResult = checker.IsDuplicate(dr, dr2)
                            If result.Score >= 1 Then
                                Dim newDup As DataRow = duplicates.NewRow()
                                For Each pk As DataColumn In it.PrimaryKey
                                    newDup("l_" & pk.ColumnName) = dr(pk)
                                    newDup("r_" & pk.ColumnName) = dr2(pk)
                                Next
                                newDup("reason") = result.Reason
                                duplicates.Rows.Add(newDup)
                            End If

                        End If
                    Next
                Next
            End If
        Next
    End Sub

End Class
