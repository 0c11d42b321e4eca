''' <summary>
''' The Target Schema window's jobs: show, edit, choose a checker, save, load and refresh.
''' </summary>
Public Class SchemaWindowTests
    Inherits WindowTests

    Private Const TargetSql As String = "CREATE TABLE Customer (Id TEXT PRIMARY KEY, Name TEXT, Email TEXT); CREATE TABLE Country (Code TEXT PRIMARY KEY, Name TEXT);"

    ''' <summary>
    ''' Each entity node is rendered as "Entity: columns". Every column shows its name, a star if it
    ''' is primary, and its duplicate score.
    ''' </summary>
    Private Function Tree(ByVal form As TargetSchemaForm) As String
        Return String.Join("; ", form.tvwSchema.Nodes.Cast(Of TargetEntityTreeNode).Select(
            Function(n) n.Text & ": " & String.Join(" ", n.Entity.Columns.Select(Function(c) String.Format("{0}{1}={2}", c.Name, If(c.Primary, "*", ""), c.DuplicateScore)))))
    End Function

    <Fact>
    Public Sub ShowsTheTargetAndSavesAndLoadsItsEdits()
        Dim connectionString As String = MakeTarget(TargetSql)
        UI().CurrentProject = New ImportProject
        Dim form As New TargetSchemaForm
        form.Show()
        ' A project with no target leaves the tree empty.
        Assert.Empty(form.tvwSchema.Nodes)

        ' Assigning TargetInfo fills the tree without any further call, and every column starts
        ' with a score of 1.
        UI().CurrentProject.TargetInfo = New TargetProviderInfo(connectionString, GetType(AccessDbTargetProvider))
        Assert.Equal("Customer: Id*=1 Name=1 Email=1; Country: Code*=1 Name=1", Tree(form))

        ' Nodes(0).Nodes(1) is Customer.Name. Selecting it puts the column object itself into the
        ' property grid, so edits there change the schema.
        form.tvwSchema.SelectedNode = form.tvwSchema.Nodes(0).Nodes(1)
        Dim name As TargetColumn = Assert.IsType(Of TargetColumn)(form.pgdSelected.SelectedObject)
        name.DuplicateScore = 0.5
        DirectCast(form.tvwSchema.Nodes(0).Nodes(2), TargetColumnTreeNode).Column.Primary = True
        DirectCast(form.tvwSchema.Nodes(0), TargetEntityTreeNode).Entity.DuplicateChecker = GetType(NeverDuplicateChecker)
        Dim fileName As String = TempFile("schema.xml")
        ' The score of 0.5, the extra primary key and the checker are written by SaveSchema.
        form.SaveSchema(fileName)

        ' A new project on the same target shows the defaults again, so the edits lived only in
        ' the old project's schema.
        UI().CurrentProject = NewProject(connectionString)
        Assert.Equal("Customer: Id*=1 Name=1 Email=1; Country: Code*=1 Name=1", Tree(form))
        TestUIManager.NextFile = fileName
        form.LoadToolStripMenuItem.PerformClick()
        ' Load asks for the file through OpenFile and restores the score, the primary flag and the
        ' checker.
        Assert.Equal("Customer: Id*=1 Name=0.5 Email*=1; Country: Code*=1 Name=1", Tree(form))
        Assert.Equal(GetType(NeverDuplicateChecker), DirectCast(form.tvwSchema.Nodes(0), TargetEntityTreeNode).Entity.DuplicateChecker)

        Execute(TargetFile(UI().CurrentProject), "ALTER TABLE Customer ADD COLUMN Phone TEXT")
        ' Refresh keeps the loaded edits and adds the new Phone column with the default score of
        ' 1.
        form.RefreshToolStripMenuItem.PerformClick()
        Assert.Equal("Customer: Id*=1 Name=0.5 Email*=1 Phone=1; Country: Code*=1 Name=1", Tree(form))
    End Sub

    <Fact>
    Public Sub DuplicateCheckerIsChosenForTheSelectedEntity()
        UI().CurrentProject = NewProject(MakeTarget(TargetSql))
        Dim form As New TargetSchemaForm
        form.Show()
        Dim entity As TargetEntity = UI().CurrentProject.TargetInfo.GetSchema()("Country")
        ' The checker is cleared first, so the assertion can only pass through the pick below.
        entity.DuplicateChecker = Nothing

        ' The menu applies the picked checker to the entity whose node is selected, here Country.
        form.tvwSchema.SelectedNode = form.tvwSchema.Nodes(1)
        WhenPicking("Standard Duplicate Checker")
        form.DuplicateCheckerToolStripMenuItem.PerformClick()

        ' After the pick the property grid shows the entity.
        Assert.Same(entity, form.pgdSelected.SelectedObject)
        Assert.Equal(GetType(StandardDuplicateChecker), entity.DuplicateChecker)
    End Sub
End Class

''' <summary>A checker other than the standard one, for the schema's round trip.</summary>
Public Class NeverDuplicateChecker
    Implements IDuplicateChecker

    ''' <summary>
    ''' Compares nothing and returns a result built only from the two rows.
    ''' </summary>
    Public Function IsDuplicate(ByVal dr1 As DataRow, ByVal dr2 As DataRow) As DuplicateCheckResult Implements IDuplicateChecker.IsDuplicate
        Return New DuplicateCheckResult(dr1, dr2)
    End Function
End Class
