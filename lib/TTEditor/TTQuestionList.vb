Imports Turning.TTSessionLibrary

''' <summary>
''' The older session editor's question list: the questions of a session or of one version, one a
''' line. Selecting one raises QuestionSelected; Delete removes it (AllowDelete); Alt+Up/Alt+Down
''' (AllowReorder) and Ctrl+X then Ctrl+V (AllowCutPaste) move it; a right click offers its chart
''' and screenshot (ShowChartAndScreenshotIcon).
''' </summary>
Public Class TTQuestionList
    Inherits UserControl

    ''' <summary>
    ''' Raised from SelectedIndexChanged with the current item, or Nothing when no item is selected,
    ''' because Selected uses TryCast.
    ''' </summary>
    Public Event QuestionSelected(oQuestion As ITTQuestion)
    ''' <summary>
    ''' Raised at the end of every Populate, so also after each delete and move. It passes the
    ''' list's Questions, or a new empty list when no list is shown.
    ''' </summary>
    Public Event QuestionsChanged(oList As List(Of ITTQuestion))
    Public Event QuestionDelete(oQuestion As ITTQuestion)
    Public Event ShowChart(oQuestion As ITTQuestion)
    Public Event ShowScreenshot(oQuestion As ITTQuestion)

    Public Property AllowDelete As Boolean
    Public Property AllowReorder As Boolean
    Public Property AllowCutPaste As Boolean

    ''' <summary>
    ''' The items are the ITTQuestion objects themselves. FormattingEnabled must stay True, because
    ''' without it the ListBox raises no Format event and the numbered text from lstQuestions_Format
    ''' would not appear.
    ''' </summary>
    Private WithEvents lstQuestions As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .FormattingEnabled = True}
    Private WithEvents mnuQuestion As New ContextMenuStrip
    Private _list As ITTQuestionList
    ''' <summary>
    ''' Set by Ctrl+X and used by Ctrl+V. Populate resets it, and every move calls Populate, so one
    ''' cut allows only one paste.
    ''' </summary>
    Private _cut As ITTQuestion

    Public Sub New()
        Controls.Add(lstQuestions)
        ' Both menu items act on whatever is selected when clicked, which may be Nothing.
        mnuQuestion.Items.Add("Chart", Nothing, Sub() RaiseEvent ShowChart(Selected))
        mnuQuestion.Items.Add("Screenshot", Nothing, Sub() RaiseEvent ShowScreenshot(Selected))
    End Sub

    Public Property MultiSelect As Boolean
        Get
            Return lstQuestions.SelectionMode = SelectionMode.MultiExtended
        End Get
        Set(value As Boolean)
            lstQuestions.SelectionMode = If(value, SelectionMode.MultiExtended, SelectionMode.One)
        End Set
    End Property

    Public Property ShowChartAndScreenshotIcon As Boolean
        Get
            Return lstQuestions.ContextMenuStrip IsNot Nothing
        End Get
        Set(value As Boolean)
            lstQuestions.ContextMenuStrip = If(value, mnuQuestion, Nothing)
        End Set
    End Property

    Private ReadOnly Property Selected As ITTQuestion
        Get
            ' TryCast gives Nothing for no selection. In multi-select mode it gives only
            ' SelectedItem, not every chosen item.
            Return TryCast(lstQuestions.SelectedItem, ITTQuestion)
        End Get
    End Property

    ''' <summary>Shows the questions of a session or a version.</summary>
    Public Sub Populate(oList As ITTQuestionList)
        _list = oList
        _cut = Nothing
        ' The items are a snapshot of the list's Questions in order. This is why list positions
        ' and item indexes match for MoveQuestion.
        lstQuestions.Items.Clear()
        If _list IsNot Nothing Then lstQuestions.Items.AddRange(_list.Questions.ToArray())
        RaiseEvent QuestionsChanged(If(_list Is Nothing, New List(Of ITTQuestion), _list.Questions))
    End Sub

    ''' <summary>Shows the question's changed text in its line.</summary>
    Public Sub UpdateQuestion(oQuestion As ITTQuestion)
        Dim i As Integer = lstQuestions.Items.IndexOf(oQuestion)
        ' Writing the same object back to its slot makes the ListBox format that line again,
        ' picking up the changed text.
        If i >= 0 Then lstQuestions.Items(i) = oQuestion
    End Sub

    ''' <summary>Removes the question from its list, where deleting is allowed.</summary>
    Public Sub DeleteQuestion(oQuestion As ITTQuestion)
        If oQuestion Is Nothing OrElse Not AllowDelete Then Return
        ' Handlers run while the question is still in the list. Populate then rebuilds and
        ' renumbers the lines.
        RaiseEvent QuestionDelete(oQuestion)
        oQuestion.Remove()
        Populate(_list)
    End Sub

    Private Sub MoveQuestion(fromIndex As Integer, toIndex As Integer)
        ' fromIndex is -1 when the cut question is no longer shown. A toIndex past either end,
        ' such as Alt+Up on the first line giving -1, does nothing.
        If fromIndex < 0 OrElse toIndex < 0 OrElse toIndex >= lstQuestions.Items.Count Then Return
        ' Kept before the move so it can be selected again after Populate rebuilds the items.
        Dim oQuestion As ITTQuestion = _list.Questions(fromIndex)
        ' Late-bound through CObj, so MoveQuestion is looked up at run time on the list object's
        ' own type rather than on ITTQuestionList.
        CObj(_list).MoveQuestion(fromIndex, toIndex)
        Populate(_list)
        lstQuestions.SelectedItem = oQuestion
    End Sub

    Private Sub lstQuestions_Format(sender As Object, e As ListControlConvertEventArgs) Handles lstQuestions.Format
        Dim oQuestion As ITTQuestion = TryCast(e.ListItem, ITTQuestion)
        ' Numbers come from the item's current index, so the third line shows "3. text" and
        ' renumbers after any move.
        If oQuestion IsNot Nothing Then e.Value = (lstQuestions.Items.IndexOf(oQuestion) + 1) & ". " & oQuestion.Text
    End Sub

    Private Sub lstQuestions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstQuestions.SelectedIndexChanged
        RaiseEvent QuestionSelected(Selected)
    End Sub

    Private Sub lstQuestions_KeyDown(sender As Object, e As KeyEventArgs) Handles lstQuestions.KeyDown
        Dim i As Integer = lstQuestions.SelectedIndex
        ' With nothing selected, every key is ignored, including Ctrl+V.
        If i < 0 Then Return
        ' The first true Case wins. Delete relies on DeleteQuestion to check AllowDelete. Ctrl+V
        ' without a cut falls through to Case Else.
        Select Case True
            Case e.KeyCode = Keys.Delete
                DeleteQuestion(Selected)
            Case AllowReorder AndAlso e.Alt AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down)
                MoveQuestion(i, If(e.KeyCode = Keys.Up, i - 1, i + 1))
            Case AllowCutPaste AndAlso e.Control AndAlso e.KeyCode = Keys.X
                _cut = Selected
            Case AllowCutPaste AndAlso e.Control AndAlso e.KeyCode = Keys.V AndAlso _cut IsNot Nothing
                ' Moves the cut question from its present index to the selected line's index.
                MoveQuestion(lstQuestions.Items.IndexOf(_cut), i)
            Case Else
                ' Unused keys return before e.Handled is set, so the ListBox still handles them.
                Return
        End Select
        ' Stops the ListBox from also acting on the key, for example Alt+Down moving the
        ' selection.
        e.Handled = True
    End Sub
End Class
