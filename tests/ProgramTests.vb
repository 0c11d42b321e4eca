''' <summary>
''' The program's start: its plug-in scan, its windows and their Window and Help menus.
''' </summary>
Public Class ProgramTests
    Inherits WindowTests

    <Fact>
    Public Sub PluginScanFromTheExePathListsTheBuiltInTypes()
        UI()
        PluginManager.CreateInstance(GetType(TranscribeUIManager).Assembly.Location)

        Assert.Contains(GetType(CsvRowSource), PluginManager.Instance.RowSources)
        Assert.Contains(GetType(AccessDbTargetProvider), PluginManager.Instance.Targets)
        Assert.Contains(GetType(StandardDuplicateChecker), PluginManager.Instance.DuplicationCheckers)
    End Sub

    <Fact>
    Public Sub ImportWindowLoadsItsImageList()
        Using form As New ImportForm
            Assert.Equal(1, form.imlTables.Images.Count)
        End Using
    End Sub

    <Fact>
    Public Sub WindowMenuOpensEachWindowAndHelpShowsAbout()
        UI().CurrentProject = New ImportProject
        Dim form As New PrepareForm
        form.Show()
        form.TargetSchemaToolStripMenuItem.PerformClick()
        form.DeduplicationToolStripMenuItem.PerformClick()
        form.ImportToolStripMenuItem.PerformClick()
        Dim shown As String = ""
        WhenShown("AboutForm", Sub(f)
                                   shown = DirectCast(f, AboutForm).lblName.Text
                                   DirectCast(f, AboutForm).btnOK.PerformClick()
                               End Sub)
        form.AboutToolStripMenuItem.PerformClick()

        Dim open As List(Of String) = Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name).ToList()
        Assert.Equal({"PrepareForm", "TargetSchemaForm", "DeDuplicationForm", "ImportForm"}, open)
        Assert.Equal("TranscribeUI", shown)
    End Sub
End Class
