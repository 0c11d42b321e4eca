''' <summary>
''' Duplicates among the source rows and against the target's existing rows, in the Deduplication
''' and Import windows, with a source that maps only some of the entity's columns.
''' </summary>
Public Class DeDuplicationTests
    Inherits WindowTests

    ''' <summary>
    ''' The target holds Ann; the CSV leaves Email unmapped, repeats Ann and has two Bobs. Name
    ''' alone reaches a score of 1.
    ''' </summary>
    Private Function NewCustomerProject() As ImportProject
        ' The target starts with one Customer, Id 100 named Ann, whose Email is set.
        Dim project As ImportProject = NewProject(MakeTarget("CREATE TABLE Customer (Id TEXT PRIMARY KEY, Name TEXT, Email TEXT); INSERT INTO Customer VALUES ('100', 'Ann', 'ann@example.org');"))
        ' Only Id and Name are mapped, so every row read from the CSV has a null Email.
        AddSource(project, "Id,Name" & vbLf & "1,Ann" & vbLf & "2,Bob" & vbLf & "3,Bob" & vbLf & "4,Cy" & vbLf, "Customer", Simple("Id", "Id"), Simple("Name", "Name"))
        ' Every column but Name scores 0. A pair of rows therefore reaches a score of 1 only when
        ' their names match, whatever their Email holds.
        For Each column As TargetColumn In project.TargetInfo.GetSchema()("Customer").Columns
            column.DuplicateScore = If(column.Name = "Name", 1, 0)
        Next
        ' Setting CurrentProject is what the windows opened later read. Clearing it in the first
        ' test empties the open window's table list.
        UI().CurrentProject = project
        Return project
    End Function

    ''' <summary>
    ''' This makes the row with the given Id the grid's current cell, so the form refills
    ''' dgvDuplicates for that row. It then joins each match as "Id reason" with "; ". First throws
    ''' if no row has that Id.
    ''' </summary>
    Private Function DuplicatesOf(ByVal form As DeDuplicationForm, ByVal id As String) As String
        form.dgvRows.CurrentCell = form.dgvRows.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Id").Value) = id).Cells(0)
        Return String.Join("; ", DirectCast(form.dgvDuplicates.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("Id") & " " & r("reason")))
    End Function

    <Fact>
    Public Sub ListsEachRowsDuplicatesWithTheReason()
        NewCustomerProject()
        Dim form As New DeDuplicationForm
        form.Show()
        form.lvwTables.Items(0).Selected = True

        ' There are five rows: the four CSV rows plus the target's row 100, so the window lists
        ' existing rows alongside the source's.
        Assert.Equal(5, form.dgvRows.Rows.Count)
        Assert.Equal("100 Name; ", DuplicatesOf(form, "1"))
        Assert.Equal("1 Name; ", DuplicatesOf(form, "100"))
        ' Both Bobs have a null Email, so Email counts as matching in the reason even though its
        ' score is 0.
        Assert.Equal("3 Name; Email; ", DuplicatesOf(form, "2"))
        Assert.Equal("", DuplicatesOf(form, "4"))

        UI().CurrentProject = New ImportProject
        Assert.Empty(form.lvwTables.Items)
    End Sub

    <Fact>
    Public Sub ImportWindowOpensRefreshesAndImports()
        Dim project As ImportProject = NewCustomerProject()
        Dim form As New ImportForm
        form.Show()
        form.RefreshToolStripMenuItem.PerformClick()
        Assert.Equal("Database", Row(Table(project, "Customer"), "100")("_Source_Table"))

        ' Start returns before the import ends. The loop pumps messages until the status text
        ' changes, for at most 30 seconds, and the asserts below fail if it never does.
        form.StartToolStripMenuItem.PerformClick()
        Dim until As Date = Now.AddSeconds(30)
        While form.lblStatus.Text <> "Import Complete" AndAlso Now < until
            Application.DoEvents()
        End While

        Assert.Equal(form.pbrAll.Maximum, form.pbrAll.Value)
        Assert.Equal(5, form.pbrAll.Maximum)
        ' Both Bobs, and Ann as Id 1 beside Id 100, are all written, so duplicates found by the
        ' window are not merged or dropped on import.
        Assert.Equal("1|Ann; 100|Ann; 2|Bob; 3|Bob; 4|Cy", Query(TargetFile(project), "SELECT Id, Name FROM Customer ORDER BY Id"))

        form.Close()
        ' Once the window is closed, rebuilding the import data set no longer rebinds its grid.
        project.CreateImportDataSet()
        Assert.NotSame(project.ImportDataSet, form.dvwData.DataSource)
    End Sub
End Class
