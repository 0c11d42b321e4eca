' Shows a TargetColumn as a tree node labelled with its name, keeping it reachable through Column.
Imports Transcribe.Engine

Public Class TargetColumnTreeNode
    Inherits System.Windows.Forms.TreeNode
    Public Sub New (column As TargetColumn)
        _column = column
        Me.Text = column.Name
        Me.ImageKey = "column"
        ' Same key when selected, so the icon stays put.
        Me.SelectedImageKey = "column"
    End Sub

    Private _column As TargetColumn
    Public ReadOnly Property Column As TargetColumn
        Get
            Return _column
        End Get
    End Property


End Class
