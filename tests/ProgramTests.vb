Imports System.Reflection
Imports System.Reflection.Emit

''' <summary>
''' The program's start: its plug-in scan, its windows and their Window and Help menus.
''' </summary>
Public Class ProgramTests
    Inherits WindowTests

    <Fact>
    Public Sub PluginScanFromTheExePathListsTheBuiltInTypes()
        UI()
        ' UI() has already scanned once; this repeats the scan from the real program assembly's
        ' path.
        PluginManager.CreateInstance(GetType(TranscribeUIManager).Assembly.Location)

        Assert.Contains(GetType(CsvRowSource), PluginManager.Instance.RowSources)
        Assert.Contains(GetType(AccessDbTargetProvider), PluginManager.Instance.Targets)
        Assert.Contains(GetType(StandardDuplicateChecker), PluginManager.Instance.DuplicationCheckers)

        ' A plug-in whose base type is in an assembly that is not there.
        Dim folder As String = Path.GetDirectoryName(TempFile("TranscribeUI.exe"))
        ' MissingBase is built in memory only and never saved, so its file is absent when the
        ' plug-in that derives from it is loaded.
        Dim missing As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("MissingBase"), AssemblyBuilderAccess.Save, folder)
        Dim baseType As Type = missing.DefineDynamicModule("MissingBase", "MissingBase.dll").DefineType("MissingBase.Base", TypeAttributes.Public).CreateType()
        ' The plugins folder sits beside the path passed to CreateInstance below. That path names
        ' an exe file that is never written.
        Dim plugin As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("BrokenPlugin"), AssemblyBuilderAccess.Save, Directory.CreateDirectory(Path.Combine(folder, "plugins")).FullName)
        plugin.DefineDynamicModule("BrokenPlugin", "BrokenPlugin.dll").DefineType("BrokenPlugin.Derived", TypeAttributes.Public, baseType).CreateType()
        ' Only BrokenPlugin.dll reaches disk, and its base type cannot be resolved when it is
        ' loaded.
        plugin.Save("BrokenPlugin.dll")
        PluginManager.CreateInstance(Path.Combine(folder, "TranscribeUI.exe"))

        ' The scan from the new path still lists the built-in row source, so a plug-in that fails
        ' to load does not empty the lists.
        Assert.Contains(GetType(CsvRowSource), PluginManager.Instance.RowSources)
    End Sub

    <Fact>
    Public Sub ImportWindowLoadsItsImageList()
        Using form As New ImportForm
            ' The image list is filled by constructing the window, before it is shown.
            Assert.Equal(1, form.imlTables.Images.Count)
        End Using
    End Sub

    <Fact>
    Public Sub WindowMenuOpensEachWindowAndHelpShowsAbout()
        ' Each window opened by the menu works against this empty project.
        UI().CurrentProject = New ImportProject
        Dim form As New PrepareForm
        form.Show()
        form.TargetSchemaToolStripMenuItem.PerformClick()
        form.DeduplicationToolStripMenuItem.PerformClick()
        form.ImportToolStripMenuItem.PerformClick()
        Dim shown As String = ""
        ' The About window is modal, so the answer is armed before the click. WhenShown's timer
        ' fires inside the modal loop, records the name and clicks OK.
        WhenShown("AboutForm", Sub(f)
                                   shown = DirectCast(f, AboutForm).lblName.Text
                                   DirectCast(f, AboutForm).btnOK.PerformClick()
                               End Sub)
        form.AboutToolStripMenuItem.PerformClick()

        Dim open As List(Of String) = Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name).ToList()
        ' The three menu windows stay open after PrepareForm, in the order clicked. AboutForm is
        ' absent because its OK closed it.
        Assert.Equal({"PrepareForm", "TargetSchemaForm", "DeDuplicationForm", "ImportForm"}, open)
        Assert.Equal("TranscribeUI", shown)
    End Sub
End Class
