' Lets a user step down through districts, schools, classes, subjects and assessments fetched from
' a web service, pick assignments in a grid, and turn the returned questions and students into a
' read-only answer key session and a participant list. Each combo's SelectedIndexChanged handler
' calls the Populate method for the next level. That method either reuses the lists held in
' oCurrentContainer or calls a TryFind function, which starts an asynchronous service call and
' spins with Sleep and Application.DoEvents until a Completed handler stores the reply in
' oCallbackContainer or oCallbackTestSession and sets bWorkCompleted. Setup must run first,
' because it wires the service events and loads the districts. The host listens to
' DownloadStarted, DownloadEnded and ReadyStateChanged, then calls CreateTest and reads Test and
' PartList.
Imports Turning.TTSessionLibrary
Imports Turning.TTSessionLibrary.PublicMethods
Imports Lorvonia.Repository

Friend Class ucAcuityImport

    ''' <summary>
    ''' Raised by each Populate method before it may call the service; every Exit Sub and normal end
    ''' of those methods raises DownloadEnded to pair with it, so the host can show and hide a busy
    ''' state around the blocking wait.
    ''' </summary>
    Public Event DownloadStarted()
    Public Event DownloadEnded()
    ''' <summary>
    ''' True when at least one assignment row is checked; False when none is, when the grid becomes
    ''' empty, or when the assessment combo goes back to its placeholder.
    ''' </summary>
    Public Event ReadyStateChanged(ByVal State As Boolean)

#Region " Private Variables "

    ''' <summary>
    ''' True only while a Populate method selects the single real entry of a combo in code. The
    ''' combo's handler then keeps oCurrentContainer instead of clearing it, so lists for the next
    ''' level that came in the same reply can be reused without another request.
    ''' </summary>
    Private bAutoSettingCombo As Boolean = False
    ''' <summary>
    ''' Cleared before each service call. It is set by the matching Completed handler, by a failure
    ''' to start the call, by an error while pumping messages, or by the timeout. The TryFind and
    ''' TryGenerateTest loops spin until it is True.
    ''' </summary>
    Private bWorkCompleted As Boolean
    ''' <summary>
    ''' Token passed as the user state of the call being waited on. The Completed handlers ignore
    ''' replies that carry any other token.
    ''' </summary>
    Private oPendingRequest As Object
    ''' <summary>
    ''' Timeout in seconds. The wait loops sleep 100 ms per pass and give up after kTimeOutLength *
    ''' 10 passes, so a value of 10 allows 100 passes: about ten seconds, plus the time spent in
    ''' DoEvents.
    ''' </summary>
    Private Const kTimeOutLength As Integer = 10

    ''' <summary>
    ''' Reply whose lists are reused by the next Populate call instead of asking the service again.
    ''' It is set only in the branch where a level has exactly one distinct entry and is
    ''' auto-selected, and it is cleared after a user's choice or when a level has several entries.
    ''' </summary>
    Private oCurrentContainer As AcuityService.nameIdContainerVO
    ''' <summary>
    ''' Latest list reply, covering districts down to assignments. The handlers store Nothing when
    ''' the call failed, and the TryFind functions report Nothing as no data.
    ''' </summary>
    Private oCallbackContainer As AcuityService.nameIdContainerVO
    ''' <summary>
    ''' Latest roster reply, written by the roster Completed handler and read by CreateTest right
    ''' after TryGenerateTest returns True.
    ''' </summary>
    Private oCallbackTestSession As AcuityService.testSessionInfoVO
    ''' <summary>
    ''' Maps the id stored as each combo item's Value back to the full record. Each of these lists
    ''' is rebuilt whenever its level is filled, so entries from a previous parent don't remain.
    ''' </summary>
    Private oDistricts As SortedList(Of Long, AcuityService.nameIdVO)
    Private oSchools As SortedList(Of Long, AcuityService.nameIdVO)
    Private oClasses As SortedList(Of Long, AcuityService.nameIdVO)
    Private oSubjects As SortedList(Of Long, AcuityService.nameIdVO)
    ''' <summary>
    ''' Assessments are keyed by their string testId, which is also the Value of each assessment
    ''' combo item.
    ''' </summary>
    Private oAssessments As SortedList(Of String, AcuityService.assessmentInfoVO)
    ''' <summary>
    ''' Filled once per grid row. Each row's Tag carries the same assignmentId, which is what
    ''' CreateTest reads back.
    ''' </summary>
    Private oAssignments As SortedList(Of String, AcuityService.assignmentInfoVO)

    ''' <summary>
    ''' Results of the last successful CreateTest, exposed through Test and PartList. A CreateTest
    ''' call that returns False leaves both unchanged.
    ''' </summary>
    Private oTest As TTSession
    Private oPList As TTParticipantList

    ''' <summary>
    ''' Adapter passed to Setup. It supplies the web service instance and the UserID sent with the
    ''' district, school, class and subject requests; the assessment, assignment and roster requests
    ''' don't send it.
    ''' </summary>
    Private oAcuityService As LMS.Services.Accuity.AccuityServiceAdapter

#End Region

#Region " Private WithEvents "

    ''' <summary>
    ''' Declared WithEvents, so assigning it in Setup attaches the Completed handlers below. Those
    ''' handlers are raised through the message loop that the wait loops pump with
    ''' Application.DoEvents.
    ''' </summary>
    Private WithEvents wsAcuity As AcuityService.ClickerService

#End Region

#Region " Public Interaces "

    ''' <summary>
    ''' Must be called before the control is used. Assigning wsAcuity hooks up the reply handlers,
    ''' and InitFindAssessment then resets every combo and blocks on the district request, so the
    ''' district list is already filled when Setup returns.
    ''' </summary>
    Public Sub Setup(ByVal oAcuity As LMS.Services.Accuity.AccuityServiceAdapter)
        oAcuityService = oAcuity
        wsAcuity = oAcuityService.WebService

        InitFindAssessment()
    End Sub

    ''' <summary>
    ''' Answer key from the last successful CreateTest; Nothing until one succeeds.
    ''' </summary>
    Public ReadOnly Property Test() As TTSession
        Get
            Return oTest
        End Get
    End Property
    ''' <summary>
    ''' Participant list from the last successful CreateTest; Nothing until one succeeds.
    ''' </summary>
    Public ReadOnly Property PartList() As TTParticipantList
        Get
            Return oPList
        End Get
    End Property

#End Region

#Region " WithEvents "

    ''' <summary>
    ''' Item 0 is the placeholder text, so only an index above 0 is a real district; index 0 or -1
    ''' resets every lower level. The group box is disabled while the next level loads and is
    ''' re-enabled by the Populate method or by the reset branch. A user's choice clears
    ''' oCurrentContainer so schools are fetched for the new district, while an automatic choice
    ''' keeps it.
    ''' </summary>
    Private Sub cboDistrict_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDistrict.SelectedIndexChanged
        gbAssessment.Enabled = False
        If cboDistrict.SelectedIndex > 0 Then
            If bAutoSettingCombo = False Then
                oCurrentContainer = Nothing
            End If
            PopulateSchoolCombo()
        Else
            'if we go back to the initial item clear out subsequent combos
            InitFindAssessmentCombo(cboSchool)
            InitFindAssessmentCombo(cboClass)
            InitFindAssessmentCombo(cboSubject)
            InitFindAssessmentCombo(cboAssessment)
            'init the data grid
            InitFindAssignmentGrid()
            oCurrentContainer = Nothing
            gbAssessment.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the district handler, one level down. A real school loads classes; the
    ''' placeholder resets class, subject, assessment and the grid.
    ''' </summary>
    Private Sub cboSchool_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSchool.SelectedIndexChanged
        gbAssessment.Enabled = False
        If cboSchool.SelectedIndex > 0 Then
            If bAutoSettingCombo = False Then
                oCurrentContainer = Nothing
            End If
            PopulateClassCombo()
        Else
            'if we go back to the initial item clear out subsequent combos
            InitFindAssessmentCombo(cboClass)
            InitFindAssessmentCombo(cboSubject)
            InitFindAssessmentCombo(cboAssessment)
            'init the data grid
            InitFindAssignmentGrid()
            oCurrentContainer = Nothing
            gbAssessment.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for classes. A real class loads subjects; the placeholder resets subject,
    ''' assessment and the grid.
    ''' </summary>
    Private Sub cboClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClass.SelectedIndexChanged
        gbAssessment.Enabled = False
        If cboClass.SelectedIndex > 0 Then
            If bAutoSettingCombo = False Then
                oCurrentContainer = Nothing
            End If
            PopulateSubjectCombo()
        Else
            'if we go back to the initial item clear out subsequent combos
            InitFindAssessmentCombo(cboSubject)
            InitFindAssessmentCombo(cboAssessment)
            'init the data grid
            InitFindAssignmentGrid()
            oCurrentContainer = Nothing
            gbAssessment.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for subjects. A real subject loads assessments; the placeholder resets the
    ''' assessment combo and the grid.
    ''' </summary>
    Private Sub cboSubject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubject.SelectedIndexChanged
        gbAssessment.Enabled = False
        If cboSubject.SelectedIndex > 0 Then
            If bAutoSettingCombo = False Then
                oCurrentContainer = Nothing
            End If
            PopulateAssessmentCombo()
        Else
            'if we go back to the initial item clear out subsequent combos
            InitFindAssessmentCombo(cboAssessment)
            'init the data grid
            InitFindAssignmentGrid()
            oCurrentContainer = Nothing
            gbAssessment.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' A real assessment fills the assignment grid. The placeholder empties the grid, drops the
    ''' last list reply and tells the host that nothing is ready. oCurrentContainer is not touched
    ''' here, so PopulateAssignmentGrid can reuse an assignment list that came with an auto-selected
    ''' assessment.
    ''' </summary>
    Private Sub cboAssessment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAssessment.SelectedIndexChanged
        gbAssessment.Enabled = False
        If cboAssessment.SelectedIndex > 0 Then
            PopulateAssignmentGrid()
        Else
            'if we go back to the initial item, wipe out the grid
            InitFindAssignmentGrid()
            oCallbackContainer = Nothing
            RaiseEvent ReadyStateChanged(False)
            gbAssessment.Enabled = True
        End If
    End Sub

#Region " wsAcuity "

    ''' <summary>
    ''' Replies whose UserState is not the current token are ignored, so a late reply to an
    ''' abandoned call can't overwrite a newer result. Reading e.Result throws when the call failed;
    ''' that is caught and stored as Nothing. bWorkCompleted is set in both cases, which ends the
    ''' wait in TryGenerateTest.
    ''' </summary>
    Private Sub wsAcuity_generateClassRosterForAssignmentsCompleted(ByVal sender As Object, ByVal e As TorleVia.AcuityService.generateClassRosterForAssignmentsCompletedEventArgs) Handles wsAcuity.generateClassRosterForAssignmentsCompleted
        If e.UserState IsNot oPendingRequest Then Exit Sub
        Try
            oCallbackTestSession = e.Result
        Catch ex As Exception
            oCallbackTestSession = Nothing
        End Try
        bWorkCompleted = True
    End Sub
    ''' <summary>
    ''' Same handling for list replies. The result, or Nothing on error, goes to oCallbackContainer;
    ''' this reply ends the wait in TryFindAssessments.
    ''' </summary>
    Private Sub wsAcuity_getAssessmentListCompleted(ByVal sender As Object, ByVal e As TorleVia.AcuityService.getAssessmentListCompletedEventArgs) Handles wsAcuity.getAssessmentListCompleted
        If e.UserState IsNot oPendingRequest Then Exit Sub
        Try
            oCallbackContainer = e.Result
        Catch ex As Exception
            oCallbackContainer = Nothing
        End Try
        bWorkCompleted = True
    End Sub
    ''' <summary>
    ''' Ends the wait in TryFindAssignments.
    ''' </summary>
    Private Sub wsAcuity_getAssignmentListCompleted(ByVal sender As Object, ByVal e As TorleVia.AcuityService.getAssignmentListCompletedEventArgs) Handles wsAcuity.getAssignmentListCompleted
        If e.UserState IsNot oPendingRequest Then Exit Sub
        Try
            oCallbackContainer = e.Result
        Catch ex As Exception
            oCallbackContainer = Nothing
        End Try
        bWorkCompleted = True
    End Sub
    ''' <summary>
    ''' Ends the wait in TryFindClasses.
    ''' </summary>
    Private Sub wsAcuity_getClassListByUserAndSchoolCompleted(ByVal sender As Object, ByVal e As TorleVia.AcuityService.getClassListByUserAndSchoolCompletedEventArgs) Handles wsAcuity.getClassListByUserAndSchoolCompleted
        If e.UserState IsNot oPendingRequest Then Exit Sub
        Try
            oCallbackContainer = e.Result
        Catch ex As Exception
            oCallbackContainer = Nothing
        End Try
        bWorkCompleted = True
    End Sub
    ''' <summary>
    ''' Ends the wait in TryFindDistricts.
    ''' </summary>
    Private Sub wsAcuity_getDistrictListByUserCompleted(ByVal sender As Object, ByVal e As TorleVia.AcuityService.getDistrictListByUserCompletedEventArgs) Handles wsAcuity.getDistrictListByUserCompleted
        If e.UserState IsNot oPendingRequest Then Exit Sub
        Try
            oCallbackContainer = e.Result
        Catch ex As Exception
            oCallbackContainer = Nothing
        End Try
        bWorkCompleted = True
    End Sub
    ''' <summary>
    ''' Ends the wait in TryFindSchools.
    ''' </summary>
    Private Sub wsAcuity_getSchoolListByUserAndDistrictCompleted(ByVal sender As Object, ByVal e As TorleVia.AcuityService.getSchoolListByUserAndDistrictCompletedEventArgs) Handles wsAcuity.getSchoolListByUserAndDistrictCompleted
        If e.UserState IsNot oPendingRequest Then Exit Sub
        Try
            oCallbackContainer = e.Result
        Catch ex As Exception
            oCallbackContainer = Nothing
        End Try
        bWorkCompleted = True
    End Sub
    ''' <summary>
    ''' Ends the wait in TryFindSubjects.
    ''' </summary>
    Private Sub wsAcuity_getSubjectsByUserAndClassCompleted(ByVal sender As Object, ByVal e As TorleVia.AcuityService.getSubjectsByUserAndClassCompletedEventArgs) Handles wsAcuity.getSubjectsByUserAndClassCompleted
        If e.UserState IsNot oPendingRequest Then Exit Sub
        Try
            oCallbackContainer = e.Result
        Catch ex As Exception
            oCallbackContainer = Nothing
        End Try
        bWorkCompleted = True
    End Sub

#End Region
#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Reads the selected class, subject and assessment, collects the assignment ids of the checked
    ''' rows from their Tags, and blocks on TryGenerateTest. On success it builds the answer key and
    ''' participant list into oTest and oPList and returns True. A missing selection, a service
    ''' failure or an incompatible reply returns False and leaves both unchanged. All three combos
    ''' must have a real item selected, since the lookups use each item's Value.
    ''' </summary>
    Public Function CreateTest() As Boolean

        'get assignments
        Dim oAssignmentIDs As New List(Of String)

        'get class, subject and finally assessment
        Dim oClass As AcuityService.nameIdVO = oClasses(CLng(cboClass.SelectedItem.value))
        Dim oSubject As AcuityService.nameIdVO = oSubjects(CLng(cboSubject.SelectedItem.value))
        Dim oAssessment As AcuityService.assessmentInfoVO = oAssessments(CStr(cboAssessment.SelectedItem.value))

        If oClass IsNot Nothing AndAlso oSubject IsNot Nothing AndAlso oAssessment IsNot Nothing Then
            With dgvAssignments
                ' Column 0 holds each row's Boolean selection. Every checked row adds its Tag, the
                ' assignmentId set by PopulateAssignmentGrid.
                For intRow As Integer = 0 To .Rows.Count - 1
                    If .Rows(intRow).Cells(0).Value = True Then
                        oAssignmentIDs.Add(CType(.Rows(intRow).Tag, String))
                    End If
                Next
            End With

            ' With n checked rows this declares indices 0 to n - 1. For 3 rows that is
            ' saAssignments(2). When no row is checked, Count - 1 is -1 and the array is empty.
            Dim saAssignments(oAssignmentIDs.Count - 1) As String
            For i As Integer = 0 To (oAssignmentIDs.Count - 1)
                saAssignments(i) = oAssignmentIDs.Item(i)
            Next

            ' When this returns True, oCallbackTestSession holds a reply with at least one
            ' question and at least one student, because TryGenerateTest checks both.
            If TryGenerateTest(oClass.id, oSubject.id, saAssignments) = True Then
                ' Runs once the roster request has succeeded and before the compatibility check
                ' below, so it runs even when that check then rejects the reply.
                Analytics.LMSImport(Analytics.LMSType.Acuity)
                'create an answer key with what comes back from Acuity
                Dim oTestSession As AcuityService.testSessionInfoVO = oCallbackTestSession
                ' Replies with no questions or with more than 200 questions get the not-compatible
                ' message. For example, 201 questions returns False and no session is built.
                If oTestSession Is Nothing OrElse oTestSession.questionList Is Nothing OrElse oTestSession.questionList.Length > 200 Then
                    MessageBox.Show(DisplayString(My.Resources.Localization.AssessmentNotCompatibleWithX, AKNAME), AKNAME)
                    Return False
                Else
                    oTest = CreateAnswerKey(oTestSession, oAssessment.testName)
                    oPList = CreateParticipantList(oTestSession)
                    Return True
                End If
            Else
                'there was an error - the Try function handles that for us
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds a read-only session with one version. Each incoming question becomes a
    ''' multiple-choice question with lettered choices when it has a choice count and a correct
    ''' answer, and a free-response question otherwise. Name holds the shortened, filtered
    ''' assessment name, and Description keeps the full one.
    ''' </summary>
    Public Function CreateAnswerKey(ByVal oTestSession As AcuityService.testSessionInfoVO, ByVal sAssessmentName As String) As TTSession
        'create a new session
        Dim sOriginalName As String = sAssessmentName
        ' Names longer than 24 characters are cut to their first 21 characters plus "...", which
        ' is 24 in total; a 30-character name keeps its first 21 characters. A name of exactly 24
        ' characters stays whole.
        If sAssessmentName.Length > 24 Then sAssessmentName = sAssessmentName.Substring(0, 21) & "..."

        ' Created with LckImport and switched to ClassTool a few steps below.
        Dim oSession As New TTSession(TTSessionType.LckImport)

        ' Every character outside the listed set (space and the printable ASCII from ! to ~) is
        ' replaced by "-" wherever it occurs; for example an accented letter in "Qué" gives "Qu-".
        ' For Each walks the string it captured at the start, so replacing into sAssessmentName
        ' doesn't disturb the loop.
        For Each c As Char In sAssessmentName
            If "!""#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~ ".Contains(c.ToString) = False Then sAssessmentName = sAssessmentName.Replace(CStr(c), "-")
        Next
        oSession.Name = sAssessmentName
        oSession.Description = sOriginalName

        oSession.SessionType = TTSessionType.ClassTool
        ' Each correct answer scores 1 and each incorrect answer 0.
        oSession.Template.CorrectValue = 1
        oSession.Template.IncorrectValue = 0
        oSession.IsReadOnly = True
        ' Records the source name and the remote test id in QuestionListSource, so the session can
        ' be tied back to the service's test.
        oSession.QuestionListSource("lmsname") = "Acuity"
        oSession.QuestionListSource("testid") = oTestSession.testId

        'add a version
        Dim oVersion As TTVersion = oSession.AddVersion("1")

        For Each oAQuestion As AcuityService.questionInfoVO In oTestSession.questionList
            'for now just do multichoice and fill in questions with logic and hopefully in future Acuity will help us figure out how the student response should be entered
            'like for datetime
            Dim oQuestion As TTQuestion
            ' A question is treated as multiple choice only when noOfChoices is above 0 and
            ' correctAnswer is non-empty. Anything else, including 0 choices or a missing answer,
            ' becomes a free-response question.
            If oAQuestion.noOfChoices > 0 AndAlso oAQuestion.correctAnswer IsNot Nothing AndAlso oAQuestion.correctAnswer <> "" Then
                oQuestion = oSession.AddQuestion(eQuestionType.Multiplechoice)
                'add this question to the version
                oVersion.AddQuestion(oQuestion)
                Dim oQ As MultiChoiceQuestion = CType(oQuestion, MultiChoiceQuestion)
                oQ.BulletStyle = eBulletStyle.Letters
                ' Turns the answer letter into a zero-based index from its character code, reading
                ' only its first character: "A" gives 65 - 65 = 0 and "C" gives 2. When the index
                ' falls outside 0 to noOfChoices - 1, for example "E" with 4 choices, every answer
                ' is added as incorrect.
                Dim correctAnswer As Integer = Asc(oAQuestion.correctAnswer) - 65
                ' Answers are labelled 1 to noOfChoices through the AnswerX resource, while
                ' BulletStyle shows letters. With 4 choices and answer "B", the second answer,
                ' index 1, is the correct one.
                For i As Integer = 0 To oAQuestion.noOfChoices - 1
                    If i = correctAnswer Then
                        oQ.AddAnswer(DisplayString(My.Resources.Localization.AnswerX, CStr(i + 1)), eValueType.Correct)
                    Else
                        oQ.AddAnswer(DisplayString(My.Resources.Localization.AnswerX, CStr(i + 1)), eValueType.Incorrect)
                    End If
                Next
            Else
                oQuestion = oSession.AddQuestion(eQuestionType.FreeResponse)
                'add this question to the version
                oVersion.AddQuestion(oQuestion)

            End If
        Next

        Return oSession

    End Function

    ''' <summary>
    ''' Builds a participant list named after the assessment combo text, with one participant per
    ''' student in the reply, in reply order. The local oPList here is returned; CreateTest stores
    ''' it in the field. The fourth header holds each student's queueKey as text.
    ''' </summary>
    Private Function CreateParticipantList(ByVal oTestSession As AcuityService.testSessionInfoVO) As TTParticipantList
        Dim oPList As New TTParticipantList

        oPList.Name = cboAssessment.Text
        oPList.AddHeader("firstname")
        oPList.AddHeader("lastname")
        oPList.AddHeader("userid")
        oPList.AddHeader("Acuity ID")

        For Each oAStudent As AcuityService.studentInfoVO In oTestSession.studentList
            Dim oPart As TTParticipant = oPList.AddParticipant()
            oPart.FirstName = oAStudent.firstName
            oPart.LastName = oAStudent.lastName
            oPart.Userinfo = oAStudent.studentId
            ' Each participant gets a new GUID-based ID, so importing the same students twice
            ' gives different IDs; the remote student id is kept in Userinfo instead.
            oPart.ID = PublicMethods.ShowGUID(Guid.NewGuid)
            oPart.Header("Acuity ID") = CStr(oAStudent.queueKey)
        Next

        Return oPList

    End Function

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Committing the edit on mouse up makes a check box click raise CellValueChanged at once
    ''' rather than when the cell loses focus, so the ready state follows each click.
    ''' </summary>
    Private Sub dgvAssignments_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvAssignments.CellMouseUp
        dgvAssignments.EndEdit()
    End Sub
    Private Sub dgvAssignments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvAssignments.MouseUp
        dgvAssignments.EndEdit()
    End Sub
    ''' <summary>
    ''' Rechecks readiness across all rows whenever column 0 changes: it raises True at the first
    ''' checked row and False if no row is checked. Changes in the other columns are ignored.
    ''' ChangeAllAssignmentSelection and the initial checks set in PopulateAssignmentGrid also come
    ''' through here.
    ''' </summary>
    Private Sub dgvAssignments_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAssignments.CellValueChanged
        If e.ColumnIndex = 0 Then
            For intRow As Integer = 0 To dgvAssignments.Rows.Count - 1
                If dgvAssignments.Rows(intRow).Cells(0).Value = True Then
                    RaiseEvent ReadyStateChanged(True)
                    Exit Sub
                End If
            Next
            RaiseEvent ReadyStateChanged(False)
        End If
    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        ChangeAllAssignmentSelection(False)
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        ChangeAllAssignmentSelection(True)
    End Sub

    ''' <summary>
    ''' Writes the same Boolean to column 0 of every row. Each write raises CellValueChanged, so the
    ''' last ready state the host sees matches the final selection.
    ''' </summary>
    Private Sub ChangeAllAssignmentSelection(ByVal SelectAll As Boolean)
        For i As Integer = 0 To dgvAssignments.Rows.Count - 1
            dgvAssignments.Rows(i).Cells(0).Value = SelectAll
        Next
    End Sub

    ''' <summary>
    ''' Keeps the select and deselect buttons enabled only while the grid has rows.
    ''' </summary>
    Private Sub dgvAssignments_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvAssignments.RowsAdded
        CheckAssignmentRowCount()
    End Sub

    ''' <summary>
    ''' Removing rows changes no cell value, so this is where an empty grid is reported to the host
    ''' as not ready.
    ''' </summary>
    Private Sub dgvAssignments_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvAssignments.RowsRemoved
        CheckAssignmentRowCount()

        If dgvAssignments.Rows.Count = 0 Then
            RaiseEvent ReadyStateChanged(False)
        End If
    End Sub

    Private Sub CheckAssignmentRowCount()
        btnSelectAll.Enabled = dgvAssignments.Rows.Count > 0
        btnDeselectAll.Enabled = dgvAssignments.Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Disables and empties every combo, drops all stored replies, and then fetches the districts,
    ''' so each Setup call starts from a clean state. It always returns True.
    ''' </summary>
    Private Function InitFindAssessment() As Boolean
        'clear all the combos, and repopulate the district combo
        Me.InitFindAssessmentCombo(Me.cboDistrict)
        Me.InitFindAssessmentCombo(Me.cboSchool)
        Me.InitFindAssessmentCombo(Me.cboClass)
        Me.InitFindAssessmentCombo(Me.cboSubject)
        Me.InitFindAssessmentCombo(Me.cboAssessment)
        oCallbackContainer = Nothing
        oCallbackTestSession = Nothing
        oCurrentContainer = Nothing

        PopulateDistrictCombo()

        Return True
    End Function
    ''' <summary>
    ''' Removes rows one at a time from the top. Each removal raises RowsRemoved, and the last
    ''' removal reports ReadyStateChanged(False).
    ''' </summary>
    Private Sub InitFindAssignmentGrid()
        'remove all grid rows
        Do Until dgvAssignments.Rows.Count = 0
            dgvAssignments.Rows.RemoveAt(0)
        Loop
        CheckAssignmentRowCount()
    End Sub
    ''' <summary>
    ''' Binds the combo to show each item's key and use its value, matching the DictionaryEntry
    ''' items the Populate methods add, then empties and disables it until new data arrives.
    ''' </summary>
    Private Sub InitFindAssessmentCombo(ByRef oCombo As ComboBox)

        If oCombo IsNot Nothing Then
            oCombo.DisplayMember = "key"
            oCombo.ValueMember = "value"
            oCombo.Items.Clear()
            oCombo.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Uses oCurrentContainer's districtList when it has one, and otherwise blocks on
    ''' TryFindDistricts. The list fills oDistricts and the combo, after a placeholder. A single
    ''' distinct district is selected automatically, which cascades into PopulateSchoolCombo through
    ''' the handler; several districts leave the placeholder selected. An empty list shows a message
    ''' and resets every level.
    ''' </summary>
    Private Sub PopulateDistrictCombo()
        RaiseEvent DownloadStarted()

        Dim oContainer As AcuityService.nameIdContainerVO
        If oCurrentContainer IsNot Nothing AndAlso oCurrentContainer.districtList IsNot Nothing Then
            oContainer = oCurrentContainer
        Else
            ' TryFindDistricts has already shown a message on failure, so this branch only ends
            ' the download and unlocks the group box.
            If TryFindDistricts() = True Then
                oContainer = oCallbackContainer
            Else
                RaiseEvent DownloadEnded()
                gbAssessment.Enabled = True
                Exit Sub
            End If
        End If

        Dim oList() As AcuityService.nameIdVO = oContainer.districtList

        oDistricts = New SortedList(Of Long, AcuityService.nameIdVO)

        ' Item 0 of the combo is the placeholder text, so real entries start at index 1, and the
        ' handlers treat index 0 as no choice.
        If oList IsNot Nothing AndAlso oList.Length > 0 Then
            cboDistrict.Enabled = True
            cboDistrict.Items.Clear()
            'add a placeholder item to the beginning of the combo
            cboDistrict.Items.Add(DisplayString(My.Resources.Localization.ParanX, My.Resources.Localization.SelectDistrict))

            Dim intCount As Integer
            Dim oDistrict As AcuityService.nameIdVO
            Dim oDE As DictionaryEntry

            For intCount = 0 To oList.Length - 1
                oDistrict = oList(intCount)
                ' For a repeated id, oDistricts keeps the last record, but each occurrence still
                ' adds a combo item. Two entries with id 5 give one dictionary entry and two combo
                ' rows.
                If oDistricts.ContainsKey(oDistrict.id) = False Then
                    oDistricts.Add(oDistrict.id, oDistrict)
                Else
                    oDistricts(oDistrict.id) = oDistrict
                End If
                oDE = New DictionaryEntry(oDistrict.name, oDistrict.id)
                cboDistrict.Items.Add(oDE)
            Next

            ' Count is of distinct ids, so a list with one id repeated still counts as one and is
            ' auto-selected. oCurrentContainer is set before SelectedIndex because the handler
            ' runs synchronously and can pass the same reply's schoolList to PopulateSchoolCombo;
            ' bAutoSettingCombo stops the handler from clearing it.
            If oDistricts.Count = 1 Then
                'if only one district is found race the SelectedIndexChanged event manually
                bAutoSettingCombo = True
                oCurrentContainer = oContainer
                cboDistrict.SelectedIndex = 1
                bAutoSettingCombo = False
            Else
                ' With several districts, index 0 is selected, and the handler's reset branch
                ' clears every lower level and unlocks the group box.
                If oDistricts.Count > 1 Then
                    'if you have more than one District set the select combo box 
                    cboDistrict.SelectedIndex = 0
                End If
                oCurrentContainer = Nothing
            End If
        Else
            MessageBox.Show(My.Resources.Localization.NoDistricts, My.Resources.Localization.NoDataAvailable)
            'we found no districts, so clear everything
            'clear all the grid and the combos, and repopulate the district combo
            Me.InitFindAssessmentCombo(Me.cboDistrict)
            Me.InitFindAssessmentCombo(Me.cboSchool)
            Me.InitFindAssessmentCombo(Me.cboClass)
            Me.InitFindAssessmentCombo(Me.cboSubject)
            Me.InitFindAssessmentCombo(Me.cboAssessment)
            'init the data grid
            Me.InitFindAssignmentGrid()

            RaiseEvent DownloadEnded()
            gbAssessment.Enabled = True
            Exit Sub

        End If

        RaiseEvent DownloadEnded()
        gbAssessment.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow as PopulateDistrictCombo, for the schools of the selected district, with
    ''' TryFindSchools as the fetch. A failed fetch resets school, class, subject, assessment and
    ''' the grid, because the school combo may still hold entries from the previous district.
    ''' </summary>
    Private Sub PopulateSchoolCombo()
        RaiseEvent DownloadStarted()

        'get the district from the Property set by the combo
        Dim oDistrict As AcuityService.nameIdVO = oDistricts(CLng(cboDistrict.SelectedItem.Value))
        If oDistrict IsNot Nothing Then
            Dim oContainer As AcuityService.nameIdContainerVO
            If oCurrentContainer IsNot Nothing AndAlso oCurrentContainer.schoolList IsNot Nothing Then
                oContainer = oCurrentContainer
            Else
                If TryFindSchools(oDistrict.id) = True Then
                    oContainer = oCallbackContainer
                Else
                    Me.InitFindAssessmentCombo(Me.cboSchool)
                    Me.InitFindAssessmentCombo(Me.cboClass)
                    Me.InitFindAssessmentCombo(Me.cboSubject)
                    Me.InitFindAssessmentCombo(Me.cboAssessment)
                    Me.InitFindAssignmentGrid()
                    RaiseEvent DownloadEnded()
                    gbAssessment.Enabled = True
                    Exit Sub
                End If
            End If

            Dim oList() As AcuityService.nameIdVO = oContainer.schoolList
            oSchools = New SortedList(Of Long, AcuityService.nameIdVO)

            If oList IsNot Nothing AndAlso oList.Length > 0 Then
                cboSchool.Enabled = True
                cboSchool.Items.Clear()
                'add a placeholder item to the beginning of the combo
                cboSchool.Items.Add(DisplayString(My.Resources.Localization.ParanX, My.Resources.Localization.SelectSchool))
                Dim intCount As Integer
                Dim oSchool As AcuityService.nameIdVO
                Dim oDE As DictionaryEntry
                For intCount = 0 To oList.Length - 1
                    oSchool = oList(intCount)
                    If oSchools.ContainsKey(oSchool.id) = False Then
                        oSchools.Add(oSchool.id, oSchool)
                    Else
                        oSchools(oSchool.id) = oSchool
                    End If
                    oDE = New DictionaryEntry(oSchool.name, oSchool.id)
                    cboSchool.Items.Add(oDE)
                Next

                ' Here SelectedIndex is set before oCurrentContainer, so the cascaded
                ' PopulateClassCombo sees the value oCurrentContainer held when this method
                ' started. That is the reused reply when this level was reached through an
                ' auto-selection, and Nothing after a user's choice.
                If oSchools.Count = 1 Then
                    'if only one district is found race the SelectedIndexChanged event manually
                    bAutoSettingCombo = True
                    cboSchool.SelectedIndex = 1
                    oCurrentContainer = oContainer
                    bAutoSettingCombo = False
                Else
                    If oSchools.Count > 1 Then
                        'if you have more than one school set the select combo box 
                        cboSchool.SelectedIndex = 0
                    End If
                    oCurrentContainer = Nothing
                End If
            Else
                MessageBox.Show(My.Resources.Localization.NoSchoolsForDistrict, My.Resources.Localization.NoDataAvailable)
                'we found no schools, so clear everything below
                Me.InitFindAssessmentCombo(Me.cboSchool)
                Me.InitFindAssessmentCombo(Me.cboClass)
                Me.InitFindAssessmentCombo(Me.cboSubject)
                Me.InitFindAssessmentCombo(Me.cboAssessment)
                'init the data grid
                Me.InitFindAssignmentGrid()

                RaiseEvent DownloadEnded()
                gbAssessment.Enabled = True
                Exit Sub
            End If
        Else
            RaiseEvent DownloadEnded()
            gbAssessment.Enabled = True
            Exit Sub
        End If

        RaiseEvent DownloadEnded()
        gbAssessment.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for the classes of the selected school, fetched by TryFindClasses. A failure or an
    ''' empty list resets class, subject, assessment and the grid.
    ''' </summary>
    Private Sub PopulateClassCombo()
        RaiseEvent DownloadStarted()

        Dim oSchool As AcuityService.nameIdVO = oSchools(CLng(cboSchool.SelectedItem.Value))
        If oSchool IsNot Nothing Then
            Dim oContainer As AcuityService.nameIdContainerVO
            If oCurrentContainer IsNot Nothing AndAlso oCurrentContainer.classList IsNot Nothing Then
                oContainer = oCurrentContainer
            Else
                If TryFindClasses(oSchool.id) = True Then
                    oContainer = oCallbackContainer
                Else
                    Me.InitFindAssessmentCombo(Me.cboClass)
                    Me.InitFindAssessmentCombo(Me.cboSubject)
                    Me.InitFindAssessmentCombo(Me.cboAssessment)
                    Me.InitFindAssignmentGrid()
                    RaiseEvent DownloadEnded()
                    gbAssessment.Enabled = True
                    Exit Sub
                End If
            End If

            Dim oList() As AcuityService.nameIdVO = oContainer.classList
            oClasses = New SortedList(Of Long, AcuityService.nameIdVO)

            If oList IsNot Nothing AndAlso oList.Length > 0 Then
                cboClass.Enabled = True
                cboClass.Items.Clear()
                'add a placeholder item to the beginning of the combo
                cboClass.Items.Add(DisplayString(My.Resources.Localization.ParanX, My.Resources.Localization.SelectClass))
                Dim intCount As Integer
                Dim oClass As AcuityService.nameIdVO
                Dim oDE As DictionaryEntry
                For intCount = 0 To oList.Length - 1
                    oClass = oList(intCount)
                    If oClasses.ContainsKey(oClass.id) = False Then
                        oClasses.Add(oClass.id, oClass)
                    Else
                        oClasses(oClass.id) = oClass
                    End If
                    oDE = New DictionaryEntry(oClass.name, oClass.id)
                    cboClass.Items.Add(oDE)
                Next

                ' A single class is auto-selected, which runs PopulateSubjectCombo through the
                ' class handler before oCurrentContainer is assigned.
                If oClasses.Count = 1 Then
                    'if only one class is found race the SelectedIndexChanged event manually
                    bAutoSettingCombo = True
                    cboClass.SelectedIndex = 1
                    oCurrentContainer = oContainer
                    bAutoSettingCombo = False
                Else
                    If oClasses.Count > 1 Then
                        'if you have more than one class set the select combo box 
                        cboClass.SelectedIndex = 0
                    End If
                    oCurrentContainer = Nothing
                End If
            Else
                MessageBox.Show(My.Resources.Localization.NoClassesFor_School, My.Resources.Localization.NoDataAvailable)
                'we found no classes, so clear everything below this
                Me.InitFindAssessmentCombo(Me.cboClass)
                Me.InitFindAssessmentCombo(Me.cboSubject)
                Me.InitFindAssessmentCombo(Me.cboAssessment)
                'init the data grid
                Me.InitFindAssignmentGrid()

                RaiseEvent DownloadEnded()
                gbAssessment.Enabled = True
                Exit Sub
            End If
        Else
            RaiseEvent DownloadEnded()
            gbAssessment.Enabled = True
            Exit Sub
        End If

        RaiseEvent DownloadEnded()
        gbAssessment.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for the subjects of the selected class, fetched by TryFindSubjects. A failure or
    ''' an empty list resets subject, assessment and the grid.
    ''' </summary>
    Private Sub PopulateSubjectCombo()
        RaiseEvent DownloadStarted()

        Dim oClass As AcuityService.nameIdVO = oClasses(CLng(cboClass.SelectedItem.value))
        If oClass IsNot Nothing Then
            Dim oContainer As AcuityService.nameIdContainerVO
            If oCurrentContainer IsNot Nothing AndAlso oCurrentContainer.subjectList IsNot Nothing Then
                oContainer = oCurrentContainer
            Else
                If TryFindSubjects(oClass.id) = True Then
                    oContainer = oCallbackContainer
                Else
                    Me.InitFindAssessmentCombo(Me.cboSubject)
                    Me.InitFindAssessmentCombo(Me.cboAssessment)
                    Me.InitFindAssignmentGrid()
                    RaiseEvent DownloadEnded()
                    gbAssessment.Enabled = True
                    Exit Sub
                End If
            End If

            Dim oList() As AcuityService.nameIdVO = oContainer.subjectList
            oSubjects = New SortedList(Of Long, AcuityService.nameIdVO)

            If oList IsNot Nothing AndAlso oList.Length > 0 Then
                cboSubject.Enabled = True
                cboSubject.Items.Clear()
                'add a placeholder item to the beginning of the combo
                cboSubject.Items.Add(DisplayString(My.Resources.Localization.ParanX, My.Resources.Localization.SelectSubject))
                Dim intCount As Integer
                Dim oSubject As AcuityService.nameIdVO
                Dim oDE As DictionaryEntry
                For intCount = 0 To oList.Length - 1
                    oSubject = oList(intCount)
                    If oSubjects.ContainsKey(oSubject.id) = False Then
                        oSubjects.Add(oSubject.id, oSubject)
                    Else
                        oSubjects(oSubject.id) = oSubject
                    End If
                    oDE = New DictionaryEntry(oSubject.name, oSubject.id)
                    cboSubject.Items.Add(oDE)
                Next

                If oSubjects.Count = 1 Then
                    'if only one class is found race the SelectedIndexChanged event manually
                    bAutoSettingCombo = True
                    cboSubject.SelectedIndex = 1
                    oCurrentContainer = oContainer
                    bAutoSettingCombo = False
                Else
                    If oSubjects.Count > 1 Then
                        'if you have more than one subject set the select combo box 
                        cboSubject.SelectedIndex = 0
                    End If
                    oCurrentContainer = Nothing
                End If
            Else
                MessageBox.Show(My.Resources.Localization.NoSubjectsForClass, My.Resources.Localization.NoDataAvailable)
                'we found no subjects, so clear everything below this
                Me.InitFindAssessmentCombo(Me.cboSubject)
                Me.InitFindAssessmentCombo(Me.cboAssessment)
                'init the data grid
                Me.InitFindAssignmentGrid()

                RaiseEvent DownloadEnded()
                gbAssessment.Enabled = True
                Exit Sub
            End If
        Else
            RaiseEvent DownloadEnded()
            gbAssessment.Enabled = True
            Exit Sub
        End If

        RaiseEvent DownloadEnded()
        gbAssessment.Enabled = True
    End Sub
    ''' <summary>
    ''' Needs both the selected class and the selected subject, because the assessment request takes
    ''' both ids and no UserID. Assessments are keyed by testId. A single assessment is
    ''' auto-selected, which runs PopulateAssignmentGrid through the assessment handler.
    ''' </summary>
    Private Sub PopulateAssessmentCombo()
        RaiseEvent DownloadStarted()

        Dim oContainer As AcuityService.nameIdContainerVO
        Dim oClass As AcuityService.nameIdVO = oClasses(CLng(cboClass.SelectedItem.value))
        Dim oSubject As AcuityService.nameIdVO = oSubjects(CLng(cboSubject.SelectedItem.value))
        If oClass IsNot Nothing AndAlso oSubject IsNot Nothing Then
            If oCurrentContainer IsNot Nothing AndAlso oCurrentContainer.assessmentList IsNot Nothing Then
                oContainer = oCurrentContainer
            Else
                If TryFindAssessments(oClass.id, oSubject.id) = True Then
                    oContainer = oCallbackContainer
                Else
                    Me.InitFindAssessmentCombo(Me.cboAssessment)
                    Me.InitFindAssignmentGrid()
                    RaiseEvent DownloadEnded()
                    gbAssessment.Enabled = True
                    Exit Sub
                End If
            End If

            Dim oList() As AcuityService.assessmentInfoVO = oContainer.assessmentList
            oAssessments = New SortedList(Of String, AcuityService.assessmentInfoVO)

            If oList IsNot Nothing AndAlso oList.Length > 0 Then
                cboAssessment.Enabled = True
                cboAssessment.Items.Clear()
                'add a placeholder item to the beginning of the combo
                cboAssessment.Items.Add(DisplayString(My.Resources.Localization.ParanX, My.Resources.Localization.SelectAssessment))
                Dim intCount As Integer
                Dim oAssessment As AcuityService.assessmentInfoVO
                Dim oDE As DictionaryEntry
                For intCount = 0 To oList.Length - 1
                    oAssessment = oList(intCount)
                    ' Repeated testIds keep the last record, as the other levels do with their
                    ' ids.
                    If oAssessments.ContainsKey(oAssessment.testId) = False Then
                        oAssessments.Add(oAssessment.testId, oAssessment)
                    Else
                        oAssessments(oAssessment.testId) = oAssessment
                    End If
                    oDE = New DictionaryEntry(oAssessment.testName, oAssessment.testId)
                    cboAssessment.Items.Add(oDE)
                Next

                If oAssessments.Count = 1 Then
                    'if only one class is found race the SelectedIndexChanged event manually
                    bAutoSettingCombo = True
                    cboAssessment.SelectedIndex = 1
                    oCurrentContainer = oContainer
                    bAutoSettingCombo = False
                Else
                    If oAssessments.Count > 1 Then
                        'if you have more than one assessment set the select combo box 
                        cboAssessment.SelectedIndex = 0
                    End If
                    oCurrentContainer = Nothing
                End If
            Else
                MessageBox.Show(My.Resources.Localization.NoAssessmentsForClassAndSubject, My.Resources.Localization.NoDataAvailable)
                'we found no assessments, so clear this combo, the data grid and the associated buttons
                Me.InitFindAssessmentCombo(Me.cboAssessment)
                'init the data grid
                Me.InitFindAssignmentGrid()
                RaiseEvent DownloadEnded()
                gbAssessment.Enabled = True
                Exit Sub
            End If
        Else
            RaiseEvent DownloadEnded()
            gbAssessment.Enabled = True
            Exit Sub
        End If

        gbAssessment.Enabled = True
        RaiseEvent DownloadEnded()
    End Sub
    ''' <summary>
    ''' Empties the grid first so that row indexes match intCount, then adds one row per assignment,
    ''' taken from oCurrentContainer or from TryFindAssignments. Every new row starts checked, so a
    ''' non-empty list leaves the host ready. An empty list shows a message and leaves the grid
    ''' empty.
    ''' </summary>
    Private Sub PopulateAssignmentGrid()
        gbAssessment.Enabled = False
        'first check for results in the current container, and if it's Nothing we need to go find them

        'There are about a bazillion places you can exit this method without resetting the grid.
        'Might be easier to just immediately reset it right up front instead of individually clearing it when we exit this sub?
        InitFindAssignmentGrid()

        RaiseEvent DownloadStarted()

        ' Any of the three lookups needs a real item selected in its combo; this method is reached
        ' only from the assessment handler with an index above 0.
        Dim oClass As AcuityService.nameIdVO = oClasses(CLng(cboClass.SelectedItem.Value))
        Dim oSubject As AcuityService.nameIdVO = oSubjects(CLng(cboSubject.SelectedItem.Value))
        Dim oAssessment As AcuityService.assessmentInfoVO = oAssessments(CStr(cboAssessment.SelectedItem.Value))
        If oClass IsNot Nothing AndAlso oSubject IsNot Nothing AndAlso oAssessment IsNot Nothing Then
            Dim oContainer As AcuityService.nameIdContainerVO
            If oCurrentContainer IsNot Nothing AndAlso oCurrentContainer.assignmentList IsNot Nothing Then
                oContainer = oCurrentContainer
            Else
                If TryFindAssignments(oClass.id, oSubject.id, oAssessment.testId) = True Then
                    oContainer = oCallbackContainer
                Else
                    RaiseEvent DownloadEnded()
                    gbAssessment.Enabled = True
                    Exit Sub
                End If
            End If

            Dim oList() As AcuityService.assignmentInfoVO = oContainer.assignmentList
            oAssignments = New SortedList(Of String, AcuityService.assignmentInfoVO)

            If oList IsNot Nothing AndAlso oList.Length > 0 Then
                Dim oAssignment As AcuityService.assignmentInfoVO
                For intCount As Integer = 0 To oList.Length - 1
                    oAssignment = oList(intCount)
                    ' Assignments are added without a duplicate check, so a repeated assignmentId
                    ' makes Add throw; the combo levels merge repeats instead.
                    oAssignments.Add(oAssignment.assignmentId, oAssignment)
                    ' The grid was emptied at the start, so the row just added is at index
                    ' intCount.
                    dgvAssignments.Rows.Add()
                    ' Starting each row checked raises CellValueChanged for column 0, which
                    ' reports ReadyStateChanged(True).
                    dgvAssignments.Rows(intCount).Cells(0).Value = True
                    dgvAssignments.Rows(intCount).Cells(1).Value = oAssignment.name

                    ' Only the text before the first space is shown, so a date followed by a space
                    ' and a time shows just the date. Text without a space is shown whole. The end
                    ' date below is cut the same way.
                    If oAssignment.startDate.Contains(" ") Then
                        dgvAssignments.Rows(intCount).Cells(2).Value = oAssignment.startDate.Substring(0, oAssignment.startDate.IndexOf(" "))
                    Else
                        dgvAssignments.Rows(intCount).Cells(2).Value = oAssignment.startDate
                    End If

                    If oAssignment.endDate.Contains(" ") Then
                        dgvAssignments.Rows(intCount).Cells(3).Value = oAssignment.endDate.Substring(0, oAssignment.endDate.IndexOf(" "))
                    Else
                        dgvAssignments.Rows(intCount).Cells(3).Value = oAssignment.endDate
                    End If

                    ' The Tag carries the id that CreateTest sends for each checked row.
                    dgvAssignments.Rows(intCount).Tag = oAssignment.assignmentId

                Next
            Else
                MessageBox.Show(My.Resources.Localization.NoAssignmentForAssessment, My.Resources.Localization.NoDataAvailable)
                'we found no assignments, so clear the grid and buttons
                Me.InitFindAssignmentGrid()
                RaiseEvent DownloadEnded()
                gbAssessment.Enabled = True
                Exit Sub
            End If
        Else
            RaiseEvent DownloadEnded()
            gbAssessment.Enabled = True
            Exit Sub
        End If

        RaiseEvent DownloadEnded()

        gbAssessment.Enabled = True
    End Sub

    'the Try structure will update our object variable with our results to allow a uniform method for
    'setting up and populating the combo boxes and grid
    Private Function TryFindDistricts() As Boolean
        ' Clears the flag so the loop below waits for this request's reply. Every failure path
        ' sets it back to True before returning.
        bWorkCompleted = False
        Dim intTimeoutCheck As Integer = 0
        Try
            ' Each request gets a new token object, so a reply to an earlier request fails the
            ' reference check in the Completed handler once a newer request has started.
            oPendingRequest = New Object
            ' If starting the call throws, no reply will come, so the failure is handled here at
            ' once.
            wsAcuity.getDistrictListByUserAsync(oAcuityService.UserID, oPendingRequest)
        Catch ex As Exception
            oCallbackContainer = Nothing
            bWorkCompleted = True
            MessageBox.Show(My.Resources.Localization.NoDistricts, My.Resources.Localization.NoDataAvailable)
            Return False
        End Try

        ' Polls every 100 ms and pumps the message loop so the Completed handler can run. The
        ' caller stays blocked until the reply, an error or the timeout, while the window keeps
        ' repainting.
        Do While bWorkCompleted = False
            Threading.Thread.Sleep(100)
            Try
                Application.DoEvents()
            Catch ex As Exception
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ErrorLoadingData, AKNAME)
                Return False
            End Try
            intTimeoutCheck += 1
            ' The counter rises by one per pass, so the equality test is reached: 10 * 10 = 100
            ' passes of 100 ms, about ten seconds.
            If intTimeoutCheck = kTimeOutLength * 10 Then
                'we are giving up
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ConnectionTimeout, AKNAME)
                Return False
            End If
        Loop

        ' A Nothing container means the handler caught a failed call, so it is reported as no
        ' districts.
        If oCallbackContainer IsNot Nothing Then
            'we got results
            Return True
        Else
            MessageBox.Show(My.Resources.Localization.NoDistricts, My.Resources.Localization.NoDataAvailable)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same wait pattern as TryFindDistricts, sending the user id and the district id. Every
    ''' failure message refers to missing schools except the error and timeout messages.
    ''' </summary>
    Private Function TryFindSchools(ByVal lDistrictID As Long) As Boolean
        bWorkCompleted = False
        Dim intTimeoutCheck As Integer = 0
        Try
            oPendingRequest = New Object
            wsAcuity.getSchoolListByUserAndDistrictAsync(oAcuityService.UserID, lDistrictID, oPendingRequest)
        Catch ex As Exception
            oCallbackContainer = Nothing
            bWorkCompleted = True
            MessageBox.Show(My.Resources.Localization.NoSchoolsForDistrict, My.Resources.Localization.NoDataAvailable)
            Return False
        End Try

        Do While bWorkCompleted = False
            Threading.Thread.Sleep(100)
            Try
                Application.DoEvents()
            Catch ex As Exception
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ErrorLoadingData, AKNAME)
                Return False
            End Try

            intTimeoutCheck += 1
            ' Times out after the same 100 passes as TryFindDistricts.
            If intTimeoutCheck = kTimeOutLength * 10 Then
                'we are giving up
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ConnectionTimeout, AKNAME)
                Return False
            End If

        Loop

        If oCallbackContainer IsNot Nothing Then
            'we got results
            Return True
        Else
            MessageBox.Show(My.Resources.Localization.NoSchoolsForDistrict, My.Resources.Localization.NoDataAvailable)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same wait pattern, sending the user id and the school id; results land in oCallbackContainer
    ''' for PopulateClassCombo.
    ''' </summary>
    Private Function TryFindClasses(ByVal lSchoolID As Long) As Boolean
        bWorkCompleted = False
        Dim intTimeoutCheck As Integer = 0
        Try
            oPendingRequest = New Object
            wsAcuity.getClassListByUserAndSchoolAsync(oAcuityService.UserID, lSchoolID, oPendingRequest)
        Catch ex As Exception
            oCallbackContainer = Nothing
            bWorkCompleted = True
            MessageBox.Show(My.Resources.Localization.NoClassesFor_School, My.Resources.Localization.NoDataAvailable)
            Return False
        End Try

        Do While bWorkCompleted = False
            Threading.Thread.Sleep(100)
            Try
                Application.DoEvents()
            Catch ex As Exception
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ErrorLoadingData, AKNAME)
                Return False
            End Try

            intTimeoutCheck += 1
            If intTimeoutCheck = kTimeOutLength * 10 Then
                'we are giving up
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ConnectionTimeout, AKNAME)
                Return False
            End If

        Loop

        If oCallbackContainer IsNot Nothing Then
            'we got results
            Return True
        Else
            MessageBox.Show(My.Resources.Localization.NoClassesFor_School, My.Resources.Localization.NoDataAvailable)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same wait pattern, sending the user id and the class id; results land in oCallbackContainer
    ''' for PopulateSubjectCombo.
    ''' </summary>
    Private Function TryFindSubjects(ByVal lClassID As Long) As Boolean
        bWorkCompleted = False
        Dim intTimeoutCheck As Integer = 0
        Try
            oPendingRequest = New Object
            wsAcuity.getSubjectsByUserAndClassAsync(oAcuityService.UserID, lClassID, oPendingRequest)
        Catch ex As Exception
            oCallbackContainer = Nothing
            bWorkCompleted = True
            MessageBox.Show(My.Resources.Localization.NoSubjectsForClass, My.Resources.Localization.NoDataAvailable)
            Return False
        End Try

        Do While bWorkCompleted = False
            Threading.Thread.Sleep(100)
            Try
                Application.DoEvents()
            Catch ex As Exception
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ErrorLoadingData, AKNAME)
                Return False
            End Try

            intTimeoutCheck += 1
            If intTimeoutCheck = kTimeOutLength * 10 Then
                'we are giving up
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ConnectionTimeout, AKNAME)
                Return False
            End If
        Loop

        If oCallbackContainer IsNot Nothing Then
            'we got results
            Return True
        Else
            MessageBox.Show(My.Resources.Localization.NoSubjectsForClass, My.Resources.Localization.NoDataAvailable)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same wait pattern, sending the class and subject ids without a user id; results land in
    ''' oCallbackContainer for PopulateAssessmentCombo.
    ''' </summary>
    Private Function TryFindAssessments(ByVal lClassID As Long, ByVal lSubjectID As Long) As Boolean
        bWorkCompleted = False
        Dim intTimeoutCheck As Integer = 0
        Try
            oPendingRequest = New Object
            wsAcuity.getAssessmentListAsync(lClassID, lSubjectID, oPendingRequest)
        Catch ex As Exception
            oCallbackContainer = Nothing
            bWorkCompleted = True
            MessageBox.Show(My.Resources.Localization.NoAssessmentsForClassAndSubject, My.Resources.Localization.NoDataAvailable)
            Return False
        End Try

        Do While bWorkCompleted = False
            Threading.Thread.Sleep(100)
            Try
                Application.DoEvents()
            Catch ex As Exception
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ErrorLoadingData, AKNAME)
                Return False
            End Try

            intTimeoutCheck += 1
            If intTimeoutCheck = kTimeOutLength * 10 Then
                'we are giving up
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ConnectionTimeout, AKNAME)
                Return False
            End If
        Loop

        If oCallbackContainer IsNot Nothing Then
            'we got results
            Return True
        Else
            MessageBox.Show(My.Resources.Localization.NoAssessmentsForClassAndSubject, My.Resources.Localization.NoDataAvailable)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same wait pattern, sending the class id, the subject id and the assessment's testId; results
    ''' land in oCallbackContainer for PopulateAssignmentGrid.
    ''' </summary>
    Private Function TryFindAssignments(ByVal lClassID As Long, ByVal lSubjectID As Long, ByVal sAssessmentID As String) As Boolean
        bWorkCompleted = False
        Dim intTimeoutCheck As Integer = 0
        Try
            oPendingRequest = New Object
            wsAcuity.getAssignmentListAsync(lClassID, lSubjectID, sAssessmentID, oPendingRequest)
        Catch ex As Exception
            bWorkCompleted = True
            oCallbackContainer = Nothing
            MessageBox.Show(My.Resources.Localization.NoAssignmentForAssessment, My.Resources.Localization.NoDataAvailable)
            Return False
        End Try

        Do While bWorkCompleted = False
            Threading.Thread.Sleep(100)
            Try
                Application.DoEvents()
            Catch ex As Exception
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ErrorLoadingData, AKNAME)
                Return False
            End Try

            intTimeoutCheck += 1
            If intTimeoutCheck = kTimeOutLength * 10 Then
                'we are giving up
                bWorkCompleted = True
                oCallbackContainer = Nothing
                MessageBox.Show(My.Resources.Localization.ConnectionTimeout, AKNAME)
                Return False
            End If
        Loop

        If oCallbackContainer IsNot Nothing Then
            'we got results
            Return True
        Else
            MessageBox.Show(My.Resources.Localization.NoAssignmentForAssessment, My.Resources.Localization.NoDataAvailable)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same wait pattern for the roster request, which takes the ids of the checked assignments;
    ''' the reply lands in oCallbackTestSession instead of oCallbackContainer. An empty array is
    ''' sent as it is when no row is checked.
    ''' </summary>
    Private Function TryGenerateTest(ByVal lClassID As Long, ByVal lSubjectID As Long, ByVal saAssignments() As String) As Boolean
        bWorkCompleted = False
        Dim intTimeoutCheck As Integer = 0
        Try
            oPendingRequest = New Object
            wsAcuity.generateClassRosterForAssignmentsAsync(lClassID, lSubjectID, saAssignments, oPendingRequest)
        Catch ex As Exception
            bWorkCompleted = True
            oCallbackTestSession = Nothing
            MessageBox.Show(My.Resources.Localization.SessionTransmissionError, AKNAME)
            Return False
        End Try

        Do While bWorkCompleted = False
            Threading.Thread.Sleep(100)
            Try
                Application.DoEvents()
            Catch ex As Exception
                MessageBox.Show(My.Resources.Localization.SessionTransmissionError, AKNAME)
                bWorkCompleted = True
                oCallbackTestSession = Nothing
                Return False
            End Try

            intTimeoutCheck += 1
            If intTimeoutCheck = kTimeOutLength * 10 Then
                'we are giving up
                bWorkCompleted = True
                oCallbackTestSession = Nothing
                MessageBox.Show(My.Resources.Localization.ConnectionTimeout, AKNAME)
                Return False
            End If
        Loop

        ' A reply is accepted only if it has at least one question and at least one student. Both
        ' checks always run, so a reply missing both shows two messages before returning False.
        If oCallbackTestSession IsNot Nothing Then
            'we got results
            Dim bReturn As Boolean = True
            If oCallbackTestSession.questionList Is Nothing OrElse oCallbackTestSession.questionList.Length = 0 Then
                MessageBox.Show(My.Resources.Localization.NoQuestionsForAssignment, My.Resources.Localization.NoDataAvailable)
                bReturn = False
            End If
            If oCallbackTestSession.studentList Is Nothing OrElse oCallbackTestSession.studentList.Length = 0 Then
                MessageBox.Show(My.Resources.Localization.NoParticipantsForAssignment, My.Resources.Localization.NoDataAvailable)
                bReturn = False
            End If
            Return bReturn
        Else
            MessageBox.Show(My.Resources.Localization.SessionTransmissionError, My.Resources.Localization.NoDataAvailable)
            Return False
        End If
    End Function

#End Region

End Class
