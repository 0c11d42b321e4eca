' Base for data-target providers: subclasses fill lookup and data tables, list the target's
' entities, and create importers for imported tables.
Imports System.Data

Public MustInherit Class TargetProvider

    ''' <summary>
    ''' TargetProviderInfo creates providers through Activator with one connection-string argument,
    ''' so subclasses need a matching constructor.
    ''' </summary>
    Public Sub New(ByVal connectionString As String)

    End Sub

    Public MustOverride Sub FillLookupTable(ByVal lookupField As String, ByVal resultField As String, _
                                            ByVal lookupEntity As String, ByVal table As DataTable)

    Public MustOverride Sub FillTable(ByVal table As ImportedDataTable)

    Public MustOverride Function GetEntities() As TargetEntityCollection

    Public MustOverride Function CreateImporter(ByVal table As ImportedDataTable) As TableImporter

End Class
