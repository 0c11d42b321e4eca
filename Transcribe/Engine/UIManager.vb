''' <summary>
''' Abstract base for UI services with one shared instance, which locks once a non-null value is
''' set; further assignments then throw. Implementations supply a file-open prompt taking a title
''' and filter and returning a string.
''' </summary>
Public MustInherit Class UIManager


    Public Shared Property UI() As UIManager
        Get
            Return _ui
        End Get
        Set(ByVal value As UIManager)
            If _ui IsNot Nothing Then
                Throw New InvalidOperationException("Cannot change UI instance")
            End If
            _ui = value
        End Set
    End Property

    Private Shared _ui As UIManager

    Protected Sub New()

    End Sub

    Public MustOverride Function OpenFile(ByVal windowTitle As String, ByVal filter As String) As String

End Class
