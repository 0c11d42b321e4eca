Imports System.IO

''' <summary>
''' The filter string uses the "label|pattern" pairs of the file dialog. CsvRowSourceFactory
''' supplies the source name.
''' </summary>
<FileRowSource("CSV File", "csv.png", GetType(CsvRowSourceFactory), "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*")> _
Public Class CsvRowSource
    Inherits RowSource

    Protected Overrides Function GetData() As SourceDataTable
        Using sr As New StreamReader(FileName)
            Dim rv As New SourceDataTable(Me)

            Dim headerLine As String = sr.ReadLine
            ' The first line holds the headers, split as the data lines are. Every column is typed
            ' as String.
            Dim headers() As String = SplitLine(headerLine)
            For Each header In headers
                rv.Columns.Add(New SourceDataColumn(header, GetType(String)))
            Next

            While Not sr.EndOfStream
                Dim row As DataRow = rv.NewRow
                Dim sLine As String = sr.ReadLine
                Dim cells() As String = SplitLine(sLine)
                ' Cells are assigned by position. A row with fewer cells than headers leaves the
                ' rest as DBNull; cells beyond the last header are left out.
                For indcol As Integer = 0 To Math.Min(cells.Length, rv.Columns.Count) - 1
                    row.Item(indcol) = cells(indcol)
                Next

                rv.Rows.Add(row)
            End While

            Return rv
        End Using
    End Function

    ''' <summary>
    ''' Splits on the commas outside double quotes, so a quoted value may hold commas; the quotes
    ''' are taken off, and a doubled quote inside them is one quote.
    ''' </summary>
    Private Shared Function SplitLine(ByVal line As String) As String()
        Using parser As New FileIO.TextFieldParser(New StringReader(line))
            parser.SetDelimiters(",")
            parser.TrimWhiteSpace = False
            ' An empty line gives one empty cell.
            Return If(parser.ReadFields(), {""})
        End Using
    End Function

    ''' <summary>
    ''' Quotes a value that holds a comma or a quote, so that SplitLine reads it back whole.
    ''' </summary>
    Private Shared Function QuoteCell(ByVal value As Object) As String
        Dim text As String = value.ToString()
        If text.Contains(",") OrElse text.Contains("""") Then Return """" & text.Replace("""", """""") & """"
        Return text
    End Function

    Public Overrides Sub Save()
        ' Overwrites the whole file. Values and headers are written in column order, with one line
        ' per row, quoted only where they hold a comma or a quote.
        Dim sw As New StreamWriter(FileName)
        For indCol As Integer = 0 To Data.Columns.Count - 1
            sw.Write(QuoteCell(Data.Columns(indCol).ColumnName))
            If Not indCol = Data.Columns.Count - 1 Then sw.Write(",")
        Next
        sw.WriteLine()
        For Each row As DataRow In Data.Rows
            For indCol As Integer = 0 To Data.Columns.Count - 1
                sw.Write(QuoteCell(row(indCol)))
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
