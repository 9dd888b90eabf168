' Edits a session's narratives in a separate working list and writes them back to the session only
' when the user saves. InitializeForm fills the working list (ordered by title) from the session's
' narratives, and activeNarrative tracks the selected item. Before the selection moves, a
' narrative is added or the form is saved, SaveNarrative pushes the editor's content back into the
' list item. btnSaveClose_Click then removes, from the session, narratives whose GUIDs are gone
' and adds the new ones. The constructor builds the editor, and InitializeForm must run before any
' list or button handler, since those use _session and _narratives.
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Public Class frmNarratives
    Implements TTUI.iTTPhoenixChild

    Dim _questionEditor As frmQuestionListEditorBase
    Dim _questionList As Turning.TTSessionLibrary.ITTQuestionList
    Dim _questionSettings As TTUserControls.TTQuestionSettings
    Dim _session As TTSession
    Dim _narratives As SortableBindingList(Of TTNarrative)

    Private activeNarrative As TTNarrative
    Private oEditor As WebEditor

    ''' <summary>
    ''' Orders narratives by title with String.CompareTo. Adding and renaming both use it, so the
    ''' list keeps the same title order that LoadNarrativeList starts with.
    ''' </summary>
    Dim sorter As Comparison(Of TTNarrative) = Function(narr1, narr2)
                                                   Return narr1.title.CompareTo(narr2.title)
                                               End Function

    Sub New()
        InitializeComponent()
        ' Runs before InitializeForm so that oEditor already exists when LoadNarrativeList hides
        ' it for an empty list.
        UpdateUI()
        ' The copy-HTML button is shown only in debug mode.
        btnCopyNarrative.Visible = g_oSettings.IsDebugMode
    End Sub

    Public Sub UpdateUI()
        UpdateEditor()
    End Sub

    ''' <summary>
    ''' Picks the editor type from the settings flag. If the current editor is already that type, it
    ''' returns without rebuilding. Otherwise it swaps a new editor into the panel and reloads the
    ''' active narrative into it.
    ''' </summary>
    Public Sub UpdateEditor()
        If g_oSettings.UseOriginalEditor Then
            If oEditor Is Nothing OrElse Not TypeOf oEditor Is TTHTMLEditor Then
                oEditor = New TTHTMLEditor
            Else
                Exit Sub 'can't change back
            End If
        Else
            If oEditor Is Nothing OrElse Not TypeOf oEditor Is EditorBrowser Then
                oEditor = New EditorBrowser
            Else
                Exit Sub 'can't change back
            End If
        End If

        pnlBrowser.Controls.Clear()
        pnlBrowser.Controls.Add(oEditor)

        oEditor.Dock = DockStyle.Fill
        If activeNarrative IsNot Nothing Then
            oEditor.SetNarrative(activeNarrative, _questionList)
        End If
    End Sub

    ''' <summary>
    ''' The session is taken from the question list, so the narratives loaded here belong to the
    ''' same session whose questions are edited.
    ''' </summary>
    Public Sub InitializeForm(ByRef qList As frmQuestionListEditorBase, ByRef questionList As ITTQuestionList, ByRef questionSettings As TTUserControls.TTQuestionSettings)
        _session = questionList.BaseSession
        _questionEditor = qList
        _questionList = questionList
        _questionSettings = questionSettings
        LoadNarrativeList(_session)
    End Sub

    ''' <summary>
    ''' The parameter is the session, despite its name. Each of its narratives is added through
    ''' Copy, in title order, and the bound list shows the title property.
    ''' </summary>
    Private Sub LoadNarrativeList(questionList As TTSession)
        _narratives = New SortableBindingList(Of TTNarrative)(New List(Of TTNarrative))


        For Each narr In From n In questionList.Narratives Order By n.title
            _narratives.Add(narr.Copy(Nothing))
        Next

        lstNarratives.DataSource = _narratives
        lstNarratives.DisplayMember = "title"

        ' With no narratives there is nothing to edit, so the editor and title box stay
        ' unavailable until one is added.
        If lstNarratives.Items.Count = 0 Then
            oEditor.Visible = False
            txtNarrativeTitle.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Pulls the editor's content and writes it, with the title box text, onto the list item whose
    ''' GUID matches activeNarrative.
    ''' </summary>
    Private Sub SaveNarrative()

        If activeNarrative IsNot Nothing Then
            'Save Narrative
            Dim updatedNarrative As TTNarrative = oEditor.SaveNarrativeChanges()
            ' When the title box still equals the active title, it returns here. The html and text
            ' below are rewritten only after a title change.
            If activeNarrative.title = txtNarrativeTitle.Text Then Exit Sub

            For Each narrative In _narratives
                If activeNarrative.GUID = narrative.GUID Then
                    narrative.title = txtNarrativeTitle.Text
                    If updatedNarrative IsNot Nothing Then
                        ' IIf evaluates both branches. When the editor returns html, equations are
                        ' converted to images and then made save-friendly before storing.
                        narrative.html = IIf(updatedNarrative.html Is Nothing, "", oEditor.MakeSaveFriendly(oEditor.ConvertEquationsToImages(updatedNarrative.html, narrative)))
                        ' Plain text is derived by stripping tags from the html just stored, not
                        ' taken from the editor's text; the null check only chooses the empty
                        ' string.
                        narrative.text = IIf(updatedNarrative.text Is Nothing, "", WebEditor.StripHTML(narrative.html))
                    Else
                        narrative.html = String.Empty
                        narrative.text = String.Empty
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub btnSaveClose_Click(sender As Object, e As EventArgs) Handles btnSaveClose.Click
        SaveNarrative()
        ' Walks the session's narratives and removes any whose GUID is no longer in the working
        ' list. The index advances only when an item is kept, because a removal shifts the next
        ' item into the same slot. Example: session [A,B,C], working [A,C]: A kept (1), B removed
        ' (still 1, now C), C kept (2), done. An empty working list removes them all.
        Dim narrCount As Integer = 0
        Do While narrCount < _session.Narratives.Count
            If _narratives.Count > 0 AndAlso _narratives.FirstOrDefault(Function(narr) narr.GUID = _session.Narratives(narrCount).GUID) IsNot Nothing Then
                narrCount += 1
            Else
                'user has deleted the narrative
                _session.RemoveNarrative(_session.Narratives(narrCount))
            End If
        Loop

        ' Anything in the working list that the session does not contain, such as a newly added
        ' narrative, is appended.
        For Each updatedNarrative In _narratives
            If Not _session.Narratives.Contains(updatedNarrative) Then
                _session.AddNarrative(updatedNarrative)
            End If
        Next

        If _questionList.QuestionCount > 0 Then
            _questionEditor.ShowQuestionList(_questionList, False)
        End If

        _session.MakeDirty()
        ' Hands the final list to the question settings so narrative choices there match what was
        ' saved.
        _questionSettings.Narratives = _narratives.ToList
        Dispose()
        RaiseEvent CloseMe()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Dim text As String = My.Resources.Localization.NarrativeCancel
        Dim caption As String = My.Resources.Localization.Narratives
        ' Answering No keeps the form open. Otherwise the working list is discarded; this form
        ' changes the session only in btnSaveClose_Click.
        If TTUI.TTMsgBox.ShowForm(text, MsgBoxStyle.YesNo, caption, Nothing, "OK") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dispose()
        RaiseEvent CloseMe()
    End Sub

    Private Sub btnNarrativeAdd_Click(sender As Object, e As EventArgs) Handles btnNarrativeAdd.Click

        ' Saves the current narrative first, so its edits are not lost when selection moves to the
        ' new one.
        If activeNarrative IsNot Nothing Then SaveNarrative()

        Dim Title As String = My.Resources.Localization.GenericTittleNarrative
        ' Builds a unique default title. From each title containing the generic title, all digits
        ' are joined and parsed; a title with no digits, or too many to fit an Int32, counts as 1.
        ' The highest value plus one becomes the counter. Example: digit-free title and one
        ' containing 3 give max 3, so the counter is 4. Digits in two places, like 1 and 2, join
        ' into 12.
        If _narratives.Where(Function(narr) narr.title.Contains(Title)).Count > 0 Then
            Dim titleNumber As String = String.Empty
            Dim count As Integer = 0
            For Each narr In _narratives.Where(Function(n) n.title.Contains(Title)).ToList
                Dim result As Integer
                Dim num As String = System.Text.RegularExpressions.Regex.Replace(narr.title, "[^\d]", "")
                result = IIf(Int32.TryParse(num, result), result, 1)
                count = IIf(count > result, count, result)
            Next
            Title = DisplayString(My.Resources.Localization.GenericTittleNarrativeWithCounter, CStr(count + 1))
        End If

        ' The new narrative is tied to _session. It is sorted into place and selected, and the
        ' handler is called directly to load it into the editor.
        Dim narrative As New TTNarrative(_session)
        narrative.title = Title
        narrative.html = ""
        narrative.text = ""
        _narratives.Add(narrative)
        _narratives.Sort(sorter)
        lstNarratives.SelectedItem = narrative
        lstNarratives_SelectedValueChanged(Nothing, Nothing)

    End Sub

    Private Sub btnNarrativeDelete_Click(sender As Object, e As EventArgs) Handles btnNarrativeDelete.Click
        If activeNarrative IsNot Nothing Then
            ' Questions point to a narrative by GUID. If any do, the user must confirm, with the
            ' count shown, before deletion.
            Dim associatedQuestions As List(Of TTQuestion) = _session.Questions.Where(Function(question) question.NarrativeGUID = activeNarrative.GUID).ToList
            If associatedQuestions.Count > 0 Then
                Dim text As String = DisplayString(My.Resources.Localization.RemoveNarrativeQuestion, CStr(associatedQuestions.Count))
                Dim caption As String = My.Resources.Localization.Narratives
                If TTUI.TTMsgBox.ShowForm(text, MsgBoxStyle.YesNo, caption, Nothing, "OK") = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Dim index As Integer = lstNarratives.SelectedIndex
            _narratives.Remove(activeNarrative)
            ' Clearing activeNarrative before the selection changes stops the selection handler
            ' from saving the removed narrative.
            activeNarrative = Nothing


            If lstNarratives.Items.Count = 0 Then
                txtNarrativeTitle.Text = ""
                txtNarrativeTitle.Enabled = False
                oEditor.Visible = False
            Else
                ' Selects the item that slid into the deleted slot, or the previous one when the
                ' last item was deleted. Example: three items, delete index 2, two remain, so
                ' index 1 is selected.
                If index < lstNarratives.Items.Count Then
                    lstNarratives.SelectedItem = _narratives(index)
                    lstNarratives_SelectedValueChanged(Nothing, Nothing)
                Else
                    lstNarratives.SelectedItem = _narratives(index - 1)
                    lstNarratives_SelectedValueChanged(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub lstNarratives_KeyDown(sender As Object, e As KeyEventArgs) Handles lstNarratives.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Marks the key handled and routes Delete through the button, so the confirmation
            ' logic is shared.
            e.Handled = True
            btnNarrativeDelete.PerformClick()
        End If
    End Sub

    Private Sub lstNarratives_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstNarratives.SelectedValueChanged
        ' Saves the outgoing narrative only when the selection actually moved to a different item.
        If activeNarrative IsNot Nothing AndAlso activeNarrative IsNot lstNarratives.SelectedItem Then
            SaveNarrative()
        End If
        If lstNarratives.SelectedItem Is Nothing Then
            activeNarrative = Nothing
            oEditor.Visible = False
            txtNarrativeTitle.Enabled = False
            Exit Sub
        End If
        ' Loading happens only for a new selection, so re-selecting the same item does not reload
        ' the editor or reset the title box.
        If activeNarrative IsNot lstNarratives.SelectedItem Then
            activeNarrative = lstNarratives.SelectedItem
            txtNarrativeTitle.Text = activeNarrative.title
            btnSaveClose.Enabled = True
            oEditor.SetNarrative(activeNarrative, _questionList.BaseSession)
            oEditor.Visible = True
            txtNarrativeTitle.Enabled = True
        End If
    End Sub

    Private Sub DeleteNarrativeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteNarrativeToolStripMenuItem.Click
        btnNarrativeDelete.PerformClick()
    End Sub

    Private Sub AddNarrativeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNarrativeToolStripMenuItem.Click
        btnNarrativeAdd.PerformClick()
    End Sub
    Private Sub txtNarrativeTitle_LostFocus(sender As Object, e As EventArgs) Handles txtNarrativeTitle.LostFocus
        If activeNarrative IsNot Nothing Then
            Dim trimmedTitle As String = txtNarrativeTitle.Text.Trim
            ' A blank or whitespace-only title is rejected by restoring the current one.
            If trimmedTitle = String.Empty Then
                'cannot have a blank title.
                txtNarrativeTitle.Text = activeNarrative.title
                Exit Sub
            End If
            ' Titles are compared exactly and case-sensitively, against the untrimmed box text,
            ' and other narratives are found by GUID. On a duplicate, the title stays unchanged
            ' and the text is selected for correction.
            If _narratives.Where(Function(narr) narr.title = txtNarrativeTitle.Text And narr.GUID <> activeNarrative.GUID).Count > 0 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DuplicateNarrativeTitle, MsgBoxStyle.OkOnly, My.Resources.Localization.Narratives, Nothing, "OK")
                txtNarrativeTitle.Select()
                txtNarrativeTitle.SelectAll()
            Else
                txtNarrativeTitle.Text = trimmedTitle
                activeNarrative.title = trimmedTitle
                ' After a rename the list is re-sorted, and the narrative is re-selected so the
                ' selection follows it to its new position.
                _narratives.Sort(sorter)
                lstNarratives.SelectedItem = activeNarrative
            End If
        End If
    End Sub


    Private Sub btnCopyNarrative_Click(sender As Object, e As EventArgs) Handles btnCopyNarrative.Click
        ' Copies the raw stored html, if any, to the clipboard. The button is visible only in
        ' debug mode.
        If activeNarrative IsNot Nothing AndAlso Not String.IsNullOrEmpty(activeNarrative.html) Then
            Clipboard.SetText(activeNarrative.html)
        End If
    End Sub

    ''' <summary>
    ''' These events satisfy the child-form interface. CloseMe is the only one this form raises,
    ''' after disposing itself.
    ''' </summary>
    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm(newForm As Form) Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(newForm As Form) Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange(state As TTUI.iTTPhoenixChild.eTTStateType, text As String) Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' Always allows closing; unsaved edits are not checked on this path.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        Return True
    End Function

    ''' <summary>
    ''' No state changes need handling.
    ''' </summary>
    Public Sub StateChange(stateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange

    End Sub

    ''' <summary>
    ''' Nothing is refreshed when the form is shown again.
    ''' </summary>
    Public Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain

    End Sub

    Public Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp
        TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.Narratives)
    End Sub

    ''' <summary>
    ''' No help link is offered, so HelpLink and HelpLinkText return empty strings.
    ''' </summary>
    Public ReadOnly Property HasHelpLink As Boolean Implements TTUI.iTTPhoenixChild.HasHelpLink
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property HelpLink As String Implements TTUI.iTTPhoenixChild.HelpLink
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property HelpLinkText As String Implements TTUI.iTTPhoenixChild.HelpLinkText
        Get
            Return String.Empty
        End Get
    End Property
End Class
End Namespace
