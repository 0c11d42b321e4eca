' Wraps a TypeInfo as a list row showing its friendly name; the image key starts as the resource
' name and FactoryForm may replace it.
Imports System.Windows.Forms
Imports Transcribe.Engine

Public Class TypeInfoListViewItem
    Inherits ListViewItem

    Public Sub New(ByVal typeInfo As TypeInfo)
        Me.Text = typeInfo.FriendlyName
        Me.ImageKey = typeInfo.ImageResourceName

        _typeInfo = typeInfo
    End Sub

    Private _typeInfo As TypeInfo
    Public ReadOnly Property TypeInfo() As TypeInfo
        Get
            Return _typeInfo
        End Get
    End Property
End Class
