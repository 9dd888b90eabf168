Imports System.Collections.Specialized
Imports Turning.TTSessionLibrary

Namespace TurningPoint
    ''' <summary>
    ''' The question list of the question list editor, as the standards and narrative forms see it:
    ''' after their changes they show the list in it again.
    ''' </summary>
    Public Interface frmQuestionListEditorBase
        Sub ShowQuestionList(oList As ITTQuestionList, Optional forceRefresh As Boolean = False)
    End Interface

    Partial Public Class QuestionListControl
        Implements frmQuestionListEditorBase

        ' A blade tells of its own selection, so the list listens to each blade it holds.
        Private Sub oQuestionList_CollectionChanged(sender As Object, e As NotifyCollectionChangedEventArgs) Handles oQuestionList.CollectionChanged
            If e.OldItems IsNot Nothing Then
                For Each oBlade As QuestionBlade In e.OldItems
                    RemoveHandler oBlade.SelectedChanged, AddressOf QuestionBlade_SelectionChanged
                Next
            End If
            If e.NewItems IsNot Nothing Then
                For Each oBlade As QuestionBlade In e.NewItems
                    AddHandler oBlade.SelectedChanged, AddressOf QuestionBlade_SelectionChanged
                Next
            End If
        End Sub
    End Class
End Namespace
