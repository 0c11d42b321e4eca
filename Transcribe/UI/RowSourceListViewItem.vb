' Shows a RowSource as a list view row, keeping it reachable through Source.
Imports Transcribe.Engine

Public Class RowSourceListViewItem
    Inherits System.Windows.Forms.ListViewItem

    Public sub New (source As RowSource)
        _rowSource = source
        ' A name that is empty or Nothing (VB compares Nothing as equal to "") falls back to the
        ' file name without its folders.
        If source.Name = "" Then
            Me.Text = System.IO.Path.GetFileName(source.FileName)
        Else
            Me.Text = source.Name
        End if

        Dim factoryAttr As Transcribe.Engine.FactoryAttribute = 
          Transcribe.Engine.AttributeHelper.GetAttribute(Of Transcribe.Engine.FactoryAttribute)(source.GetType())

        ' Source types without a FactoryAttribute get the "Default" image key.
        If factoryAttr is Nothing Then
            ImageKey = "Default"
        Else
            ImageKey = factoryAttr.ImageResourceName
        End If

    End Sub

    Private _rowSource as RowSource
    Public Readonly Property Source As RowSource
        Get
            Return _rowSource
        End Get
    End Property

End Class
