' Shows a TargetEntity as a tree node with one TargetColumnTreeNode child per column, in the order
' Columns enumerates them.
Imports Transcribe.Engine

Public Class TargetEntityTreeNode
    Inherits System.Windows.Forms.TreeNode

    Public Sub New (entity As TargetEntity)
        _entity = entity
        Me.Text = entity.Name
        ' Children are added only here, at construction.
        For Each column As TargetColumn in entity.Columns
            Nodes.Add(New TargetColumnTreeNode(column))
        Next
        Me.ImageKey = "entity"
        Me.SelectedImageKey = "entity"
    End Sub

    Private _entity As TargetEntity
    Public ReadOnly Property Entity As TargetEntity
        Get
            Return _entity
        End Get
    End Property

End Class
