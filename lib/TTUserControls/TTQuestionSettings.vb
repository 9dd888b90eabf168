Imports Turning.TTSessionLibrary
Imports TurningControls

''' <summary>
''' The settings pane of the question editor: four panes (question, polling, grouping and scoring
''' options) that the user opens and closes, filled from the question given to SetQuestion. Polling,
''' grouping and scoring options are written to the question at once; the answer settings that the
''' editor's question blade keeps (correct answers, keywords, values, true/false, narrative) are
''' raised as events for the editor to apply. DataChanged follows each setting that changed the question.
''' </summary>
Public Class TTQuestionSettings
    Inherits UserControl

    ''' <summary>
    ''' Raised after a header click shows or hides its pane; setting the Expanded properties from
    ''' code does not raise it.
    ''' </summary>
    Public Event SettingsPaneChanged()
    Public Event BulletStyleChanged(newStyle As TTBulletStyle)
    ''' <summary>
    ''' The answer events carry the field's raw text, unparsed, once it is committed by leaving the
    ''' field or pressing Enter.
    ''' </summary>
    Public Event QuestionCorrectText(sCorrectText As String)
    Public Event QuestionKeywords(sVal As String)
    Public Event QuestionAccValue(sVal As String)
    Public Event QuestionMinValue(sVal As String)
    Public Event QuestionMaxValue(sVal As String)
    ''' <summary>
    ''' Exactly one of these three is raised per user choice, for the radio button that became
    ''' checked.
    ''' </summary>
    Public Event QuestionIsTrue()
    Public Event QuestionIsFalse()
    Public Event QuestionIsNeither()
    Public Event QuestionTypeChanged()
    Public Event Narrative(narrTitle As String)
    Public Event EditHotSpot()
    ''' <summary>
    ''' Raised last after every committed change, carrying the question being edited.
    ''' </summary>
    Public Event DataChanged(oQuestion As ITTQuestion)

    Private _question As ITTQuestion
    Private _narratives As New List(Of TTNarrative)
    ''' <summary>
    ''' True while Clear or SetQuestion fill fields from code, so the change handlers ignore values
    ''' that did not come from the user.
    ''' </summary>
    Private _loading As Boolean
    Private _isInSessionEditor As Boolean
    ''' <summary>
    ''' Index 0 is question, 1 polling, 2 grouping and 3 scoring options; the Expanded properties
    ''' and SetQuestion rely on this order.
    ''' </summary>
    Private ReadOnly _panes(3) As TableLayoutPanel
    ''' <summary>
    ''' Text fields typed in since the last load or commit; membership means the editor has not yet
    ''' received that field's text.
    ''' </summary>
    Private ReadOnly _edited As New HashSet(Of TextBox)

    Friend cboBullet, cboNarrative As ComboBox
    Friend txtCorrect, txtKeywords, txtAcc, txtMin, txtMax, txtGroupName As TextBox
    Friend rdoTrue, rdoFalse, rdoNeither As RadioButton
    Friend btnHotSpot As StandardButton
    Friend chkCountdown, chkAnonymous, chkFirstResponse, chkShowResults, chkAllowDuplicates, chkTeam, chkInList, chkIndicator, chkSpeed As CheckBox
    Friend nudCountdown, nudResponseLimit, nudCorrect, nudIncorrect As NumericUpDown

    Public Property InTurningPoint As Boolean
    Public Property IsOffice2007 As Boolean
    Public Property HasTransition As Boolean

    Public Sub New()
        AutoScroll = True
        Dim titles() As String = {"Question Options", "Polling Options", "Grouping Options", "Scoring Options"}
        ' Built from 3 down to 0 because a top-docked control added later lays out above earlier
        ' ones, so each header lands above its pane and the panes read question, polling,
        ' grouping, scoring from the top.
        For i As Integer = 3 To 0 Step -1
            _panes(i) = New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2, .Padding = New Padding(4)}
            Controls.Add(_panes(i))
            ' The header's Tag holds its pane, so the shared click handler knows which pane to
            ' toggle.
            Dim header As New StandardButton With {.Dock = DockStyle.Top, .Height = 28, .Text = titles(i), .ButtonStyle = TurningButtonStyle.Tertiary, .Tag = _panes(i)}
            AddHandler header.Click, Sub(s, e)
                                         Dim body As Control = CType(CType(s, Control).Tag, Control)
                                         body.Visible = Not body.Visible
                                         RaiseEvent SettingsPaneChanged()
                                     End Sub
            Controls.Add(header)
        Next
        Dim questionPane As TableLayoutPanel = _panes(0), pollingPane As TableLayoutPanel = _panes(1), groupingPane As TableLayoutPanel = _panes(2), scoringPane As TableLayoutPanel = _panes(3)
        cboBullet = AddRow(questionPane, "Bullet style", New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
        ' Only names that TTBulletStyle defines are offered, so a missing name is skipped instead
        ' of making Enum.Parse throw; the items are enum values, which lets SetQuestion assign
        ' them and Option_Changed cast them back.
        For Each name As String In {"Alpha", "LowercaseAlpha", "Number", "_0_9", "easUpperRoman", "easLowerRoman"}
            If [Enum].IsDefined(GetType(TTBulletStyle), name) Then cboBullet.Items.Add([Enum].Parse(GetType(TTBulletStyle), name))
        Next
        txtCorrect = AddRow(questionPane, "Correct answer(s)", New TextBox)
        Dim tf As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
        rdoTrue = New RadioButton With {.Text = "True", .AutoSize = True}
        rdoFalse = New RadioButton With {.Text = "False", .AutoSize = True}
        rdoNeither = New RadioButton With {.Text = "Neither", .AutoSize = True}
        tf.Controls.AddRange({rdoTrue, rdoFalse, rdoNeither})
        ' The flow panel is the row's control, so the label hangs on its Tag and SetQuestion shows
        ' the row through rdoTrue.Parent.
        AddRow(questionPane, "Correct answer", tf)
        txtKeywords = AddRow(questionPane, "Keywords (separated by ;)", New TextBox)
        txtAcc = AddRow(questionPane, "Correct value", New TextBox)
        txtMin = AddRow(questionPane, "Minimum value", New TextBox)
        txtMax = AddRow(questionPane, "Maximum value", New TextBox)
        btnHotSpot = AddRow(questionPane, "Hot spots", New StandardButton With {.Text = "Edit Hot Spots", .Width = 120})
        cboNarrative = AddRow(questionPane, "Narrative", New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
        chkCountdown = AddRow(pollingPane, "", New CheckBox With {.Text = "Countdown timer", .AutoSize = True})
        nudCountdown = AddRow(pollingPane, "Seconds", New NumericUpDown With {.Minimum = 1, .Maximum = 3600})
        nudResponseLimit = AddRow(pollingPane, "Responses allowed", New NumericUpDown With {.Minimum = 1, .Maximum = 99})
        chkAllowDuplicates = AddRow(pollingPane, "", New CheckBox With {.Text = "Allow duplicate responses", .AutoSize = True})
        chkFirstResponse = AddRow(pollingPane, "", New CheckBox With {.Text = "Accept first response only", .AutoSize = True})
        chkAnonymous = AddRow(pollingPane, "", New CheckBox With {.Text = "Anonymous", .AutoSize = True})
        chkShowResults = AddRow(pollingPane, "", New CheckBox With {.Text = "Show results", .AutoSize = True})
        txtGroupName = AddRow(groupingPane, "Group name", New TextBox)
        chkTeam = AddRow(groupingPane, "", New CheckBox With {.Text = "Groups are teams", .AutoSize = True})
        chkInList = AddRow(groupingPane, "", New CheckBox With {.Text = "Add the groups to the participant list", .AutoSize = True})
        nudCorrect = AddRow(scoringPane, "Correct points", New NumericUpDown With {.Minimum = -100000, .Maximum = 100000, .DecimalPlaces = 2})
        nudIncorrect = AddRow(scoringPane, "Incorrect points", New NumericUpDown With {.Minimum = -100000, .Maximum = 100000, .DecimalPlaces = 2})
        chkIndicator = AddRow(scoringPane, "", New CheckBox With {.Text = "Show correct answer indicator", .AutoSize = True})
        chkSpeed = AddRow(scoringPane, "", New CheckBox With {.Text = "Speed scoring", .AutoSize = True})
        ' Text fields commit only on Leave or Enter: TextChanged just marks the field as edited,
        ' ignored while loading, and CommitText acts only on marked fields, so leaving an
        ' untouched field raises nothing.
        For Each t As TextBox In {txtCorrect, txtKeywords, txtAcc, txtMin, txtMax}
            AddHandler t.TextChanged, Sub(sender, e) If Not _loading Then _edited.Add(CType(sender, TextBox))
            AddHandler t.Leave, Sub(sender, e) CommitText(CType(sender, TextBox))
            AddHandler t.KeyDown, Sub(sender, e) If e.KeyCode = Keys.Enter Then CommitText(CType(sender, TextBox))
        Next
        For Each r As RadioButton In {rdoTrue, rdoFalse, rdoNeither}
            AddHandler r.CheckedChanged, AddressOf TrueFalse_CheckedChanged
        Next
        ' Every other control goes through Option_Changed, which can run more than once for one
        ' change (CheckedChanged and then Validated); each run rewrites the same values. The group
        ' name is written back only on Validated.
        For Each c As Control In {cboBullet, cboNarrative, chkCountdown, nudCountdown, nudResponseLimit, chkAllowDuplicates, chkFirstResponse, chkAnonymous, chkShowResults,
                                  txtGroupName, chkTeam, chkInList, nudCorrect, nudIncorrect, chkIndicator, chkSpeed}
            AddHandler c.Validated, AddressOf Option_Changed
            If TypeOf c Is CheckBox Then AddHandler CType(c, CheckBox).CheckedChanged, AddressOf Option_Changed
            If TypeOf c Is ComboBox Then AddHandler CType(c, ComboBox).SelectionChangeCommitted, AddressOf Option_Changed
            If TypeOf c Is NumericUpDown Then AddHandler CType(c, NumericUpDown).ValueChanged, AddressOf Option_Changed
        Next
        AddHandler btnHotSpot.Click, Sub() RaiseEvent EditHotSpot()
        ' Until SetQuestion is called, the control starts empty and disabled.
        Clear()
    End Sub

    ''' <summary>Adds a labelled row to a pane; the label rides in the control's Tag so both show and hide together.</summary>
    Private Function AddRow(Of T As Control)(pane As TableLayoutPanel, text As String, c As T) As T
        ' The label is added before its control, so in the two-column table each row has the label
        ' in column 0 and the control in column 1.
        Dim lbl As New Label With {.Text = text, .AutoSize = True, .Anchor = AnchorStyles.Left}
        ' ShowRow relies on this Tag, so a row's control must have been added through AddRow.
        c.Tag = lbl
        pane.Controls.Add(lbl)
        pane.Controls.Add(c)
        Return c
    End Function

    Private Sub ShowRow(c As Control, visible As Boolean)
        c.Visible = visible
        CType(c.Tag, Label).Visible = visible
    End Sub

#Region "Panes"
    Public Property QuestionOptionsExpanded As Boolean
        Get
            ' Expanded means the pane body is visible; its header button stays shown either way.
            Return _panes(0).Visible
        End Get
        Set(value As Boolean)
            _panes(0).Visible = value
        End Set
    End Property

    Public Property PollingOptionsExpanded As Boolean
        Get
            Return _panes(1).Visible
        End Get
        Set(value As Boolean)
            _panes(1).Visible = value
        End Set
    End Property

    Public Property GroupingOptionsExpanded As Boolean
        Get
            Return _panes(2).Visible
        End Get
        Set(value As Boolean)
            _panes(2).Visible = value
        End Set
    End Property

    Public Property ScoringOptionsExpanded As Boolean
        Get
            Return _panes(3).Visible
        End Get
        Set(value As Boolean)
            _panes(3).Visible = value
        End Set
    End Property
#End Region

    ''' <summary>In the session editor the question has been polled: its polling options stay as they were.</summary>
    Public Property IsInSessionEditor As Boolean
        Get
            Return _isInSessionEditor
        End Get
        Set(value As Boolean)
            _isInSessionEditor = value
            ' Reloads the current question so the polling pane's enabled state follows the new
            ' mode.
            If _question IsNot Nothing Then SetQuestion(_question, _narratives)
        End Set
    End Property

    ''' <summary>The narratives a question can be tied to (the narrative list offers their titles).</summary>
    Public Property Narratives As List(Of TTNarrative)
        Get
            Return _narratives
        End Get
        Set(value As List(Of TTNarrative))
            ' Nothing becomes an empty list, so SetQuestion's lookups never meet a null list.
            _narratives = If(value, New List(Of TTNarrative))
            If _question IsNot Nothing Then SetQuestion(_question, _narratives)
        End Set
    End Property

    ''' <summary>No question: every field is emptied and disabled.</summary>
    Public Sub Clear()
        _question = Nothing
        _loading = True
        For Each pane As TableLayoutPanel In _panes
            For Each c As Control In pane.Controls
                ' Only text boxes directly in a pane are emptied; check boxes, combos, numbers and
                ' radios keep their values but are disabled, and disabling the flow panel disables
                ' its radio buttons too.
                If TypeOf c Is TextBox Then c.Text = ""
                If TypeOf c IsNot Label Then c.Enabled = False
            Next
        Next
        ' Edits still pending are dropped without raising any event.
        _edited.Clear()
        _loading = False
    End Sub

    ''' <summary>Ends an edit in progress: a changed text field is handed to the editor now.</summary>
    Public Sub LoseFocus()
        ' The set is copied first because CommitText removes each field from it during the loop.
        For Each t As TextBox In _edited.ToList()
            CommitText(t)
        Next
    End Sub

    ''' <summary>Shows the settings of a question; only the fields its type uses are shown.</summary>
    Public Sub SetQuestion(question As ITTQuestion, narratives As List(Of TTNarrative))
        _question = question
        _narratives = If(narratives, New List(Of TTNarrative))
        _loading = True
        Dim q As TTQuestion = question.Base
        ' A multiple choice question flagged TrueFalse counts as true/false whatever
        ' TPQuestionType reports.
        Dim kind As TTQuestionType = If(TypeOf q Is MultiChoiceQuestion AndAlso DirectCast(q, MultiChoiceQuestion).TrueFalse, TTQuestionType.TrueFalse, question.TPQuestionType)
        Dim mc As MultiChoiceQuestion = TryCast(q, MultiChoiceQuestion)
        ' isMC leaves out true/false, which shows radio buttons instead of the correct-answer
        ' text, response limit and duplicates rows.
        Dim isMC As Boolean = mc IsNot Nothing AndAlso kind <> TTQuestionType.TrueFalse
        For Each pane As TableLayoutPanel In _panes
            For Each c As Control In pane.Controls
                ' Everything is enabled here; in the session editor the polling pane is disabled
                ' again below.
                c.Enabled = True
            Next
        Next
        ShowRow(cboBullet, mc IsNot Nothing)
        ShowRow(txtCorrect, isMC)
        ShowRow(rdoTrue.Parent, kind = TTQuestionType.TrueFalse)
        ShowRow(txtKeywords, kind = TTQuestionType.ShortAnswer)
        For Each t As TextBox In {txtAcc, txtMin, txtMax}
            ShowRow(t, kind = TTQuestionType.Numeric)
        Next
        ShowRow(btnHotSpot, kind = TTQuestionType.Hotspot)
        ShowRow(nudResponseLimit, isMC)
        ShowRow(chkAllowDuplicates, isMC)
        For Each c As Control In {txtGroupName, chkTeam, chkInList}
            ' The grouping rows show for any multiple choice question with GroupAssignment,
            ' true/false ones included.
            ShowRow(c, mc IsNot Nothing AndAlso mc.GroupAssignment)
        Next
        For Each c As Control In _panes(1).Controls
            ' Runs after the blanket enable so that in the session editor every polling control
            ' ends disabled, while the values below are still loaded into them.
            If TypeOf c IsNot Label Then c.Enabled = Not _isInSessionEditor
        Next
        If mc IsNot Nothing Then
            cboBullet.SelectedItem = mc.BulletStyle
            ' The correct answers are listed in answer order, joined by ", ", each shown by the
            ' question's GetBullet for its position in Answers.
            txtCorrect.Text = String.Join(", ", mc.Answers.Where(Function(a) a.ValueType = TTValueType.Correct).Select(Function(a) mc.GetBullet(mc.Answers.IndexOf(a))))
            If kind = TTQuestionType.TrueFalse Then
                ' Answer 0 stands for True and answer 1 for False; rdoFalse is checked only when
                ' rdoTrue is not, and Neither is checked when neither answer is marked correct.
                rdoTrue.Checked = mc.Answers.Count > 0 AndAlso mc.Answers(0).ValueType = TTValueType.Correct
                rdoFalse.Checked = Not rdoTrue.Checked AndAlso mc.Answers.Count > 1 AndAlso mc.Answers(1).ValueType = TTValueType.Correct
                rdoNeither.Checked = Not rdoTrue.Checked AndAlso Not rdoFalse.Checked
            End If
            ' Setting a NumericUpDown's Value outside its Minimum and Maximum throws, so values
            ' are clamped first; a stored limit of 0 shows as 1 and one of 150 shows as 99.
            nudResponseLimit.Value = Math.Max(1, Math.Min(99, mc.ResponseLimit))
            chkAllowDuplicates.Checked = mc.AllowDuplicates
            txtGroupName.Text = mc.GroupName
            chkTeam.Checked = mc.Team
            chkInList.Checked = mc.IncludeinParticipantList
        End If
        Dim sa As ShortAnswerQuestion = TryCast(q, ShortAnswerQuestion)
        If sa IsNot Nothing Then txtKeywords.Text = String.Join("; ", sa.Keywords)
        Dim nr As NumericResponseQuestion = TryCast(q, NumericResponseQuestion)
        If nr IsNot Nothing Then
            Dim isRange As Boolean = nr.NumericValueType = NumericResponseValueType.Range
            ' A range question shows its minimum and maximum with the correct value blank; any
            ' other question shows the reverse.
            txtAcc.Text = If(isRange, "", CStr(nr.AcceptableValue))
            txtMin.Text = If(isRange, CStr(nr.MinimumValue), "")
            txtMax.Text = If(isRange, CStr(nr.MaximumValue), "")
        End If
        cboNarrative.Items.Clear()
        ' Index 0 is the blank "no narrative" entry, so narrative i sits at combo index i + 1;
        ' Option_Changed undoes this offset.
        cboNarrative.Items.Add("")
        For Each n As TTNarrative In _narratives
            cboNarrative.Items.Add(n.title)
        Next
        ' A GUID matching no narrative selects the blank entry.
        Dim current As TTNarrative = _narratives.Find(Function(n) n.GUID = question.NarrativeGUID)
        cboNarrative.SelectedIndex = If(current Is Nothing, 0, _narratives.IndexOf(current) + 1)
        chkCountdown.Checked = q.CountdownTimer
        ' Clamped to the box's 1 to 3600 seconds, so a stored 0 shows as 1.
        nudCountdown.Value = Math.Max(nudCountdown.Minimum, Math.Min(nudCountdown.Maximum, q.CountdownTime))
        chkFirstResponse.Checked = q.FirstResponseOnly
        chkAnonymous.Checked = q.Anonymous
        chkShowResults.Checked = q.ShowResults
        ' Points are clamped to the boxes' range of plus or minus 100000 and converted to Decimal
        ' for Value.
        nudCorrect.Value = CDec(Math.Max(-100000, Math.Min(100000, q.ScoringInfo.Correct)))
        nudIncorrect.Value = CDec(Math.Max(-100000, Math.Min(100000, q.ScoringInfo.Incorrect)))
        chkIndicator.Checked = q.UseCorrectAnswerIndicator
        chkSpeed.Checked = q.ScoringInfo.SpeedScoring
        ' Fills made while loading were not marked; clearing also drops edits left over from
        ' before the load.
        _edited.Clear()
        _loading = False
    End Sub

    ''' <summary>The editor's blade changed a property: the fields that show it are read again.</summary>
    Public Sub BladePropertyChanged(propertyName As String)
        ' No reload while a text field holds uncommitted typing, so a blade change cannot
        ' overwrite it; property names outside the list are ignored.
        If _question Is Nothing OrElse _edited.Count > 0 Then Return
        Select Case propertyName
            Case "CorrectText", "Keywords", "AccValue", "MinValue", "MaxValue", "IsTrue", "IsFalse", "IsNeither", "NarrativeTitle", "ResponseLimit"
                SetQuestion(_question, _narratives)
        End Select
    End Sub

    Private Sub CommitText(t As TextBox)
        ' Remove returns False for a field that was not marked, so nothing is raised; the mark is
        ' removed before the events are raised.
        If Not _edited.Remove(t) OrElse _question Is Nothing Then Return
        If t Is txtCorrect Then RaiseEvent QuestionCorrectText(t.Text)
        If t Is txtKeywords Then RaiseEvent QuestionKeywords(t.Text)
        If t Is txtAcc Then RaiseEvent QuestionAccValue(t.Text)
        If t Is txtMin Then RaiseEvent QuestionMinValue(t.Text)
        If t Is txtMax Then RaiseEvent QuestionMaxValue(t.Text)
        RaiseEvent DataChanged(_question)
    End Sub

    Private Sub TrueFalse_CheckedChanged(sender As Object, e As EventArgs)
        ' Unchecking a radio button also fires CheckedChanged, so only the one that became checked
        ' acts.
        If _loading OrElse _question Is Nothing OrElse Not CType(sender, RadioButton).Checked Then Return
        If sender Is rdoTrue Then RaiseEvent QuestionIsTrue()
        If sender Is rdoFalse Then RaiseEvent QuestionIsFalse()
        If sender Is rdoNeither Then RaiseEvent QuestionIsNeither()
        RaiseEvent DataChanged(_question)
    End Sub

    ''' <summary>Writes a polling, grouping or scoring option (or the bullet style and narrative) to the question.</summary>
    Private Sub Option_Changed(sender As Object, e As EventArgs)
        If _loading OrElse _question Is Nothing Then Return
        Dim q As TTQuestion = _question.Base
        Dim mc As MultiChoiceQuestion = TryCast(q, MultiChoiceQuestion)
        If sender Is cboNarrative Then
            Dim i As Integer = cboNarrative.SelectedIndex
            ' Index 0 (blank) clears the tie with Guid.Empty and an empty title; index i ties to
            ' narrative i - 1.
            _question.NarrativeGUID = If(i > 0, _narratives(i - 1).GUID, Guid.Empty)
            RaiseEvent Narrative(If(i > 0, _narratives(i - 1).title, ""))
        ElseIf sender Is cboBullet AndAlso mc IsNot Nothing AndAlso cboBullet.SelectedItem IsNot Nothing Then
            mc.BulletStyle = CType(cboBullet.SelectedItem, TTBulletStyle)
            RaiseEvent BulletStyleChanged(mc.BulletStyle)
        ElseIf sender Is nudResponseLimit AndAlso mc IsNot Nothing Then
            ' The type is compared before and after so QuestionTypeChanged is raised only when the
            ' new limit changes it.
            Dim before As TTQuestionType = mc.TPQuestionType
            mc.ResponseLimit = CInt(nudResponseLimit.Value)
            ' A limit above one makes a multiple choice question a multiple response one.
            If mc.TPQuestionType <> before Then RaiseEvent QuestionTypeChanged()
        End If
        ' Every option is written from its control on each change, whatever the sender, so the
        ' question mirrors all fields, including disabled polling ones that still hold the loaded
        ' values.
        q.CountdownTimer = chkCountdown.Checked
        q.CountdownTime = CInt(nudCountdown.Value)
        q.FirstResponseOnly = chkFirstResponse.Checked
        q.Anonymous = chkAnonymous.Checked
        q.ShowResults = chkShowResults.Checked
        q.ScoringInfo.Correct = nudCorrect.Value
        q.ScoringInfo.Incorrect = nudIncorrect.Value
        q.UseCorrectAnswerIndicator = chkIndicator.Checked
        q.ScoringInfo.SpeedScoring = chkSpeed.Checked
        If mc IsNot Nothing Then
            mc.AllowDuplicates = chkAllowDuplicates.Checked
            mc.GroupName = txtGroupName.Text
            mc.Team = chkTeam.Checked
            mc.IncludeinParticipantList = chkInList.Checked
        End If
        ' Marking is skipped when the question has no list parent.
        q.QuestionListParent?.MakeDirty()
        RaiseEvent DataChanged(_question)
    End Sub
End Class
