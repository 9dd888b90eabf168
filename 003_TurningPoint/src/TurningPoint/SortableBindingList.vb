' Adds in-place sorting to a BindingList. It sorts the underlying List directly and then raises
' one Reset notification, instead of a change event per moved item.
Imports System.ComponentModel

Namespace TurningPoint
    Friend Class SortableBindingList(Of T)
        Inherits BindingList(Of T)

        Public Sub New(list As IList(Of T))
            MyBase.New(list)
        End Sub

        Public Sub Sort()
            Sort(Nothing, Nothing)
        End Sub

        Public Sub Sort(p_Comparer As IComparer(Of T))
            Sort(p_Comparer, Nothing)
        End Sub

        Public Sub Sort(p_Comparison As Comparison(Of T))
            Sort(Nothing, p_Comparison)
        End Sub

        Private Sub Sort(p_Comparer As IComparer(Of T), p_Comparison As Comparison(Of T))
            ' Sorting happens only when T implements IComparable(Of T), checked by interface name.
            ' Otherwise every overload does nothing, even when a comparer is given.
            If GetType(T).GetInterface(GetType(IComparable(Of T)).Name) IsNot Nothing Then
                Dim prevNotify As Boolean = Me.RaiseListChangedEvents
                Me.RaiseListChangedEvents = False
                Try
                    ' The list given to the constructor must be a List(Of T); an array would fail
                    ' this cast.
                    Dim itemList As List(Of T) = DirectCast(Me.Items, List(Of T))
                    If p_Comparison IsNot Nothing Then
                        itemList.Sort(p_Comparison)
                        ' Returning here still runs Finally, so bound controls still get the
                        ' Reset.
                        Return
                    End If
                    itemList.Sort(p_Comparer)
                Finally
                    Me.RaiseListChangedEvents = prevNotify
                    Me.OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
                End Try
            End If
        End Sub
    End Class
End Namespace
