''' <summary>
''' The target jobs, through ImportProject, TargetProviderInfo and AccessDbTargetProvider, on the
''' Access engine's stand-in.
''' </summary>
Public Class TargetTests
    ''' <summary>
    ''' Visit has a two-column key, for the key-order check.
    ''' </summary>
    Private Const TargetSql As String =
        "CREATE TABLE Customer (Id TEXT PRIMARY KEY, Name TEXT, Email TEXT, Country TEXT);" &
        "CREATE TABLE Country (Code TEXT PRIMARY KEY, Name TEXT);" &
        "CREATE TABLE Visit (CustomerId TEXT, Day TEXT, Note TEXT, PRIMARY KEY (CustomerId, Day));"

    <Fact>
    Public Sub ReadsEntitiesColumnsAndKeys()
        Dim schema As TargetEntityCollection = NewProject(MakeTarget(TargetSql)).TargetInfo.GetSchema()

        ' Entities come back in the order their tables were created.
        Assert.Equal({"Customer", "Country", "Visit"}, schema.Select(Function(e) e.Name))
        Assert.Equal({"Id", "Name", "Email", "Country"}, schema("Customer").Columns.Select(Function(c) c.Name))
        Assert.Equal({"Id"}, schema("Customer").GetKeyColumns().Select(Function(c) c.Name))
        ' A composite key returns its columns in the order the key declares them.
        Assert.Equal({"CustomerId", "Day"}, schema("Visit").GetKeyColumns().Select(Function(c) c.Name))
    End Sub

    <Fact>
    Public Sub RefreshKeepsTheLoadedSchemaAndAddsWhatIsNew()
        Dim project As ImportProject = NewProject(MakeTarget(TargetSql))
        Dim saved As New TargetEntityCollection
        saved.Add(New TargetEntity("Customer"))
        ' The saved Customer has only Name, marked primary with a score of 0.5. Gone has no table
        ' in the target.
        saved("Customer").Columns.Add(New TargetColumn("Name", True, 0.5))
        saved.Add(New TargetEntity("Gone"))

        project.TargetInfo.LoadSchema(saved)
        ' Region is added after the schema was loaded, so only RefreshSchema can find it.
        Execute(TargetFile(project), "ALTER TABLE Country ADD COLUMN Region TEXT")
        project.TargetInfo.RefreshSchema()

        Dim schema As TargetEntityCollection = project.TargetInfo.GetSchema()
        ' Loaded entities keep their order, including Gone, and entities found in the target are
        ' appended after them.
        Assert.Equal({"Customer", "Gone", "Country", "Visit"}, schema.Select(Function(e) e.Name))
        ' Name keeps its loaded place first, and the target's other columns follow in table order.
        Assert.Equal({"Name", "Id", "Email", "Country"}, schema("Customer").Columns.Select(Function(c) c.Name))
        Assert.True(schema("Customer").Columns("Name").Primary)
        Assert.Equal(0.5!, schema("Customer").Columns("Name").DuplicateScore)
        Assert.True(schema("Country").Columns.Contains("Region"))
    End Sub

    <Fact>
    Public Sub LookupMapsSourceValuesThroughTheTarget()
        ' NZ maps from "New Zealand"; XX has a null Name.
        Dim project As ImportProject = NewProject(MakeTarget(TargetSql & "INSERT INTO Country VALUES ('NZ', 'New Zealand'); INSERT INTO Country VALUES ('XX', NULL);"))
        ' Row 1 quotes a name containing a comma. Row 2 has an unknown land and an extra field.
        ' Row 3 stops before Land.
        AddSource(project, "Id,Name,Land" & vbLf & "1,""Lee, Ann"",New Zealand" & vbLf & "2,Bob,Atlantis,more" & vbLf & "3,Cy" & vbLf, "Customer",
                  Simple("Id", "Id"), Simple("Name", "Name"),
                  New LookupColumnMapper("Country", "", "Country", "Name", "Code") With {.SourceColumnName = "Land"})

        project.CreateImportDataSet()

        Dim customers As ImportedDataTable = Table(project, "Customer")
        ' The quoted comma stays inside the name, and "New Zealand" is looked up as NZ.
        Assert.Equal({"Lee, Ann", "NZ"}, {Row(customers, "1")("Name"), Row(customers, "1")("Country")})
        ' An unmatched value and a missing field both leave the destination null, and the row with
        ' an extra field is still read.
        Assert.Equal(DBNull.Value, Row(customers, "2")("Country"))
        Assert.Equal(DBNull.Value, Row(customers, "3")("Country"))
    End Sub

    <Fact>
    Public Sub LoadExternalDataBringsInTheTargetsRows()
        ' Id 9 exists in the target and again in the CSV, under another name.
        Dim project As ImportProject = NewProject(MakeTarget(TargetSql & "INSERT INTO Customer VALUES ('9', 'Zoe', 'zoe@example.org', 'NZ');"))
        AddSource(project, "Id,Name" & vbLf & "1,Ann" & vbLf & "9,Zed" & vbLf, "Customer", Simple("Id", "Id"), Simple("Name", "Name"))

        project.CreateImportDataSet()
        project.LoadExternalData()

        Dim existing As DataRow = Row(Table(project, "Customer"), "9")
        ' For key 9 the target's row is what stays: tagged Database, holding Zoe's values, and
        ' Unchanged, so it is not counted as an edit.
        Assert.Equal({"Database", "Zoe", "zoe@example.org"}, {existing("_Source_Table"), existing("Name"), existing("Email")})
        Assert.Equal(DataRowState.Unchanged, existing.RowState)
        ' Only two rows remain, so the CSV's row 9 is not kept beside the target's row.
        Assert.Equal(2, Table(project, "Customer").Rows.Count)
        ' Rows from the source leave unmapped columns such as Email null.
        Assert.Equal(DBNull.Value, Row(Table(project, "Customer"), "1")("Email"))
    End Sub

    <Fact>
    Public Sub ImportInsertsUpdatesAndReportsTheRowThatFails()
        ' The column name has a space, so it must be bracketed. Eve is stored without a First Day.
        Dim project As ImportProject = NewProject(MakeTarget(TargetSql & "ALTER TABLE Customer ADD COLUMN [First Day] TEXT; INSERT INTO Customer (Id, Name) VALUES ('5', 'Eve');"))
        AddSource(project, "Id,Name,Since" & vbLf & "1,Ann,Mon" & vbLf & "2,Bob,Tue" & vbLf, "Customer", Simple("Id", "Id"), Simple("Name", "Name"), Simple("Since", "First Day"))
        project.CreateImportDataSet()
        project.LoadExternalData()
        Dim eve As DataRow = Row(Table(project, "Customer"), "5")
        eve("Name") = "Eva"
        ' Changing the loaded row, including its key, makes it an update. The final query shows Id
        ' 6 and no Id 5, so the row was found by its original key.
        eve("Id") = "6"
        ' Someone else adds Ann's key before the import runs.
        Execute(TargetFile(project), "INSERT INTO Customer (Id, Name) VALUES ('1', 'Other')")

        Dim failures As New List(Of String)
        Dim importer As DataSetImporter = project.CreateDataSetImporter()
        ' RowImported reports each row. Its table and index identify the row that failed.
        AddHandler importer.RowImported, Sub(sender, e) If e.HasError Then failures.Add(CStr(e.Table.Rows(e.RowIndex)("Id")))
        importer.Import()

        Assert.Equal({"1"}, failures)
        ' The failure is also left as an error on column 0, Id, of the failed row.
        Assert.NotEqual("", Row(Table(project, "Customer"), "1").GetColumnError(0))
        ' Only Ann's row failed. Bob is inserted with its First Day, the conflicting row is
        ' untouched, and Eva's null First Day shows as empty.
        Assert.Equal("1|Other|; 2|Bob|Tue; 6|Eva|", Query(TargetFile(project), "SELECT Id, Name, [First Day] FROM Customer ORDER BY Id"))
    End Sub
End Class
