' Describes a named target entity, its columns and the type used to check rows for duplicates. The
' checker is held as a Type but written to XML as an assembly-qualified name attribute. That
' attribute is emitted only when the type implements IDuplicateChecker. Every assignment of the
' checker, including through the name during deserialization, raises DuplicateCheckerChanged.
' Clone copies the name and cloned columns, and GetKeyColumns gathers the columns marked primary.
Imports System.Xml.Serialization
Imports System.ComponentModel

Public Class TargetEntity
    Private _name As String
    Private _columns As TargetColumnCollection
    Private _duplicateChecker As Type

    Sub New()
        ' The column collection receives this entity as its constructor argument, and new entities
        ' default to StandardDuplicateChecker.
        _columns = New TargetColumnCollection(Me)
        _duplicateChecker = GetType(StandardDuplicateChecker)
    End Sub

    Sub New(ByVal name As String)
        Me.New()
        _name = name
    End Sub

    <XmlArray("columns"), XmlArrayItem("column")> _
    Public ReadOnly Property Columns() As TargetColumnCollection
        Get
            Return _columns
        End Get
    End Property

    <XmlIgnore()> _
    Public Property DuplicateChecker() As Type
        Get
            Return _duplicateChecker
        End Get
        Set(ByVal value As Type)
            _duplicateChecker = value
            ' Raised on every set, even when the value is unchanged.
            OnDuplicateCheckerChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <XmlAttribute("duplicateChecker")> _
    Public Property DuplicateCheckerName() As String
        Get
            If DuplicateChecker Is Nothing Then Return ""
            ' Uses the full assembly name, so version, culture and key token are part of the
            ' stored string.
            Return String.Format("{0}, {1}", DuplicateChecker.FullName, DuplicateChecker.Assembly.GetName().FullName)
        End Get
        Set(ByVal value As String)
            ' A name that cannot be resolved yields Nothing rather than an exception, and matching
            ' ignores case.
            DuplicateChecker = Type.GetType(value, False, True)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DuplicateCheckerNameSpecified() As Boolean
        Get
            ' XmlSerializer's Specified convention: the attribute is written only for
            ' IDuplicateChecker types, and Nothing gives False. The setter discards its value.
            Return GetType(IDuplicateChecker).IsAssignableFrom(DuplicateChecker)
        End Get
        Set(ByVal value As Boolean)

        End Set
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

    Public Function Clone() As TargetEntity

        ' The clone gets the constructor's default checker; the current checker is not carried
        ' over.
        Dim result As New TargetEntity(Me.Name)

        For Each col As TargetColumn In Me.Columns
            result.Columns.Add(col.Clone())
        Next

        Return result

    End Function

    Public Function GetKeyColumns() As TargetColumnCollection

        ' Built without an owner, and it holds the same column objects rather than clones.
        Dim keys As New TargetColumnCollection()

        For Each col As TargetColumn In Me.Columns
            If col.Primary Then keys.Add(col)
        Next

        Return keys

    End Function

    Public Event DuplicateCheckerChanged As EventHandler

    Protected Overridable Sub OnDuplicateCheckerChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent DuplicateCheckerChanged(sender, e)
    End Sub

End Class

Public Enum TargetEntityType
    Table
    View
End Enum
