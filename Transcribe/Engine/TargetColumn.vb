''' <summary>
''' Describes one column of a target entity: its name, primary-key flag and duplicate score, stored
''' as XML attributes. The owning entity is a back-reference kept out of XML and settable only
''' inside the assembly. TargetColumnCollection sets and clears it as columns are added and removed,
''' and refuses a column that already belongs to an entity.
''' </summary>
Public Class TargetColumn
    Private _entity As TargetEntity
    Private _name As String
    Private _primary As Boolean
    Private _duplicateScore As Single

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor to create instances.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(name As String, primary As Boolean, duplicateScore As Single)
        _name = name
        _primary = primary
        _duplicateScore = duplicateScore
    End Sub

    <Xml.Serialization.XmlAttribute("duplicateScore")>
    Public Property DuplicateScore() As Single
        Get
            Return _duplicateScore
        End Get
        Set(value As Single)
            _duplicateScore = value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore>
    Public Property Entity() As TargetEntity
        Get
            Return _entity
        End Get
        Friend Set(value As TargetEntity)
            _entity = value
        End Set
    End Property

    <Xml.Serialization.XmlAttribute("name")>
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    <Xml.Serialization.XmlAttribute("primary")>
    Public Property Primary() As Boolean
        Get
            Return _primary
        End Get
        Set(value As Boolean)
            _primary = value
        End Set
    End Property

    ''' <summary>
    ''' The copy has no Entity, so it can be added to another entity's columns without the ownership
    ''' check throwing.
    ''' </summary>
    Public Function Clone() As TargetColumn
        Return New TargetColumn(Name, Primary, DuplicateScore)
    End Function
End Class

Public Class TargetColumnCollection
    Inherits ObjectModel.KeyedCollection(Of String, TargetColumn)

    Private _entity As TargetEntity

    Public Sub New()
    End Sub

    Public Sub New(entity As TargetEntity)
        _entity = entity
    End Sub

    Public ReadOnly Property Entity() As TargetEntity
        Get
            Return _entity
        End Get
    End Property

    ''' <summary>
    ''' Columns are keyed by Name, so names are unique within a collection.
    ''' </summary>
    Protected Overrides Function GetKeyForItem(item As Engine.TargetColumn) As String
        Return item.Name
    End Function

    Protected Overrides Sub InsertItem(index As Integer, item As TargetColumn)
        ' Only a collection with an Entity checks ownership and sets it; one without accepts any
        ' column and leaves its Entity as it was. The check runs before the insert, so a rejected
        ' column is never added.
        If item.Entity IsNot Nothing And Entity IsNot Nothing Then
            Throw New InvalidOperationException("TargetColumns can not be within multiple entities at the same time")
        End If

        MyBase.InsertItem(index, item)

        If Entity IsNot Nothing Then
            item.Entity = Entity
        End If
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        ' The back-reference is cleared before removal so the column can join another entity
        ' afterwards.
        If Entity IsNot Nothing Then
            Me(index).Entity = Nothing
        End If

        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        If Entity IsNot Nothing Then
            For Each item As TargetColumn In Me
                item.Entity = Nothing
            Next
        End If

        MyBase.ClearItems()
    End Sub
End Class
