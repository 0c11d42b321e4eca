''' <summary>
''' Gives a duplicate-checker class a display name, as StandardDuplicateChecker does.
''' DuplicateCheckResult is the value a checker returns for one pair of rows: the two rows, an
''' accumulated score and the reason text. ImportDataSet.Deduplicate treats a score of 1 or more as
''' a duplicate.
''' </summary>
Public Class DuplicateCheckerAttribute
    Inherits Attribute

#Region "Construction"

    Public Sub New(ByVal name As String)
        MyBase.New()
        _name = name
    End Sub

#End Region

#Region "Accessors"

    Private _name As String
    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property

#End Region

End Class

''' <summary>
''' As a structure, a result is copied on assignment. The two-row constructor leaves Score at 0 and
''' Reason at Nothing, and a checker then adds to both.
''' </summary>
Public Structure DuplicateCheckResult
    Public Sub New(ByVal dr1 As DataRow, ByVal dr2 As DataRow)
        _dr1 = dr1
        _dr2 = dr2
    End Sub
    Public Sub New(ByVal dr1 As DataRow, ByVal dr2 As DataRow, ByVal score As Single, ByVal reason As String)
        Me.New(dr1, dr2)
        _score = score
        _reason = reason
    End Sub
    Private _dr1 As DataRow
    Private _dr2 As DataRow
    Private _score As Single
    ''' <summary>
    ''' StandardDuplicateChecker fills this with matching column names, each followed by "; ".
    ''' </summary>
    Private _reason As String
    Public Property Dr1 As DataRow
        Get
            Return _dr1
        End Get
        Set(ByVal value As DataRow)
            _dr1 = value
        End Set
    End Property
    Public Property Dr2 As DataRow
        Get
            Return _dr2
        End Get
        Set(ByVal value As DataRow)
            _dr2 = value
        End Set
    End Property
    Public Property Score As Single
        Get
            Return _score
        End Get
        Set(ByVal value As Single)
            _score = value
        End Set
    End Property
    Public Property Reason As String
        Get
            Return _reason
        End Get
        Set(ByVal value As String)
            _reason = value
        End Set
    End Property
End Structure
