''' <summary>
''' Passes the source value through unchanged: GetValue returns the row's value in the bound column,
''' which may be DBNull.
''' </summary>
Public Class SimpleColumnMapper : Inherits ColumnMapper

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal destination As String, ByVal defaultValue As String)
        MyBase.New()
        Me.DefaultValue = defaultValue
        Me.Destination = destination
    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
        Get
            Return "Simple"
        End Get
    End Property

    Public Overrides Function GetValue(ByVal row As DataRow) As Object
        Return row(SourceColumn)
    End Function
End Class
