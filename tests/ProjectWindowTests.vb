''' <summary>
''' The Project window's jobs, through its own menu items, buttons and lists.
''' </summary>
Public Class ProjectWindowTests
    Inherits WindowTests
    ''' <summary>
    ''' Customer's Country column is the destination that the lookup mapping test writes to.
    ''' </summary>
    Private Const TargetSql As String =
        "CREATE TABLE Customer (Id TEXT PRIMARY KEY, Name TEXT, Country TEXT);" &
        "CREATE TABLE Country (Code TEXT PRIMARY KEY, Name TEXT);"

    Private Function OpenWindow() As PrepareForm
        ' The project is cleared before the window opens. The tests then read UI().CurrentProject
        ' after using the window, so the window's own actions put a project there.
        UI().CurrentProject = Nothing
        Dim form As New PrepareForm
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Unlike the fixture's MakeTarget, this returns the file path rather than a connection string
    ''' and does not queue it for the file dialog.
    ''' </summary>
    Private Function TargetFile() As String
        Dim fileName As String = TempFile("target.mdb")
        Execute(fileName, TargetSql)
        Return fileName
    End Function

    ''' <summary>
    ''' The order matters. WhenPicking arms the answer to the modal type picker, NextFile answers
    ''' the file dialog that follows, and only then is the click made. Without NextFile the dialog
    ''' counts as cancelled.
    ''' </summary>
    Private Sub AddCsv(ByVal form As PrepareForm, ByVal fileName As String)
        WhenPicking("CSV File")
        TestUIManager.NextFile = fileName
        form.btnAddSource.PerformClick()
    End Sub

    <Fact>
    Public Sub TargetDatabaseComesFromThePickerAndTheFile()
        Dim form As PrepareForm = OpenWindow()
        ' No NextFile is set, so the file dialog throws OperationCanceledException and the target
        ' box stays empty.
        WhenPicking("Access Database")
        form.btnTarget.PerformClick()
        Assert.Equal("", form.txtTarget.Text)

        Dim fileName As String = TargetFile()
        WhenPicking("Access Database")
        TestUIManager.NextFile = fileName
        form.btnTarget.PerformClick()

        ' The connection string quotes the file path. The entity list follows the order in which
        ' the tables were created.
        Assert.Equal(String.Format("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=""{0}""", fileName), form.txtTarget.Text)
        Assert.Equal({"Customer", "Country"}, form.cboTargetEntity.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SourcesAreAddedOnceRenamedAndRemoved()
        Dim form As PrepareForm = OpenWindow()
        Dim csv As String = TempFile("people.csv", "Id,Name" & vbLf & "1,Ann" & vbLf)
        AddCsv(form, csv)
        Dim message As String = Nothing
        ' Adding the same file a second time shows a message box titled "Add Source" instead of a
        ' second source.
        WhenShown("MessageBoxForm", Sub(f)
                                        message = f.Text
                                        f.Close()
                                    End Sub)
        AddCsv(form, csv)

        Assert.Equal("Add Source", message)
        Assert.Equal({"people.csv"}, UI().CurrentProject.Sources.Select(Function(s) s.Name))
        form.lvwSources.Items(0).Selected = True
        ' Every CSV column starts mapped as Skip.
        Assert.Equal({"Id Skip", "Name Skip"}, form.lvwColumns.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text))

        ' Renaming the list item renames the source, and the collection's name lookup follows the
        ' new name.
        Raise(form.lvwSources, "OnAfterLabelEdit", New LabelEditEventArgs(0, "people"))
        Assert.Same(UI().CurrentProject.Sources(0), UI().CurrentProject.Sources.Item("people"))

        Dim removed As RowSource = UI().CurrentProject.Sources(0)
        form.btnRemoveSource.PerformClick()
        Assert.Empty(UI().CurrentProject.Sources)
        Assert.Empty(form.lvwSources.Items)

        ' A source renamed after removal does not appear in the collection under its new name.
        removed.Name = "gone"
        Dim sources As RowSourceCollection = UI().CurrentProject.Sources
        Assert.False(sources.Contains("gone"))
        AddCsv(form, csv)
        ' Assigning by index replaces the newly added people.csv. Name lookups then find the
        ' replacement and no longer find the old name.
        sources(0) = removed
        Assert.Same(removed, sources.Item("gone"))
        Assert.False(sources.Contains("people.csv"))
        sources.Clear()
        sources.Add(removed)
        Assert.Equal({"gone"}, sources.Select(Function(s) s.Name))
    End Sub

    <Fact>
    Public Sub TargetEntityAndColumnMappingAreSetFromTheWindow()
        Dim form As PrepareForm = OpenWindow()
        WhenPicking("Access Database")
        TestUIManager.NextFile = TargetFile()
        form.btnTarget.PerformClick()
        ' Land is the third column, index 2, and is the one given a lookup mapping below.
        AddCsv(form, TempFile("people.csv", "Id,Name,Land" & vbLf & "1,Ann,France" & vbLf))
        form.lvwSources.Items(0).Selected = True
        ' Choosing the entity in the combo box sets the selected source's TargetEntityName.
        form.cboTargetEntity.SelectedItem = "Customer"
        Dim source As RowSource = UI().CurrentProject.Sources(0)
        Assert.Equal("Customer", source.TargetEntityName)

        ' The dialog's Lookup tab finds the Country row whose Name equals the source value and
        ' writes its Code into Customer.Country.
        WhenShown("ConfigureColumnMappingForm", Sub(f)
                                                    Dim mapping As ConfigureColumnMappingForm = DirectCast(f, ConfigureColumnMappingForm)
                                                    mapping.tbcMapping.SelectedTab = mapping.tbpLookup
                                                    mapping.cboLookupSource.SelectedItem = "Country"
                                                    mapping.cboLookupField.SelectedItem = "Name"
                                                    mapping.cboLookupValueField.SelectedItem = "Code"
                                                    mapping.cboLookupTargetField.SelectedItem = "Country"
                                                    mapping.btnOK.PerformClick()
                                                End Sub)
        form.lvwColumns.Items(2).Selected = True
        ' A double-click is raised through the list's protected OnDoubleClick. It opens the
        ' mapping dialog for the selected column, whose answer is already armed.
        Raise(form.lvwColumns, "OnDoubleClick", EventArgs.Empty)

        Dim mapper As LookupColumnMapper = Assert.IsType(Of LookupColumnMapper)(source.Mappers(2))
        Assert.Equal({"Country", "Name", "Code", "Country"}, {mapper.LookupEntity, mapper.LookupField, mapper.ResultField, mapper.Destination})
        ' The column's list item shows the source column, the mapper kind and the destination.
        Assert.Equal({"Land", "Lookup", "Country"}, form.lvwColumns.Items(2).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(i) i.Text))

        ' The mapper is replaced directly in the collection. The dialog must then open showing its
        ' Start of 1000 and Step of -1.
        source.Mappers.Item(0) = New IncrementColumnMapper("Id", 1000, -1)
        WhenShown("ConfigureColumnMappingForm", Sub(f)
                                                    Dim mapping As ConfigureColumnMappingForm = DirectCast(f, ConfigureColumnMappingForm)
                                                    Assert.Equal({1000D, -1D}, {mapping.nudIncrementStart.Value, mapping.nudIncrementStep.Value})
                                                    mapping.txtIncrementDefault.Text = "0"
                                                    mapping.btnOK.PerformClick()
                                                End Sub)
        form.lvwColumns.Items(0).Selected = True
        Raise(form.lvwColumns, "OnDoubleClick", EventArgs.Empty)

        Dim counter As IncrementColumnMapper = Assert.IsType(Of IncrementColumnMapper)(source.Mappers(0))
        ' The start and step survive the dialog unchanged, and the default typed in is kept as
        ' text.
        Assert.Equal({"1000", "-1", "0"}, {CStr(counter.Start), CStr(counter.Step), counter.DefaultValue})
    End Sub

    <Fact>
    Public Sub ProjectIsSavedStartedAnewAndOpenedAgain()
        Dim project As ImportProject = NewProject(MakeTarget(TargetSql))
        ' The Id column counts from 10 in steps of 5.
        AddSource(project, "Id,Name" & vbLf & "1,Ann" & vbLf & "2,Bob" & vbLf, "Customer", Simple("Name", "Name"), New IncrementColumnMapper("Id", 10, 5) With {.SourceColumnName = "Id"})
        Dim fileName As String = TempFile("project.xml")
        ' The project is saved before the window exists, so Open below is what brings it into the
        ' window.
        project.Save(fileName)

        Dim form As PrepareForm = OpenWindow()
        TestUIManager.NextFile = fileName
        form.OpenToolStripMenuItem.PerformClick()
        form.txtName.Text = "Renamed"
        ' Save writes back to the file that was opened, which is why the reopened project is named
        ' Renamed.
        form.SaveToolStripMenuItem.PerformClick()
        form.NewToolStripMenuItem.PerformClick()
        ' New resets the name to its default and clears the target and the sources.
        Assert.Equal({"New Import Project", "", "0"}, {form.txtName.Text, form.txtTarget.Text, CStr(form.lvwSources.Items.Count)})

        TestUIManager.NextFile = fileName
        form.OpenToolStripMenuItem.PerformClick()
        form.lvwSources.Items(0).Selected = True

        Assert.Equal("Renamed", UI().CurrentProject.Name)
        Assert.Equal(project.TargetInfo.ConnectionString, form.txtTarget.Text)
        Assert.Equal("Customer", form.cboTargetEntity.SelectedItem)
        Assert.Equal({"Id Increment Id", "Name Simple Name"}, form.lvwColumns.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))
        ' GetValue(1) gives 15, that is the start 10 plus one step of 5, so the reopened mapper
        ' kept both numbers.
        Assert.Equal(15, UI().CurrentProject.Sources(0).Mappers(0).GetValue(1))
    End Sub
End Class
