' Finds plugin types by loading every DLL in a "plugins" folder beside the given path and then
' scanning all assemblies loaded in the current AppDomain. Types that derive from
' IDuplicateChecker, RowSource or TargetProvider and carry the matching attribute go into three
' type lists. The Get...TypeInfos methods turn those lists into TypeInfo records that carry a
' display name and an image. The single instance exists only after CreateInstance, which does all
' the scanning at once; until then Instance is Nothing.
Imports System.IO
Imports System.Reflection

Public Class PluginManager
    Private Shared _instance As PluginManager

    Public Shared ReadOnly Property Instance() As PluginManager
        Get
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Replaces any earlier instance and rescans from scratch, since the scan runs inside the
    ''' constructor.
    ''' </summary>
    Public Shared Sub CreateInstance(ByVal pluginScanPath As String)
        _instance = New PluginManager(pluginScanPath)
    End Sub

    Private _pluginScanPath As String

    Private Sub New(ByVal pluginScanPath As String)
        _pluginScanPath = pluginScanPath
        ScanForPlugins()
    End Sub

    ''' <summary>
    ''' Filled only by ScanAssemblies and returned as mutable lists; the three tests are
    ''' independent, so a type that passes more than one lands in each of those lists.
    ''' </summary>
    Private _duplicationCheckers As New List(Of Type), _
        _rowSources As New List(Of Type), _
        _targets As New List(Of Type)

    Public ReadOnly Property DuplicationCheckers() As List(Of Type)
        Get
            Return _duplicationCheckers
        End Get
    End Property

    Public ReadOnly Property PluginScanPath() As String
        Get
            Return _pluginScanPath
        End Get
    End Property

    Public ReadOnly Property RowSources() As List(Of Type)
        Get
            Return _rowSources
        End Get
    End Property

    Public ReadOnly Property Targets() As List(Of Type)
        Get
            Return _targets
        End Get
    End Property

    Public Function GetDuplicationCheckersTypeInfos() As List(Of TypeInfo)
        ' Duplicate checkers have no image, so every record gets an empty image resource name.
        Return GetTargetTypeInfos(Of DuplicateCheckerAttribute)(DuplicationCheckers, Function(a As DuplicateCheckerAttribute) a.Name, Function(a As DuplicateCheckerAttribute) "")
    End Function

    Public Function GetRowSourcesTypeInfos() As List(Of TypeInfo)
        Return GetTargetTypeInfos(Of RowSourceAttribute)(RowSources, Function(a As RowSourceAttribute) a.FriendlyName, Function(a As RowSourceAttribute) a.ImageResourceName)
    End Function

    Public Function GetTargetsTypeInfos() As List(Of TypeInfo)
        Return GetTargetTypeInfos(Of TargetProviderAttribute)(Targets, Function(a As TargetProviderAttribute) a.FriendlyName, Function(a As TargetProviderAttribute) a.ImageResourceName)
    End Function

    ''' <summary>
    ''' Looks TAttribute up on each type and projects it through the two selectors. For types added
    ''' by the scan the attribute is present, because the scan requires it.
    ''' </summary>
    Private Function GetTargetTypeInfos(Of TAttribute As Attribute)(ByVal types As List(Of Type), ByVal getFriendlyName As Func(Of TAttribute, String), ByVal getImageResourceName As Func(Of TAttribute, String)) As List(Of TypeInfo)
        Return ArrayBuilder.BuildArray(Of Type, TypeInfo)(types, Function(t As Type) New TypeInfo(t, getFriendlyName(AttributeHelper.GetAttribute(Of TAttribute)(t)), getImageResourceName(AttributeHelper.GetAttribute(Of TAttribute)(t))))
    End Function

    Private Sub ScanForPlugins()
        LoadDlls()
        ScanAssemblies()
    End Sub

    Private Sub LoadDlls()
        ' The folder comes from the directory part of pluginScanPath, so "C:\app\app.exe" gives
        ' "C:\app\plugins"; if that folder is missing, no DLLs are loaded.
        Dim pluginDir As New DirectoryInfo(Path.Combine(Path.GetDirectoryName(_pluginScanPath), "plugins"))
        If pluginDir.Exists Then
            For Each dll In pluginDir.GetFiles("*.dll")
                Try
                    Assembly.LoadFile(dll.FullName)
                Catch ex As Exception
                    'File is not a plugin
                End Try
            Next
        End If
    End Sub

    Private Sub ScanAssemblies()
        ' Every loaded assembly is scanned, including the one holding this engine, so built-in row
        ' sources such as the CSV one are found the same way as plugin ones.
        For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies
            Dim types() As Type
            Try
                types = asm.GetTypes
            Catch ex As ReflectionTypeLoadException
                ' A plugin that needs a missing assembly keeps the types that did load.
                types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray
            End Try
            For Each t As Type In types
                ' A type counts only when it both derives from the base type and carries the
                ' attribute.
                If GetType(IDuplicateChecker).IsAssignableFrom(t) AndAlso Not AttributeHelper.GetAttribute(Of DuplicateCheckerAttribute)(t) Is Nothing Then
                    DuplicationCheckers.Add(t)
                End If
                If GetType(RowSource).IsAssignableFrom(t) AndAlso Not AttributeHelper.GetAttribute(Of RowSourceAttribute)(t) Is Nothing Then
                    RowSources.Add(t)
                End If
                If GetType(TargetProvider).IsAssignableFrom(t) AndAlso Not AttributeHelper.GetAttribute(Of TargetProviderAttribute)(t) Is Nothing Then
                    Targets.Add(t)
                End If
            Next
        Next
    End Sub
End Class
