' Exposes FactoryForm as a common dialog: callers set the type list, caption, size and default
' image, call ShowDialog, then read Type. RunDialog copies these settings onto a new form, shows
' it modally and keeps its selected type before disposing it.
Imports System.Drawing
Imports System.Windows.Forms
Imports Transcribe.Engine

Public Class TypeDialog
    Inherits CommonDialog

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal typeInfos As List(Of TypeInfo))
        ' Starts from the defaults, so the picker is never shown at zero size.
        Reset()
        ' Assigned after Reset, since Reset clears TypeInfos; e.g. a first type named Order gives
        ' the caption "Select Order...".
        _typeInfos = typeInfos

        If typeInfos.Count > 0 Then
            Me.Caption = String.Format("Select {0}...", typeInfos(0).Type.Name)
        End If
    End Sub

    Private _caption As String
    Public Property Caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property

    Private _defaultImage As Image
    Public Property DefaultImage() As Image
        Get
            Return _defaultImage
        End Get
        Set(ByVal value As Image)
            _defaultImage = value
        End Set
    End Property

    Private _size As Size
    Public Property Size() As Size
        Get
            Return _size
        End Get
        Set(ByVal value As Size)
            _size = value
        End Set
    End Property

    Private _type As Type
    Public ReadOnly Property Type() As Type
        Get
            Return _type
        End Get
    End Property

    Private _typeInfos As List(Of TypeInfo)
    Public Property TypeInfos() As List(Of TypeInfo)
        Get
            Return _typeInfos
        End Get
        Set(ByVal value As List(Of TypeInfo))
            _typeInfos = value
        End Set
    End Property

    ''' <summary>
    ''' Restores the stock caption and 190 by 312 size and drops both the result type and the list.
    ''' </summary>
    Public Overrides Sub Reset()
        Me.Caption = "Select Object..."
        Me.Size = New Size(190, 312)
        _type = Nothing
        Me.TypeInfos = Nothing
    End Sub

    Protected Overrides Function RunDialog(ByVal hwndOwner As System.IntPtr) As Boolean
        Dim form As New FactoryForm(Me.TypeInfos)
        With form
            .DefaultImage = Me.DefaultImage
            .Text = Me.Caption
            .Size = Me.Size
        End With

        ' The owner is the control behind hwndOwner; a handle that belongs to no control shows the
        ' form without an owner.
        Dim result As DialogResult = form.ShowDialog(Control.FromHandle(hwndOwner))
        ' Read before Dispose while the list view still exists; it is copied even on Cancel, so
        ' only the returned Boolean tells whether the pick was accepted.
        _type = form.SelectedType
        form.Dispose()
        Return result = DialogResult.OK
    End Function

End Class
