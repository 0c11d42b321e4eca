' Maps every element of a sequence through a caller-supplied function into a new list, keeping
' input order.
Imports System.Collections.Generic

Public Module ArrayBuilder

    Public Function BuildArray(Of TFrom, TTo)( _
                                    ByVal source As IEnumerable(Of TFrom), _
                                    ByVal f As Func(Of TFrom, TTo)) As List(Of TTo)

        Dim result As New List(Of TTo)
        Dim enumer As IEnumerator(Of TFrom) = source.GetEnumerator()
        ' An empty source returns an empty list, not Nothing.
        Do While (enumer.MoveNext())
            result.Add(f(enumer.Current))
        Loop

        Return result
    End Function

    End Module
