Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's UI manager, with OpenFile answered by the file a test names, as a user would pick
''' it; with none named, the dialog counts as cancelled.
''' </summary>
Friend Class TestUIManager
    Inherits TranscribeUIManager

    Public Shared NextFile As String

    Public Overrides Function OpenFile(ByVal windowTitle As String, ByVal filter As String) As String
        Dim fileName As String = NextFile
        NextFile = Nothing
        If fileName Is Nothing Then Throw New OperationCanceledException()
        Return fileName
    End Function
End Class

''' <summary>
''' Tests that open windows: each test's windows are closed after it.
''' </summary>
Public MustInherit Class WindowTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAllWindows()
    End Sub
End Class

Friend Module Fixture
    Private _ui As TestUIManager

    ''' <summary>
    ''' Starts the program's parts as Main does, once for all tests.
    ''' </summary>
    Function UI() As TestUIManager
        If _ui Is Nothing Then
            _ui = New TestUIManager
            UIManager.UI = _ui
            PluginManager.CreateInstance(GetType(TranscribeUIManager).Assembly.Location)
        End If
        Return _ui
    End Function

    Function TempFile(ByVal name As String, Optional ByVal text As String = Nothing) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "transcribe-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim fileName As String = Path.Combine(folder, name)
        If text IsNot Nothing Then File.WriteAllText(fileName, text)
        Return fileName
    End Function

    ''' <summary>
    ''' Makes a target database file with the given SQL, and returns the connection string that
    ''' AccessDbTargetProviderFactory gives for it.
    ''' </summary>
    Function MakeTarget(ByVal sql As String) As String
        Dim fileName As String = TempFile("target.mdb")
        Execute(fileName, sql)
        UI()
        TestUIManager.NextFile = fileName
        Return CStr(ObjectFactory.CreateObject(GetType(AccessDbTargetProvider)))
    End Function

    Function TargetFile(ByVal project As ImportProject) As String
        Return New Common.DbConnectionStringBuilder() With {.ConnectionString = project.TargetInfo.ConnectionString}("Data Source").ToString()
    End Function

    Sub Execute(ByVal fileName As String, ByVal sql As String)
        Using connection As New SqliteConnection("Data Source=" & fileName)
            connection.Open()
            Using command As New SqliteCommand(sql, connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Function Query(ByVal fileName As String, ByVal sql As String) As String
        Dim lines As New List(Of String)
        Using connection As New SqliteConnection("Data Source=" & fileName)
            connection.Open()
            Using reader As SqliteDataReader = New SqliteCommand(sql, connection).ExecuteReader()
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    lines.Add(String.Join("|", values))
                End While
            End Using
        End Using
        Return String.Join("; ", lines)
    End Function

    Function NewProject(ByVal connectionString As String) As ImportProject
        Return New ImportProject("Test", New TargetProviderInfo(connectionString, GetType(AccessDbTargetProvider)))
    End Function

    ''' <summary>
    ''' Adds a CSV file as the Project window does: the factory asks for the file, every column
    ''' starts as Skip, and the listed mappers are set on the columns they name.
    ''' </summary>
    Function AddSource(ByVal project As ImportProject, ByVal csv As String, ByVal entity As String, ByVal ParamArray mappers() As ColumnMapperBase) As RowSource
        UI()
        TestUIManager.NextFile = TempFile(Guid.NewGuid().ToString("N") & ".csv", csv)
        Dim source As RowSource = CType(ObjectFactory.CreateObject(GetType(CsvRowSource)), RowSource)
        source.RefreshMappings()
        project.Sources.Add(source)
        source.TargetEntityName = entity
        For Each mapper As ColumnMapperBase In mappers
            source.Mappers.Add(mapper)
        Next
        Return source
    End Function

    Function Simple(ByVal sourceColumn As String, ByVal destination As String) As ColumnMapperBase
        Return New SimpleColumnMapper(destination, "") With {.SourceColumnName = sourceColumn}
    End Function

    Function Table(ByVal project As ImportProject, ByVal name As String) As ImportedDataTable
        Return DirectCast(project.ImportDataSet.Tables(name), ImportedDataTable)
    End Function

    Function Row(ByVal table As DataTable, ByVal key As String) As DataRow
        Return table.Rows.Find(key)
    End Function

    ''' <summary>
    ''' Answers the next window of the named type that a modal call shows, from inside its message
    ''' loop.
    ''' </summary>
    Sub WhenShown(ByVal typeName As String, ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = typeName AndAlso f.Visible Then
                                           timer.Stop()
                                           answer(f)
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's action would, through its protected On... method.
    ''' </summary>
    Sub Raise(ByVal control As Control, ByVal onMethod As String, ByVal e As EventArgs)
        control.GetType().GetMethod(onMethod, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control, New Object() {e})
    End Sub

    Sub CloseAllWindows()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Picks the named type in the FactoryForm that a TypeDialog shows.
    ''' </summary>
    Sub WhenPicking(ByVal friendlyName As String)
        WhenShown("FactoryForm", Sub(f)
                                     Dim picker As FactoryForm = DirectCast(f, FactoryForm)
                                     For Each item As ListViewItem In picker.lvwTypes.Items
                                         item.Selected = item.Text = friendlyName
                                     Next
                                     picker.btnOk.PerformClick()
                                 End Sub)
    End Sub
End Module
