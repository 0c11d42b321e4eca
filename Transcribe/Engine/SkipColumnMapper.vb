' Marks a source column as not imported: it has no destination and refuses to produce values.
Imports System.Xml.Serialization

Public Class SkipColumnMapper : Inherits ColumnMapperBase

    <XmlAttribute("destination")> _
    Public Overrides Property Destination As String
        Get
            ' Always reports an empty destination and ignores assignments, so a deserialized
            ' destination is dropped.
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property
    Public Overrides ReadOnly Property FriendlyName As String
        Get
            Return "Skip"
        End Get
    End Property

    Public Overrides Function GetValue(ByVal row As DataRow) As Object
        ' Skipped columns must be left out of an import, because asking for a value throws.
        Throw New NotSupportedException("SkipColumnMapping doesn't support importing")
    End Function
End Class
