' Stand-in for Microsoft.VisualBasic.PowerPacks, written for GalbeRen: the real library cannot be
' had here. Only what the program's designers and code use.

Imports System.Collections
Imports System.Collections.Generic

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>
    ''' The shapes of one ShapeContainer. Index 0 is the front shape: it is drawn last and is the
    ''' first to be asked whether a click falls on it.
    ''' </summary>
    Public Class ShapeCollection
        Implements IEnumerable(Of Shape), IDisposable

        Private ReadOnly _owner As ShapeContainer
        Private ReadOnly _items As New List(Of Shape)

        Friend Sub New(owner As ShapeContainer)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Shape
            Get
                Return _items(index)
            End Get
        End Property

        ''' <summary>Adds a shape, taking it out of any other container first.</summary>
        Public Sub Add(value As Shape)
            If value Is Nothing OrElse _items.Contains(value) Then Return
            If value.Parent IsNot Nothing Then value.Parent.Shapes.Remove(value)
            _items.Add(value)
            value.SetParent(_owner)
            _owner.Invalidate()
        End Sub

        Public Sub AddRange(shapes As Shape())
            If shapes Is Nothing Then Return
            For Each s In shapes
                Add(s)
            Next
        End Sub

        Public Sub Remove(value As Shape)
            If value Is Nothing OrElse Not _items.Remove(value) Then Return
            value.SetParent(Nothing)
            _owner.Invalidate()
        End Sub

        Public Function Contains(value As Shape) As Boolean
            Return _items.Contains(value)
        End Function

        Public Sub Clear()
            For Each s In _items.ToArray()
                Remove(s)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Shape) Implements IEnumerable(Of Shape).GetEnumerator
            ' A copy, so a shape may be removed or disposed while the caller walks the list.
            Return DirectCast(_items.ToArray(), IEnumerable(Of Shape)).GetEnumerator()
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>Disposes the shapes still held and empties the collection.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            For Each s In _items.ToArray()
                s.Dispose()
            Next
            _items.Clear()
        End Sub
    End Class

End Namespace
