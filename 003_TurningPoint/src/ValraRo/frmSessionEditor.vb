' Windows Forms child screen for editing the questions of the current session inside a host that
' implements the TTUI child contract. ShowSession fills the version picker or hides it, and the
' question list control then drives the rest: its selection calls QuestionChanged, which loads the
' viewer and settings controls and makes a new QuestionBlade. Edits raised by the viewer or the
' settings control rescore the question and refresh its row in the list. The settings events wired
' in the constructor write through oBlade, so they rely on a question having been selected first.
Namespace TurningPoint.ValraRo
Public Class frmSessionEditor
    Implements TTUI.iTTPhoenixChild

    ''' <summary>
    ''' Declared WithEvents so oSession_SaveState can forward the session's save-state changes to
    ''' the host.
    ''' </summary>
    Private WithEvents oSession As Turning.TTSessionLibrary.TTSession = Nothing
    Private oVersion As Turning.TTSessionLibrary.TTVersion = Nothing
    ''' <summary>
    ''' Set only by QuestionChanged; the viewer's change handler and the Delete button both act on
    ''' it.
    ''' </summary>
    Private CurrentQuestion As Turning.TTSessionLibrary.ITTQuestion = Nothing
    ' The settings control hands its answer settings to the editor; here the main version's blade writes them to the question.
    Private oBlade As QuestionBlade = Nothing

#Region "Events"

    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm(ByVal newForm As Form) Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(ByVal newForm As Form) Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange(ByVal intStateType As TTUI.iTTPhoenixChild.eTTStateType, ByVal strMessage As String) Implements TTUI.iTTPhoenixChild.StatusChange

#End Region

    ''' <summary>
    ''' The identity check makes repeated calls from Activated cheap: passing the session already
    ''' shown rebuilds nothing.
    ''' </summary>
    Public Sub ShowSession(ByVal Session As Turning.TTSessionLibrary.TTSession)

        If oSession Is Session Then Exit Sub
        oSession = Session
        Me.oVersion = Nothing
        If oSession.VersionCount > 0 Then
            Me.pnlVersions.Visible = True
            Me.cboVersions.Items.Clear()
            Me.cboVersions.Items.Add("Master List")
            ' The loop variable is the oVersion field itself, so the field holds the last version
            ' when the loop ends.
            For Each oVersion In oSession.Versions
                Me.cboVersions.Items.Add(oVersion.Code)
            Next
            ' Moving the index from -1 to 0 raises SelectedIndexChanged, which resets oVersion and
            ' fills the list from the whole session.
            Me.cboVersions.SelectedIndex = 0
        Else
            Me.pnlVersions.Visible = False
            Me.tqlQuestionList.Populate(oSession)
        End If
        ' The host receives a mode change carrying the session name, whichever branch ran.
        RaiseEvent StatusChange(TTUI.iTTPhoenixChild.eTTStateType.eModeChange, oSession.Name)
    End Sub


    Private Sub UpdateForm()

        If Me.oVersion Is Nothing Then

        End If

    End Sub

    Private Sub cboVersions_SelectedIndexChanged(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles cboVersions.SelectedIndexChanged
        ' The literal must match the first entry added in ShowSession; every other entry is a
        ' version code looked up on the session.
        If Me.cboVersions.SelectedItem = "Master List" Then
            oVersion = Nothing
            Me.tqlQuestionList.Populate(oSession)
        Else
            Me.oVersion = oSession.Version(Me.cboVersions.SelectedItem)
            Me.tqlQuestionList.Populate(oVersion)
        End If

    End Sub

    Private Sub frmSessionEditor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs every time the form is activated; ShowSession returns at once if the global session
        ' is unchanged.
        ShowSession(Common.g_oSession)
    End Sub

    Private Sub tqlQuestionList_QuestionDelete(ByVal oQuestion As Turning.TTSessionLibrary.ITTQuestion) Handles tqlQuestionList.QuestionDelete

    End Sub

    Private Sub tqlQuestionList_QuestionsChanged(ByVal oList As List(Of Turning.TTSessionLibrary.ITTQuestion)) Handles tqlQuestionList.QuestionsChanged
        QuestionsChanged(oList)
    End Sub

    Private Sub tqlQuestionList_QuestionSelected(ByVal oQuestion As Turning.TTSessionLibrary.ITTQuestion) Handles tqlQuestionList.QuestionSelected
        QuestionChanged(oQuestion)
    End Sub

    ''' <summary>
    ''' Handles both answer and text edits, rescoring the current question before its list row is
    ''' redrawn.
    ''' </summary>
    Private Sub tqvQuestion_DataChanged() Handles tqvQuestion.AnswersChanged, tqvQuestion.QuestionTextChanged
        Dim oQuestion As Turning.TTSessionLibrary.ITTQuestion = CurrentQuestion
        oQuestion.Score()
        Me.tqlQuestionList.UpdateQuestion(oQuestion)
    End Sub

    Private Sub tqlQuestionList_ShowChart(ByVal oQuestion As Turning.TTSessionLibrary.ITTQuestion) Handles tqlQuestionList.ShowChart
        frmChart.ShowChart(oQuestion)
    End Sub

    Private Sub tqlQuestionList_ShowScreenshot(ByVal oQuestion As Turning.TTSessionLibrary.ITTQuestion) Handles tqlQuestionList.ShowScreenshot

    End Sub


    ''' <summary>
    ''' After the list changes, no question is selected, so the viewer and settings are emptied;
    ''' Delete is re-enabled only by the next selection.
    ''' </summary>
    Public Sub QuestionsChanged(ByVal oList As List(Of Turning.TTSessionLibrary.ITTQuestion))
        Me.tqvQuestion.SetQuestion(Nothing)
        Me.tqsQuestions.Clear()
        If oSession.QuestionCount = 1 Then Me.btnDelete.Enabled = False
    End Sub

    Public Sub QuestionChanged(ByVal NewQuestion As Turning.TTSessionLibrary.ITTQuestion)
        Me.tqvQuestion.SetQuestion(NewQuestion)
        If (Not NewQuestion Is Nothing) Then
            Me.tqsQuestions.SetQuestion(NewQuestion, oSession.Narratives)
            Me.btnDelete.Enabled = True
            CurrentQuestion = NewQuestion
            ' A fresh blade per selection; the constructor's handlers read the field when they
            ' fire, so they write to this question.
            oBlade = New QuestionBlade(NewQuestion)
        Else
            Me.tqsQuestions.Clear()
            CurrentQuestion = Nothing
            Me.btnDelete.Enabled = False
        End If
        If oSession.QuestionCount = 1 Then Me.btnDelete.Enabled = False

    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        tqlQuestionList.DeleteQuestion(CurrentQuestion)
    End Sub

#Region "Can be moved to tools and add customization to dock as method"
    ''' <summary>
    ''' The viewer is reloaded after rescoring so it shows the settings just changed.
    ''' </summary>
    Private Sub tqsQuestions_DataChanged(ByVal oQuestion As Turning.TTSessionLibrary.ITTQuestion) Handles tqsQuestions.DataChanged
        oQuestion.Score()
        Me.tqlQuestionList.UpdateQuestion(oQuestion)
        Me.tqvQuestion.SetQuestion(oQuestion)
    End Sub
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.DoubleBuffered = True
        Me.tqvQuestion.IsSessionEditor = True
        Me.tqsQuestions.IsInSessionEditor = True
        ' Each lambda reads oBlade when its event fires, not when it is wired, so settings go to
        ' the most recently selected question.
        AddHandler tqsQuestions.QuestionCorrectText, Sub(s) oBlade.CorrectText = s
        AddHandler tqsQuestions.QuestionKeywords, Sub(s) oBlade.Keywords = s
        AddHandler tqsQuestions.QuestionAccValue, Sub(s) oBlade.AccValue = s
        AddHandler tqsQuestions.QuestionMinValue, Sub(s) oBlade.MinValue = s
        AddHandler tqsQuestions.QuestionMaxValue, Sub(s) oBlade.MaxValue = s
        ' These three events carry no value; each only raises its own flag on the blade.
        AddHandler tqsQuestions.QuestionIsTrue, Sub() oBlade.IsTrue = True
        AddHandler tqsQuestions.QuestionIsFalse, Sub() oBlade.IsFalse = True
        AddHandler tqsQuestions.QuestionIsNeither, Sub() oBlade.IsNeither = True
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Close is refused only when the user cancels; Yes saves to the session's own FileName first,
    ''' and No or any other result closes without saving. With no session or no unsaved changes it
    ''' returns True at once.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        If Not Me.oSession Is Nothing Then
            If oSession.IsDirty Then
                Dim x As System.Windows.Forms.DialogResult = TTUI.TTMsgBox.ShowForm("Changes have been made to this Session. Would you like to Save those changes?", MsgBoxStyle.YesNoCancel, "Save Changes", Nothing, "OK")
                Select Case x
                    Case System.Windows.Forms.DialogResult.Yes
                        Lorvonia.Repository.Repository.SaveSessionFile(oSession, Nothing, oSession.FileName, True)
                        Return True
                    Case System.Windows.Forms.DialogResult.No
                        Return True
                    Case System.Windows.Forms.DialogResult.Cancel
                        Return False
                    Case Else
                        Return True
                End Select
            End If
        End If
        Return True
    End Function

    Public Sub StateChange(ByVal StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange

    End Sub

    ''' <summary>
    ''' NeedSaved is not passed on; the host receives a data-change notice with the session name and
    ''' works out the state itself.
    ''' </summary>
    Private Sub oSession_SaveState(ByVal NeedSaved As Boolean) Handles oSession.SaveState
        RaiseEvent StatusChange(TTUI.iTTPhoenixChild.eTTStateType.eDataChange, oSession.Name)
    End Sub

    ''' <summary>
    ''' The host, not this form, performs the close after CloseMe.
    ''' </summary>
    Private Sub btnDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDone.Click
        RaiseEvent CloseMe()
    End Sub

    Public Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain

    End Sub

    Public Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp
        TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.eTab)
    End Sub

    ''' <summary>
    ''' With no help link, the host relies on DisplayHelp, which opens the tab help page.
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
