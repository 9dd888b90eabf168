Imports Turning
Imports Turning.TTSessionLibrary
Imports System
Imports System.Collections.Generic
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Media.Effects
Imports System.Windows.Media.Imaging
Imports System.Windows
Imports System.Windows.Input
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports ttTextBox = TTEditor.TTTextBox
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles


Namespace TurningPoint
Partial Public Class QuestionListControl
    Inherits UserControl
    Implements INotifyPropertyChanged

    Sub New()

        ' Required for WPF Designer support
        InitializeComponent()

        QuestionBlade.SetQuestionWidth(oQList.ActualWidth - 20)


    End Sub


    Public Sub QuestionBlade_SelectionChanged(ByVal oBlade As QuestionBlade)

        ' The blade is scrolled into view before the event is re-raised to this control's
        ' listeners.
        oQList.ScrollIntoView(oBlade)
        RaiseEvent SelectionChanged(oBlade)

    End Sub


#Region "Members"
    Dim oSource As ITTQuestionList
    Dim WithEvents oQuestionList As ObservableCollection(Of QuestionBlade) = New ObservableCollection(Of QuestionBlade)
    Dim oCurrent As QuestionBlade = Nothing
    Dim oCorrectTextBlade As QuestionBlade = Nothing
    Private Const kMultiChoicePlaceholderText As String = "Correct Answer(s)..."


#End Region

#Region "Events"
    Public Event Expand(ByVal oBlade As QuestionBlade)
    Public Event SelectionChanged(ByVal oBlade As QuestionBlade)
    Public Event ListChanged(ByVal oList As ObservableCollection(Of QuestionBlade))
    Public Event InsertBlade(ByVal oBlade As QuestionBlade)
    Public Event DeleteBlade(ByVal oBlade As QuestionBlade)
    Public Event PasteBlade(ByVal oSource As QuestionBlade, ByVal oDestination As QuestionBlade)
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region

#Region "Commands handled as Events"
    ' I had to replace the commands because the binding to mainwindow was making the listbox lose focus,
    ' invalidating the copy/paste/delete/new options.  Binding in xaml was re-enabling them!
    Public Sub Duplicate()
        ' Source and destination are both oCurrent, which is Nothing when no entry is selected.
        RaiseEvent PasteBlade(oCurrent, oCurrent)
    End Sub

    Public Sub [Delete]()
        RaiseEvent DeleteBlade(oCurrent)
    End Sub

#End Region


#Region "Properties"
    Private m_IsContentManager As Boolean = True
    Public Property IsContentManager() As Boolean
        Get
            Return m_IsContentManager
        End Get
        Set(ByVal value As Boolean)
            m_IsContentManager = value
            'Binding to constant in editorviewer does not work 
            Dim objDataProvider As ObjectDataProvider = CType(TryFindResource("QuestionBladeTypeList"), ObjectDataProvider)
            ' Only the False case changes the method. Setting True again leaves it at
            ' GetSessionEditorValues.
            If Not m_IsContentManager Then
                objDataProvider.MethodName = "GetSessionEditorValues"
            End If
        End Set
    End Property

    Public ReadOnly Property HasCurrent() As Boolean
        Get
            If Not (oCurrent Is Nothing) Then Return True
            Return False
        End Get
    End Property

Dim oCopiedBlade As QuestionBlade = Nothing
    Dim bIgnoreCorrectTextChanged As Boolean = False
    Dim oLastFocus As Control = Nothing
    Dim bIgnoreKeywordsTextChanged As Boolean = False

#End Region

#Region "Helpers to parse through the visual tree."
    ' With the current list of items, the WPF methods for doing this don't handle
    ' the occasional scrollbar, spinboxes for date and time, etc.  Still too slow?
    Public Function FindActive(ByVal oParent As DependencyObject) As IInputElement
        ' While the cached control still has focus it is returned without a tree walk. Otherwise
        ' the tree is searched again and the result is cached, which is Nothing when no Control
        ' has focus.
        If Not oLastFocus Is Nothing Then
            If oLastFocus.IsFocused Then Return oLastFocus
            oLastFocus = FindActive_Recursive(oParent)
        Else
            oLastFocus = FindActive_Recursive(oParent)
        End If
        Return oLastFocus
    End Function

    Public Function FindActive_Recursive(ByVal oParent As DependencyObject) As IInputElement
        ' Searches depth-first, and the first focused Control found wins.
        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(oParent) - 1
            Dim oChild As DependencyObject = VisualTreeHelper.GetChild(oParent, i)
            Dim oElement As Control = TryCast(oChild, Control)

            If Not oElement Is Nothing AndAlso oElement.IsFocused Then
                Return oElement
            End If

            oElement = FindActive_Recursive(oChild)
            If Not oElement Is Nothing Then Return oElement

        Next
        Return Nothing


    End Function

#End Region

#Region "List Management"
    Public ReadOnly Property QuestionTextWidth As Integer
        Get
            ' With a vertical scrollbar showing, the width is ActualWidth - 4, otherwise
            ' ActualWidth - 26. A 300-wide list gives 296 or 274.
            Dim oStyle As ScrollBarVisibility = CType(oQList.GetValue(ScrollViewer.ComputedVerticalScrollBarVisibilityProperty), Integer)
            If oStyle = ScrollBarVisibility.Visible Then
                Return oQList.ActualWidth - 4
            Else
                Return oQList.ActualWidth - 26
            End If
        End Get
    End Property
    ''' <summary>
    ''' Removes a blade at position from the list
    ''' </summary>
    ''' <param name="Index">0-based position of blade to remove</param>
    ''' <remarks></remarks>
    Public Sub RemoveAt(ByVal Index As Integer)

        ' Removes only from oQuestionList; oSource is not changed here. Entries before Index keep
        ' their numbers, so only the rest are renumbered: removing position 2 of 5 turns the old
        ' numbers 4 and 5 into 3 and 4.
        oQuestionList.RemoveAt(Index)

        ' reindex the questions from Index to the end of the list
        For i As Integer = Index To oQuestionList.Count - 1
            oQuestionList(i).Index = i + 1

        Next

        oQList.ItemsSource = oQuestionList
        RaiseEvent ListChanged(oQuestionList)
    End Sub

    Public Sub ShowQuestionList(ByVal oList As ITTQuestionList, Optional ByVal forceRefresh As Boolean = False) Implements frmQuestionListEditorBase.ShowQuestionList
        ' Remember the one we have selected before updating
        Dim oSelected As QuestionBlade = Nothing

        oSource = oList
        ' An empty source leaves the list empty with nothing selected.
        oQuestionList.Clear()

        For i As Integer = 0 To oSource.QuestionCount - 1
            ' Blades are rebuilt on every call, so the selection carries over by matching
            ' oCurrent's underlying Base question, not the blade itself.
            If Not oCurrent Is Nothing AndAlso oSource.Question(i).Base Is oCurrent.Question.Base Then
                oSelected = New QuestionBlade(oSource.Question(i))
                oSelected.Selected = True
                oQuestionList.Add(oSelected)
            Else
                oQuestionList.Add(New QuestionBlade(oSource.Question(i)))
            End If

            ' Index is the 1-based display number, so position 0 shows 1.
            oQuestionList(i).Index = i + 1
        Next i

        RaiseEvent ListChanged(oQuestionList)
        oQList.ItemsSource = oQuestionList
        oQList.Items.Refresh()

        ' After we update the list, if there was a selected question, scroll it into view
        If Not oSelected Is Nothing Then
            oQList.ScrollIntoView(oSelected)
        End If
        oQList.UpdateLayout()
    End Sub

    Public Sub MoveQuestion(ByVal oBlade As QuestionBlade, ByVal oDest As QuestionBlade, Optional ByVal bInsertBefore As Boolean = False)

        ' find items in the viewList
        Dim iSourceIndex As Integer = -1
        Dim iDestIndex As Integer = -1
        Dim oNewBlade As QuestionBlade

        ' get ref to items in the data model
        If oSource.QuestionListType = TTSessionLibrary.ttQuestionListType.qlVersion Then
            Dim oSourceList As TTVersion = CType(oSource, TTVersion)
            ' OK to look to the base for the question index, since the settings
            ' are equal relative to the collection of questions
            iSourceIndex = oSourceList.IndexOf(oBlade.Question.Base)
            ' Model indexes are used directly as positions in oQuestionList, so the blade list has
            ' to stay in the same order as oSource, or moves pick the wrong blade.
            iDestIndex = oSourceList.IndexOf(oDest.Question.Base)

            If bInsertBefore Then
                ' Dropping before an item becomes dropping after its predecessor. Before the first
                ' item this gives -1, so the move targets position 0.
                iDestIndex -= 1
            End If


            ' Don't try it if nothing has changed
            If iSourceIndex = iDestIndex Then Exit Sub

            ' Indexes should be set in asc order, so deal with that
            oSourceList.MoveQuestion(iSourceIndex, iDestIndex + 1)

            ' update the list
            oNewBlade = New QuestionBlade(oQuestionList(iSourceIndex).Question)
            ' The blade is inserted at iDestIndex + 1 before the old one is removed, so the old
            ' one shifts down by one when the destination is above it. Moving position 4 after
            ' position 1 inserts at 2 and the old blade moves to 5, which RemoveAt(iSourceIndex +
            ' 1) removes. Moving position 1 after position 3 inserts at 4, and the old blade stays
            ' at 1.
            oQuestionList.Insert(iDestIndex + 1, oNewBlade)
            If iDestIndex < iSourceIndex Then
                oQuestionList.RemoveAt(iSourceIndex + 1)
            Else
                oQuestionList.RemoveAt(iSourceIndex)
            End If

        Else
            Dim oSourceList As TTSession = CType(oSource, TTSession)
            iSourceIndex = oSourceList.IndexOf(oBlade.Question.Base)
            iDestIndex = oSourceList.IndexOf(oDest.Question.Base)

            If bInsertBefore Then
                iDestIndex -= 1
            End If

            oSourceList.MoveQuestion(iSourceIndex, iDestIndex + 1)

            ' update the list
            oNewBlade = New QuestionBlade(oQuestionList(iSourceIndex).Question)
            ' Same insert-then-remove order as the version branch above.
            oQuestionList.Insert(iDestIndex + 1, oNewBlade)
            If iDestIndex < iSourceIndex Then
                oQuestionList.RemoveAt(iSourceIndex + 1)
            Else
                oQuestionList.RemoveAt(iSourceIndex)
            End If
        End If

        ' Reindex all items - don't assume the dest and source are the extremes.
        For i As Integer = 0 To oQuestionList.Count - 1
            oQuestionList(i).Index = i + 1
        Next

        ' *** Moved here so the update list notification is complete before
        ' we try to set the Questionblade to selected and raise the selected changed
        ' event.  Moving it there solved a bunch of problems. ***
        RaiseEvent ListChanged(oQuestionList)

        ' Always select the moved blade
        oNewBlade.Selected = True

        ' Refresh re-reads the bindings after the reindex and after the moved blade was marked
        ' Selected.
        oQList.Items.Refresh()

      
    End Sub
#End Region

#Region "Item Creation"
    ' I made this public and shared so that the content manager dialog box 
    ' can use it from the CM ribbon.
    Public Shared Function AddQuestion(ByVal oSession As TTSession) As TTQuestion
        Dim oQuestion As TTQuestion = Nothing
        Dim eQuestionType As eQuestionType = eQuestionType.MultiChoice

        ' True/false and points templates have no type of their own and map to MultiChoice. An
        ' unmatched value keeps the MultiChoice default.
        Select Case CInt(oSession.Template.QuestionType)
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtMultiChoice
                eQuestionType = eQuestionType.MultiChoice
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtShortAnswer
                eQuestionType = eQuestionType.ShortAnswer
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtTF
                eQuestionType = eQuestionType.MultiChoice
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtNumeric
                eQuestionType = eQuestionType.Numeric
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtMatching
                eQuestionType = eQuestionType.Matching
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtEssay
                eQuestionType = eQuestionType.Essay
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtPts
                eQuestionType = eQuestionType.MultiChoice
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtSurvey
                eQuestionType = eQuestionType.Survey
            Case TTQuestionListTemplate.TTExternalQuestionType.eqtRanking
                eQuestionType = eQuestionType.Ranking
        End Select

        oQuestion = oSession.AddQuestion(eQuestionType)
        oQuestion.Text = "Enter question text..."
        ' Right now, TM is not looking for a question text

        If oQuestion.TPQuestionType = eQuestionType.MultiChoice OrElse _
                oQuestion.TPQuestionType = eQuestionType.Poll OrElse _
                    oQuestion.TPQuestionType = eQuestionType.Survey Then
            Dim oMC As MultiChoiceQuestion = CType(oQuestion, MultiChoiceQuestion)

            ' Set the default bullet style
            oMC.BulletStyle = oSession.Template.BulletStyle
            ' Default number of choices
            If oSession.Template.QuestionType <> TTQuestionListTemplate.TTExternalQuestionType.eqtTF Then
                For i As Integer = 0 To oSession.Template.NumberOfChoices - 1
                    ' Let the question handle assignments of bullets, correct values, etc
                    oMC.AddAnswer("Enter answer text...")
                Next
            Else
                ' Handle True / False definition
                oMC.TrueFalse = True
                ' True/false gets exactly these two answers, whatever NumberOfChoices says.
                oMC.AddAnswer("True")
                oMC.AddAnswer("False")
            End If

            If oSession.Template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.eqtPts Then
                oMC.Team = True

            End If

        ElseIf oQuestion.TPQuestionType = eQuestionType.Matching Then
            Dim oMatching As MatchingQuestion = CType(oQuestion, MatchingQuestion)
            oMatching.BulletStyle = oSession.Template.BulletStyle
            ' Default number of choices
            For i As Integer = 0 To oSession.Template.NumberOfChoices - 1
                ' Adding a answer will also add a match based on the response limit setting.
                oMatching.AddAnswer("Enter answer text...")
            Next
            ' Default response limit is 2
            oMatching.ResponseLimit = 2 ' And implicitely, setting this allows us to add matches
            oMatching.SetMatch(0, "Enter match text...", "", oMatching.Answers(0))
            oMatching.SetMatch(1, "Enter match text...", "", oMatching.Answers(0))
        End If

        ' Set default scoring and other options on the question
        oQuestion.ScoringInfo.Correct = oSession.Template.CorrectValue
        oQuestion.ScoringInfo.Incorrect = oSession.Template.IncorrectValue
        oQuestion.ShowResults = oSession.Template.ShowResults
        oQuestion.UseCorrectAnswerIndicator = oSession.Template.CorrectAnswerIndicator
        oQuestion.CountdownTimer = oSession.Template.CountdownTimer
        If oQuestion.CountdownTimer Then
            ' CountdownTime is copied only when the timer is on.
            oQuestion.CountdownTime = oSession.Template.CountdownTime
        End If
        oQuestion.ResponseGrid = oSession.Template.ResponseGrid
        Return oQuestion

    End Function

    Public Sub InsertQuestion()

        Dim iIndex As Integer = -1

        If oSource.QuestionListType = TTSessionLibrary.ttQuestionListType.qlVersion Then
            Dim oVersionList As TTVersion = CType(oSource, TTVersion)

            ' If current is set, add the new blade before it, otherwise, add to the end.
            ' Use integer versions.
            If Not oCurrent Is Nothing Then iIndex = oVersionList.IndexOf(oCurrent.Question.Base)

            ' Do the work of adding the base session's version of the question to the list
            Dim oSession As TTSession = oSource.BaseSession
            ' The question is created in the base session first and then added to the version.
            Dim oTTQ As TTQuestion = AddQuestion(oSession)

            Dim oQbl As TTVersionedQuestion = oVersionList.AddQuestion(oTTQ)

            ' The new blade will be associated with the Version's Versioned question.
            If iIndex = -1 Then
                oQuestionList.Add(New QuestionBlade(oQbl))
            Else
                ' Lift the new question (now at the end) to the desired location.
                oVersionList.MoveQuestion(oVersionList.QuestionCount - 1, iIndex + 1)
                ' The model appends the new question, then moves it from the end to iIndex + 1,
                ' just after the current question, and the blade goes to the same position. With
                ' the current question at position 2 of 5, the new one lands at 3.
                oQuestionList.Insert(iIndex + 1, New QuestionBlade(oQbl))
            End If

         Else
            Dim oSesList As TTSession = CType(oSource, TTSession)
            If Not oCurrent Is Nothing Then iIndex = oSesList.IndexOf(oCurrent.Question.Base)

            ' Do the work of adding the base session's version of the question to the list
            Dim oTTQ As TTQuestion = AddQuestion(oSesList)
            If iIndex = -1 Then
                oQuestionList.Add(New QuestionBlade(oTTQ))
            Else
                ' Lift the new question (now at the end) to the desired location.
                oSesList.MoveQuestion(oSesList.QuestionCount - 1, iIndex + 1)
                oQuestionList.Insert(iIndex + 1, New QuestionBlade(oTTQ))
            End If

        End If

        ' reindex the items after index
        If iIndex > -1 Then
            For i As Integer = iIndex + 1 To oQuestionList.Count - 1
                oQuestionList(i).Index = i + 1
            Next
        Else
            ' When appending, only the new last blade needs a number, and that number equals the
            ' count.
            oQuestionList(oQuestionList.Count - 1).Index = oQuestionList.Count
        End If

        ' *** Added here the same code that I added to the bottom of MoveItem to signal the tabtip
        ' binding *** 
        RaiseEvent ListChanged(oQuestionList)

        oQList.Items.Refresh()
        ' Windows Forms DoEvents pumps pending messages so the list has taken in the new blade
        ' before it is selected below.
        System.Windows.Forms.Application.DoEvents()
        ' Should force UI events to be processed, which includes the new questionblade instance
        ' making it into the listbox  (Important.OK.)

        ' This makes sure that the question we just inserted is selected.
        Dim iNewIndex As Integer = iIndex + 1
        If iIndex = -1 Then iNewIndex = oQuestionList.Count - 1
        ' Items returns Object, so Selected is late bound. Setting it selects the entry through
        ' the two-way IsSelected binding.
        oQList.Items(iNewIndex).Selected = True

    End Sub

#End Region

#Region "Drag Drop Implementation and Support"
    Private Sub oQList_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles oQList.DragEnter
        ' oDragCursor is non-Nothing only while a drag started in oQList_MouseMove is running, so
        ' the snapshot cursor is put back when the pointer re-enters the list.
        If Not oDragCursor Is Nothing Then
            Dim handle As New SafeFileHandle(oDragCursor.Handle, True)
            Mouse.OverrideCursor = System.Windows.Interop.CursorInteropHelper.Create(handle)
        End If

        If Not e.Data.GetDataPresent("QuestionBlade") Then
            e.Effects = DragDropEffects.None
        Else

            ' If we have added the blade to the bottom of the list, we have no event
            ' to change the margin.  Deal with that here.
            e.Effects = DragDropEffects.Move
            ' Below the last item's bottom edge no item DragEnter fires. The last item gets a
            ' bottom gap here, so the drop lands after it.
            Dim oLast As ListBoxItem = CType(oQList.ItemContainerGenerator.ContainerFromIndex(oQList.Items.Count - 1), ListBoxItem)
            If Not oLast Is Nothing Then
                Dim oPoint As Point = e.GetPosition(oLast)
                If oPoint.Y > oLast.ActualHeight Then
                    ' If we hit the bottom third of an item, set the margin
                    If Not oLastDragOverItem Is Nothing AndAlso oLast IsNot oLastDragOverItem Then
                        oLastDragOverItem.Margin = New Thickness(0, 0, 0, 0)
                    End If

                    oLast.Margin = New Thickness(0, 0, 0, oLast.ActualHeight)
                    oLastDragOverItem = oLast
                End If
            End If

        End If

    End Sub


    Private Sub oQListItem_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' Use the original source to make sure we double clicked relative to the proper questionblade
        Dim oTextBlock As TextBlock = TryCast(e.OriginalSource, TextBlock)
        If Not oTextBlock Is Nothing Then
            If Not oCurrent Is Nothing Then
                oCurrent.Expanded = Not oCurrent.Expanded
            End If
        End If
    End Sub

    Private Sub oQList_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs) Handles oQList.SelectionChanged
        ' SelectedItem is Object and is converted implicitly. A cleared selection makes oCurrent
        ' Nothing, which HasCurrent and the Ctrl+D check test for.
        oCurrent = oQList.SelectedItem
    End Sub

    Private Sub numeric_PreviewTextInput(ByVal sender As Object, ByVal e As TextCompositionEventArgs)

        Dim oTB As TextBox = CType(e.Source, TextBox)
        Dim istart As Integer = oTB.SelectionStart
        ' Default insertion is always cancelled. The text is changed by hand below, and anything
        ' other than a digit, "." or "-" is dropped.
        e.Handled = True

        ' if the numeric returns exactly the value we gave it, consider "no round off error"
        ' well minimize round off by handling inserted or removed characters, yes it's progress.

        ' Limit text length to acceptable digits just above the precision.precision format.
        If (oTB.Text.Length > 13) And (oTB.SelectedText.Length = 0) Then
            ' With more than 13 characters and no selection, input is dropped, so typing stops at
            ' 14 characters. With a selection, a digit can still replace it.
            Exit Sub
        End If

        ' e.Text converts to its first character. Char.IsNumber also accepts non-ASCII numeric
        ' characters.
        If Char.IsNumber(e.Text) Then
            oTB.SelectedText = ""
            ' After the selection is cleared, the caret sits at the selection start, which is
            ' istart, so it ends one past the new character.
            oTB.Text = oTB.Text.Insert(oTB.SelectionStart, e.Text)
            oTB.SelectionStart = istart + 1
        ElseIf e.Text = "." Then
            ' A second point is refused unless the selection being replaced contains the existing
            ' one.
            If (Not oTB.Text.Contains(".")) OrElse oTB.SelectedText.Contains(".") Then
                oTB.SelectedText = ""
                oTB.Text = oTB.Text.Insert(oTB.SelectionStart, e.Text)
                oTB.SelectionStart = istart + 1
            End If
        ElseIf e.Text = "-" Then
            ' The minus sign toggles a leading sign wherever the caret is, so "12.5" becomes
            ' "-12.5" and back again. The caret shifts by one with the text.
            If oTB.Text.StartsWith("-") Then
                oTB.Text = oTB.Text.Substring(1)
                oTB.SelectionStart = Math.Max(0, istart - 1)
            Else
                oTB.Text = "-" + oTB.Text
                oTB.SelectionStart = istart + 1
            End If
        End If

    End Sub

    Private Sub keywords_PreviewTextInput(ByVal sender As Object, ByVal e As TextCompositionEventArgs)
        ' Line breaks are not handled here, so the TextBox processes them itself.
        If (e.Text = vbCr) Or (e.Text = vbLf) Then
            Exit Sub
        End If

        Dim oTB As TextBox = CType(e.Source, TextBox)
        Dim istart As Integer = oTB.SelectionStart
        e.Handled = True
        ' At 1000 characters with no selection, typing is dropped. Replacing a selection can still
        ' go past that limit, and keywords_TextChanged trims the result.
        If (oTB.Text.Length > 999) And (oTB.SelectedText.Length = 0) Then
            Exit Sub
        End If
        If oTB.SelectedText.Length = 0 Then
            oTB.Text = oTB.Text.Insert(oTB.SelectionStart, e.Text)
        Else
            oTB.SelectedText = e.Text
            oTB.SelectionLength = 0
        End If
        oTB.SelectionStart = istart + 1
    End Sub

    Private Sub keywords_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs)
        'Truncate and remove all invalid nxt characters while the user types
        If bIgnoreKeywordsTextChanged Then
            Exit Sub
        End If
        Dim oTextBox As TextBox = CType(e.Source, TextBox)
        Dim iSelectionStart As Integer = oTextBox.SelectionStart
        Dim iCharsRemoved As Integer
        e.Handled = True
        ' The count returned here moves the caret back by the number of characters removed.
        iCharsRemoved = TTUserControls.TTQuestionSettings.RemoveInvalidNXTCharacters(oTextBox.Text)
        If oTextBox.Text.Length > 999 Then
            Dim iOrigLength As Integer = oTextBox.Text.Length
            ' Setting Text raises TextChanged again, so the flag keeps this handler from acting on
            ' its own truncation. For example, 1005 characters are cut to 1000, and 5 is added to
            ' the removed count.
            bIgnoreKeywordsTextChanged = True
            oTextBox.Text = oTextBox.Text.Substring(0, 1000)
            bIgnoreKeywordsTextChanged = False
            iCharsRemoved += (iOrigLength - 1000)
        End If
        iSelectionStart -= iCharsRemoved
        If iSelectionStart > -1 Then
            oTextBox.SelectionStart = iSelectionStart
        End If
    End Sub

    Private Sub correct_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs)

        ' try to ignore the many keypresses that we cause in the StyleTrigger
        If bIgnoreCorrectTextChanged Then Exit Sub
        Dim oTB As TextBox = CType(e.Source, TextBox)
        'Don't bother processing if this is the place holder text.
        If oTB.Text = kMultiChoicePlaceholderText Then Exit Sub
        ' Only multiple-choice and poll answers are filtered. Other types accept any text.
        If oCurrent.Question.Base.BaseQuestionType = TTSessionLibrary.eQuestionType.MultiChoice Or _
            oCurrent.Question.Base.BaseQuestionType = TTSessionLibrary.eQuestionType.Poll Then
            Dim oActive As ITTMultiChoiceQuestion = CType(oCurrent.Question, ITTMultiChoiceQuestion)
            Dim oMC As MultiChoiceQuestion = CType(oActive.Base, MultiChoiceQuestion)

            Dim iSelectionStart As Integer = oTB.SelectionStart
            Dim iCharsRemoved As Integer
            e.Handled = True

            ' Ignore keys in progress while we are the ones changing the
            ' text in response to the style changes of the question being
            ' changed.
            Dim sValid As String = ""
            ' The allowed letters are the first ten bullets of the current style, so they change
            ' with the bullet style.
            For i As Integer = 0 To 9
                sValid &= oMC.GetBullet(i)
            Next

            ' Then, remove invalid characters unless bullet style is none
            bIgnoreCorrectTextChanged = True
            ' Case is forced before filtering, so with upper-case bullets a typed "b" becomes "B"
            ' and is kept.
            If oMC.BulletStyle = TTSessionLibrary.eBulletStyle.LowerAlpha Then
                'force lower case
                oTB.Text = oTB.Text.ToLower
            ElseIf oMC.BulletStyle = TTSessionLibrary.eBulletStyle.UpperAlpha Then
                'force upper case
                oTB.Text = oTB.Text.ToUpper
            End If
            ' Text is passed ByRef, so VB writes the filtered string back to the property after
            ' the call. That raises TextChanged again, which the flag set above ignores.
            iCharsRemoved = RemoveInvalidCorrectTextCharacters(oTB.Text, sValid)
            bIgnoreCorrectTextChanged = False

            ' Handle the current selection - move back if we are removing text
            iSelectionStart -= iCharsRemoved
            ' The caret moves back by the number of removed characters. If that falls below zero,
            ' the caret stays where the write left it.
            If iSelectionStart > -1 Then
                oTB.SelectionStart = iSelectionStart
            End If

        End If

    End Sub

    Private Sub correct_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim ofocus As TextBox = e.Source
        If Not oCorrectTextBlade Is Nothing Then
            oCorrectTextBlade.HasCorrectFocus = False
            bIgnoreCorrectTextChanged = True
            bIgnoreCorrectTextChanged = False

        End If
    End Sub

    Private Sub correct_PreviewLostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        Dim oTB As TextBox = CType(e.Source, TextBox)

        If oCurrent.Question.TPQuestionType = TTSessionLibrary.eQuestionType.MultiChoice Or oCurrent.Question.TPQuestionType = TTSessionLibrary.eQuestionType.Poll Then
            bIgnoreCorrectTextChanged = True
            bIgnoreCorrectTextChanged = False
        End If

    End Sub

    Private Sub correct_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' The blade is remembered here so LostFocus clears HasCorrectFocus on this same blade,
        ' even if the selection has moved by then.
        oCorrectTextBlade = oCurrent
        Dim txt As TextBox = CType(e.Source, TextBox)
        oCorrectTextBlade.HasCorrectFocus = True
    End Sub

    ''' <summary>
    ''' Keeps only characters found in sValidBullets, plus semicolons and spaces, in order, and
    ''' returns how many were dropped. "A, b;C" with "ABCDEFGHIJ" becomes "A ;C" and returns 2.
    ''' Empty input gives "" and 0.
    ''' </summary>
    Private Function RemoveInvalidCorrectTextCharacters(ByRef sString As String, ByVal sValidBullets As String) As Integer
        ' Set aside the number of characters removed
        Dim iCount As Integer = 0
        Dim sSB As New System.Text.StringBuilder
        Dim sValid As String = sValidBullets & "; "
        Dim c As Char
        For i As Integer = 0 To sString.Length - 1
            c = sString(i)
            If sValid.IndexOf(c) >= 0 Then
                sSB.Append(c)
            Else
                iCount += 1
            End If
        Next

        sString = sSB.ToString
        Return iCount

    End Function

#End Region

#Region "Drop Logic"
    ' Sets the top or bottom margin depending on which side of the item we
    ' are closer to, then moves that into effect when we drop and clear 
    ' the margin.
    Private oLastDragOverItem As ListBoxItem = Nothing

    Private Sub btnExpand_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The event carries the shared QuestionBlade.ExpandedBlade, not this entry's DataContext.
        RaiseEvent Expand(QuestionBlade.ExpandedBlade)
    End Sub

    ''' <summary>
    ''' current itself is checked first, then its visual parents. Returns Nothing when none matches.
    ''' </summary>
    Private Shared Function FindAchestor(Of T As DependencyObject)(ByVal current As DependencyObject) As T
        Do
            If TypeOf current Is T Then
                Return CType(current, T)
            End If
            current = VisualTreeHelper.GetParent(current)
        Loop Until current Is Nothing
        Return Nothing
    End Function

#End Region

#Region "Drag"
    Dim DragStart As Point
    Dim oDragCursor As Windows.Forms.Cursor

    <DllImport("user32.dll")> _
    Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    Private Sub oQList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs) Handles oQList.MouseMove

        Dim position As Point = e.GetPosition(oQList)

        ' Only chage the cursor, etc., if we are not draggin
        If e.LeftButton <> MouseButtonState.Pressed OrElse False = m_IsContentManager Then
            ' Reset the dragstart offset (index / mouse location on an item).
            ' If we were dragging
            DragStart.X = 0
            ' A DragStart of (0,0) means no drag. Outside the content manager it is reset on every
            ' move, so a drag never starts there. A press exactly at (0,0) also counts as no drag.
            DragStart.Y = 0
        End If

        ' If we are not dragging...
        If DragStart.X = 0 AndAlso DragStart.Y = 0 Then

            ' Can only use drg and drop if we are in the content manager.  Otherwise,
            ' we can't add a new item!
            If m_IsContentManager Then
                ' Change the cursor during the mouse move event.
                If position.X > 20 Then
                    ' The left 20 pixels line up with the 20-wide expand-button column and show
                    ' the move cursor. The rest of the list shows the arrow.
                    oDragCursor = Windows.Forms.Cursors.Arrow
                    Dim handle As New SafeFileHandle(oDragCursor.Handle, True)
                    Mouse.OverrideCursor = System.Windows.Interop.CursorInteropHelper.Create(handle)
                    oDragCursor = Nothing
                ElseIf position.X <= 20 Then
                    oDragCursor = Windows.Forms.Cursors.SizeAll
                    Dim handle As New SafeFileHandle(oDragCursor.Handle, True)
                    Mouse.OverrideCursor = System.Windows.Interop.CursorInteropHelper.Create(handle)
                    oDragCursor = Nothing

                End If


                Exit Sub
            End If

        Else
            Dim eDiff As Vector = DragStart - position
            ' A drag starts only once the pointer moves past the system minimum drag distance from
            ' the press point.
            If e.LeftButton = MouseButtonState.Pressed AndAlso (Math.Abs(eDiff.X) > SystemParameters.MinimumHorizontalDragDistance Or
                                                    Math.Abs(eDiff.Y) > SystemParameters.MinimumVerticalDragDistance) Then
                ' The entry is found by walking up from the element under the pointer. Moves over
                ' anything that is not a QuestionBlade entry are ignored.
                Dim item As ListBoxItem = FindAchestor(Of ListBoxItem)(e.OriginalSource)
                If item Is Nothing OrElse Not (TypeOf item.DataContext Is QuestionBlade) Then Exit Sub
                Dim oBlade As QuestionBlade = CType(item.DataContext, QuestionBlade)
                Dim obj As New DataObject("QuestionBlade", oBlade)

                ' For custom cursor, see MSDN article 
                '   Windows Presentation Foundation: Duplicating the Window with VisualBrush
                ' information is http://msdn.microsoft.com/en-us/library/aa970049(VS.80).aspx
                ' The class sample was updated in SP1 for more readability.
                Dim oCanvas As New Canvas

                Dim RtbDrawingVisual As New DrawingVisual()
                Dim drawingContext As DrawingContext = RtbDrawingVisual.RenderOpen()
                drawingContext.DrawRectangle(New VisualBrush(item), Nothing, New System.Windows.Rect(New Point(0, 0), item.RenderSize))
                drawingContext.Close()
                RtbDrawingVisual.Opacity = 0.5
                ' The entry is drawn at half opacity into a 96-dpi bitmap of its own size. It then
                ' goes through PNG so System.Drawing can load it and build a Windows Forms cursor
                ' from its icon handle.
                Dim screenshot As New RenderTargetBitmap(item.RenderSize.Width, item.RenderSize.Height, 96, 96, PixelFormats.Pbgra32)
                screenshot.Render(RtbDrawingVisual)


                Dim stream As New IO.MemoryStream()
                Dim pngEncoder As Imaging.PngBitmapEncoder = New Imaging.PngBitmapEncoder()
                pngEncoder.Frames.Add(Imaging.BitmapFrame.Create(screenshot))
                pngEncoder.Save(stream)
                stream.Flush()
                stream.Position = 0


                Dim bitmap As System.Drawing.Bitmap = New System.Drawing.Bitmap(stream)


                Dim hIcon As IntPtr = bitmap.GetHicon()
                oDragCursor = New System.Windows.Forms.Cursor(hIcon)
                stream.Close()
                ' ... and apply it
                Dim handle As New SafeFileHandle(oDragCursor.Handle, True)
                Mouse.OverrideCursor = System.Windows.Interop.CursorInteropHelper.Create(handle)

                AddHandler item.GiveFeedback, AddressOf oQList_GiveFeedback
                ' The entry is hidden while dragged, so only the cursor image shows where it is.
                item.Visibility = Windows.Visibility.Hidden
                ' DoDragDrop blocks until the drop or cancel. The lines below therefore run after
                ' the drag ends: the gap is cleared, the entry is shown again, and the cursor goes
                ' back to this control's own Cursor.
                DragDrop.DoDragDrop(item, obj, DragDropEffects.Move)

                If Not oLastDragOverItem Is Nothing Then
                    oLastDragOverItem.Margin = New Thickness(0, 0, 0, 0)
                End If


                item.Visibility = Windows.Visibility.Visible
                RemoveHandler item.GiveFeedback, AddressOf oQList_GiveFeedback
                Mouse.OverrideCursor = Cursor
                bitmap.Dispose()
                DestroyIcon(hIcon)
                ' Resetting oDragCursor to Nothing marks that no drag is running, which
                ' oQList_DragEnter checks.
                oDragCursor = Nothing
            End If
        End If
    End Sub

#End Region


    Private Sub oQList_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles oQList.GiveFeedback
        ' Default cursors are suppressed only for a move, so the snapshot override stays visible
        ' over a valid target.
        e.UseDefaultCursors = e.Effects <> DragDropEffects.Move
        e.Handled = True
    End Sub

    Private Sub oQList_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles oQList.PreviewMouseLeftButtonDown
        ' Select the current listboxitem.
        ' Set drag start for drag support.
        If TypeOf e.OriginalSource Is TextBlock Then
            Dim ptMoveStart As Point = e.GetPosition(oQList)

            ' Drags start only from a TextBlock, meaning the index or the question text. Presses
            ' in the edit boxes or on the expand button never begin one.
            DragStart = ptMoveStart

        Else
            DragStart.X = 0
            DragStart.Y = 0
        End If

    End Sub

    Private Sub oQList_MouseLeftButtonUp(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles oQList.MouseLeftButtonUp
        'Stop drag support, reset the cursor
        DragStart.X = 0
        DragStart.Y = 0

    End Sub

    Private Sub oQListItem_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Display green if the cursor is over the source item
        ' Display the correct cursor based on the item that's under the cursor.
        If Not e.Data.GetDataPresent("QuestionBlade") Or sender Is e.Source Then
            e.Effects = DragDropEffects.None
        Else

            ' How to handle drop.  Sort of a shell / insert cursor mouse movement.
            e.Effects = DragDropEffects.Move

            ' Set the top margin if we are over the upper half of the item.
            ' (Or set the bottom margin if we are over the bottom half.)
            Dim oLB As ListBoxItem = CType(sender, ListBoxItem)
            ' Only one item carries a gap at a time, so the previous one is reset first.
            If Not oLastDragOverItem Is Nothing AndAlso oLB IsNot oLastDragOverItem Then
                oLastDragOverItem.Margin = New Thickness(0, 0, 0, 0)
            End If

            Dim oPoint As Point = e.GetPosition(oLB)
            If oPoint.Y - oLB.Margin.Top > 0 Then
                ' Entering below the item's current top margin puts a gap one item high above it,
                ' so the drop goes before it. Entering inside that top gap moves the gap below the
                ' item.
                oLB.Margin = New Thickness(0, oLB.ActualHeight, 0, 0)
            Else
                oLB.Margin = New Thickness(0, 0, 0, oLB.ActualHeight)
            End If
            oLastDragOverItem = oLB

        End If
    End Sub

    ''' <summary>
    ''' This runs both as each item's Drop, through the item style, and as the list's Drop. The
    ''' event bubbles from the item to the list, and the first call clears oLastDragOverItem, so the
    ''' second call does nothing. A drop with no gap shown moves nothing.
    ''' </summary>
    Private Sub oQListItem_Drop(ByVal sender As Object, ByVal e As DragEventArgs) Handles oQList.Drop

        If oLastDragOverItem IsNot Nothing Then
            Dim bInsertBefore As Boolean = False
            ' A top margin means the gap was drawn above the target, so the move inserts before
            ' it. A bottom margin means after it.
            If oLastDragOverItem.Margin.Top > 0 Then bInsertBefore = True
            oLastDragOverItem.Margin = New Thickness(0, 0, 0, 0)
            MoveQuestion(e.Data.GetData("QuestionBlade"), oLastDragOverItem.DataContext, bInsertBefore)
            oLastDragOverItem = Nothing
        End If
    End Sub

    Private Sub TTXQuestionList_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.GiveFeedbackEventArgs) Handles MyClass.GiveFeedback
        e.UseDefaultCursors = e.Effects <> DragDropEffects.Move
    End Sub


    ''' <summary>
    ''' QuestionTextWidth has no setter, so this notification is the only thing that makes the
    ''' template's Width binding re-read it.
    ''' </summary>
    Private Sub oQList_SizeChanged(ByVal sender As Object, ByVal e As System.Windows.SizeChangedEventArgs) Handles oQList.SizeChanged
        ' Used to make sure that the text boxes wrap, etc.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("QuestionTextWidth"))

        ' No need to update the code entry.  Binding handles it (yea!).
    End Sub


#Region "Command Handlers"
    ' Change for VM - send this to the view model that is attached to the ContentManager, not this code.
    ' Give an event that the outer definition can handle with simpledelegateobject wrapped for UI
    ' updates and code executation.
    ' Outer container can respond to commands (and some changed properties), implement ICommand (?)
    ' Will have to define my own threading model.
    Private Sub liMain_Command(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)

        ' Setup the object to handle based on the original source instead of to a selected blade base on the command
        ' something letter could give me the menu option on right click behavior
        Dim oBlade As QuestionBlade = Nothing

        ' A command raised on the list itself acts on oCurrent. Otherwise the entry is found from
        ' the source element. If neither gives a blade, the command does nothing and stays
        ' unhandled.
        If e.OriginalSource Is oQList Then
            ' Original source is from the ribbon
            If Not oCurrent Is Nothing Then oBlade = oCurrent

        Else
            ' Must have come from a context menu
            Dim oLI As ListBoxItem = FindAchestor(Of ListBoxItem)(e.OriginalSource)
            If Not oLI Is Nothing AndAlso TypeOf oLI.DataContext Is QuestionBlade Then
                oBlade = CType(oLI.DataContext, QuestionBlade)
            End If
        End If

        If Not oBlade Is Nothing Then
            ' Add a new item to the end of the question list
            If e.Command Is ApplicationCommands.[New] Then
                ' Only the event is raised here, and inserting is left to its handler.
                RaiseEvent InsertBlade(oBlade)
                e.Handled = True

                ' Paste the previously copied item as a new last item of the same type in the list
            ElseIf e.Command Is ApplicationCommands.Paste Then
                RaiseEvent PasteBlade(oCopiedBlade, oBlade)
                e.Handled = True

            ElseIf e.Command Is ApplicationCommands.Delete Then
                RaiseEvent DeleteBlade(oBlade)
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub CommandBinding_CanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
        If e.Command Is ApplicationCommands.Copy Then
            e.CanExecute = HasCurrent
        ElseIf e.Command Is ApplicationCommands.[New] Then
            e.CanExecute = True
        ElseIf e.Command Is ApplicationCommands.Paste Then
            ' Paste is enabled only once oCopiedBlade has been set.
            e.CanExecute = Not (oCopiedBlade Is Nothing)
        ElseIf e.Command Is ApplicationCommands.Delete Then
            e.CanExecute = HasCurrent
        Else
            e.CanExecute = False
        End If
    End Sub

    Private Sub oQList_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles oQList.DragOver
        ' Scrolls in a vertical direction if the user gets near the
        ' top or bottom of the listview

        Dim SCROLL_FACTOR As Double = 3
        ' Within 10 pixels of the top or bottom edge, each DragOver event scrolls 3 units, so the
        ' speed follows how often DragOver fires.
        Dim SCROLL_ZONE As Double = 10
        Dim position As Double = e.GetPosition(oQList).Y

        Dim scrollViewer As ScrollViewer = FindVisualScrollViewer(oQList)

        ' Perform the actual scrolling on the data item
        If position < SCROLL_ZONE Then
            scrollViewer.ScrollToVerticalOffset(scrollViewer.VerticalOffset - SCROLL_FACTOR)
        ElseIf position > oQList.ActualHeight - SCROLL_ZONE Then
            scrollViewer.ScrollToVerticalOffset(scrollViewer.VerticalOffset + SCROLL_FACTOR)
        End If
    End Sub

    ''' <summary>
    ''' Searches depth-first and returns the first ScrollViewer below obj, not obj itself, or
    ''' Nothing.
    ''' </summary>
    Public Shared Function FindVisualScrollViewer(ByVal obj As DependencyObject) As ScrollViewer
        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(obj) - 1
            Dim child As DependencyObject = VisualTreeHelper.GetChild(obj, i)
            If Not child Is Nothing AndAlso TypeOf child Is ScrollViewer Then
                Return CType(child, ScrollViewer)
            End If
            Dim result As ScrollViewer = FindVisualScrollViewer(child)
            If Not result Is Nothing Then
                Return result
            End If
        Next
        Return Nothing
    End Function

    Private Sub oQList_PreviewGotKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles oQList.PreviewGotKeyboardFocus
        ' Find the QuestionBlade associated with the listboxitem with focus and make it current

        ' Setup the object to handle based on the original source instead of to a selected blade base on the command
        ' something letter could give me the menu option on right click behavior
        Dim oLI As ListBoxItem = FindAchestor(Of ListBoxItem)(e.OriginalSource)
        If oLI Is Nothing Then Exit Sub
        If Not TypeOf oLI.DataContext Is QuestionBlade Then Exit Sub
        Dim oBlade As QuestionBlade = CType(oLI.DataContext, QuestionBlade)
        ' Focusing any control inside an entry selects that blade. Selected is two-way bound to
        ' IsSelected, so the ListBox selection and oCurrent follow.
        oBlade.Selected = True

    End Sub

    Private Sub TTXQuestionList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles MyClass.KeyDown
        ' This event handler has to be on the main control
        ' If one of the nested calls is TB, the event is NOT going to bubble
        ' all the way up to this control!
        If IsNothing(oCurrent) Then Exit Sub
        ' The equality test means Ctrl must be the only modifier, so Ctrl+Shift+D does nothing
        ' here.
        If Keyboard.Modifiers = ModifierKeys.Control Then
            If e.Key = Key.D Then
                Duplicate()
            End If
        End If
    End Sub

#End Region

End Class

End Namespace
