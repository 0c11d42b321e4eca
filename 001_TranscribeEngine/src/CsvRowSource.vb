Imports System.IO

''' <summary>
''' The filter string uses the "label|pattern" pairs of the file dialog. CsvRowSourceFactory
''' supplies the source name.
''' </summary>
<FileRowSource("CSV File", "csv.png", GetType(CsvRowSourceFactory), "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*")> _
Public Class CsvRowSource
    Inherits RowSource

    Protected Overrides Function GetData() As SourceDataTable
        Dim sr As New StreamReader(FileName)
        Dim rv As New SourceDataTable(Me)

        Dim headerLine As String = sr.ReadLine
        ' The first line holds the headers, split only on commas. Every column is typed as String.
        Dim headers() As String = headerLine.Split(","c)
        For Each header In headers
            rv.Columns.Add(New SourceDataColumn(header, GetType(String)))
        Next

        While Not sr.EndOfStream
            Dim row As DataRow = rv.NewRow
            Dim sLine As String = sr.ReadLine
            Dim cells() As String = sLine.Split(","c)
            ' Cells are assigned by position. A row with fewer cells than headers leaves the rest
            ' as DBNull.
            For indcol As Integer = 0 To cells.Length - 1
                row.Item(indcol) = cells(indcol)
            Next

            rv.Rows.Add(row)
        End While

        sr.Close()
        Return rv
    End Function

    Public Overrides Sub Save()
        ' Overwrites the whole file. Values and headers are written as they are, in column order,
        ' with one line per row.
        Dim sw As New StreamWriter(FileName)
        For indCol As Integer = 0 To Data.Columns.Count - 1
            sw.Write(Data.Columns(indCol).ColumnName)
            If Not indCol = Data.Columns.Count - 1 Then sw.Write(",")
        Next
        sw.WriteLine()
        For Each row As DataRow In Data.Rows
            For indCol As Integer = 0 To Data.Columns.Count - 1
                sw.Write(row(indCol))
                If Not indCol = Data.Columns.Count - 1 Then sw.Write(",")
            Next
            sw.WriteLine()
        Next
        sw.Flush()
        sw.Close()
    End Sub

End Class

Public Class CsvRowSourceFactory
    Inherits FileRowSourceFactory

    Public Sub New()
        MyBase.New(GetType(CsvRowSource))
    End Sub

    Public Overrides Function CreateObject() As RowSource
        Dim returnValue As RowSource = MyBase.CreateObject()
        ' The default name is the file name with its extension, e.g. "data\orders.csv" gives
        ' "orders.csv" and a table named "Import_orders.csv".
        If Not returnValue Is Nothing Then returnValue.Name = Path.GetFileName(returnValue.FileName)
        Return returnValue
    End Function
End Class
