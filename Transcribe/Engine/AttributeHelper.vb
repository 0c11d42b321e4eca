' Typed wrappers over reflection's custom-attribute lookup. The overloads without the inherit flag
' pass True, so they also search inherited attributes. One method returns every match as an array
' of T, and the other returns only the first match.
Imports System.Reflection

Public Module AttributeHelper

    Public Function GetAttributes(Of T As Attribute)(ByVal member As ICustomAttributeProvider) As T()
        Return GetAttributes(Of T)(member, True)
    End Function

    Public Function GetAttributes(Of T As Attribute)(ByVal member As ICustomAttributeProvider, ByVal inherit As Boolean) As T()
        Return CType(member.GetCustomAttributes(GetType(T), inherit), T())
    End Function

    Public Function GetAttribute(Of T As Attribute)(ByVal member As ICustomAttributeProvider) As T
        Return GetAttribute(Of T)(member, True)
    End Function

    Public Function GetAttribute(Of T As Attribute)(ByVal member As ICustomAttributeProvider, ByVal inherit As Boolean) As T
        Dim attributes As Object() = member.GetCustomAttributes(GetType(T), inherit)
        ' No match gives Nothing rather than throwing. With several matches, only the first in the
        ' returned order is used.
        If attributes.Length = 0 Then
            Return Nothing
        Else
            Return CType(attributes(0), T)
        End If
    End Function

    End Module
