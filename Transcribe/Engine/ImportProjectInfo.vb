' Serializable form of an import project, written as the root element "transcribe" in its XML
' namespace, holding the project name, the target and one description for each row source.
' CreateImportProject turns it back into a live ImportProject by building a RowSource from each
' RowSourceInfo in list order.
Imports System.Xml.Serialization

<XmlRoot("transcribe", Namespace:="http://schema.example/transcribe/save")> _
Public Class ImportProjectInfo

    Private _name As String
    Private _targetInfo As TargetProviderInfo
    ''' <summary>
    ''' Created empty and exposed read-only, so the XML serializer fills this list in place instead
    ''' of assigning a new one.
    ''' </summary>
    Private _sources As New List(Of RowSourceInfo)

    <XmlAttribute("name")> _
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    <XmlElement("target")> _
    Public Property TargetInfo() As TargetProviderInfo
        Get
            Return _targetInfo
        End Get
        Set(ByVal value As TargetProviderInfo)
            _targetInfo = value
        End Set
    End Property

    <XmlArray("sources"), XmlArrayItem("source")> _
    Public ReadOnly Property Sources() As List(Of RowSourceInfo)
        Get
            Return _sources
        End Get
    End Property

    Public Function CreateImportProject() As ImportProject
        Dim returnValue As New ImportProject
        With returnValue
            .Name = Name
            .TargetInfo = TargetInfo
            For Each sourceInfo As RowSourceInfo In Sources
                Dim source As RowSource = sourceInfo.CreateRowSource()
                ' The source is in the project's Sources before EndLoading raises its Loaded
                ' event, and CreateRowSource has kept it in the loading state while its name and
                ' mappers were set.
                .Sources.Add(source)
                source.EndLoading()
            Next
        End With

        Return returnValue
    End Function
End Class
