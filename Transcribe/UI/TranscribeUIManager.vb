' Registers a TranscribeUIManager as the shared UIManager.UI instance, and TranscribeUI casts it
' back so callers can reach the members added here. It holds the current import project and raises
' ProjectChanging and ProjectChanged around each assignment. Each modeless form is created lazily,
' kept in a field and reused, so a second Show call activates the open window instead of opening a
' duplicate. Closing the target schema, de-duplication or import form clears its field, so the
' next Show builds a new one. The prepare form is never cleared, and it starts the message loop
' when none is running yet.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Transcribe.Engine

Public Class TranscribeUIManager
    Inherits UIManager

    Public Event ProjectChanging As System.EventHandler
    Public Event ProjectChanged As System.EventHandler


    Public Shared ReadOnly Property TranscribeUI() As TranscribeUIManager
        Get
            ' Returns Nothing before InitialiseInstance has run, and throws InvalidCastException
            ' if UI holds a different UIManager type.
            Return CType(UIManager.UI, TranscribeUIManager)
        End Get
    End Property


    Public Shared Sub InitialiseInstance()

        UIManager.UI = New TranscribeUIManager
    End Sub


    Public Property CurrentProject() As ImportProject
        Get
            Return _currentProject
        End Get
        Set(ByVal value As ImportProject)

            ' Changing handlers still read the old project and changed handlers read the new one.
            ' Both events fire even when the same project is assigned again.
            OnProjectChanging(EventArgs.Empty)

            _currentProject = value

            OnProjectChanged(EventArgs.Empty)
        End Set
    End Property
    Private _currentProject As ImportProject



    Protected Overridable Sub OnProjectChanged(ByVal e As EventArgs)
        RaiseEvent ProjectChanged(Me, e)
    End Sub

    Protected Overridable Sub OnProjectChanging(ByVal e As EventArgs)
        RaiseEvent ProjectChanging(Me, e)
    End Sub

    Private _prepareForm As PrepareForm
    Public Sub ShowPrepare()
        If _prepareForm Is Nothing Then
            CreatePrepareForm()
        End If
        ' On the first call from Main no loop exists, so Application.Run blocks until the prepare
        ' form closes, and closing it ends the loop.
        If Application.MessageLoop Then
            If _prepareForm.Visible Then
                _prepareForm.Activate()
            Else
                _prepareForm.Show()
            End If
        Else
            Application.Run(_prepareForm)
        End If

    End Sub


    Private Sub CreatePrepareForm()
        _prepareForm = New PrepareForm
    End Sub


    Private _targetSchema As TargetSchemaForm
    Public Sub ShowTargetSchema()
        If _targetSchema Is Nothing Then
            CreateTargetSchemaForm()
        End If
        If _targetSchema.Visible Then
            _targetSchema.Activate()
        Else
            _targetSchema.Show()
        End If
    End Sub


    Private Sub CreateTargetSchemaForm()
        _targetSchema = New TargetSchemaForm
        ' A closed modeless form is disposed, so the field is cleared to keep ShowTargetSchema
        ' from showing a dead form.
        AddHandler _targetSchema.FormClosed, AddressOf _targetSchema_FormClosed
    End Sub

    Private Sub _targetSchema_FormClosed(ByVal sender As Object, ByVal e As EventArgs)
        _targetSchema = Nothing
    End Sub

    Private _deDupeForm As DeDuplicationForm
    Public Sub ShowDeDupe()
        If _deDupeForm Is Nothing Then
            CreateDeDuplicationForm()
        End If
        If _deDupeForm.Visible Then
            _deDupeForm.Activate()
        Else
            _deDupeForm.Show()
        End If
    End Sub


    Private Sub CreateDeDuplicationForm()
        _deDupeForm = New DeDuplicationForm
        AddHandler _deDupeForm.Closed, AddressOf _deDupeForm_Closed
    End Sub

    Private Sub _deDupeForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        _deDupeForm = Nothing
    End Sub

    Private _importForm As ImportForm
    Public Sub ShowImport()
        If _importForm Is Nothing Then
            CreateImportForm()
        End If
        If _importForm.Visible Then
            _importForm.Activate()
        Else
            _importForm.Show()
        End If
    End Sub

    Private Sub CreateImportForm()
        _importForm = New ImportForm
        AddHandler _importForm.Closed, AddressOf _importForm_Closed
    End Sub
    Private Sub _importForm_Closed(ByVal sender As Object, ByVal e As EventArgs)
        _importForm = Nothing
    End Sub

    Public Sub ShowAbout()
        Dim about As New AboutForm
        ' ShowDialog does not dispose the form on close, so the explicit Dispose is needed.
        about.ShowDialog()
        about.Dispose()
    End Sub

    Public Overrides Function OpenFile(ByVal windowTitle As String, ByVal filter As String) As String
        Using dialog As New OpenFileDialog
            With dialog
                .Title = windowTitle
                .CheckFileExists = True
                .Filter = filter
                .Multiselect = False
                .ShowHelp = False
                .ShowReadOnly = False
                ' Cancelling is reported by exception rather than by an empty path, so callers
                ' must catch OperationCanceledException.
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Return dialog.FileName
                Else
                    Throw New System.OperationCanceledException("The user canceled the dialog")
                End If
            End With
        End Using
    End Function


End Class
