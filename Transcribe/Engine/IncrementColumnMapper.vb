' Generates numbers from each row's position in its table rather than from the row's content,
' using serializable start and step values.
Imports System.Xml.Serialization

Public Class IncrementColumnMapper : Inherits ColumnMapper

    Private _start As Integer

    ''' <summary>
    ''' Defaults to 1, so a mapper deserialized without a step attribute still counts upward.
    ''' </summary>
    Private _step As Integer = 1

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal destination As String, ByVal start As Integer, ByVal [step] As Integer)
        MyBase.New(destination)
        Me._start = start
        Me._step = [step]
    End Sub

    <XmlAttribute("step")> _
    Public Property [Step]() As Integer
        Get
            Return _step
        End Get
        Set(ByVal value As Integer)
            _step = value
        End Set
    End Property

    <XmlAttribute("start")> _
    Public Property Start() As Integer
        Get
            Return _start
        End Get
        Set(ByVal value As Integer)
            _start = value
        End Set
    End Property


    Public Overrides ReadOnly Property FriendlyName As String
        Get
            Return "Increment"
        End Get
    End Property

    Public Overrides Function GetValue(ByVal row As DataRow) As Object
        ' With start 100 and step 5, the row at index 3 gives 100 + 3 * 5 = 115. A row not in the
        ' table has index -1 and gives start minus step.
        Return Start + SourceColumn.Table.Rows.IndexOf(row) * [Step]
    End Function
End Class
