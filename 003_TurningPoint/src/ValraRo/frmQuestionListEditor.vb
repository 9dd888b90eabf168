' Edits one question list or session, held as a TTSession, through a blade list (oQList), an HTML
' question editor (oEditor) and a settings pane (ucQuestionSettings). ShowQuestionList must run
' first: it sets oQuestionList and ActiveQList, which the handlers below read, and ActiveQList is
' either the master list or one of its versions chosen in cboVersion. Blade events (expand,
' select, insert, paste, delete) keep oCurrent, the editor and the settings pane on the same
' question, while the version menu edits versions and rebuilds the picker through UpdateVersions.
' Save and RequestClose flush the editor before writing through Repository, using question-list or
' session calls depending on the mode fixed in the constructor. Imports load an external file into
' a temporary TTSession and pass it to SelectQuestionsToImport, which copies the checked questions
' in and then checks size limits.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports TurningPoint_Anywhere

Namespace ValraRo
''' <summary>
''' Hosted as a child window through iTTPhoenixChild; the host learns of closing and dirty or clean
''' state only through the CloseMe and StatusChange events raised here.
''' </summary>
Public Class frmQuestionListEditor
    Implements TTUI.iTTPhoenixChild

    ''' <summary>
    ''' Import-dialog item that pairs a question's text with its position in the source list.
    ''' Section and cross-reference questions are left out of the dialog, so list box positions and
    ''' source positions can differ, and Index is what maps a checked item back to its question.
    ''' </summary>
    Private Class ListviewObject
        Public Property DisplayText As String
        Public Property Index As Integer

        ''' <summary>
        ''' Returns the auto-property's backing field, which is what the checked list box shows for
        ''' the item.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _DisplayText
        End Function
    End Class

    ''' <summary>
    ''' WithEvents binds the QuestionAdded, QuestionRemoved and SaveState handlers to whichever
    ''' session is assigned; setting it to Nothing on close detaches them.
    ''' </summary>
    Private WithEvents oQuestionList As TTSession = Nothing 'The current TurningPoint File object
    Private CurrentQuestion As ITTQuestion = Nothing
    ''' <summary>
    ''' Either oQuestionList itself or one of its TTVersion objects; add, delete and paste act on
    ''' this list, while dirty marking and saving go through oQuestionList.
    ''' </summary>
    Private ActiveQList As ITTQuestionList = Nothing
    ''' <summary>
    ''' Set to Nothing in the constructor and passed as is to Repository.UpdateSession when a
    ''' session is saved.
    ''' </summary>
    Private _Course As Lorvonia.Repository.TTCourse = Nothing

    'Window Events
    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm() Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm() Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange As TTUI.iTTPhoenixChild.StatusChangeEventHandler Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' Data source of cboVersion. Index 0 holds the master list and later entries hold the
    ''' versions, so btnPrint and mnuVersions_Opening treat index 0 as the master.
    ''' </summary>
    Private oVersionList As New BindingList(Of ITTQuestionList)
    ''' <summary>
    ''' WithEvents so BladePropertyChanged follows the current blade; the settings-pane handlers
    ''' write their values straight into this blade.
    ''' </summary>
    Private WithEvents oCurrent As QuestionBlade = Nothing
    ''' <summary>
    ''' Blade last loaded into the editor; oQList_SelectionChanged compares against it to avoid
    ''' reloading the same question.
    ''' </summary>
    Private oEditorQuestion As QuestionBlade = Nothing
    ''' <summary>
    ''' Blade last loaded into the settings pane, kept for the same reason as oEditorQuestion.
    ''' </summary>
    Private oSettingsQuestion As QuestionBlade = Nothing
    ''' <summary>
    ''' Rebuilt on every ListChanged and bound to cboQuestions, so the combo lists the blades in
    ''' display order.
    ''' </summary>
    Private oBlades As BindingList(Of QuestionBlade)
    Private m_bSessionEditor As Boolean = False
    ''' <summary>
    ''' Stays True until the constructor ends, so SettingsPaneChanged events raised while the saved
    ''' pane states are restored are not written back to g_oSettings.
    ''' </summary>
    Private bInCreation As Boolean = True
    ''' <summary>
    ''' False from each SetQuestion call until the editor raises QuestionLoaded; the next and
    ''' previous buttons do nothing in between.
    ''' </summary>
    Private m_bQuestionHtmlLoaded As Boolean = False
    ''' <summary>
    ''' Set while cboVersion is rebound so the selection changes caused by the rebind do not switch
    ''' the displayed list.
    ''' </summary>
    Private bSuppressVersionChange As Boolean = False

    ''' <summary>
    ''' Shows the question list
    ''' </summary>
    ''' <param name="QuestionList">The question list to display</param>
    ''' <remarks></remarks>
    Public Sub ShowQuestionList(ByVal QuestionList As TTSession)

        ' Passing the list already shown does nothing, which keeps the editor, selection and
        ' version choice as they are.
        If oQuestionList Is QuestionList Then Return

        ' Closes the HTML editor first because its question belongs to the list being replaced.
        ToggleHTMLEditor(False)

        'Set the current filename
        oQuestionList = QuestionList

        ' Content-manager mode shows the plain file name; session-editor mode shows the session's
        ' Name.
        If Not m_bSessionEditor Then
            lblName.Text = oQuestionList.PlainFileName
        Else
            lblName.Text = oQuestionList.Name
        End If

        ' Showing a new list starts on the master list, not on a version.
        ActiveQList = oQuestionList
        oQList.ShowQuestionList(ActiveQList)

        ' Runs after ActiveQList is set so the rebuilt picker restores the master entry.
        UpdateVersions()

        ' A freshly shown list is reported to the host as clean.
        RaiseEvent StatusChange(TTUI.iTTPhoenixChild.eTTStateType.eClean, oQuestionList.Name)

        ' Selects the first blade when the list has questions; an empty list leaves no blade
        ' selected.
        If oQList.oQList.Items.Count > 0 Then
            oQList.oQList.Items(0).Selected = True
        End If

        'Do we display the save button?
        DetermineSave()
    End Sub

    ''' <summary>
    ''' Rebuilds the version picker from oQuestionList. With no versions the picker and warning are
    ''' hidden and the display is forced back to the master list; otherwise the items are the master
    ''' followed by each version, so two versions give three entries with the master at index 0.
    ''' </summary>
    Public Sub UpdateVersions()
        oVersionList.Clear()

        If oQuestionList.VersionCount = 0 Then
            pnlVersionWarning.Visible = False
            cboVersion.Enabled = False
            cboVersion.Visible = False

            ActiveQList = oQuestionList
            oQList.ShowQuestionList(ActiveQList)
            ToggleHTMLEditor(False)

        Else
            pnlVersionWarning.Visible = True
            cboVersion.Enabled = True
            cboVersion.Visible = True

            ' Suppression is turned on only when there is an active list to restore. After a
            ' version delete ActiveQList is Nothing, so a selection change raised by the rebind is
            ' handled normally and makes the selected entry, the master at index 0, the active
            ' list.
            If ActiveQList IsNot Nothing Then bSuppressVersionChange = True

            ' The master list goes in first so index 0 always means the master.
            oVersionList.Add(oQuestionList)
            For Each oVersion As TTVersion In oQuestionList.Versions
                oVersionList.Add(oVersion)
            Next

            'Gotta do this first to reset everything - otherwise the SelectItem doesn't always go through
            cboVersion.DataSource = Nothing
            cboVersion.DisplayMember = "Text"

            cboVersion.DataSource = oVersionList
            cboVersion.DisplayMember = "Text"

            ' Turned off before the final assignment; that assignment selects the list already
            ' active, which cboVersion_SelectedValueChanged ignores.
            bSuppressVersionChange = False

            ' Restores the list that was active before the rebuild.
            cboVersion.SelectedItem = ActiveQList
        End If
    End Sub

    ''' <summary>
    ''' The session-editor flag is fixed here for the form's lifetime and decides saving, menus and
    ''' which blade operations are allowed.
    ''' </summary>
    Public Sub New(Optional ByVal bSessionEditor As Boolean = False)
        Me.InitializeComponent()

        m_bSessionEditor = bSessionEditor
        Me.DoubleBuffered = True

        ' Blade events from the list control drive expanding, selecting, inserting, pasting and
        ' deleting questions.
        AddHandler Me.oQList.Expand, AddressOf oQList_Expand
        AddHandler Me.oQList.ListChanged, AddressOf oQList_ListChanged
        AddHandler Me.oQList.SelectionChanged, AddressOf oQList_SelectionChanged
        AddHandler Me.oQList.DeleteBlade, AddressOf oQList_DeleteBlade
        AddHandler Me.oQList.PasteBlade, AddressOf oQList_PasteBlade
        AddHandler Me.oQList.InsertBlade, AddressOf oQList_InsertBlade
        ' The list control runs in content-manager mode when this is not a session editor.
        Me.oQList.IsContentManager = Not m_bSessionEditor
        Me.ucQuestionSettings.IsInSessionEditor = m_bSessionEditor

        ' Restores which settings panes were expanded last time; bInCreation is still True here,
        ' so the change events these raise are not saved back.
        Me.ucQuestionSettings.QuestionOptionsExpanded = g_oSettings.QuestionOptionsExpanded
        Me.ucQuestionSettings.PollingOptionsExpanded = g_oSettings.PollingOptionsExpanded
        Me.ucQuestionSettings.GroupingOptionsExpanded = g_oSettings.GroupingOptionsExpanded
        Me.ucQuestionSettings.ScoringOptionsExpanded = g_oSettings.ScoringOptionsExpanded

        bInCreation = False

        _Course = Nothing
    End Sub

    ''' <summary>
    ''' Closes the chart and screenshot windows, flushes the editor, then offers to save when the
    ''' list is dirty and holds questions. Returns False only when the user chooses Yes and a
    ''' version has no questions. A dirty list with no questions closes without a prompt.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        If IsNothing(Me.frmCharts) = False Then
            If Me.frmCharts.IsDisposed = False Then
                Me.frmCharts.Close()
            End If
        End If
        If IsNothing(Me.frmScreenshots) = False Then
            If Me.frmScreenshots.IsDisposed = False Then
                Me.frmScreenshots.Close()
            End If
        End If

        ' Flushes pending editor edits so IsDirty reflects them before the prompt.
        oEditor.SaveQuestionChanges()

        If oQuestionList IsNot Nothing AndAlso oQuestionList.IsDirty AndAlso oQuestionList.QuestionCount > 0 Then
            Select Case TTUI.TTMsgBox.ShowForm("Do you wish to save changes before closing?", MsgBoxStyle.YesNo, "Save Changes")
                Case Windows.Forms.DialogResult.Yes
                    ' An empty version cancels the close so the user can fix it.
                    If Not VersionHaveQuestions() Then Return False
                    If Not m_bSessionEditor Then
                        ' Content-manager mode writes a question-list file; session mode writes
                        ' the session file and then updates the session record with _Course.
                        Repository.SaveQuestionListFile(oQuestionList, oQuestionList.FileName)
                    Else
                        Repository.SaveSessionFile(oQuestionList, oQuestionList.MetaData, oQuestionList.FileName)
                        Repository.UpdateSession(oQuestionList, _Course)
                    End If
                    Return True
                Case Windows.Forms.DialogResult.No
                    Return True
            End Select
        End If

        Return True
    End Function

    Public Sub StateChange(ByVal StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange

    End Sub

    ''' <summary>
    ''' Save and Close is enabled only when the list has questions, matching Save's refusal to write
    ''' an empty list.
    ''' </summary>
    Private Sub DetermineSave()
        If oQuestionList.QuestionCount = 0 Then
            btnSaveClose.Enabled = False
        Else
            btnSaveClose.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adding or removing a question can cross the empty or non-empty boundary, so the button state
    ''' is rechecked.
    ''' </summary>
    Private Sub oQuestionList_QuestionAdded(ByVal oQuestion As TTSessionLibrary.TTQuestion) Handles oQuestionList.QuestionAdded
        DetermineSave()
    End Sub

    Private Sub oQuestionList_QuestionRemoved() Handles oQuestionList.QuestionRemoved
        DetermineSave()
    End Sub

    ''' <summary>
    ''' Every SaveState notification reports the list as dirty to the host, whatever NeedSaved
    ''' holds.
    ''' </summary>
    Private Sub oSession_SaveState(ByVal NeedSaved As Boolean) Handles oQuestionList.SaveState
        RaiseEvent StatusChange(TTUI.iTTPhoenixChild.eTTStateType.eDirty, oQuestionList.Name)
    End Sub

    ''' <summary>
    ''' Not bound to a control; btnSaveClose_Click calls it after a successful save. It releases the
    ''' list and closes the version-add form before the host is told to remove this child.
    ''' </summary>
    Private Sub Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RequestClose() Then
            oQuestionList = Nothing
            frmVersionAdd.CloseForm()
            RaiseEvent CloseMe()
        End If
    End Sub

    ''' <summary>
    ''' Flushes the editor first so unsaved editor changes count toward IsDirty. A dirty list needs
    ''' confirmation and answering No keeps the form open; a clean list closes at once.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Save any changes in the editor to the question
        oEditor.SaveQuestionChanges()

        If oQuestionList IsNot Nothing AndAlso oQuestionList.IsDirty Then
            If TTUI.TTMsgBox.ShowForm("Are you sure you wish to discard unsaved changes?", MsgBoxStyle.YesNo, "Discard Changes") = Windows.Forms.DialogResult.Yes Then
                oQuestionList = Nothing
                frmVersionAdd.CloseForm()
                RaiseEvent CloseMe()
            End If
        Else
            oQuestionList = Nothing
            frmVersionAdd.CloseForm()
            RaiseEvent CloseMe()
        End If
    End Sub

    ''' <summary>
    ''' Switches the displayed list when the user picks a different entry, ignoring rebinds and
    ''' reselection of the active list. The editor is closed because its question may belong to the
    ''' previous list, and the settings pane is cleared when the new list has no current blade.
    ''' </summary>
    Private Sub cboVersion_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVersion.SelectedValueChanged
        If Not bSuppressVersionChange AndAlso cboVersion.SelectedItem IsNot Nothing AndAlso cboVersion.SelectedItem IsNot ActiveQList Then
            oQList.ShowQuestionList(cboVersion.SelectedItem)
            ActiveQList = cboVersion.SelectedItem
            ToggleHTMLEditor(False)

            If oQList.HasCurrent = False Then
                ucQuestionSettings.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False when a version is empty or the user declines the point-total warning, and True
    ''' otherwise. An empty list gets a message and True without anything being written.
    ''' </summary>
    Private Function Save() As Boolean
        'Save any changes to the question
        oEditor.SaveQuestionChanges()

        If oQuestionList.QuestionCount > 0 Then
            If Not VersionHaveQuestions() Then Return False

            ' Point totals are compared only with two or more versions: totals of 10, 10 and 12
            ' stop the loop at index 2 and show the warning once.
            If oQuestionList.VersionCount > 1 Then
                Dim bDisplayMessage As Boolean = False
                Dim dPointTotal As Double = oQuestionList.Version(0).CalculatedPoints

                For nTemp As Integer = 1 To oQuestionList.VersionCount - 1
                    If dPointTotal <> oQuestionList.Version(nTemp).CalculatedPoints Then
                        bDisplayMessage = True
                        Exit For
                    End If
                Next

                If bDisplayMessage Then
                    If TTUI.TTMsgBox.ShowForm("This Question List contains versions with different possible point totals. Only the top point total will be used in scoring calculations. Do you wish to continue?", MsgBoxStyle.YesNo, "TurningPoint") = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If
            End If

            If Not m_bSessionEditor Then
                Repository.SaveQuestionListFile(oQuestionList, oQuestionList.FileName)
            Else
                Repository.SaveSessionFile(oQuestionList, oQuestionList.MetaData, oQuestionList.FileName)
                Repository.UpdateSession(oQuestionList, _Course)
            End If
        Else
            TTUI.TTMsgBox.ShowForm("Question Lists must contain at least one question to be saved.", MsgBoxStyle.OkOnly, "TurningPoint")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks that each version has at least one question, showing the message on the first empty
    ''' one; a list with no versions passes.
    ''' </summary>
    Private Function VersionHaveQuestions() As Boolean
        For Each oVersion As TTVersion In oQuestionList.Versions
            If oVersion.QuestionCount < 1 Then
                TTUI.TTMsgBox.ShowForm("Versions must contain at least one question to be saved.", MsgBoxStyle.OkOnly, "TurningPoint")
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Closes only when Save returns True.
    ''' </summary>
    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If Not Save() Then Return Else Exit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Builds a new binding list on each change so blades removed from the list control do not
    ''' linger in cboQuestions; DisplayMember is set before the data source is bound.
    ''' </summary>
    Private Sub oQList_ListChanged(ByVal oList As System.Collections.ObjectModel.ObservableCollection(Of QuestionBlade))
        oBlades = New BindingList(Of QuestionBlade)

        cboQuestions.DisplayMember = "TextWithIndex"

        For Each oBlade In oList
            oBlades.Add(oBlade)
        Next

        cboQuestions.DataSource = oBlades
    End Sub

    ''' <summary>
    ''' Ignored in session-editor mode. The counts are taken before the insert so
    ''' CheckQuestionListSize can tell whether this insert crossed a limit. The clicked blade is
    ''' selected first because InsertQuestion takes no position of its own.
    ''' </summary>
    Private Sub oQList_InsertBlade(ByVal oBlade As QuestionBlade)
        If m_bSessionEditor Then Exit Sub
        Dim nEssayCount As Integer
        Dim nQCount = ActiveQList.QuestionCount
        nEssayCount = ActiveQList.QuestionCount(eQuestionType.Essay)
        oQuestionList.MakeDirty()
        oBlade.Selected = True
        oQList.InsertQuestion()
        CheckQuestionListSize(nQCount, nEssayCount, ActiveQList)
    End Sub

    ''' <summary>
    ''' Student sessions in session-editor mode cannot lose questions. Blade Index is one-based, so
    ''' nIndex is the list position, and the question is removed from the model by key before its
    ''' blade is removed.
    ''' </summary>
    Private Sub oQList_DeleteBlade(ByVal oBlade As QuestionBlade)
        If m_bSessionEditor AndAlso ActiveQList.BaseSession.SessionType = eTPSessionType.SessionStudent Then Return

        Dim oNextBlade As QuestionBlade = Nothing
        Dim nIndex As Integer
        ActiveQList.MakeDirty()

        nIndex = oBlade.Index - 1
        ActiveQList.Question(oBlade.Question.Base.Key).Remove()
        oQList.RemoveAt(nIndex)

        ' Selection moves to the blade that took the deleted one's place, or to the one before it
        ' when the last was removed: deleting blade 3 of 3 gives nIndex 2 with two items left, so
        ' item 1 is selected.
        If oQList.oQList.Items.Count > nIndex Then
            oQList.oQList.Items(nIndex).Selected = True
            oNextBlade = oQList.oQList.Items(nIndex)
        ElseIf nIndex > 0 Then
            oQList.oQList.Items(nIndex - 1).selected = True
            oNextBlade = oQList.oQList.Items(nIndex - 1)
        End If

        'Determine the next question to load
        If oNextBlade Is Nothing Then
            ' No blade is left to select, so the settings pane is cleared and oCurrent dropped.
            ucQuestionSettings.Clear()
            oCurrent = Nothing
        Else
            ucQuestionSettings.SetQuestion(oNextBlade.Question)
        End If
    End Sub

    ''' <summary>
    ''' Ignored in session-editor mode. CopyQuestion adds the copy to the master list, then the copy
    ''' is moved from the last position to just after the destination; counts are taken first for
    ''' the size check.
    ''' </summary>
    Private Sub oQList_PasteBlade(ByVal oSource As QuestionBlade, ByVal oDestination As QuestionBlade)
        If m_bSessionEditor Then Exit Sub
        Dim nTemp As Integer = 0
        Dim nEssayCount As Integer

        Dim nQCount = ActiveQList.QuestionCount
        nEssayCount = ActiveQList.QuestionCount(eQuestionType.Essay)

        Dim oNewQuestion = oQuestionList.CopyQuestion(oSource.Question.Base)

        'Get the destination
        If oDestination.IsVersion Then
            Dim oVersion As TTVersion = ActiveQList
            Dim oNewVersionQuestion = oVersion.AddQuestion(oNewQuestion)
            nTemp = oVersion.IndexOf(oDestination.Question.Base) + 1
            'Move the question into the correct order
            oVersion.MoveQuestion(oVersion.QuestionCount - 1, nTemp)

            ' A pasted multiple-choice copy takes the source question's answer map from the same
            ' version, so its answers map the same way.
            If oNewVersionQuestion.Base.BaseQuestionType = eQuestionType.MultipleChoice Then
                Dim oOldVQuestion = CType(oVersion.Questions(oVersion.IndexOf(oSource.Question.Base)), TTVersionedMultiChoiceQuestion)
                Dim oNewVQuestion = CType(oNewVersionQuestion, TTVersionedMultiChoiceQuestion)
                oNewVQuestion.MapAnswers(oOldVQuestion.AnswerMap)
            End If
        Else
            ' For a master-list destination only the master order changes; nTemp is the
            ' destination's index plus one.
            nTemp = oQuestionList.IndexOf(oDestination.Question) + 1

            'Move the question into the correct order
            oQuestionList.MoveQuestion(oQuestionList.QuestionCount - 1, nTemp)
        End If

        ' The list is redrawn before selecting, since the blade at nTemp exists only after the
        ' redraw.
        oQList.ShowQuestionList(ActiveQList)
        oQList.oQList.Items(nTemp).Selected = True
        CheckQuestionListSize(nQCount, nEssayCount, ActiveQList)
    End Sub

    ''' <summary>
    ''' Opens the editor on the expanded blade and syncs the question combo. The HTML-loaded flag is
    ''' reset until the editor reports the load, and the settings pane reloads only when it shows a
    ''' different blade.
    ''' </summary>
    Private Sub oQList_Expand(ByVal oBlade As QuestionBlade)
        ToggleHTMLEditor(True)

        oCurrent = oBlade
        cboQuestions.SelectedItem = oBlade

        oEditorQuestion = oCurrent
        m_bQuestionHtmlLoaded = False
        oEditor.SetQuestion(oCurrent.Question)

        If oSettingsQuestion IsNot oCurrent Then
            ucQuestionSettings.SetQuestion(oCurrent.Question)
            oSettingsQuestion = oCurrent
        End If

        ToggleImages(oBlade)
    End Sub

    ''' <summary>
    ''' The standards icon shows when the question has any standards, and the group icon when it
    ''' belongs to a group.
    ''' </summary>
    Private Sub ToggleImages(ByVal oBlade As QuestionBlade)
        'toggle images visibility
        If oBlade.Question.Base.Standards.Count > 0 Then
            pbHasStandards.Visible = True
        Else
            pbHasStandards.Visible = False
        End If

        'show/hide group image
        If Not IsNothing(oBlade.Question.Base.Group) Then
            pbIsGrouped.Visible = True
        Else
            pbIsGrouped.Visible = False
        End If
    End Sub

    Private Sub btnPin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPin.Click
        CloseQuestion()
    End Sub

    ''' <summary>
    ''' Shared close path for the editor's own CloseMe, the pin and close buttons and double-clicks
    ''' on the header. The shared expanded blade is collapsed and editor changes are flushed before
    ''' the editor closes.
    ''' </summary>
    Private Sub CloseQuestion() Handles oEditor.CloseMe
        ToggleHTMLEditor(False)
        If QuestionBlade.ExpandedBlade IsNot Nothing Then
            QuestionBlade.ExpandedBlade.Expanded = False
        End If
        oEditor.SaveQuestionChanges()
        oEditor.Close()
    End Sub

    ''' <summary>
    ''' In session-editor mode the screenshot and chart windows follow the selection when their
    ''' buttons are toggled on.
    ''' </summary>
    Private Sub oQList_SelectionChanged(ByVal oBlade As QuestionBlade)
        ucQuestionSettings.LoseFocus()
        oCurrent = oBlade
        cboQuestions.SelectedItem = oBlade

        If m_bSessionEditor Then
            ToggleScreenshots(btnScreenshot.Selected)
            ToggleCharts(btnChart.Selected)
        End If

        ' The editor reloads only while it is visible and the blade differs from the one loaded;
        ' the previous question's edits are saved before SetQuestion replaces it.
        If pnlEditor.Visible Then
            Dim oVersion As TTVersion
            Dim oParent As TTSession
            'If the version is not the current version, don't change screens.
            If oBlade.Question.Parent.QuestionListType = eQuestionListType.Version Then
                oVersion = CType(oBlade.Question.Parent, TTVersion)
            Else
                oVersion = Nothing
                oParent = CType(oBlade.Question.Parent, TTSession)
            End If

            'Show the question
            If oEditorQuestion Is oBlade Then Exit Sub

            oEditorQuestion = oBlade
            oEditor.SaveQuestionChanges()
            m_bQuestionHtmlLoaded = False
            oEditor.SetQuestion(oBlade.Question)
        End If

        ' The settings pane follows the selection whether or not the editor is open.
        If oSettingsQuestion IsNot oBlade Then
            ucQuestionSettings.SetQuestion(oBlade.Question)
            oSettingsQuestion = oBlade
        End If

        ' The screenshot button is usable only for questions that have a screenshot.
        btnScreenshot.Enabled = oBlade.Question.Base.HasScreenshot

    End Sub

    ''' <summary>
    ''' Does nothing when the main window reference is not set.
    ''' </summary>
    Private Sub btnStandards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandards.Click
        If g_frmMainNew IsNot Nothing Then
            g_frmMainNew.ShowStandardsView(oQList, ActiveQList, m_bSessionEditor)
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the master list, so only a version choice is passed as the print form's starting
    ''' version.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim form As New frmPrintQuestionList(oQuestionList)
        If cboVersion.Visible AndAlso (cboVersion.SelectedIndex > 0) Then
            form.InitialVersion = cboVersion.SelectedItem
        End If
        form.ShowDialog()
    End Sub

    ''' <summary>
    ''' A Text change on the blade shown in cboQuestions resets that combo item so its caption
    ''' refreshes. A QuestionType change reloads the whole settings pane; any other property change
    ''' is passed to the pane by name.
    ''' </summary>
    Private Sub BladePropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles oCurrent.PropertyChanged
        Dim oTempBlade As QuestionBlade
        Dim oTemp As ITTQuestion

        oTempBlade = CType(cboQuestions.SelectedItem, QuestionBlade)

        If oCurrent Is oTempBlade AndAlso e.PropertyName = "Text" Then
            oBlades.ResetItem(cboQuestions.SelectedIndex)
        End If

        If e.PropertyName = "QuestionType" Then
            oTemp = oCurrent.Question
            ucQuestionSettings.SetQuestion(oTemp)
        Else
            ucQuestionSettings.BladePropertyChanged(e.PropertyName)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the blade list and header in step with the combo: the label shows a one-based number,
    ''' the blade is selected and scrolled into view, and the header icons are refreshed.
    ''' </summary>
    Private Sub cboQuestions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQuestions.SelectedIndexChanged
        Dim oTempBlade As QuestionBlade

        oTempBlade = CType(cboQuestions.SelectedItem, QuestionBlade)

        If Not oTempBlade Is Nothing Then
            lblQuestionNum.Text = cboQuestions.SelectedIndex + 1 & "."
            oTempBlade.Selected = True
            oQList.oQList.ScrollIntoView(oTempBlade)

            'show/hide standard and passage images
            ToggleImages(oTempBlade)
        End If

        ' Both buttons are enabled, then disabled at the ends; with a single question index 0 is
        ' also the last index, so both end up disabled.
        btnPreviousQuestion.Enabled = True
        btnNextQuestion.Enabled = True

        If cboQuestions.SelectedIndex = 0 Then
            btnPreviousQuestion.Enabled = False
        End If

        If cboQuestions.SelectedIndex = (cboQuestions.Items.Count - 1) Then
            btnNextQuestion.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the expanded header, its number label or icons closes the editor.
    ''' </summary>
    Private Sub FakeBlade_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlExpandedBlade.DoubleClick, lblQuestionNum.DoubleClick, pbHasStandards.DoubleClick, pbIsGrouped.DoubleClick
        CloseQuestion()
    End Sub

    ''' <summary>
    ''' Delete is enabled only while the editor is hidden, a blade is current and the list is not a
    ''' student session in session-editor mode. Duplicate is updated only in content-manager mode;
    ''' session mode keeps the state set in Load.
    ''' </summary>
    Private Sub mnuQuestion_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuQuestion.Opening
        If pnlEditor.Visible = False Then
            If Not (m_bSessionEditor AndAlso ActiveQList.BaseSession.SessionType = eTPSessionType.SessionStudent) Then
                mnuQuestionDelete.Enabled = oQList.HasCurrent
            Else
                mnuQuestionDelete.Enabled = False
            End If
        Else
            mnuQuestionDelete.Enabled = False
        End If
        If Not m_bSessionEditor Then
            mnuQuestionDuplicate.Enabled = oQList.HasCurrent
        End If
    End Sub

    Private Sub mnuQuestionDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuestionDuplicate.Click
        oQList.Duplicate()
    End Sub

    ''' <summary>
    ''' Same pattern as oQList_InsertBlade: counts before the insert, then the size check against
    ''' the active list.
    ''' </summary>
    Private Sub mnuQuestionAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuestionAdd.Click
        Dim nQCount = ActiveQList.QuestionCount
        Dim nEssayCount As Integer = ActiveQList.QuestionCount(eQuestionType.Essay)
        oQuestionList.MakeDirty()
        oQList.InsertQuestion()
        CheckQuestionListSize(nQCount, nEssayCount, ActiveQList)
    End Sub

    Private Sub mnuQuestionDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuestionDelete.Click
        oQList.Delete()
    End Sub

    ''' <summary>
    ''' After a confirmed add the picker is rebuilt and its last entry selected, which switches the
    ''' display through cboVersion_SelectedValueChanged.
    ''' </summary>
    Private Sub mnuVersionsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersionsAdd.Click
        Dim oResult As Windows.Forms.DialogResult

        oResult = frmVersionAdd.Display(oQuestionList)

        If oResult = Windows.Forms.DialogResult.OK Then
            UpdateVersions()
            cboVersion.SelectedIndex = cboVersion.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first question whose base belongs to fewer than two lists; a version
    ''' with no questions returns False.
    ''' </summary>
    Private Function HasUniqueQuestions(ByVal oVersion As TTVersion) As Boolean
        For Each oQuestion As TTVersionedQuestion In oVersion.Questions
            If oQuestion.Base.VersionList.Count < 2 Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Applies only when a version is active. The version's counts are taken before the edit
    ''' dialog; after OK the picker is rebuilt, the same combo index selected again and the edited
    ''' version size-checked.
    ''' </summary>
    Private Sub mnuVersionsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersionsEdit.Click
        If ActiveQList.QuestionListType = eQuestionListType.Version Then
            ' Holds the combo index of the version being edited.
            Dim sVersion As Integer = cboVersion.SelectedIndex
            Dim nQCount As Integer
            Dim nEssayCount As Integer
            Dim oTemp As TTVersion = oQuestionList.Version(cboVersion.SelectedItem.Code)
            Dim oResult As Windows.Forms.DialogResult

            nQCount = 0
            nEssayCount = 0
            If IsNothing(oTemp) = False Then
                nQCount = oTemp.QuestionCount
                nEssayCount = oTemp.QuestionCount(eQuestionType.Essay)
            End If

            oResult = frmVersionEdit.Display(oQuestionList, cboVersion.SelectedItem.Code)

            If oResult = Windows.Forms.DialogResult.OK Then
                UpdateVersions()
                cboVersion.SelectedIndex = sVersion
                CheckQuestionListSize(nQCount, nEssayCount, oQuestionList.Version(cboVersion.SelectedItem.Code))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies only when a version is active. If it is the only version or has no unique questions,
    ''' a single confirmation removes it and keeps its questions. Otherwise Yes removes the unique
    ''' questions too, No keeps them and Cancel does nothing.
    ''' </summary>
    Private Sub mnuVersionsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersionsDelete.Click
        If ActiveQList.QuestionListType = eQuestionListType.Version Then
            Dim oTemp As TTVersion
            Dim resp As Windows.Forms.DialogResult

            If ActiveQList.BaseSession.VersionCount = 1 OrElse Not HasUniqueQuestions(ActiveQList) Then
                Select Case TTUI.TTMsgBox.ShowForm("Are you sure you wish to delete the current QuestionList version?", MsgBoxStyle.YesNo, "Delete Version")
                    Case Windows.Forms.DialogResult.Yes
                        oTemp = ActiveQList
                        oQuestionList.RemoveVersion(oTemp, False)
                        ' ActiveQList is cleared before UpdateVersions so the rebuild falls back
                        ' to the master list.
                        ActiveQList = Nothing
                        UpdateVersions()
                        oQuestionList.MakeDirty()
                        ucQuestionSettings.Clear()
                        If Not IsNothing(oCurrent) Then
                            ucQuestionSettings.SetQuestion(oCurrent.Question)
                        End If
                    Case Windows.Forms.DialogResult.No
                        Return
                End Select
            Else
                resp = TTUI.TTMsgBox.ShowForm("The selected version contains questions unique to that version, would you like to delete those questions from the QuestionList?", MsgBoxStyle.YesNoCancel, "Delete Version")

                Select Case resp
                    Case Windows.Forms.DialogResult.Yes
                        oTemp = ActiveQList
                        oQuestionList.RemoveVersion(oTemp, True)
                        ActiveQList = Nothing
                        UpdateVersions()
                        oQuestionList.MakeDirty()
                        ucQuestionSettings.Clear()
                        If Not IsNothing(oCurrent) Then
                            ucQuestionSettings.SetQuestion(oCurrent.Question)
                        End If
                    Case Windows.Forms.DialogResult.No
                        oTemp = ActiveQList
                        oQuestionList.RemoveVersion(oTemp, False)
                        ActiveQList = Nothing
                        UpdateVersions()
                        oQuestionList.MakeDirty()
                        ucQuestionSettings.Clear()
                        If Not IsNothing(oCurrent) Then
                            ucQuestionSettings.SetQuestion(oCurrent.Question)
                        End If
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' The picker is rebuilt after the rename dialog whatever its result, so changed names show.
    ''' </summary>
    Private Sub mnuVersionsRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersionsRename.Click
        frmVersionRename.Display(oQuestionList)
        UpdateVersions()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save()
    End Sub

    ''' <summary>
    ''' Add is disabled once the picker holds more than 20 entries; with 20 versions plus the master
    ''' there are 21, so no more can be added here. Rename needs versions to exist, and Edit and
    ''' Delete also need a version, not the master, selected.
    ''' </summary>
    Private Sub mnuVersions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuVersions.Opening
        Dim oVersion As ITTQuestionList = cboVersion.SelectedItem
        If cboVersion.Items.Count > 20 Then
            mnuVersionsAdd.Enabled = False
        Else
            mnuVersionsAdd.Enabled = True
        End If
        If cboVersion.Enabled = False Then
            mnuVersionsRename.Enabled = False
            mnuVersionsDelete.Enabled = False
            mnuVersionsEdit.Enabled = False
        Else
            mnuVersionsRename.Enabled = True
            mnuVersionsDelete.Enabled = False
            mnuVersionsEdit.Enabled = False
            If oVersion.QuestionListType = eQuestionListType.Version Then
                mnuVersionsDelete.Enabled = True
                mnuVersionsEdit.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' A Nothing list is ignored. Questions other than sections and cross-references are listed
    ''' pre-checked; checked ones are copied into the master list and, when Apply to All Versions is
    ''' set, into each version too.
    ''' </summary>
    Private Sub SelectQuestionsToImport(ByVal oList As TTSession, Optional ByVal applyTemplate As Boolean = True)
        If oList IsNot Nothing Then
            Dim nTemp
            Dim nCount
            Dim nEssayCount As Integer
            Dim nQCount = oQuestionList.QuestionCount
            nEssayCount = oQuestionList.QuestionCount(eQuestionType.Essay)

            ' Per-version counts taken before copying; position n lines up with Version(n) for the
            ' size checks at the end.
            Dim qlist As New List(Of Integer)
            Dim elist As New List(Of Integer)
            Dim form As New frmImportQuestionList
            form.lbxQuestions.Items.Clear()

            For nTemp = 0 To oList.QuestionCount - 1
                If oList.Question(nTemp).TPQuestionType <> eQuestionType.Section Then
                    If oList.Question(nTemp).TPQuestionType <> eQuestionType.CrossReference Then
                        Dim oTemp As New ListviewObject
                        oTemp.DisplayText = oList.Question(nTemp).Text
                        oTemp.Index = nTemp
                        form.lbxQuestions.Items.Add(oTemp, True)
                    End If
                End If
            Next

            Dim oResult = form.ShowDialog
            If oResult = Windows.Forms.DialogResult.OK Then
                Dim oProgressForm = TTUI.frmProgress.GetForm

                Dim nProgressID = oProgressForm.StartProgress("Importing Question(s)...")

                ' The per-version counts are filled only when the checkbox is set, which is also
                ' the only case the later loop reads them.
                If form.chkApplyAllVersions.Checked Then
                    For Each temp In oQuestionList.Versions
                        qlist.Add(temp.QuestionCount)
                        elist.Add(temp.QuestionCount(eQuestionType.Essay))
                    Next
                End If

                For nTemp = 0 To form.lbxQuestions.Items.Count - 1
                    If form.lbxQuestions.GetItemChecked(nTemp) Then
                        Dim oTempQuestion As TTQuestion
                        Dim oListViewItem As ListviewObject = CType(form.lbxQuestions.Items(nTemp), ListviewObject)
                        ' The stored Index maps the checked item back to its question in the
                        ' source list.
                        If oList.Question(oListViewItem.Index) IsNot Nothing Then
                            oTempQuestion = oQuestionList.CopyQuestion(oList.Question(oListViewItem.Index))
                            If applyTemplate Then
                                ApplyTemplateToQuestion(oTempQuestion)
                            End If

                            If oTempQuestion IsNot Nothing AndAlso form.chkApplyAllVersions.Checked Then
                                For nCount = 0 To oQuestionList.VersionCount - 1
                                    oQuestionList.Version(nCount).AddQuestion(oTempQuestion)
                                Next nCount
                            End If
                        End If
                        oTempQuestion = Nothing
                    End If
                Next
                oProgressForm.StopProgress(nProgressID)
            End If

            ' After the dialog, confirmed or not, the display returns to the master list with the
            ' picker on index 0.
            ActiveQList = oQuestionList
            If cboVersion.Items.Count > 0 Then cboVersion.SelectedIndex = 0
            oQList.ShowQuestionList(ActiveQList)
            CheckQuestionListSize(nQCount, nEssayCount, oQuestionList)

            ' Versions are checked in order and the loop stops at the first one over a limit, so
            ' at most one extra message appears.
            If oResult = Windows.Forms.DialogResult.OK AndAlso form.chkApplyAllVersions.Checked Then
                For nTemp = 0 To oQuestionList.VersionCount - 1
                    If Not CheckQuestionListSize(qlist(nTemp), elist(nTemp), oQuestionList.Version(nTemp)) Then
                        Exit For
                    End If
                Next
            End If
            form.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Applies the template of the question's parent list. The bullet style is set only for the
    ''' four choice-based types, which are cast to MultiChoiceQuestion; scoring, result display, the
    ''' correct-answer indicator, countdown and response grid are set for every type.
    ''' </summary>
    Private Sub ApplyTemplateToQuestion(ByVal question As TTQuestion)
        Dim template = question.Parent.Template

        Select Case question.TPQuestionType
            Case eQuestionType.MultipleChoice, eQuestionType.MultipleResponse, eQuestionType.FillInTheBlank, eQuestionType.Matching
                DirectCast(question, MultiChoiceQuestion).BulletStyle = template.BulletStyle
        End Select

        question.ScoringInfo.Correct = template.CorrectValue
        question.ScoringInfo.Incorrect = template.IncorrectValue
        question.ShowResults = template.ShowResults
        question.UseCorrectAnswerIndicator = template.CorrectAnswerIndicator
        question.CountdownTimer = template.CountdownTimer
        question.CountdownTime = template.CountdownTime
        question.ResponseGrid = template.ResponseGrid
    End Sub

    ''' <summary>
    ''' Edits in the editor mark the whole list dirty, and for matching questions the settings pane
    ''' is reloaded as well.
    ''' </summary>
    Private Sub QuestionTextChanged() Handles oEditor.QuestionTextChanged
        If oQuestionList IsNot Nothing Then
            oQuestionList.MakeDirty()
        End If

        'Validate the Matching Changes
        If oCurrent.QuestionType = QuestionBladeType.Matching Then
            ucQuestionSettings.SetQuestion(oCurrent.Question)
        End If
    End Sub

    ''' <summary>
    ''' Answer edits mark the list dirty and reload the settings pane for the current question.
    ''' </summary>
    Private Sub AnswersChanged() Handles oEditor.AnswersChanged
        If oQuestionList IsNot Nothing Then
            oQuestionList.MakeDirty()
        End If
        ucQuestionSettings.SetQuestion(oCurrent.Question)
    End Sub

    ''' <summary>
    ''' The master list is exempt. A message appears only when this change crossed a limit: 250
    ''' questions or 50 essays. Going from 249 to 251 questions warns and returns False; going from
    ''' 260 to 262 does not, since the list was already over. A question warning skips the essay
    ''' check.
    ''' </summary>
    Private Function CheckQuestionListSize(ByVal oldQuestionCount As Integer, ByVal oldEssayCount As Integer, ByVal questionList As ITTQuestionList) As Boolean
        If Not questionList.IsMasterList Then
            If oldQuestionCount <= 250 AndAlso questionList.QuestionCount > 250 Then
                DisplayQuestionListSizeMsg()
                Return False
            End If

            If oldEssayCount <= 50 AndAlso questionList.QuestionCount(eQuestionType.Essay) > 50 Then
                DisplayQuestionListSizeMsg()
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub DisplayQuestionListSizeMsg()
        ' The message text comes from the project's resources.
        TTUI.TTMsgBox.ShowForm(My.Resources.QuestionListSizeMessage, MsgBoxStyle.OkOnly, "TurningPoint")
    End Sub

    ''' <summary>
    ''' The settings pane's value events are written straight onto the current blade, so oCurrent
    ''' must be set when the pane raises them.
    ''' </summary>
    Private Sub ucQuestionSettings_QuestionAccValue(ByVal sVal As String) Handles ucQuestionSettings.QuestionAccValue
        oCurrent.AccValue = sVal
    End Sub

    Private Sub ucQuestionSettings_QuestionCorrectText(ByVal sCorrectText As String) Handles ucQuestionSettings.QuestionCorrectText
        oCurrent.CorrectText = sCorrectText
    End Sub

    ''' <summary>
    ''' Each of the true, false and neither events sets only its own flag on the blade.
    ''' </summary>
    Private Sub ucQuestionSettings_QuestionIsFalse() Handles ucQuestionSettings.QuestionIsFalse
        oCurrent.IsFalse = True
    End Sub

    Private Sub ucQuestionSettings_QuestionIsNeither() Handles ucQuestionSettings.QuestionIsNeither
        oCurrent.IsNeither = True
    End Sub

    Private Sub ucQuestionSettings_QuestionIsTrue() Handles ucQuestionSettings.QuestionIsTrue
        oCurrent.IsTrue = True
    End Sub

    Private Sub ucQuestionSettings_QuestionKeywords(ByVal sVal As String) Handles ucQuestionSettings.QuestionKeywords
        oCurrent.Keywords = sVal
    End Sub

    Private Sub ucQuestionSettings_QuestionMaxValue(ByVal sVal As String) Handles ucQuestionSettings.QuestionMaxValue
        oCurrent.MaxValue = sVal
    End Sub

    Private Sub ucQuestionSettings_QuestionMinValue(ByVal sVal As String) Handles ucQuestionSettings.QuestionMinValue
        oCurrent.MinValue = sVal
    End Sub

    ''' <summary>
    ''' Flushes the editor so the modal preview shows the latest edits of the current question.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim form As frmQuestionPreview
        oEditor.SaveQuestionChanges()

        form = New frmQuestionPreview()

        form.SetQuestion(oCurrent.Question)

        form.ShowDialog()
    End Sub

    Public Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain

    End Sub

    ''' <summary>
    ''' In session-editor mode, adding, duplicating, importing, versions, saving and printing are
    ''' turned off and the chart and screenshot buttons shown. ActiveQList is read here, so
    ''' ShowQuestionList must run before the form loads in that mode.
    ''' </summary>
    Private Sub frmQuestionListEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_bSessionEditor Then
            oEditor.IsSessionEditor = True
            btnVersions.Visible = False
            mnuQuestionAdd.Enabled = False
            mnuQuestionDuplicate.Enabled = False
            mnuQuestionDelete.Enabled = Not (ActiveQList.BaseSession.SessionType = eTPSessionType.SessionStudent)
            mnuImport.Enabled = False
            btnSave.Visible = False
            btnPrint.Visible = False
            btnChart.Visible = True
            btnScreenshot.Visible = True
        Else
            btnChart.Visible = False
            btnScreenshot.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Created on first use and recreated if it has been disposed.
    ''' </summary>
    Private frmScreenshots As frmScreenshots

    Private Sub btnScreenshot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScreenshot.Click
        ToggleScreenshots(btnScreenshot.Selected)
    End Sub

    ''' <summary>
    ''' Showing creates the window when needed, points it at the current question and shows it owned
    ''' by this form. Hiding keeps the instance so the next show reuses it.
    ''' </summary>
    Private Sub ToggleScreenshots(ByVal show As Boolean)
        If show Then
            If IsNothing(Me.frmScreenshots) OrElse Me.frmScreenshots.IsDisposed Then
                Me.frmScreenshots = New frmScreenshots(ActiveQList.BaseSession)
                AddHandler Me.frmScreenshots.FormClosed, AddressOf frmScreenshots_FormClosed
            End If
            Me.frmScreenshots.Question = oCurrent.Question
            If Me.frmScreenshots.Visible = False Then
                Me.frmScreenshots.Show(Me)
            End If

        Else
            If IsNothing(Me.frmScreenshots) = False Then
                If Me.frmScreenshots.IsDisposed = False Then
                    Me.frmScreenshots.Hide()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the button stops the next selection change from reopening the closed window.
    ''' </summary>
    Private Sub frmScreenshots_FormClosed()
        btnScreenshot.Selected = False
    End Sub

    ''' <summary>
    ''' Declared WithEvents so its FormClosed is bound with Handles; the screenshot window is bound
    ''' with AddHandler instead.
    ''' </summary>
    Private WithEvents frmCharts As frmResults

    Private Sub btnChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChart.Click
        ToggleCharts(btnChart.Selected)
    End Sub

    ''' <summary>
    ''' Works like ToggleScreenshots, but the chart window is handed the current question's data
    ''' through UpdateData on each show.
    ''' </summary>
    Private Sub ToggleCharts(ByVal show As Boolean)
        If show Then
            If IsNothing(Me.frmCharts) OrElse Me.frmCharts.IsDisposed Then
                Me.frmCharts = New frmResults(g_oSettings, oCurrent.Question)
                Me.frmCharts.IsSessionEditor = True
            End If

            Me.frmCharts.UpdateData(oCurrent.Question, Nothing, True)
            If Me.frmCharts.Visible = False Then
                Me.frmCharts.Show(Me)
            End If

        Else
            If IsNothing(Me.frmCharts) = False Then
                If Me.frmCharts.IsDisposed = False Then
                    Me.frmCharts.Hide()
                End If
            End If
        End If
    End Sub

    Private Sub frmCharts_FormClosed() Handles frmCharts.FormClosed
        btnChart.Selected = False
    End Sub

    ''' <summary>
    ''' Marks the editor as done loading, which unlocks the next and previous buttons.
    ''' </summary>
    Private Sub HandleQuestionHtmlLoaded() Handles oEditor.QuestionLoaded
        m_bQuestionHtmlLoaded = True
    End Sub

    ''' <summary>
    ''' Moving the combo index runs cboQuestions_SelectedIndexChanged, which selects the matching
    ''' blade; the click is ignored while the editor is still loading.
    ''' </summary>
    Private Sub btnNextQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextQuestion.Click
        If Not m_bQuestionHtmlLoaded Then Exit Sub

        If cboQuestions.SelectedIndex <> cboQuestions.Items.Count - 1 Then
            cboQuestions.SelectedIndex += 1
        End If
    End Sub

    Private Sub btnPreviousQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviousQuestion.Click
        If Not m_bQuestionHtmlLoaded Then Exit Sub

        If cboQuestions.SelectedIndex <> 0 Then
            cboQuestions.SelectedIndex -= 1
        End If
    End Sub

    ''' <summary>
    ''' The editor panels and the save and cancel docks are never shown together.
    ''' </summary>
    Private Sub ToggleHTMLEditor(ByVal display As Boolean)
        pnlEditor.Visible = display
        pnlSaveDock.Visible = Not display
        pnlCancelDock.Visible = Not display
        pnlQuestionToggle.Visible = display
        pnlCloseQuestion.Visible = display
    End Sub

    ''' <summary>
    ''' Pane expansion changes are saved globally, except for those raised while the constructor
    ''' restores them.
    ''' </summary>
    Private Sub ucQuestionSettings_SettingsPaneChanged() Handles ucQuestionSettings.SettingsPaneChanged
        'Update the global settings
        If Not bInCreation Then
            g_oSettings.QuestionOptionsExpanded = ucQuestionSettings.QuestionOptionsExpanded
            g_oSettings.PollingOptionsExpanded = ucQuestionSettings.PollingOptionsExpanded
            g_oSettings.GroupingOptionsExpanded = ucQuestionSettings.GroupingOptionsExpanded
            g_oSettings.ScoringOptionsExpanded = ucQuestionSettings.ScoringOptionsExpanded
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the lower-cased extension. Question-list, session, .tqz and RTF files are read
    ''' in-process; Word documents and .zip QTI packages go through the external converter in
    ''' ImportFile. An unmatched extension does nothing.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim oDialog = New OpenFileDialog
        oDialog.Filter = "All Files|*.tpqx;*.tpq;*.tky;*.tpz;*.tpzx;*.tkz;*.tqz;*.rtf;*.zip;*.doc;*.docx;*.docm|Document Files|*.doc;*.docx;*.docm|TurningPoint Files|*.tpqx;*.tpq;*.tky;*.tpz;*.tpzx;*.tkz;*.tqz;|Question List Files|*.tpqx;*.tpq;*.tky|Session Files|*.tpz;*.tpzx;*.tkz|QuestionPoint Files|*.tqz|Rich Text Files|*.rtf|QTI File|*.zip"
        oDialog.FilterIndex = 1

        If oDialog.ShowDialog = DialogResult.OK Then
            Dim ext = LCase(Path.GetExtension(oDialog.FileName))
            Select Case ext
                Case ".tpqx", ".tpq", ".tky"
                    ImportTQL(oDialog.FileName)
                Case ".tpz", ".tpzx", ".tkz"
                    ImportSession(oDialog.FileName)
                Case ".tqz"
                    ImportQuestionPoint(oDialog.FileName)
                Case ".rtf"
                    ImportRTFFile(oDialog.FileName)
                Case ".doc", ".docx", ".docm"
                    ImportFile(oDialog.FileName)
                Case ".zip" 'zip file for qti file
                    ImportFile(oDialog.FileName)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Extensions are compared upper-cased. .TPQ uses the older importer, .TPQX goes through
    ''' Repository, and .TKY is parsed as XML with XmlResolver set to Nothing so external resources
    ''' are not resolved. A parse failure clears xdoc and shows the corrupted-file message.
    ''' </summary>
    Private Sub ImportTQL(ByVal filename As String)
        Dim oList As TTSession
        Dim ext = UCase(Path.GetExtension(filename))
        If ext = ".TPQ" Then
            oList = ImportQuestionList(filename, "", False, Repository.WorkingQuestionListImportPath)
        ElseIf ext = ".TPQX" Then
            oList = Repository.LoadQuestionListFile(filename, Repository.WorkingQuestionListImportPath)
            If oList Is Nothing Then Repository.DisplayCorruptedFileMessage(filename)
        ElseIf ext = ".TKY" Then
            Dim contents = System.IO.File.ReadAllText(filename)
            Dim xdoc As XmlDocument = New XmlDocument
            xdoc.XmlResolver = Nothing
            Try
                xdoc.LoadXml(contents)
                Dim ImportTKY As New Turning.TTCore.TTImport.TTImportTKY
                oList = ImportTKY.LoadAnswerKeyXML(xdoc)
            Catch ex As Exception
                xdoc = Nothing
            End Try
            If xdoc Is Nothing Then Repository.DisplayCorruptedFileMessage(filename)
        End If

        If oList IsNot Nothing Then
            SelectQuestionsToImport(oList)
        End If
    End Sub

    ''' <summary>
    ''' The new session is replaced by the loaded one; on a failed load the message is shown and
    ''' SelectQuestionsToImport ignores the Nothing list.
    ''' </summary>
    Private Sub ImportSession(ByVal filename As String)
        Dim oList As New TTSession(TTSessionType.Session)

        oList = FileIO.LoadSession(filename, Repository.WorkingSessionPath)

        If oList Is Nothing Then Repository.DisplayCorruptedFileMessage(filename)

        SelectQuestionsToImport(oList)
    End Sub

    ''' <summary>
    ''' A Nothing result and an exception get different messages: no questions found versus the
    ''' import failing.
    ''' </summary>
    Private Sub ImportRTFFile(ByVal filename As String)
        Dim oList As New TTSession(TTSessionType.QuestionList)
        Try
            Dim oRTF = New Turning.TTCore.TTImport.TTImportRTF
            oList = oRTF.LoadExamviewRTF(filename)
            If oList IsNot Nothing Then
                SelectQuestionsToImport(oList)
            Else
                TTUI.TTMsgBox.ShowForm("TurningPoint was unable to import any questions from the file.", MsgBoxStyle.OkOnly, "TurningPoint")
            End If
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm("TurningPoint was unable to comple the file import.", MsgBoxStyle.OkOnly, "TurningPoint")
            'File was not able to be imported
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the archive cannot be opened or extracted, instead of throwing.
    ''' </summary>
    Private Function UnzipFile(ByVal filename As String, ByVal workingPath As String) As Boolean
        Dim zip As New Chilkat.Zip
        zip.UnlockComponent("YOUR-CHILKAT-UNLOCK-CODE")
        If Not zip.OpenZip(filename) Then Return False
        If Not zip.Extract(workingPath) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Converts a Word document or QTI package with an external Java program. It needs the Java
    ''' runtime registry key and the jar beside the application, and uses Parser\Input and
    ''' Parser\Output under the printing temp folder, wiped before the run and again in Finally.
    ''' </summary>
    Private Sub ImportFile(ByVal filename As String)
        Dim oList As New TTSession(TTSessionType.QuestionList)

        Dim LocalKey As Microsoft.Win32.RegistryKey
        Dim CurrentKey As Microsoft.Win32.RegistryKey
        LocalKey = Microsoft.Win32.Registry.LocalMachine
        ' Only the key's presence is tested; it is closed straight after.
        CurrentKey = LocalKey.OpenSubKey("SOFTWARE\JavaSoft\Java Runtime Environment")
        Dim jarfile As String = System.AppDomain.CurrentDomain.BaseDirectory + "PhoenixImport.jar"

        Dim oForm = TTUI.frmProgress.GetForm()
        Dim nID As Integer = 0
        Dim inFile As FileStream = Nothing

        Dim workingPath As String = Repository.PrintingTempDirectory + "Parser\"
        Dim XmlInputPath As String = Repository.PrintingTempDirectory + "Parser\Input"
        Dim XmlOutputPath As String = Repository.PrintingTempDirectory + "Parser\Output"

        If IsNothing(CurrentKey) Then
            frmJavaDownload.Display()
            Exit Sub
        End If
        CurrentKey.Close()
        If Not File.Exists(jarfile) Then
            TTUI.TTMsgBox.ShowForm("The Java conversion file could not be located.", MsgBoxStyle.OkOnly, "Question List Import")
            Exit Sub
        End If
        Try
            Dim proc As System.Diagnostics.Process
            Dim pro As System.Diagnostics.ProcessStartInfo
            Try
                pro = New System.Diagnostics.ProcessStartInfo

                'clean up directories
                DeleteIfExists(workingPath)
                Directory.CreateDirectory(XmlInputPath)
                Directory.CreateDirectory(XmlOutputPath)

                Dim ext = LCase(Path.GetExtension(filename))
                If ext = ".zip" Then
                    ' The package is extracted into the input folder; questionDB.xml found
                    ' anywhere in the tree wins, otherwise imsmanifest.xml at the top of the
                    ' folder.
                    If Not UnzipFile(filename, XmlInputPath) Then
                        TTUI.TTMsgBox.ShowForm("An error occurred while attempting to open the selected file.", MsgBoxStyle.OkOnly, "Question List Import")
                        Exit Sub
                    End If

                    Dim possibleQtiXmlFiles() = Directory.GetFiles(XmlInputPath, "questionDB.xml", SearchOption.AllDirectories)
                    If possibleQtiXmlFiles.Length > 0 Then
                        filename = possibleQtiXmlFiles(0)
                    ElseIf File.Exists(XmlInputPath + "\imsmanifest.xml") Then
                        filename = XmlInputPath + "\imsmanifest.xml"
                    Else
                        TTUI.TTMsgBox.ShowForm("The selected file does not appear to be a valid QTI file.", MsgBoxStyle.OkOnly, "Question List Import")
                        Exit Sub
                    End If
                ElseIf ext = ".doc" OrElse ext = ".docx" OrElse ext = ".docm" Then
                    filename = filename
                Else
                    'cannot read other file formats yet
                    TTUI.TTMsgBox.ShowForm("The selected file does not appear to be a valid content file.", MsgBoxStyle.OkOnly, "Question List Import")
                    Exit Sub
                End If
                pro.FileName = jarfile
                ' Both paths are quoted so spaces survive; the converter writes output.xml into
                ' the output folder.
                pro.Arguments = """" + filename + """ """ + XmlOutputPath + "\output.xml" + """"
                pro.WindowStyle = ProcessWindowStyle.Maximized

                proc = System.Diagnostics.Process.Start(pro)
                nID = oForm.StartProgress("Importing Questions...", False)

                ' Waits up to 60 seconds, pumping window messages so the UI stays responsive;
                ' after the timeout the process is killed and the loop ends once it has exited.
                Dim timeout As DateTime = Now.AddSeconds(60)
                While Not proc.HasExited
                    Application.DoEvents()
                    If Now > timeout Then proc.Kill()
                End While
                proc.Dispose()
                oList = New TTSession(TTSessionType.Session)


                ' A missing output file is turned into an exception so it reaches the shared error
                ' message below.
                If Not File.Exists(XmlOutputPath + "\output.xml") Then Throw New Exception("No output")
                ' The session's working directory is pointed at the output folder before
                ' output.xml is loaded.
                oList.WorkingDirectory = XmlOutputPath
                inFile = File.OpenRead(XmlOutputPath + "\output.xml")
                oList.LoadQuestionList(inFile)
                inFile.Close()
                oForm.StopProgress(nID)

                ' Importing runs inside the Try, so the questions are copied before Finally
                ' deletes the working folder.
                If oList IsNot Nothing Then
                    SelectQuestionsToImport(oList)
                Else
                    TTUI.TTMsgBox.ShowForm("The selected file does not contain any valid questions.", MsgBoxStyle.OkOnly, "Question List Import")
                End If
            Catch ex As Exception
                ' Closes the output file on failure so it is not held open when Finally deletes
                ' the folder.
                If Not inFile Is Nothing Then inFile.Close()
                TTUI.TTMsgBox.ShowForm("An error occurred while attempting to open the selected file.", MsgBoxStyle.OkOnly, "Question List Import")
                oForm.StopProgress(nID)
            End Try
        Finally
            DeleteIfExists(workingPath)
        End Try
    End Sub

    ''' <summary>
    ''' Creates an empty list when none is loaded, so SelectQuestionsToImport has a target for the
    ''' copied questions.
    ''' </summary>
    Private Sub ImportQuestionPoint(ByVal filename As String)
        If oQuestionList Is Nothing Then
            oQuestionList = New TTSession(TTSessionType.QuestionList)
            ActiveQList = oQuestionList
        End If

        Dim oList = ImportQuestionList(filename, "", False, Repository.WorkingQuestionListImportPath)

        If oList IsNot Nothing Then
            SelectQuestionsToImport(oList)
        End If
    End Sub

    Private Sub btnCloseQuestion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCloseQuestion.Click
        CloseQuestion()
    End Sub
    ''' <summary>
    ''' Opens the help topic for the current mode, session editor or question-list editor.
    ''' </summary>
    Public Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp
        If m_bSessionEditor Then
            TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.SessionEditor)
        Else
            TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.QuestionListEditor)
        End If
    End Sub

    ''' <summary>
    ''' A bullet style change reaches the editor only while it is visible; a hidden editor picks up
    ''' the style when it next loads the question.
    ''' </summary>
    Private Sub BulletStyleChanged() Handles ucQuestionSettings.BulletStyleChanged
        If pnlEditor.Visible Then
            oEditor.UpdateBulletStyle()
        End If
    End Sub

End Class
End Namespace
