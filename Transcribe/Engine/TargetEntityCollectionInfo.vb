' Wraps an entity collection as the XML root element "schema", writing each entity as an "entity"
' element. The collection passed in is held by reference, not copied.
Imports System.Xml.Serialization

<XmlRoot("schema", Namespace:="http://schema.example/transcribe/schema")> _
Public Class TargetEntityCollectionInfo
    Private _collection As TargetEntityCollection

    Sub New()
        Me.New(New TargetEntityCollection)
    End Sub

    Sub New(ByVal collection As TargetEntityCollection)
        _collection = collection
    End Sub

    <XmlElement("entity")> _
    Public ReadOnly Property Collection() As TargetEntityCollection
        Get
            Return _collection
        End Get
    End Property
End Class
