' Carries the details of a collection change to its handlers: the kind of change and, optionally,
' the items added and removed with their starting indexes. The three constructors chain, each one
' setting more fields than the last. Fields a constructor does not set keep their defaults:
' Nothing for the lists and 0 for the indexes. Values are fixed at construction and exposed only
' through read-only properties.
Imports System.ComponentModel

Public Class CollectionChangedEventArgs
    Inherits EventArgs

#Region "Construction"

    Public Sub New(ByVal action As CollectionChangeAction)
        MyBase.New()
        _action = action
    End Sub

    ''' <summary>
    ''' With the action-only constructor NewStartingIndex stays 0, which is also a real index, so
    ''' check NewItems for Nothing rather than relying on the index.
    ''' </summary>
    Public Sub New(ByVal action As CollectionChangeAction, ByVal newItems As System.Collections.IList, ByVal newStartingIndex As Integer)
        Me.New(action)
        _newItems = newItems
        _newStartingIndex = newStartingIndex
    End Sub

    ''' <summary>
    ''' Chains through the two-list constructor, so the new-item fields are set before the old-item
    ''' ones.
    ''' </summary>
    Public Sub New(ByVal action As CollectionChangeAction, ByVal newItems As System.Collections.IList, ByVal newStartingIndex As Integer, ByVal oldItems As System.Collections.IList, ByVal oldStartingIndex As Integer)
        Me.New(action, newItems, newStartingIndex)
        _oldItems = oldItems
        _oldStartingIndex = oldStartingIndex
    End Sub

#End Region

#Region "Accessors"

    Private _action As CollectionChangeAction
    Public ReadOnly Property Action() As CollectionChangeAction
        Get
            Return _action
        End Get
    End Property

    Private _newItems As System.Collections.IList
    Public ReadOnly Property NewItems() As System.Collections.IList
        Get
            Return _newItems
        End Get
    End Property

    Private _newStartingIndex As Integer
    Public ReadOnly Property NewStartingIndex() As Integer
        Get
            Return _newStartingIndex
        End Get
    End Property

    Private _oldItems As System.Collections.IList
    Public ReadOnly Property OldItems() As System.Collections.IList
        Get
            Return _oldItems
        End Get
    End Property

    Private _oldStartingIndex As Integer
    Public ReadOnly Property OldStartingIndex() As Integer
        Get
            Return _oldStartingIndex
        End Get
    End Property

#End Region


End Class
