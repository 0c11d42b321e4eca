''' <summary>
''' Opens a file picker filtered by the row source type's FileRowSourceAttribute and creates that
''' type for the chosen file; derived factories, like the CSV one, post-process the result.
''' </summary>
Public MustInherit Class FileRowSourceFactory
    Implements IFactory

    Private _rowSourceType As Type

    Public Sub New(ByVal rowSourceType As System.Type)
        ' Checked here so CreateObject can cast the new instance to RowSource.
        If Not GetType(RowSource).IsAssignableFrom(rowSourceType) Then Throw New ArgumentException("rowSourceType must inherit from RowSource")
        _rowSourceType = rowSourceType
    End Sub

    Public ReadOnly Property RowSourceType() As Type
        Get
            Return _rowSourceType
        End Get
    End Property


    Public Overridable Function CreateObject() As RowSource
        ' The type must carry FileRowSourceAttribute, since the first match is indexed without a
        ' check.
        Dim fromType As FileRowSourceAttribute = CType(RowSourceType.GetCustomAttributes(GetType(FileRowSourceAttribute), False)(0), FileRowSourceAttribute)
        Dim returnValue As RowSource = Nothing
        Dim filterText As String = fromType.Filter
        Dim fileName As String
        Try
            fileName = UIManager.UI.OpenFile("Choose Source File", filterText)
        Catch ex As OperationCanceledException
            ' A cancelled dialog yields Nothing rather than an exception, and CsvRowSourceFactory
            ' tests for that.
            Return Nothing
        End Try

        returnValue = CType(Activator.CreateInstance(RowSourceType), RowSource)
        returnValue.FileName = fileName
        Return returnValue
    End Function

    Private Function CreateObject1() As Object Implements IFactory.CreateObject
        Return CreateObject()
    End Function
End Class
