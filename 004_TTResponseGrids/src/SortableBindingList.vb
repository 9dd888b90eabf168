Imports System
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Collections.Generic

''' <summary>
''' BindingList with in-place sorting. The list given to the constructor is wrapped, so sorting
''' also reorders the caller's list.
''' </summary>
Public Class SortableBindingList(Of T)
    Inherits BindingList(Of T)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal list As IList(Of T))
        MyBase.New(list)
    End Sub

    ''' <summary>
    ''' Sorts the items of the collection.
    ''' </summary>
    Public Sub Sort()
        ' A Nothing comparer means the default comparer, so T must implement IComparable or
        ' the sort throws.
        Sort(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Sorts the items of the collection using the specified
    ''' <paramref name="p_Comparer"/>.
    ''' </summary>
    ''' <param name="p_Comparer">The IComparer to use when comparing items in the collection.</param>
    Public Sub Sort(ByVal p_Comparer As IComparer(Of T))
        Sort(p_Comparer, Nothing)
    End Sub


    ''' <summary>
    ''' Sorts the items of the collection using the specified
    ''' <paramref name="p_Comparison"/>.
    ''' </summary>
    ''' <param name="p_Comparison">The Comparison to use when comparing items in the collection.</param>
    Public Sub Sort(ByVal p_Comparison As Comparison(Of T))
        Sort(Nothing, p_Comparison)
    End Sub


    Private Sub Sort(ByVal p_Comparer As IComparer(Of T), ByVal p_Comparison As Comparison(Of T))
        ' This sorts the inner list directly, then raises a single reset ListChanged event. Items must be
        ' a List(Of T) for this conversion.
        Dim itemList As List(Of T) = Me.Items

        If p_Comparison IsNot Nothing Then
            itemList.Sort(p_Comparison)
        Else
            itemList.Sort(p_Comparer)
        End If

        Me.ResetBindings()
    End Sub

End Class
