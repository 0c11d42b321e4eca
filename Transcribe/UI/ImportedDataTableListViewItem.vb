' Lists an imported table under its name, using image index 0 for every table.
Imports System.Windows.Forms
Imports Transcribe.Engine

Public Class ImportedDataTableListViewItem
    Inherits DataListViewItem(Of ImportedDataTable)

    Public Sub New(ByVal table As ImportedDataTable)
        MyBase.New(table)

        Me.Text = table.TableName
        Me.ImageIndex = 0
    End Sub
End Class
