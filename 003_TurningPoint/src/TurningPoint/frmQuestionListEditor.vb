' Edits a question list, or a session when built in session-editor mode, keeping a blade list
' control, a question combo box, a settings panel and an HTML editor in step. ShowQuestionList
' loads the list and its versions into the version combo box. Picking a version swaps which list
' the blade control shows, while selection and expand events from that control route the current
' blade to the settings panel and the editor. Edits mark the loaded list dirty, and Save, Cancel
' and RequestClose decide whether to persist through the repository before raising CloseMe to the
' host. Several fields record which blade each panel already shows, so repeated events skip
' reloading.
Imports System.IO
Imports Lorvonia.Repository
Imports Lorvonia.Repository.TurningFileIO
Imports Lorvonia.Repository.DataBaseHandler
Imports TTUI
Imports System.ComponentModel
Imports Turning.TTSessionLibrary
Imports TurningPoint_Anywhere
Imports TurningPoint

Namespace TurningPoint
''' <summary>
''' Implements the child-window contract, so a host can ask it to close, show help and receive
''' status changes through CloseMe, StatusChange and the popup events.
''' </summary>
Public Class frmQuestionListEditor
	Implements iTTPhoenixChild

	''' <summary>
	''' The loaded list. It is declared WithEvents so the QuestionAdded, QuestionRemoved and
	''' SaveState handlers below follow whichever list is loaded. It is set to Nothing when the form
	''' closes.
	''' </summary>
	Private WithEvents _questionList As TTSession = Nothing
	''' <summary>
	''' The list shown in oQList: either _questionList itself or one of its versions chosen in
	''' cboVersion. Add, delete and paste act on this list.
	''' </summary>
	Dim _activeQList As ITTQuestionList = Nothing
	''' <summary>
	''' Set to Nothing in the constructor and passed to UpdateSession; nothing in this form assigns
	''' it another value.
	''' </summary>
	Dim _course As TTCourse = Nothing

	Public Event CloseMe() Implements iTTPhoenixChild.CloseMe
	Public Event ShowAltForm(frmPopup As Form) Implements iTTPhoenixChild.ShowAltForm
	Public Event ShowSubForm(frmPopup As Form) Implements iTTPhoenixChild.ShowSubForm
	Public Event StatusChange(action As iTTPhoenixChild.eTTStateType, questionName As String) Implements iTTPhoenixChild.StatusChange
	''' <summary>
	''' Backing source for cboVersion. Entry 0 is the master list and each version follows in order,
	''' so SelectedIndex &gt; 0 means a version is chosen.
	''' </summary>
	Private _versionList As New BindingList(Of ITTQuestionList)
	''' <summary>
	''' The selected blade. WithEvents lets BladePropertyChanged follow whichever blade is current.
	''' Most settings handlers dereference it without a check, so they rely on a blade being
	''' selected.
	''' </summary>
	Private WithEvents _currentBlade As QuestionBlade = Nothing
	''' <summary>
	''' These two fields record which blade the HTML editor and the settings panel were last loaded
	''' with, so a selection event for the same blade skips a reload.
	''' </summary>
	Dim _editorQuestion As QuestionBlade = Nothing
	Dim _settingsQuestion As QuestionBlade = Nothing
	''' <summary>
	''' Rebuilt from scratch on each ListChanged, so its positions match the blade control's order.
	''' </summary>
	Dim _blades As BindingList(Of QuestionBlade)
	Private _isSessionEditor As Boolean = False
	''' <summary>
	''' Stays True while the constructor copies the saved section expansion states, so
	''' SettingsPaneChanged does not write those same values back.
	''' </summary>
	Private _inCreation As Boolean = True
	''' <summary>
	''' Cleared whenever the editor gets a new question and set by ContentLoaded. The next and
	''' previous buttons ignore clicks until it is True.
	''' </summary>
	Private _questionHtmlLoaded As Boolean = False
	''' <summary>
	''' Raised while UpdateVersions rebinds cboVersion, so SelectedValueChanged ignores the interim
	''' selections the rebinding makes.
	''' </summary>
	Private _suppressVersionChange As Boolean = False
	Private WithEvents _frmScreenshots As frmScreenshots
	Private WithEvents _frmCharts As frmResults
	''' <summary>
	''' Captured in ScaleControl so an editor created later by UpdateEditor gets the same scaling as
	''' the form.
	''' </summary>
	Private _scaleFactor As New SizeF(1.0, 1.0)
    ''' <summary>
    ''' Distinct narratives of the loaded session. They are passed to the settings panel and used to
    ''' find the narrative title for the selected question.
    ''' </summary>
    Private _narratives As New List(Of TTNarrative)
	''' <summary>
	''' Holds either a TTHTMLEditor or an EditorBrowser, depending on UseOriginalEditor.
	''' UpdateEditor replaces it.
	''' </summary>
	Private WithEvents oEditor As WebEditor

	''' <summary>
	''' Does nothing when the same list object is passed again, unless forceRefresh is set.
	''' Otherwise it closes the editor and labels the list with its file name in list mode or its
	''' Name in session mode. It then shows the master list, rebuilds the version combo box, raises
	''' StatusChange Open, selects the first blade and gathers narratives.
	''' </summary>
	Public Sub ShowQuestionList(questionList As TTSession, forceRefresh As Boolean)
		TTLog.LogTrace(TTLog.LogEventType.Method)

		' Uses a reference comparison, so an equal but distinct list object still reloads.
		If Not (_questionList Is questionList) OrElse forceRefresh Then
			ToggleHTMLEditor(False)
			_questionList = questionList
            If Not _isSessionEditor Then
                lblName.Text = _questionList.PlainFileName
                lblName2.Text = _questionList.PlainFileName
            Else
                lblName.Text = _questionList.Name
                lblName2.Text = _questionList.Name
            End If

            ' Resets the active list to the master before UpdateVersions, so the combo box
            ' reselects entry 0.
            _activeQList = _questionList
            oQList.ShowQuestionList(_activeQList, False)
			UpdateVersions()
			Me.Focus()
			RaiseEvent StatusChange(iTTPhoenixChild.eTTStateType.Open, _questionList.Name)

			'Set first question comboitem selected
			If (oQList.oQList.Items.Count > 0) Then
				' When the list has any questions, one is selected as soon as the list opens.
				oQList.oQList.Items(0).Selected = True 'select the first question
			End If

            ' The Contains check drops narratives that appear more than once in the session.
            _narratives.Clear()
            For Each narrative In questionList.Narratives
                If Not _narratives.Contains(narrative) Then _narratives.Add(narrative)
            Next

            DetermineSave()
		End If
	End Sub

	''' <summary>
	''' With no versions, hides all version controls and shows the master list. Otherwise fills
	''' _versionList with the master followed by every version, rebinds cboVersion and reselects
	''' _activeQList. When a caller has set _activeQList to Nothing, the suppression flag stays off,
	''' so the selection made by rebinding goes through cboVersion_SelectedValueChanged and can make
	''' the master list active again.
	''' </summary>
	Sub UpdateVersions()
		Dim bMultVersions As Boolean = True
		Dim v As TTVersion
		_versionList.Clear()
		If _questionList.VersionCount = 0 Then
			pnlVersionWarning.Visible = False
			lblVersionWarning.Visible = False
			cboVersion.Enabled = False
			cboVersion.Visible = False
			pnlVersionContainer.Visible = False
			_activeQList = _questionList
			oQList.ShowQuestionList(_activeQList, False)
			ToggleHTMLEditor(False)
		Else
			' The old UI shows the warning panel and the new UI shows the label, so at most one of
			' them is visible. bMultVersions is always True here, so the label depends only on
			' IsNewUI.
			pnlVersionWarning.Visible = True And Not TTStyle.IsNewUI
            lblVersionWarning.Visible = bMultVersions And TTStyle.IsNewUI
			cboVersion.Enabled = True
			cboVersion.Visible = True
			pnlVersionContainer.Visible = True
			If Not (_activeQList Is Nothing) Then _suppressVersionChange = True
			_versionList.Add(_questionList)
			For Each v In _questionList.Versions
				_versionList.Add(v)
			Next


			' Setting DataSource to Nothing before assigning the same BindingList makes the combo
			' box bind afresh. DisplayMember is set before and after the assignment.
			cboVersion.DataSource = Nothing
			cboVersion.DisplayMember = "Text"
			cboVersion.DataSource = _versionList
			cboVersion.DisplayMember = "Text"
			_suppressVersionChange = False
			' Restores the selection to the list that was active before the rebuild.
			cboVersion.SelectedItem = _activeQList
		End If
		FixNewTop()
	End Sub

	''' <summary>
	''' isSessionEditor chooses between editing a session and editing a question list file. It
	''' decides the labels, the save path, which menu items are enabled and which buttons Load
	''' shows. Blade control events are wired with AddHandler rather than Handles clauses.
	''' </summary>
	Public Sub New(Optional ByVal isSessionEditor As Boolean = False)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
        _isSessionEditor = isSessionEditor
        Me.DoubleBuffered = True
		AddHandler oQList.Expand, AddressOf oQList_Expand
		AddHandler oQList.ListChanged, AddressOf oQList_ListChanged
		AddHandler oQList.SelectionChanged, AddressOf oQList_SelectionChanged
		AddHandler oQList.DeleteBlade, AddressOf oQList_DeleteBlade
		AddHandler oQList.PasteBlade, AddressOf oQList_PasteBlade
		AddHandler oQList.InsertBlade, AddressOf oQList_InsertBlade
        oQList.IsContentManager = Not _isSessionEditor
		ucQuestionSettings.IsInSessionEditor = _isSessionEditor
		' Restores each settings section's expanded state from the global settings. _inCreation is
		' still True, so any resulting SettingsPaneChanged event is ignored.
		ucQuestionSettings.QuestionOptionsExpanded = g_oSettings.QuestionOptionsExpanded
		ucQuestionSettings.PollingOptionsExpanded = g_oSettings.PollingOptionsExpanded
		ucQuestionSettings.GroupingOptionsExpanded = g_oSettings.GroupingOptionsExpanded
		ucQuestionSettings.ScoringOptionsExpanded = g_oSettings.ScoringOptionsExpanded

		_inCreation = False
		_course = Nothing
        btnStandards.Text = My.Resources.Localization.QuestionInformation
        btnNarratives.Text = My.Resources.Localization.Narratives
        UpdateUI()
	End Sub

	''' <summary>
	''' Switches between the old and new top panels by TTStyle.IsNewUI. It can be called again after
	''' a style change, and then it also makes sure the right editor kind is in place.
	''' </summary>
	Public Sub UpdateUI()
		pnlTop.Visible = (Not TTStyle.IsNewUI)
		pnlNewTop.Visible = TTStyle.IsNewUI
		' The version warning appears only when a loaded list has at least one version.
		pnlVersionWarning.Visible = (_questionList IsNot Nothing AndAlso _questionList.VersionCount > 0) AndAlso (Not TTStyle.IsNewUI)
		lblVersionWarning.Visible = (_questionList IsNot Nothing AndAlso _questionList.VersionCount > 0 AndAlso TTStyle.IsNewUI)

		FixNewTop()
		UpdateEditor()
	End Sub

	''' <summary>
	''' Creates an editor only if none exists or the existing one is the wrong kind for
	''' UseOriginalEditor; otherwise it returns early. A new editor replaces the panel's contents,
	''' reloads the current blade's question and gets the stored scale factor. Because oEditor is
	''' WithEvents, the CloseMe, QuestionTextChanged, AnswersChanged and ContentLoaded handlers move
	''' to the new instance.
	''' </summary>
	Public Sub UpdateEditor()
		If g_oSettings.UseOriginalEditor Then
			If oEditor Is Nothing OrElse Not TypeOf oEditor Is TTHTMLEditor Then
				oEditor = New TTHTMLEditor
			Else
				Return
			End If
		Else
			If oEditor Is Nothing OrElse Not TypeOf oEditor Is EditorBrowser Then
				oEditor = New EditorBrowser
			Else
				Return
			End If
		End If

		pnlWebEditor.Controls.Clear()
		pnlWebEditor.Controls.Add(oEditor)
		oEditor.Dock = DockStyle.Fill
		If _currentBlade IsNot Nothing Then oEditor.SetQuestion(_currentBlade.Question)
		oEditor.SetScaleFactor(_scaleFactor)
	End Sub

	''' <summary>
	''' Records the scale factor before passing it on, for editors created later.
	''' </summary>
	Protected Overrides Sub ScaleControl(factor As System.Drawing.SizeF, specified As System.Windows.Forms.BoundsSpecified)
		_scaleFactor = factor
		MyBase.ScaleControl(factor, specified)
	End Sub

	''' <summary>
	''' Closes the chart and screenshot windows and flushes editor changes. If the list is dirty and
	''' has questions, it asks whether to save. Yes saves, unless a version has no questions, in
	''' which case it returns False and the form stays open. No returns True without saving, and any
	''' other answer returns False. In session mode the session file is written before the
	''' repository entry is updated.
	''' </summary>
	Function RequestClose() As Boolean Implements iTTPhoenixChild.RequestClose
		If Not IsNothing(_frmCharts) AndAlso Not _frmCharts.IsDisposed Then _frmCharts.Close()
		If Not IsNothing(_frmScreenshots) AndAlso Not _frmScreenshots.IsDisposed Then _frmScreenshots.Close()
		' The flush must come before the IsDirty test, so that unsaved editor text counts as a
		' change.
		oEditor.SaveQuestionChanges()

		If (Not _questionList Is Nothing) AndAlso _questionList.IsDirty AndAlso (_questionList.QuestionCount > 0) Then
            Select Case TTMsgBox.ShowForm(My.Resources.Localization.SaveBeforeClosing, MsgBoxStyle.YesNo, Me.ProductName, Nothing, "OK")
                Case DialogResult.Yes
                    If Not VersionHaveQuestions() Then Return False

				If Not _isSessionEditor Then
					Repository.SaveQuestionListFile(_questionList, _questionList.FileName)
				Else
					TurningFileIO.SaveSessionFile(_questionList, _questionList.MetaData, _questionList.FileName, False)
					Repository.UpdateSession(_questionList, _course)
				End If
				Return True
			Case DialogResult.No
				Return True
			Case Else
				Return False
			End Select
		End If
		Return True
	End Function

	''' <summary>
	''' The host's state changes need no reaction here.
	''' </summary>
	Sub StateChange(stateChange As iTTPhoenixChild.eTTStateType) Implements iTTPhoenixChild.StateChange
	End Sub

	''' <summary>
	''' Save &amp; Close is enabled only while the list holds at least one question.
	''' </summary>
	Private Sub DetermineSave()
		If _questionList.QuestionCount = 0 Then
			btnSaveClose.Enabled = False
		Else
			btnSaveClose.Enabled = True
		End If
	End Sub

	''' <summary>
	''' These handlers keep the Save &amp; Close button in step as questions are added or removed
	''' from the loaded list.
	''' </summary>
	Private Sub oQuestionList_QuestionAdded(question As TTQuestion) Handles _questionList.QuestionAdded
		DetermineSave()
	End Sub
	Private Sub oQuestionList_QuestionRemoved(question As TTQuestion) Handles _questionList.QuestionRemoved
		DetermineSave()
	End Sub

	''' <summary>
	''' Forwards the list's save-state change to the host as a Save status.
	''' </summary>
	Private Sub oSession_SaveState(NeedSaved As Boolean) Handles _questionList.SaveState
		RaiseEvent StatusChange(iTTPhoenixChild.eTTStateType.Save, _questionList.Name)
	End Sub

	''' <summary>
	''' Not wired to a control; btnSaveClose calls it after a successful Save. It runs RequestClose
	''' again, and a False result keeps the form open.
	''' </summary>
	Private Sub Exit_Click(sender As Object, e As EventArgs)
		If Not RequestClose() Then Exit Sub
		_questionList = Nothing
		frmVersionAdd.CloseForm()
		RaiseEvent CloseMe()
	End Sub


	''' <summary>
	''' Offers to discard, never to save. If the list is dirty and the answer is anything but Yes,
	''' the form stays open. A clean list closes immediately.
	''' </summary>
	Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
		oEditor.SaveQuestionChanges()

		If (_questionList IsNot Nothing) AndAlso _questionList.IsDirty Then
			Select Case TTMsgBox.ShowForm(My.Resources.Localization.DiscardChanges, MsgBoxStyle.YesNo, "", Nothing, "OK")
				Case Windows.Forms.DialogResult.Yes
					_questionList = Nothing
					frmVersionAdd.CloseForm()
					RaiseEvent CloseMe()
			End Select
		Else
			_questionList = Nothing
			frmVersionAdd.CloseForm()
			RaiseEvent CloseMe()
		End If
	End Sub

	''' <summary>
	''' Ignores changes made during rebinding, an empty selection, and reselecting the list that is
	''' already active. It shows the chosen list before recording it as active, and closes the
	''' editor because the expanded blade belonged to the previous list.
	''' </summary>
	Private Sub cboVersion_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cboVersion.SelectedValueChanged
		If _suppressVersionChange OrElse (cboVersion.SelectedItem Is Nothing) OrElse (cboVersion.SelectedItem Is _activeQList) Then Exit Sub
		oQList.ShowQuestionList(CType(cboVersion.SelectedItem, ITTQuestionList), False)
		_activeQList = CType(cboVersion.SelectedItem, ITTQuestionList)
		ToggleHTMLEditor(False)

		' If the newly shown list has no current blade, the settings panel would otherwise still
		' show the old question.
		If Not oQList.HasCurrent Then ucQuestionSettings.Clear()
	End Sub

	''' <summary>
	''' Flushes the editor. For a list with questions, it refuses when a version is empty, warns
	''' when versions total different points, and then writes the file or updates the session. It
	''' returns False only when blocked or declined. An empty list shows a message and still returns
	''' True.
	''' </summary>
	Private Function Save() As Boolean
		oEditor.SaveQuestionChanges()
		If _questionList.QuestionCount > 0 Then
			If Not VersionHaveQuestions() Then Return False
			' Points can only differ when there are two or more versions.
			If _questionList.VersionCount > 1 Then
				Dim bMultiple As Boolean = False
				' Example: versions worth 10, 10 and 12 points. The loop finds 12 ≠ 10 at i = 2
				' and asks; answering No cancels the save.
				Dim dValue As Double = _questionList.Version(0).CalculatedPoints
				Dim i As Integer

				For i = 1 To _questionList.VersionCount - 1
					If dValue <> _questionList.Version(i).CalculatedPoints Then
						bMultiple = True
						Exit For
					End If
				Next
                If bMultiple AndAlso (TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_DifferentPointsWarning, MsgBoxStyle.YesNo, Me.ProductName, Nothing, "OK") = Windows.Forms.DialogResult.No) Then
                    Return False
                End If
            End If

			If Not _isSessionEditor Then
				Repository.SaveQuestionListFile(_questionList, _questionList.FileName)
			Else
				Repository.UpdateSession(_questionList, _course)
			End If
		Else
            TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_NoQuestions, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If
		Return True
	End Function

	''' <summary>
	''' Shows a message at the first version with no questions and returns False. A list with no
	''' versions returns True.
	''' </summary>
	Private Function VersionHaveQuestions() As Boolean
		Dim v As TTVersion

		For Each v In _questionList.Versions
			If v.QuestionCount < 1 Then
                TTMsgBox.ShowForm(My.Resources.Localization.Versions_NoQuestions, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Return False
            End If
		Next
		Return True
	End Function

	Private Sub btnSaveClose_Click(sender As System.Object, e As EventArgs) Handles btnSaveClose.Click
		If Save() Then Exit_Click(sender, e)
	End Sub

	''' <summary>
	''' Rebuilds the combo box source from the blade control's collection in the same order, so
	''' combo indexes match blade positions. DisplayMember is set before DataSource.
	''' </summary>
	Private Sub oQList_ListChanged(questionBladeList As System.Collections.ObjectModel.ObservableCollection(Of QuestionBlade))
		'go thought each QuestionBlade and add it into the combobox
		_blades = New BindingList(Of QuestionBlade)
		cboQuestions.DisplayMember = "TextWithIndex"

		For Each blade As QuestionBlade In questionBladeList
			_blades.Add(blade)
		Next blade

		cboQuestions.DataSource = _blades

	End Sub

	''' <summary>
	''' Runs only in list mode. It records the question and essay counts before inserting, so
	''' CheckQuestionListSize can tell whether this insert crossed a limit. The master list is
	''' marked dirty even when a version is active.
	''' </summary>
	Private Sub oQList_InsertBlade(blade As QuestionBlade)
		If Not _isSessionEditor Then
			Dim iOldQuestionCount As Integer = _activeQList.QuestionCount
			Dim iOldEssayCount As Integer = _activeQList.QuestionCount(TTQuestionType.Essay)

			_questionList.MakeDirty()

			blade.Selected = True
			oQList.InsertQuestion()

			CheckQuestionListSize(iOldQuestionCount, iOldEssayCount, _activeQList)
		End If
	End Sub

	''' <summary>
	''' Blocked for sessions of type PocketPoint in session mode. After removal it selects the blade
	''' now at the same position, or the one before it. If neither exists, it clears the settings
	''' panel and disables and hides the chart and screenshot tools.
	''' </summary>
	Private Sub oQList_DeleteBlade(blade As QuestionBlade)
		If _isSessionEditor AndAlso _activeQList.BaseSession.SessionType = TTSessionType.PocketPoint Then
			Exit Sub
		End If

		If blade Is Nothing Then Exit Sub
		Dim win As Integer
		Dim newFocusBlade As QuestionBlade = Nothing

		_activeQList.MakeDirty()
		' blade.Index is treated as 1-based. Example: deleting the last of four blades gives Index
		' 4, so win = 3. Three items remain, so Items.Count > win fails and item 2 is selected.
		' Deleting the only blade gives win = 0 and no items, so nothing gets focus.
		win = blade.Index - 1
		' The question is removed from the model by its key first, then its blade is removed from
		' the view.
		_activeQList.Question(blade.Question.Base.Key).Remove()
		oQList.RemoveAt(win)

		If oQList.oQList.Items.Count > win Then
			oQList.oQList.Items.Item(win).Selected = True
			newFocusBlade = oQList.oQList.Items.Item(win)
		ElseIf win > 0 Then
			oQList.oQList.Items.Item(win - 1).selected = True
			newFocusBlade = oQList.oQList.Items.Item(win - 1)
		End If

		'Check to determine whether a blade has focus
		If newFocusBlade Is Nothing Then
			ucQuestionSettings.Clear()
			_currentBlade = Nothing
			btnScreenshot.Enabled = False
			btnChart.Enabled = False
			btnChart2.Enabled = False
			btnScreenshot2.Enabled = False
            ToggleScreenshots(False)
            ToggleCharts(False)
			ucQuestionSettings.Focus()
		Else
			'If the blade is still focused
            ucQuestionSettings.SetQuestion(newFocusBlade.Question, _narratives)
		End If
	End Sub

	''' <summary>
	''' Runs only in list mode. The copy goes into the master list by CopyQuestion and is then moved
	''' from the last position to just after the destination. For a version destination it is also
	''' added to that version. Afterwards the view is reloaded and the blade at the insert position
	''' is selected.
	''' </summary>
	Private Sub oQList_PasteBlade(source As QuestionBlade, destination As QuestionBlade)
		If _isSessionEditor Then Exit Sub
		If source Is Nothing Then Exit Sub
        Dim insertPosition As Integer = 0
        Dim iOldQuestionCount As Integer = _activeQList.QuestionCount
        Dim iOldEssayCount As Integer = _activeQList.QuestionCount(TTQuestionType.Essay)

        Dim question As TTQuestion = _questionList.CopyQuestion(source.Question.Base)
        If destination.IsVersion Then
            Dim version As TTVersion = CType(_activeQList, TTVersion)
            Dim newQuestion As TTVersionedQuestion = version.AddQuestion(question)
            insertPosition = version.IndexOf(destination.Question.Base) + 1
            ' Example: the destination is at index 2 of a five-question version. The added
            ' question sits at index 5 and moves to index 3.
            version.MoveQuestion(version.QuestionCount - 1, insertPosition)

            If newQuestion.Base.BaseQuestionType = TTQuestionType.MC Then
                ' For multiple-choice questions, the new versioned question takes the source's
                ' answer map, so its answer order matches the source within this version.
                Dim sourceQuestion As TTVersionedMultiChoiceQuestion = CType(version.Questions(version.IndexOf(source.Question.Base)), TTVersionedMultiChoiceQuestion)
                CType(newQuestion, TTVersionedMultiChoiceQuestion).MapAnswers(sourceQuestion.AnswerMap)
            End If
        Else
            insertPosition = _questionList.IndexOf(CType(destination.Question, TTQuestion)) + 1
            _questionList.MoveQuestion(_questionList.QuestionCount - 1, insertPosition)
        End If

        ' The view must be reloaded before selecting by position, so the blades reflect the new
        ' order.
        oQList.ShowQuestionList(_activeQList, False)

        oQList.oQList.Items(insertPosition).Selected = True
        CheckQuestionListSize(iOldQuestionCount, iOldEssayCount, _activeQList)
	End Sub

	''' <summary>
	''' Opens the editor on the expanded blade. It resets the loaded flag so navigation waits for
	''' ContentLoaded, and reloads the settings panel only if a different blade was shown there.
	''' </summary>
	Private Sub oQList_Expand(blade As QuestionBlade)
		ToggleHTMLEditor(True)
		_currentBlade = blade
		cboQuestions.SelectedItem = blade
		_editorQuestion = _currentBlade
		_questionHtmlLoaded = False
		oEditor.SetQuestion(_currentBlade.Question)
		If _settingsQuestion IsNot _currentBlade Then
			ucQuestionSettings.SetQuestion(_currentBlade.Question, _narratives)
			_settingsQuestion = _currentBlade
		End If
        ToggleImages(blade)
	End Sub

    ''' <summary>
    ''' Shows the standards icon when the question has any standards, and the grouped icon when it
    ''' belongs to a group.
    ''' </summary>
    Private Sub ToggleImages(blade As QuestionBlade)
        If blade.Question.Base.Standards.Count > 0 Then
            pbHasStandards.Visible = True
        Else
            pbHasStandards.Visible = False
        End If

        If Not IsNothing(blade.Question.Base.Group) Then
            pbIsGrouped.Visible = True
        Else
            pbIsGrouped.Visible = False
        End If
    End Sub

	Private Sub btnPin_Click(sender As Object, e As EventArgs) Handles btnPin.Click
		CloseQuestion()
	End Sub

	''' <summary>
	''' Also handles the editor's own CloseMe. It hides the editor panel, collapses the shared
	''' expanded blade, then flushes edits and closes the editor.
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
	''' Main selection handler. In session mode it re-syncs the chart and screenshot windows with
	''' the new blade according to their toggle buttons. If the editor is open on a different blade,
	''' it flushes the old question's edits and loads the new one. The settings panel reloads only
	''' when the blade changed, and fills the narratives from the parent session if none were
	''' gathered yet.
	''' </summary>
	Private Sub oQList_SelectionChanged(oBlade As QuestionBlade)
		ucQuestionSettings.LoseFocus()
		_currentBlade = oBlade
		cboQuestions.SelectedItem = oBlade

		If _isSessionEditor Then
			If TTStyle.IsNewUI Then
				ToggleScreenshots(btnScreenshot2.Pressed)
				ToggleCharts(btnChart2.Pressed)
			Else
				ToggleScreenshots(btnScreenshot.Selected)
				ToggleCharts(btnChart.Selected)
			End If
		End If

		' A Nothing selection hides the editor panel, so the block below, which dereferences
		' oBlade, is skipped.
		If oBlade Is Nothing Then ToggleHTMLEditor(False)

		If pnlEditor.Visible Then
			Dim qList As TTSession
			Dim qVersion As TTVersion
			If oBlade.Question.Parent.QuestionListType = QuestionListTypeEnum.Version Then
				qVersion = CType(oBlade.Question.Parent, TTVersion)
			Else
				qList = CType(oBlade.Question.Parent, TTSession)
			End If

			If _editorQuestion Is oBlade Then Exit Sub

			_editorQuestion = oBlade
            ' Saving before SetQuestion sends pending edits to the previous question rather than
            ' the new one.
            oEditor.SaveQuestionChanges()
			_questionHtmlLoaded = False
			oEditor.SetQuestion(oBlade.Question)
		End If

		If oBlade Is Nothing Then
			ucQuestionSettings.Clear()
			_settingsQuestion = Nothing
		ElseIf _settingsQuestion IsNot oBlade Then
            Dim session As TTSession = TryCast(oBlade.Question.Parent, TTSession)
            ' When the parent is a version, TryCast gives Nothing and the null-conditional
            ' comparison gives Nothing, which AndAlso treats as False, so no narratives are loaded
            ' from it.
            If session?.NarrativeCount > 0 AndAlso _narratives.Count = 0 Then
                For Each narrative In CType(oBlade.Question.Parent, TTSession).Narratives
                    If Not _narratives.Contains(narrative) Then _narratives.Add(narrative)
                Next
            End If
            ucQuestionSettings.SetQuestion(oBlade.Question, _narratives)
			_settingsQuestion = oBlade
		End If

		' The screenshot buttons are enabled only for a question that has a screenshot.
		btnScreenshot.Enabled = If(oBlade IsNot Nothing, oBlade.Question.Base.HasScreenshot, False)
		btnScreenshot2.Enabled = btnScreenshot.Enabled
	End Sub

	Private Sub btnStandards_Click(sender As System.Object, e As System.EventArgs) Handles btnStandards.Click
		If g_frmMain IsNot Nothing Then g_frmMain.ShowStandardsView(oQList, _activeQList, _isSessionEditor)
	End Sub

    Private Sub btnNarratives_Click(sender As Object, e As EventArgs) Handles btnNarratives.Click
        If g_frmMain IsNot Nothing Then g_frmMain.ShowNarrativesView(oQList, _activeQList, ucQuestionSettings, _isSessionEditor)
    End Sub

	''' <summary>
	''' Prints the whole list. When the combo box shows a version (index above 0, with the master at
	''' 0), printing starts at that version.
	''' </summary>
	Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click, btnPrint2.Click
		Dim frmPrint As New frmPrintQuestionList(_questionList)
		If cboVersion.Visible AndAlso cboVersion.SelectedIndex > 0 Then
			frmPrint.InitialVersion = CType(cboVersion.SelectedItem, TTVersion)
		End If
		frmPrint.ShowDialog()
	End Sub

    ''' <summary>
    ''' A Text change on the selected blade resets its combo entry so the label redraws. A
    ''' QuestionType change reloads the whole settings panel, and other properties are forwarded to
    ''' it by name.
    ''' </summary>
    Private Sub BladePropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles _currentBlade.PropertyChanged
        Dim blade As QuestionBlade = CType(cboQuestions.SelectedItem, QuestionBlade)
        If _currentBlade Is blade AndAlso e.PropertyName = "Text" Then _blades.ResetItem(cboQuestions.SelectedIndex)
        If e.PropertyName = "QuestionType" Then
            'when the question type is changed
            'update the ucSettings panels
            ucQuestionSettings.SetQuestion(_currentBlade.Question, _narratives)
        Else
            ucQuestionSettings.BladePropertyChanged(e.PropertyName)
        End If
    End Sub

	''' <summary>
	''' The editor's bullets are refreshed only while the editor is open.
	''' </summary>
	Private Sub BulletStyleChanged() Handles ucQuestionSettings.BulletStyleChanged
		If pnlEditor.Visible Then oEditor.UpdateBulletStyle()
	End Sub

	''' <summary>
	''' Keeps the number label, blade selection, narrative label, scroll position and icons in step
	''' with the combo box. Example with five items: index 0 disables Previous, index 4 disables
	''' Next, and a single item disables both.
	''' </summary>
	Private Sub cboQuestions_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboQuestions.SelectedIndexChanged
		'changing the combo box question index checks that the question selected
		'Is Not the same as the current selected question blade
        Dim questionBlade As QuestionBlade = CType(cboQuestions.SelectedItem, QuestionBlade)

        If questionBlade IsNot Nothing Then
            lblQuestionNum.Text = cboQuestions.SelectedIndex + 1 & "."

            'Select the new question
            If cboQuestions.Visible AndAlso Not questionBlade.Selected Then
                questionBlade.Selected = True
            End If

			' Finds the narrative by matching GUID among the gathered narratives; with no match,
			' the prompt text is shown.
			Dim narrative As TTNarrative = _narratives.Find(Function(s) s.GUID = questionBlade.Question.NarrativeGUID)
			If narrative IsNot Nothing Then
				lblNarrativeBlade.Text = narrative.title
			Else
				lblNarrativeBlade.Text = My.Resources.Localization.SelectNarrative
			End If

            oQList.oQList.ScrollIntoView(questionBlade)
            ToggleImages(questionBlade)
        End If

		'determine whether or not to enable the btns
		btnPreviousQuestion.Enabled = True
		btnNextQuestion.Enabled = True

		'disable the previous question btn if first quesiton
		If cboQuestions.SelectedIndex = 0 Then
			btnPreviousQuestion.Enabled = False
		End If

		'disable the next question btn if last question
		If cboQuestions.SelectedIndex = cboQuestions.Items.Count - 1 Then
			btnNextQuestion.Enabled = False
		End If
	End Sub

	Private Sub FakeBlade_DoubleClick(sender As Object, e As EventArgs) Handles pnlExpandedBlade.DoubleClick, lblQuestionNum.DoubleClick, pbIsGrouped.DoubleClick, pbHasStandards.DoubleClick
		CloseQuestion()
	End Sub

	''' <summary>
	''' Delete is allowed only while the editor is closed and the session is not of type
	''' PocketPoint. Duplicate and list preferences are set only in list mode, so in session mode
	''' Duplicate keeps the state Load gave it.
	''' </summary>
	Private Sub mnuQuestion_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuQuestion.Opening
        If Not pnlEditor.Visible AndAlso Not (_isSessionEditor AndAlso _activeQList.BaseSession.SessionType = TTSessionType.PocketPoint) Then
            mnuQuestionDelete.Enabled = oQList.HasCurrent

        Else : mnuQuestionDelete.Enabled = False
        End If

		If Not _isSessionEditor Then
			mnuQuestionDuplicate.Enabled = oQList.HasCurrent
			mnuUpdateQuestionListPreferences.Enabled = True
		Else
			mnuUpdateQuestionListPreferences.Enabled = False
		End If

	End Sub

	Private Sub mnuQuestionDuplicate_Click(sender As System.Object, e As System.EventArgs) Handles mnuQuestionDuplicate.Click
		' Also reached by Ctrl+D, which skips the menu's Opening event, so the Enabled check uses
		' whatever state the menu last had.
		If mnuQuestionDuplicate.Enabled Then oQList.Duplicate()
	End Sub

	Private Sub mnuQuestionAdd_Click(sender As System.Object, e As System.EventArgs) Handles mnuQuestionAdd.Click
		' Also reached by Ctrl+N with Nothing arguments. Load disables this item in session mode,
		' which blocks the shortcut too.
		If mnuQuestionAdd.Enabled Then
			Dim iOldQuestionCount As Integer = _activeQList.QuestionCount
			Dim iOldEssayCount As Integer = _activeQList.QuestionCount(TTQuestionType.Essay)

			_questionList.MakeDirty()
			oQList.InsertQuestion()

			CheckQuestionListSize(iOldQuestionCount, iOldEssayCount, _activeQList)
		End If
	End Sub

	Private Sub mnuQuestionDelete_Click(sender As System.Object, e As System.EventArgs) Handles mnuQuestionDelete.Click
		' A Nothing sender means the Delete key. Then a question is deleted only when the blade
		' list has focus, so Delete pressed elsewhere does not remove one.
		If sender IsNot Nothing Then
			oQList.Delete()
		Else
			' Delete key pressed
			If oQList.IsFocused Then
				oQList.Delete()
			End If
		End If
	End Sub

	''' <summary>
	''' After a version is added, the combo box is rebuilt and its last entry is selected.
	''' </summary>
	Private Sub mnuVersionsAdd_Click(sender As Object, e As EventArgs) Handles mnuVersionsAdd.Click
		If frmVersionAdd.Display(_questionList) = Windows.Forms.DialogResult.OK Then
			UpdateVersions()
			cboVersion.SelectedIndex = cboVersion.Items.Count - 1
		End If
	End Sub

	''' <summary>
	''' Returns True when any question of the version appears in fewer than two version lists.
	''' </summary>
	Private Function HasUniqueQuestions(version As TTVersion) As Boolean
		Dim q As TTVersionedQuestion

		For Each q In version.Questions
            If q.Base.VersionList.Count < 2 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Only for a version. It records that version's question and essay counts before the edit
    ''' dialog, then rebuilds the combo box, restores the previous index and checks size limits
    ''' against the edited version. SelectedItem.Code is resolved by late binding.
    ''' </summary>
    Private Sub mnuVersionsEdit_Click(sender As Object, e As EventArgs) Handles mnuVersionsEdit.Click
        Dim oType As DialogResult
        Dim questionsExisting As Integer
        Dim essaysExisting As Integer
		Dim questionVersion As TTVersion


		If _activeQList.QuestionListType <> QuestionListTypeEnum.Version Then Exit Sub

		Dim oldSelectedIndex = cboVersion.SelectedIndex

		questionVersion = _questionList.Version(CStr(cboVersion.SelectedItem.Code))

		questionsExisting = 0
		essaysExisting = 0
		If Not (IsNothing(questionVersion)) Then
			questionsExisting = questionVersion.QuestionCount
			essaysExisting = questionVersion.QuestionCount(TTQuestionType.Essay)
		End If

		oType = frmVersionEdit.Display(_questionList, cboVersion.SelectedItem.Code)
		If oType = Windows.Forms.DialogResult.OK Then
			UpdateVersions()
			cboVersion.SelectedIndex = oldSelectedIndex
			CheckQuestionListSize(questionsExisting, essaysExisting, _questionList.Version(CStr(cboVersion.SelectedItem.Code)))
		End If
	End Sub

	''' <summary>
	''' Only for a version. If the session has more than one version and this version has unique
	''' questions, there are three answers. Yes calls RemoveVersion with True as its second
	''' argument. No falls through to the one-argument call. Any other answer cancels. Otherwise the
	''' user gets an OK/Cancel confirmation.
	''' </summary>
	Private Sub mnuVersionsDelete_Click(sender As Object, e As EventArgs) Handles mnuVersionsDelete.Click
		If _activeQList.QuestionListType <> QuestionListTypeEnum.Version Then Exit Sub
		Dim oDelete As DialogResult

		If _activeQList.BaseSession.VersionCount <> 1 AndAlso HasUniqueQuestions(CType(_activeQList, TTVersion)) Then
			Select Case TTMsgBox.ShowForm(My.Resources.Localization.DeleteVersion_UniqueQuestions_Confirm, MsgBoxStyle.YesNoCancel, My.Resources.Localization.DeleteVersion)
				Case Windows.Forms.DialogResult.Yes
					_questionList.RemoveVersion(CType(_activeQList, TTVersion), True)
					' Clearing _activeQList before UpdateVersions lets the rebinding select the
					' master list.
					_activeQList = Nothing
					UpdateVersions()
					_questionList.MakeDirty()

					ucQuestionSettings.Clear()
					If Not IsNothing(_currentBlade) Then ucQuestionSettings.SetQuestion(_currentBlade.Question, _narratives)

					Exit Sub
				Case Windows.Forms.DialogResult.No
					' Do nothing.  Continue to delete version
				Case Else
					Exit Sub
			End Select
			_questionList.RemoveVersion(CType(_activeQList, TTVersion))
			_activeQList = Nothing
			UpdateVersions()
			_questionList.MakeDirty()
			ucQuestionSettings.Clear()
			If Not IsNothing(_currentBlade) Then ucQuestionSettings.SetQuestion(_currentBlade.Question, _narratives)
		Else
			oDelete = TTMsgBox.ShowForm(My.Resources.Localization.DeleteVersionConfirmation, MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteVersion)
			If oDelete = Windows.Forms.DialogResult.OK Then
				_questionList.RemoveVersion(CType(_activeQList, TTVersion))
				_activeQList = Nothing
				UpdateVersions()
				_questionList.MakeDirty()
				ucQuestionSettings.Clear()
				If Not IsNothing(_currentBlade) Then ucQuestionSettings.SetQuestion(_currentBlade.Question, _narratives)
			End If
		End If
	End Sub

	Private Sub mnuVersionsRename_Click(sender As Object, e As EventArgs) Handles mnuVersionsRename.Click
		frmVersionRename.Display(_questionList)
		UpdateVersions()
	End Sub

	Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
		Save()
	End Sub

	''' <summary>
	''' Add is disabled once the combo box holds more than 20 entries. Example: master plus 20
	''' versions makes 21 entries, so no more can be added; master plus 19 still allows one more.
	''' Delete and Edit apply only when a version entry is selected.
	''' </summary>
	Private Sub mnuVersions_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuVersions.Opening
		Dim qlist As ITTQuestionList = CType(cboVersion.SelectedItem, ITTQuestionList)

		If cboVersion.Items.Count > 20 Then
			mnuVersionsAdd.Enabled = False
		Else
			mnuVersionsAdd.Enabled = True
		End If

		If Not cboVersion.Enabled Then
			mnuVersionsRename.Enabled = False
			mnuVersionsDelete.Enabled = False
			mnuVersionsEdit.Enabled = False
		Else
			mnuVersionsRename.Enabled = True
			mnuVersionsDelete.Enabled = False
			mnuVersionsEdit.Enabled = False
			If qlist.QuestionListType = QuestionListTypeEnum.Version Then
				mnuVersionsDelete.Enabled = True
				mnuVersionsEdit.Enabled = True
			End If
		End If
	End Sub

	''' <summary>
	''' Lists the importable questions, skipping info slides and questions of type None, all checked
	''' by default. On OK, each checked question is copied into the master list, optionally
	''' templated, and added to every version when "apply to all" is checked, or else to the active
	''' version if one is shown. Size limits are then checked for the master list and each version.
	''' </summary>
	Private Sub SelectQuestionsToImport(session As TTSession, Optional applyTemplate As Boolean = True)
		If session Is Nothing Then Exit Sub
		If session.QuestionCount = 0 Then
			TTMsgBox.ShowForm(My.Resources.Localization.NoValidQuestions, MsgBoxStyle.OkOnly, My.Resources.Localization.ImportComplete)
			Exit Sub
		End If

        Dim qBase As TTQuestion
        Dim oObject As ListviewObject
        ' Counts taken before importing, for the limit check afterwards.
        Dim questionsExisting As Integer = _questionList.QuestionCount
        Dim essaysExisting As Integer = _questionList.QuestionCount(TTQuestionType.Essay)
        Dim numQuestionsPerVersion As New List(Of Integer)
        Dim essayCountPerVersion As New List(Of Integer)
        Dim li As Integer
        Dim lii As Integer
        Dim liii As Integer
        Dim liv As Integer
        Dim iProgress As Integer

        'add the questions to the session
        Dim oForm As New frmImportQuestionList
        oForm.lbxQuestions.Items.Clear()
		For li = 0 To session.QuestionCount - 1 'add questions listbox
			If Not session.Question(li).TPQuestionType = TTQuestionType.INFO_SLIDE Then
				If Not session.Question(li).TPQuestionType = TTQuestionType.None Then
					oObject = New ListviewObject
					oObject.DisplayText = (session.Question(li).Text)
					' Index keeps the position in the source session, because skipped questions
					' shift list box positions. Example: an info slide at 0 and questions at 1 and
					' 2 give list items 0 and 1 with Index 1 and 2.
					oObject.Index = li
					oForm.lbxQuestions.Items.Add(oObject, True)
				End If
			End If
		Next

		If oForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
			Dim progform As TTUI.frmProgress = TTUI.frmProgress.GetForm()
			iProgress = progform.StartProgress(My.Resources.Localization.ImportingQuestions, True, False, False)

			' Per-version counts are stored in version order before any question is added, so
			' position liv lines up with Version(liv) later.
			If oForm.chkApplyAllVersions.Checked Then
				For Each oVersion As TTVersion In _questionList.Versions
					numQuestionsPerVersion.Add(oVersion.QuestionCount)
					essayCountPerVersion.Add(oVersion.QuestionCount(TTQuestionType.Essay))
				Next
			End If

			'add the selected questions to session
			For li = 0 To oForm.lbxQuestions.Items.Count - 1 'scan listbox for checked items
				If oForm.lbxQuestions.GetItemChecked(li) Then 'if checked, add
					oObject = CType(oForm.lbxQuestions.Items(li), ListviewObject)
					If Not session.Question(oObject.Index) Is Nothing Then
                        qBase = _questionList.CopyQuestion(session.Question(oObject.Index))
                        If applyTemplate Then qBase.ApplyTemplate()

                        If Not qBase Is Nothing AndAlso oForm.chkApplyAllVersions.Checked Then
							For lii = 0 To _questionList.VersionCount - 1
                                _questionList.Version(lii).AddQuestion(qBase)
							Next
                        ElseIf _activeQList.BaseSession.HasVersions AndAlso Not _activeQList.IsMasterList AndAlso qBase IsNot Nothing Then
                            CType(_activeQList, TTVersion).AddQuestion(qBase)
                        End If
                    End If
                    qBase = Nothing
				End If
			Next li

			progform.StopProgress(iProgress)
			'add the questions to the question list
			oQList.ShowQuestionList(_activeQList, False)
			CheckQuestionListSize(questionsExisting, essaysExisting, _questionList)

			If oForm.chkApplyAllVersions.Checked Then
				For liv = 0 To _questionList.VersionCount - 1
					Dim iOldQuestionCount = numQuestionsPerVersion(liv)
					Dim iOldEssayCount = essayCountPerVersion(liv)
					' Stops at the first version over a limit, so the message appears at most once
					' for versions.
					If Not (CheckQuestionListSize(iOldQuestionCount, iOldEssayCount, _questionList.Version(liv))) Then
						Exit For
					End If
				Next
			End If
		End If
		oForm.Dispose()
	End Sub

	''' <summary>
	''' Every text change marks the list dirty. Matching questions also reload the settings panel.
	''' </summary>
	Private Sub QuestionTextChanged() Handles oEditor.QuestionTextChanged
		If _questionList IsNot Nothing Then _questionList.MakeDirty()
		If _currentBlade.QuestionType = QuestionBladeType.MATCHING Then
            ucQuestionSettings.SetQuestion(_currentBlade.Question, _narratives)
		End If
	End Sub

	Private Sub AnswersChanged() Handles oEditor.AnswersChanged
		If _questionList IsNot Nothing Then _questionList.MakeDirty()
        ucQuestionSettings.SetQuestion(_currentBlade.Question, _narratives)
	End Sub


	''' <summary>
	''' Warns only when a change crosses a limit: from 250 or fewer questions to more than 250, or
	''' from 50 or fewer essays to more than 50. The master list is never checked. Example: 250 to
	''' 251 warns; 260 to 261 does not. It returns False after showing the message.
	''' </summary>
	Private Function CheckQuestionListSize(iOldQuestionCount As Integer, iOldEssayCount As Integer, questionList As ITTQuestionList) As Boolean
		If Not (questionList.IsMasterList) AndAlso ((iOldQuestionCount <= 250 AndAlso questionList.QuestionCount > 250) OrElse (iOldEssayCount <= 50 AndAlso questionList.QuestionCount(TTQuestionType.Essay) > 50)) Then
			DisplayQuestionListSizeMsg()
			Return False
		Else
			Return True
		End If
	End Function

	Private Sub DisplayQuestionListSizeMsg()
        TTMsgBox.ShowForm(My.Resources.Localization.QuestionListSizeMessage, MsgBoxStyle.OkOnly, "", Nothing, "OK")
    End Sub

    ''' <summary>
    ''' These handlers copy each value edited in the settings panel onto the current blade.
    ''' </summary>
    Private Sub ucQuestionSettings_QuestionAccValue(sVal As String) Handles ucQuestionSettings.QuestionAccValue
        _currentBlade.AccValue = sVal
    End Sub
    Private Sub ucQuestionSettings_QuestionCorrectText(sCorrectText As String) Handles ucQuestionSettings.QuestionCorrectText
        _currentBlade.CorrectText = sCorrectText
    End Sub
    Private Sub ucQuestionSettings_Narrative(narrTitle As String) Handles ucQuestionSettings.Narrative
        _currentBlade.NarrativeTitle = narrTitle
    End Sub
    Private Sub ucQuestionSettings_QuestionIsFalse() Handles ucQuestionSettings.QuestionIsFalse
        _currentBlade.IsFalse = True
    End Sub
    Private Sub ucQuestionSettings_QuestionIsNeither() Handles ucQuestionSettings.QuestionIsNeither
        _currentBlade.IsNeither = True
    End Sub
    Private Sub ucQuestionSettings_QuestionIsTrue() Handles ucQuestionSettings.QuestionIsTrue
        _currentBlade.IsTrue = True
    End Sub

    Private Sub ucQuestionSettings_QuestionTypeChanged() Handles ucQuestionSettings.QuestionTypeChanged
        ' Reapplies the blade's own type, forcing it to rebuild for that type.
        _currentBlade.ForceQuestionType(_currentBlade.QuestionType)
    End Sub

    Private Sub ucQuestionSettings_QuestionKeywords(sVal As String) Handles ucQuestionSettings.QuestionKeywords
        _currentBlade.Keywords = sVal
    End Sub

    Private Sub ucQuestionSettings_QuestionMaxValue(sVal As String) Handles ucQuestionSettings.QuestionMaxValue
        _currentBlade.MaxValue = sVal
    End Sub

    Private Sub ucQuestionSettings_QuestionMinValue(sVal As String) Handles ucQuestionSettings.QuestionMinValue
        _currentBlade.MinValue = sVal
    End Sub

    ''' <summary>
    ''' Flushes the editor first so the preview shows the latest text.
    ''' </summary>
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
		oEditor.SaveQuestionChanges()

		Dim frmPreview As New frmQuestionPreview

		frmPreview.SetQuestion(_currentBlade.Question)
		frmPreview.ShowDialog()
	End Sub

	Sub ShowingAgain() Implements iTTPhoenixChild.ShowingAgain
	End Sub

    ''' <summary>
    ''' Load sets KeyPreview, so these keys reach the form before the focused control. Ctrl+N adds,
    ''' Delete takes the keyboard branch of the delete handler and leaves Handled False so the
    ''' focused control still gets the key, and Ctrl+D duplicates.
    ''' </summary>
    Private Sub frmQuestionListEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.N Then
            mnuQuestionAdd_Click(Nothing, Nothing)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete Then
            mnuQuestionDelete_Click(Nothing, Nothing)
            e.Handled = False
        ElseIf e.Control AndAlso e.KeyCode = Keys.D Then
            mnuQuestionDuplicate_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' In session mode it hides versions, save and print, disables add, duplicate and import, and
    ''' shows the chart and screenshot tools; delete stays blocked for PocketPoint sessions. It
    ''' reads _activeQList.BaseSession, so ShowQuestionList must run before the form loads in
    ''' session mode.
    ''' </summary>
    Private Sub frmQuestionListEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KeyPreview = True

        If _isSessionEditor Then
            oEditor.IsSessionEditor = True
            btnVersions.Visible = False
            btnVersions2.Visible = False
            mnuQuestionAdd.Enabled = False
            mnuQuestionDuplicate.Enabled = False
            mnuQuestionDelete.Enabled = Not _activeQList.BaseSession.SessionType = TTSessionType.PocketPoint
            mnuImport.Enabled = False
            btnSave.Visible = False
            btnPrint.Visible = False
            btnPrint2.Visible = False
            btnChart.Visible = True
            btnChart2.Visible = True
            btnScreenshot.Visible = True
            btnScreenshot2.Visible = True
        Else
            btnChart.Visible = False
            btnChart2.Visible = False
            btnScreenshot.Visible = False
            btnScreenshot2.Visible = False
        End If
	End Sub

    Private Sub btnScreenshot_Click(sender As Object, e As EventArgs) Handles btnScreenshot.Click
        ToggleScreenshots(btnScreenshot.Selected)
    End Sub

    ''' <summary>
    ''' Creates the screenshot window on first use, or after it was disposed, for the active list's
    ''' session. Its FormClosed handler resets both toggle buttons. Hiding rather than closing keeps
    ''' the same instance for reuse.
    ''' </summary>
    Private Sub ToggleScreenshots(show As Boolean)
        If show Then
            If IsNothing(_frmScreenshots) OrElse (_frmScreenshots.IsDisposed) Then
                _frmScreenshots = New frmScreenshots(_activeQList.BaseSession)
                AddHandler _frmScreenshots.FormClosed, AddressOf frmScreenshots_FormClosed
            End If
            If Not _currentBlade Is Nothing Then _frmScreenshots.Question = _currentBlade.Question
            If Not _frmScreenshots.Visible Then
                _frmScreenshots.Show(Me)
            End If
        Else
            If Not IsNothing(_frmScreenshots) AndAlso Not _frmScreenshots.IsDisposed Then _frmScreenshots.Hide()
        End If
	End Sub

	Private Sub frmScreenshots_FormClosed()
		btnScreenshot.Selected = False
		btnScreenshot2.Pressed = False
	End Sub

	Private Sub btnChart_Click(sender As Object, e As EventArgs) Handles btnChart.Click
		ToggleCharts(btnChart.Selected)
	End Sub

	''' <summary>
	''' Acts only with a current blade. The window is recreated if disposed, and reloaded with the
	''' current question every time it is shown.
	''' </summary>
	Private Sub ToggleCharts(show As Boolean)
        If show Then
            If _currentBlade IsNot Nothing Then
                If IsNothing(_frmCharts) OrElse _frmCharts.IsDisposed Then
                    _frmCharts = New TurningPoint_Anywhere.frmResults(CType(g_oSettings, TurningPoint_Anywhere.iTTTPAWSettings), _currentBlade.Question)
                    _frmCharts.IsSessionEditor = True
                End If
                _frmCharts.UpdateData(_currentBlade.Question, Nothing, True)
                If Not _frmCharts.Visible Then _frmCharts.Show(Me)
            End If
        Else
            If Not IsNothing(_frmCharts) AndAlso Not _frmCharts.IsDisposed Then _frmCharts.Hide()
        End If
	End Sub

	Private Sub frmCharts_FormClosed() Handles _frmCharts.FormClosed
		btnChart.Selected = False
		btnChart2.Pressed = False
	End Sub

	''' <summary>
	''' Lets the next and previous buttons work once the editor has loaded its content.
	''' </summary>
	Private Sub HandleQuestionHtmlLoaded() Handles oEditor.ContentLoaded
		_questionHtmlLoaded = True
	End Sub

	''' <summary>
	''' Ignores clicks until the editor has loaded, so the user cannot step past questions mid-load.
	''' Changing SelectedIndex runs cboQuestions_SelectedIndexChanged, which selects the matching
	''' blade.
	''' </summary>
	Private Sub btnNextQuestion_Click(sender As Object, e As EventArgs) Handles btnNextQuestion.Click
		If Not _questionHtmlLoaded Then Exit Sub

		If cboQuestions.SelectedIndex <> cboQuestions.Items.Count - 1 Then 'not last question in list
			cboQuestions.SelectedIndex += 1
		End If
	End Sub

	Private Sub btnPreviousQuestion_Click(sender As Object, e As EventArgs) Handles btnPreviousQuestion.Click
		If Not _questionHtmlLoaded Then Exit Sub

		If cboQuestions.SelectedIndex <> 0 Then 'not first question in list
			cboQuestions.SelectedIndex -= 1
		End If
	End Sub

	''' <summary>
	''' The editor panel and the save and cancel docks are never shown together.
	''' </summary>
	Private Sub ToggleHTMLEditor(display As Boolean)
		pnlEditor.Visible = display
		pnlSaveDock.Visible = Not display
		pnlCancelDock.Visible = Not display
		pnlQuestionToggle.Visible = display
		pnlCloseQuestion.Visible = display
    End Sub

    ''' <summary>
    ''' Stores each section's expanded state in the global settings, so the next editor opens with
    ''' the same layout.
    ''' </summary>
    Private Sub ucQuestionSettings_SettingsPaneChanged() Handles ucQuestionSettings.SettingsPaneChanged
		If _inCreation Then Exit Sub
		g_oSettings.QuestionOptionsExpanded = ucQuestionSettings.QuestionOptionsExpanded
		g_oSettings.PollingOptionsExpanded = ucQuestionSettings.PollingOptionsExpanded
		g_oSettings.GroupingOptionsExpanded = ucQuestionSettings.GroupingOptionsExpanded
		g_oSettings.ScoringOptionsExpanded = ucQuestionSettings.ScoringOptionsExpanded
	End Sub

	Private Sub mnuQuestionListWizard_Click(sender As Object, e As EventArgs) Handles mnuQuestionListWizard.Click
		Dim frmWizard As New frmQuestionListWizard(_questionList)
		frmWizard.Show()
	End Sub

	''' <summary>
	''' The upper-cased extension without its dot is kept for analytics, while the import is chosen
	''' by the lower-cased extension. Example: "Quiz.DOCX" gives "DOCX" and matches ".docx". A zip
	''' is imported as a document but recorded as "QTI". The parser temp folder is deleted whether
	''' or not the import worked.
	''' </summary>
	Private Sub mnuImport_Click(sender As Object, e As EventArgs) Handles mnuImport.Click
		Dim dlg As New OpenFileDialog
		Dim extension As String = ""
        Dim session As TTSession = Nothing

        dlg.Filter = "All Files|*.tpqx;*.tpq;*.tky;*.tpz;*.tpzx;*.tkz;*.tqz;*.rtf;*.zip;*.doc;*.docx;*.docm" _
			& "|Document Files|*.doc;*.docx;*.docm" _
			& "|" & My.Application.Info.ProductName & " Files|*.tpqx;*.tpq;*.tky;*.tpz;*.tpzx;*.tkz;*.tqz;" _
            & "|Question List Files|*.tpqx;*.tpq;*.tky" _
			& "|Session Files|*.tpz;*.tpzx;*.tkz" _
            & "|QuestionPoint Files|*.tqz" _
			& "|Rich Text Files|*.rtf" _
			& "|QTI File|*.zip"

        dlg.FilterIndex = 1


        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim importTime As DateTime = Now

			extension = UCase(System.IO.Path.GetExtension(dlg.FileName))
			' A file without an extension gives an empty string, which stays empty.
			If extension.Length > 1 Then
				extension = extension.Substring(1)
			Else
				extension = ""
			End If

			Select Case LCase(Path.GetExtension(dlg.FileName))
				Case ".tpqx", ".tpq", ".tky"
					session = QuestionListImports.ImportTQL(dlg.FileName, Repository.WorkingQuestionListImportPath)
				Case ".tpz", ".tpzx", ".tkz"
					session = QuestionListImports.ImportSessionQuestions(dlg.FileName)
				Case ".tqz"
					session = QuestionListImports.ImportQuestionPoint(dlg.FileName)
				Case ".rtf"
					session = QuestionListImports.ImportRTFFile(dlg.FileName)
				Case ".doc", ".docx", ".docm"
					session = QuestionListImports.ImportFile(dlg.FileName)
                Case ".zip"
                    session = QuestionListImports.ImportFile(dlg.FileName)
                    extension = "QTI"
            End Select

			If Not (session Is Nothing) Then
				' Records the import's type, elapsed milliseconds and question count before the
				' selection dialog opens.
				Analytics.AddQuestionListImport(extension, (Now - importTime).TotalMilliseconds, session.QuestionCount)
				SelectQuestionsToImport(session)
			End If
			DeleteIfExists(Repository.PrintingTempDirectory & "Parser\")
		End If
	End Sub

	Private Sub btnCloseQuestion_Click(sender As Object, e As EventArgs) Handles btnCloseQuestion.Click
		CloseQuestion()
	End Sub

	Sub DisplayHelp() Implements iTTPhoenixChild.DisplayHelp
		If _isSessionEditor Then
			TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.SessionEditor)
		Else
			TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.QuestionEditor)
		End If
	End Sub

	''' <summary>
	''' The blade list is reloaded only when the dialog reports a change.
	''' </summary>
	Private Sub mnuUpdateQuestionListPreferences_Click(sender As Object, e As EventArgs) Handles mnuUpdateQuestionListPreferences.Click
		Dim updatePrefs As New frmUpdateQuestionListPreferences
		updatePrefs.QuestionList = _activeQList
		updatePrefs.ShowDialog(Me)
		If updatePrefs.IsChanged Then
			oQList.ShowQuestionList(_activeQList, False)
		End If
		updatePrefs.Dispose()
	End Sub

	''' <summary>
	''' This form offers no help link, so the link properties return False and empty strings.
	''' </summary>
	ReadOnly Property HasHelpLink As Boolean Implements iTTPhoenixChild.HasHelpLink
		Get
			Return False
		End Get
	End Property

	ReadOnly Property HelpLink As String Implements iTTPhoenixChild.HelpLink
		Get
			Return String.Empty
		End Get
	End Property

	ReadOnly Property HelpLinkText As String Implements iTTPhoenixChild.HelpLinkText
		Get
			Return String.Empty
		End Get
	End Property

	''' <summary>
	''' This overload takes the style argument and does nothing; the parameterless handler for the
	''' same event does the refresh.
	''' </summary>
	Private Sub BulletStyleChanged(newStyle As TTBulletStyle) Handles ucQuestionSettings.BulletStyleChanged
	End Sub

    Private Sub btnChart2_PressedStateChanged(sender As TurningControls.ToggleButton, args As TurningControls.ToggleButton.PressedStateChangeArgs) Handles btnChart2.PressedStateChanged
        ToggleCharts(btnChart2.Pressed)
    End Sub

    Private Sub btnScreenshot2_PressedStateChanged(sender As TurningControls.ToggleButton, args As TurningControls.ToggleButton.PressedStateChangeArgs) Handles btnScreenshot2.PressedStateChanged
        ToggleScreenshots(btnScreenshot2.Pressed)
    End Sub

    ''' <summary>
    ''' Applies to the new UI only. With versions, the title panel stops at the version container;
    ''' without them it spans the base panel less the label's offset.
    ''' </summary>
    Sub FixNewTop()
        If TTStyle.IsNewUI AndAlso _questionList IsNot Nothing Then
            If _questionList.VersionCount > 0 Then
                pnlNewTop.Width = pnlVersionContainer.Left
            Else
                pnlNewTop.Width = pnlBaseTop.Width - lblName2.Left
            End If
        End If
    End Sub

    Private Sub pnlBaseTop_Resize(sender As Object, e As EventArgs) Handles pnlBaseTop.Resize
        FixNewTop()
    End Sub

    Private Sub pnlButtons_LocationChanged(sender As Object, e As EventArgs) Handles pnlButtons.LocationChanged
        ' Example: label at 10 and buttons at 400 give width 380, leaving a right margin equal to
        ' the label's left offset.
        lblName2.Width = pnlButtons.Left - lblName2.Left * 2
    End Sub

    ''' <summary>
    ''' Loads responses from a fixed CSV into the global session, not into this form's list, after
    ''' clearing responders and participants. Each line splits into at most 11 fields. Each new
    ''' value in field 6 moves to the next question and clears its responses, and fields 8 and 10
    ''' become responder and response. Lines with an empty field 6 are skipped.
    ''' </summary>
    Sub RecoverData()
        Dim allLines() As String                    ' Put In Folder
        allLines = File.ReadAllLines("C:\users\jdoe\desktop\recover\client 5-29-19.csv")
        Dim questionIndex As Integer = -1, startTime As String = Nothing

        g_oSession.ClearResponders()
        g_oSession.ParticipantList.Clear()

        For Each line As String In allLines
            Dim lineParts() As String = Split(line, ",", 11)

            If Not String.IsNullOrEmpty(lineParts(6)) Then
                If lineParts(6) <> startTime Then
                    startTime = lineParts(6)
                    questionIndex += 1
                    g_oSession.Question(questionIndex).ClearResponses()
                End If
                g_oSession.Question(questionIndex).AddResponse(lineParts(8), lineParts(10), Now)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Skips the first two lines and splits each into at most six fields. Info-slide and wager rows
    ''' are ignored. Each new value in field 0 scores the previous question and moves on, and
    ''' reading stops once the groups outnumber the questions. Quotes, brackets and braces are
    ''' stripped from field 3, so ["A"] becomes A.
    ''' </summary>
    Sub RecoverData2()
        Dim allLines() As String                    ' Put In Folder
        allLines = File.ReadAllLines("C:\users\jdoe\desktop\recovery\recovery.csv")

        g_oSession.ClearResponses()
        g_oSession.ClearResponders()
        g_oSession.ParticipantList.Clear()
        g_oSession.Simulated = False

        Dim questionIndex As Integer = -1
        Dim lineIndex As Integer = 0, startTime As String = ""
        For Each line In allLines
            If lineIndex > 1 Then
                Dim lineParts() As String = Split(line, ",", 6)

                If lineParts(1) <> "INFO_SLIDE" AndAlso lineParts(2) <> "Original Wager" Then
                    If lineParts(0) <> startTime Then
                        If questionIndex > -1 Then g_oSession.Question(questionIndex).Score()
                        questionIndex += 1
                        startTime = lineParts(0)
                    End If

                    If g_oSession.QuestionCount <= questionIndex Then Exit For
                    Dim responder As String = lineParts(2)
                    Dim response As String = lineParts(3).Replace("""", "").Replace("[", "").Replace("]", "").Replace("{", "").Replace("}", "")
                    g_oSession.Question(questionIndex).AddResponse(responder, response, Now)
                End If
            End If
            lineIndex += 1
        Next

        ' Example with three questions and a fourth group: index 2 is scored at the group change,
        ' the index becomes 3 and the loop exits; 3 > 3 fails, so nothing is scored twice.
        If g_oSession.QuestionCount > questionIndex Then g_oSession.Question(questionIndex).Score()
    End Sub

    ''' <summary>
    ''' Reads one participant per line: fields 0 to 3 describe the responder, and each later field
    ''' is that participant's answer to one question. Limiting the split to 4 + QuestionCount fields
    ''' keeps any extra commas inside the last answer. Braces and quoted braces are stripped from
    ''' each answer.
    ''' </summary>
    Sub RecoverData3()
        Dim allLines() As String                    ' Put In Folder
        allLines = File.ReadAllLines("C:\users\jdoe\downloads\lams545.csv")

        For Each line In allLines
            Dim lineParts() As String = Split(line, ",", 4 + g_oSession.QuestionCount)

            g_oSession.AddResponder(lineParts(0), lineParts(1), lineParts(2), Nothing, lineParts(3))
            For questionIndex As Integer = 0 To g_oSession.QuestionCount - 1
                Dim response As String = lineParts(4 + questionIndex).Replace("""{""", "").Replace("{", "")
                response = response.Replace("""}""", "").Replace("}", "")
                g_oSession.Question(questionIndex).AddResponse(lineParts(0), response, Now)
            Next
        Next
    End Sub

    Private Sub ucQuestionSettings_EditHotSpot() Handles ucQuestionSettings.EditHotSpot
        ' Participants come from the global session when one exists, otherwise Nothing. The list
        ' is marked dirty only when the editor returns OK.
        Dim hotspotEditor As New frmHotSpotEditor(_currentBlade.Question.Base, _isSessionEditor, g_oSession?.ParticipantList?.Participants)
        If hotspotEditor.ShowDialog = DialogResult.OK Then _questionList.MakeDirty()
    End Sub

#Region "ListviewObject"
	''' <summary>
	''' Item for the import list box: ToString supplies the shown text, and Index maps the item back
	''' to its question in the source session.
	''' </summary>
	Private Class ListviewObject
		Private _displayText As String
		Private _index As Integer

		Public Property DisplayText() As String
			Get
				Return _displayText
			End Get
			Set(ByVal value As String)
				_displayText = value
			End Set
		End Property

		Public Property Index() As Integer
			Get
				Return _index
			End Get
			Set(ByVal value As Integer)
				_index = value
			End Set
		End Property

		Public Overrides Function ToString() As String
			Return _displayText
		End Function
	End Class
#End Region
End Class
End Namespace
