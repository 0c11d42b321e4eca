' XML form of one row source: its file name, name, target entity, mapper list and type, with the
' type written as a "type" attribute that holds the full type name and assembly name.
' CreateRowSource rebuilds a live RowSource from these values, and RowSource.ToInfo produces this
' form from a live source.
Imports System.Xml.Serialization

Public Class RowSourceInfo

    Private _fileName, _name, _targetEntityName As String
    Private _mappers As New List(Of ColumnMapperBase)
    Private _type As Type
    Private _typeName As String

    <XmlAttribute("fileName")> _
    Public Property FileName() As String
        Get
            Return _fileName
        End Get
        Set(ByVal value As String)
            _fileName = value
        End Set
    End Property

    ''' <summary>
    ''' Each mapper is written as an element named after its concrete type, so the serializer
    ''' handles only the four mapper types listed here.
    ''' </summary>
    <XmlArrayItem("lookup", GetType(LookupColumnMapper)), _
     XmlArrayItem("skip", GetType(SkipColumnMapper)), _
     XmlArray("mappers"), _
     XmlArrayItem("increment", GetType(IncrementColumnMapper)), _
     XmlArrayItem("simple", GetType(SimpleColumnMapper))> _
    Public ReadOnly Property Mappers() As List(Of ColumnMapperBase)
        Get
            Return _mappers
        End Get
    End Property

    <XmlAttribute("name")> _
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    <XmlAttribute("targetEntity")> _
    Public Property TargetEntityName() As String
        Get
            Return _targetEntityName
        End Get
        Set(ByVal value As String)
            _targetEntityName = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Type() As Type
        Get
            Return _type
        End Get
        Set(ByVal value As Type)
            _type = value
        End Set
    End Property

    <XmlAttribute("type")> _
    Public Property TypeName() As String
        Get
            ' With no resolved Type, the text last read is returned unchanged, so an unresolved
            ' type name is written back as it was read.
            If Type Is Nothing Then
                Return _typeName
            Else
                ' Gives the type's FullName, a comma and the assembly's simple name, a form
                ' Type.GetType can resolve.
                Return String.Format("{0}, {1}", Type.FullName, Type.Assembly.GetName.Name)
            End If
        End Get
        Set(ByVal value As String)
            _typeName = value
            ' A failed lookup leaves Type as Nothing instead of throwing, and the name match is
            ' case-sensitive.
            Type = System.Type.GetType(value, False, False)
        End Set
    End Property

    Public Function CreateRowSource() As RowSource
        ' The type needs a parameterless constructor; when Type is Nothing, CreateInstance throws.
        Dim returnValue As RowSource = CType(Activator.CreateInstance(Type), RowSource)
        ' Loading is set before the properties and mappers, and stays set until the caller runs
        ' EndLoading, as ImportProjectInfo does.
        returnValue.BeginLoading()
        returnValue.FileName = FileName
        returnValue.Name = Name
        returnValue.TargetEntityName = TargetEntityName
        For Each mapper In Mappers
            ' Each Add goes through ColumnMapperCollection, which reads Data, so the first mapper
            ' triggers GetData on the file just assigned.
            returnValue.Mappers.Add(mapper)
        Next
        Return returnValue
    End Function
End Class
