''' <summary>
''' Contract for comparing two data rows and returning a duplicate-check result.
''' </summary>
Public Interface IDuplicateChecker

    Function IsDuplicate(ByVal dr1 As DataRow, ByVal dr2 As DataRow) As DuplicateCheckResult

End Interface
