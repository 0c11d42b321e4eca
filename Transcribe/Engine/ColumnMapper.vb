' Adds a default value and a stored destination name to the mapper base, both serialized as XML
' attributes.
Imports System.Xml.Serialization

Public MustInherit Class ColumnMapper : Inherits ColumnMapperBase

    ''' <summary>
    ''' The parameterless constructor lets derived mappers be created by XML deserialization.
    ''' </summary>
    Public Sub New()
        
    End Sub

    ''' <summary>
    ''' Writes the backing field directly rather than going through the overridable Destination
    ''' property.
    ''' </summary>
    Public Sub New(ByVal destination As String)
        Me._destination = destination
    End Sub

    Private _defaultValue As String
    Private _destination As String

    <XmlAttribute("defaultValue")> _
    Public Property DefaultValue() As String
        Get
            Return _defaultValue
        End Get
        Set(ByVal value As String)
            _defaultValue = value
        End Set
    End Property

    <XmlAttribute("destination")> _
    Public Overrides Property Destination() As String
        Get
            Return _destination
        End Get
        Set(ByVal value As String)
            _destination = value
        End Set
    End Property
End Class
