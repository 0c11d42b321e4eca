' Scores two rows of an ImportedDataTable column by column using the target entity's columns. Each
' column whose values are both null, or both present and equal, adds its DuplicateScore and its
' name to the reason. For example, two matching columns scoring 0.5 each give 1.0, which
' Deduplicate counts.
Imports System.Data

<DuplicateChecker("Standard Duplicate Checker")>
Public Class StandardDuplicateChecker
    Implements IDuplicateChecker

    ''' <summary>
    ''' Bookkeeping columns added by the import and duplicate steps.
    ''' </summary>
    Private Shared skipFields() As String = New String() {"_Source_Table", "_Source_Row", "_duplicates"}

    Public Function IsDuplicate(ByVal dr1 As DataRow, ByVal dr2 As DataRow) As DuplicateCheckResult Implements IDuplicateChecker.IsDuplicate
        Dim result As New DuplicateCheckResult(dr1, dr2)
        Dim table As ImportedDataTable = DirectCast(dr1.Table, ImportedDataTable)
        For Each col As TargetColumn In table.TargetEntity.Columns
            If (Not skipFields.Contains(col.Name) AndAlso (dr1.IsNull(col.Name) And dr2.IsNull(col.Name))) OrElse Not (dr1.IsNull(col.Name) <> dr2.IsNull(col.Name) OrElse Not dr1(col.Name) = dr2(col.Name)) Then
                result.Score = result.Score + col.DuplicateScore
                result.Reason = result.Reason & col.Name & "; "
            End If
        Next
        Return result
    End Function
End Class
