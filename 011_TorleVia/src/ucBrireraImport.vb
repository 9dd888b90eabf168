' Drives a chain of combo boxes that walks a web service from school to teacher to TCS to
' assessment term to assessment. It then downloads the chosen class's students and the
' assessment's answer key into a participant list and a session. Setup loads the school list. Each
' SelectedIndexChanged handler fetches the next level's XML through PopulateCombo, or clears and
' disables every lower combo when no real entry is chosen. The last combo reports through
' ReadyStateChanged whether CreateTest can run, and CreateTest leaves its results in the fields
' behind Test and PartList.
Imports Turning.TTSessionLibrary
Imports System.Xml
Imports TorleVia.LMS.Services.Brirera
Imports Lorvonia.Repository

Partial Friend Class ucBrireraImport

    ''' <summary>
    ''' DownloadStarted and DownloadEnded bracket each CreateTest call. DownloadEnded is raised from
    ''' the Finally block, so it follows even when the download fails.
    ''' </summary>
    Public Event DownloadStarted()
    Public Event DownloadEnded()
    ''' <summary>
    ''' True only while cboAssessment holds a real assessment, meaning an index above the
    ''' placeholder at 0. Any level that is reset cascades down until this is raised with False.
    ''' </summary>
    Public Event ReadyStateChanged(ByVal State As Boolean)

    ''' <summary>
    ''' Assigned in Setup. Every handler that loads a list, and CreateTest, calls through it, so
    ''' Setup has to run first.
    ''' </summary>
    Private _brirera As BrireraServiceAdapter
    ''' <summary>
    ''' Both fields hold the output of the last CreateTest call. They are Nothing before the first
    ''' call and after a call that threw.
    ''' </summary>
    Private _partList As TTParticipantList
    Private _test As TTSession

    Public ReadOnly Property Test() As TTSession
        Get
            Return _test
        End Get
    End Property

    Public ReadOnly Property PartList() As TTParticipantList
        Get
            Return _partList
        End Get
    End Property

    ''' <summary>
    ''' Loads the schools for the adapter's district, then calls the handler directly so the lower
    ''' combos match the new school list. On failure, PopulateCombo has already emptied cboSchool,
    ''' so the handler sees no selection, clears everything below and ends with
    ''' ReadyStateChanged(False).
    ''' </summary>
    Friend Sub Setup(ByVal oBrirera As BrireraServiceAdapter)
        _brirera = oBrirera
        'get schools
        Try
            PopulateCombo(cboSchool, _brirera.WebService.GetSchoolList(_brirera.DistrictCode), "School", My.Resources.Localization.SelectSchool, My.Resources.Localization.NoSchools)
            cboSchool_SelectedIndexChanged(cboSchool, Nothing)
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingData, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
            cboSchool_SelectedIndexChanged(cboSchool, Nothing)
            cboSchool.Enabled = False
        End Try

    End Sub
    ''' <summary>
    ''' Each element named fieldName, at any depth, becomes a KeyValuePair: Key is its id attribute
    ''' and Value is its text. A non-empty list gets a placeholder with an empty Key at index 0, so
    ''' the handlers treat index 0 as nothing chosen. Any exception leaves the combo empty and
    ''' disabled and is rethrown for the caller to report.
    ''' </summary>
    Private Sub PopulateCombo(ByVal combo As ComboBox, ByVal xmlData As String, ByVal fieldName As String, ByVal SelectMessage As String, ByVal NoDataWarning As String)
        Dim XMLDoc As New XmlDocument
        Try
            XMLDoc.LoadXml(xmlData)

            combo.Items.Clear()
            combo.DisplayMember = "Value"
            combo.ValueMember = "Key"
            Dim node As XmlNode
            For Each node In XMLDoc.SelectNodes("//" & fieldName)
                combo.Items.Add(New KeyValuePair(Of String, String)(node.Attributes("id").Value, node.InnerText))
            Next
            If combo.Items.Count > 0 Then
                combo.Items.Insert(0, New KeyValuePair(Of String, String)("", SelectMessage))
                combo.Enabled = True
                ' Three real entries give four items, so the placeholder stays selected and the
                ' user must pick. One real entry gives two items, so index 1 is chosen
                ' automatically. Changing SelectedIndex raises SelectedIndexChanged, so the next
                ' level loads at once.
                If combo.Items.Count > 2 Then
                    combo.SelectedIndex = 0
                Else
                    combo.SelectedIndex = 1
                End If
            Else
                ' An empty result is not an error: nothing is thrown, so the caller goes on to
                ' cascade with no selection.
                combo.Enabled = False
                TTUI.TTMsgBox.ShowForm(NoDataWarning, MsgBoxStyle.OkOnly, My.Resources.Localization.NoDataAvailable, Nothing, "OK")
            End If
        Catch ex As Exception
            combo.Items.Clear()
            combo.Enabled = False
            Throw
        End Try
    End Sub

    Private Sub cboSchool_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSchool.SelectedIndexChanged
        ' Index 0 is the placeholder and -1 is an empty list; both clear the level below instead
        ' of querying the service.
        If cboSchool.SelectedIndex > 0 Then
            Try
                PopulateCombo(cboTeacher, _brirera.WebService.GetTeacherList(_brirera.DistrictCode, cboSchool.SelectedItem.Key), "Teacher", My.Resources.Localization.SelectTeacher, My.Resources.Localization.NoTeacherWarning)
                cboTeacher_SelectedIndexChanged(cboTeacher, Nothing)
            Catch ex As Exception
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingData, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
                cboTeacher.Items.Clear()
                cboTeacher.Enabled = False
                cboTeacher_SelectedIndexChanged(cboTeacher, Nothing)
            End Try
        Else
            cboTeacher.Items.Clear()
            cboTeacher.Enabled = False
            ' Nothing is passed for sender and e, which the handlers never read.
            cboTeacher_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub cboTeacher_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTeacher.SelectedIndexChanged
        If cboTeacher.SelectedIndex > 0 Then
            Try
                ' The TCS list needs both the school key and the teacher key, so both combos must
                ' hold real entries.
                PopulateCombo(cboTCS, _brirera.WebService.GetTCSList(_brirera.DistrictCode, cboSchool.SelectedItem.Key, cboTeacher.SelectedItem.Key), "TCS", My.Resources.Localization.SelectTCS, My.Resources.Localization.NoTCS)
                cboTCS_SelectedIndexChanged(cboTCS, Nothing)
            Catch ex As Exception
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingData, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
                cboTCS.Items.Clear()
                cboTCS.Enabled = False
                cboTCS_SelectedIndexChanged(cboTeacher, Nothing)
            End Try
        Else
            cboTCS.Items.Clear()
            cboTCS.Enabled = False
            cboTCS_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub cboTCS_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTCS.SelectedIndexChanged
        If cboTCS.SelectedIndex > 0 Then
            Try
                ' The term list depends only on the district, not on the chosen TCS.
                PopulateCombo(cboTerm, _brirera.WebService.GetAssessmentTerms(_brirera.DistrictCode), "AssessmentTerm", My.Resources.Localization.SelectAssessmentTerm, My.Resources.Localization.NoAssessmentTerm)
            Catch ex As Exception
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingData, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
                cboTerm_SelectedIndexChanged(cboTeacher, Nothing)
            End Try
        Else
            cboTerm.Items.Clear()
            cboTerm.Enabled = False
            cboTerm_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub cboTerm_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTerm.SelectedIndexChanged
        If cboTerm.SelectedIndex > 0 Then
            Try
                ' The term is passed by its display text (Value), not its Key. CreateTest stores
                ' the same text as assessmentterm.
                PopulateCombo(cboAssessment, _brirera.WebService.GetAssessmentList(_brirera.DistrictCode, cboTeacher.SelectedItem.Key, cboTerm.SelectedItem.Value, cboTCS.SelectedItem.Key), "Assessment", My.Resources.Localization.SelectAssessment, My.Resources.Localization.NoAssessment)
            Catch ex As Exception
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingData, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
                cboAssessment.Items.Clear()
                cboAssessment.Enabled = False
                cboAssessment_SelectedIndexChanged(cboTeacher, Nothing)
            End Try
        Else
            cboAssessment.Items.Clear()
            cboAssessment.Enabled = False
            cboAssessment_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub cboAssessment_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAssessment.SelectedIndexChanged
        If cboAssessment.SelectedIndex > 0 Then
            RaiseEvent ReadyStateChanged(True)
        Else
            RaiseEvent ReadyStateChanged(False)
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the answer key yields between 1 and 250 questions. It reads
    ''' SelectedItem from every combo, so each needs a real selection. Finally publishes the list
    ''' and the session on every path, so a count of 0 or above 250 still leaves a non-Nothing Test,
    ''' and callers must check the return value.
    ''' </summary>
    Public Function CreateTest() As Boolean
        Dim studentList As TTParticipantList = Nothing
        Dim result As Boolean = False
        Dim NewPart As TTParticipant
        Dim NewTest As New TTSession(TTSessionType.SELFPACED)
        Dim AnswerNumber As Integer = 0
        Dim CorrectAnswer As Integer = 0
        Try
            RaiseEvent DownloadStarted()
            Dim xmlDoc As New XmlDocument
            Dim sResult As String = _brirera.WebService.GetStudents(_brirera.DistrictCode, cboSchool.SelectedItem.key, cboTeacher.SelectedItem.key, cboTCS.SelectedItem.key)
            xmlDoc.LoadXml(sResult)
            studentList = New TTParticipantList
            studentList.Name = cboAssessment.Text
            studentList.AddHeader("firstname")
            studentList.AddHeader("lastname")
            studentList.AddHeader("userid")
            ' Each Student element needs FirstName and LastName children and an id attribute. A
            ' missing one throws, is caught below, and discards both results.
            For Each xmlNode As XmlNode In xmlDoc.SelectNodes("//Student")
                NewPart = studentList.AddParticipant
                NewPart.FirstName = xmlNode.SelectSingleNode("FirstName").InnerText
                NewPart.LastName = xmlNode.SelectSingleNode("LastName").InnerText
                NewPart.Userinfo = xmlNode.Attributes("id").Value
            Next
            ' An empty class only warns; the import continues and can still succeed.
            If studentList.Count = 0 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoStudents, MsgBoxStyle.OkOnly, My.Resources.Localization.NoDataAvailable, Nothing, "OK")
            End If

            sResult = _brirera.WebService.GetKey(cboAssessment.SelectedItem.key)
            xmlDoc = New XmlDocument
            xmlDoc.LoadXml(sResult)
            NewTest.Name = cboAssessment.SelectedItem.Value
            NewTest.Description = cboAssessment.SelectedItem.Value

            ' The session is created as SELFPACED and switched here. Each correct answer scores 1
            ' and each incorrect answer scores 0.
            NewTest.SessionType = TTSessionType.IGORASSESSMENT
            NewTest.Template.CorrectValue = 1
            NewTest.Template.IncorrectValue = 0
            NewTest.IsReadOnly = True
            ' These entries record the LMS name and every selection the questions were built from,
            ' together with the assessment id from the key.
            NewTest.QuestionListSource("lmsname") = "BRIRERA"
            NewTest.QuestionListSource("districtcode") = _brirera.DistrictCode
            NewTest.QuestionListSource("schoolcode") = cboSchool.SelectedItem.Key
            NewTest.QuestionListSource("teacherid") = cboTeacher.SelectedItem.Key
            NewTest.QuestionListSource("tcsid") = cboTCS.SelectedItem.Key
            NewTest.QuestionListSource("assessmentterm") = cboTerm.SelectedItem.Value
            NewTest.QuestionListSource("assessmentid") = xmlDoc.SelectSingleNode("//AssessmentID").InnerText
            Dim SelMC As MultiChoiceQuestion
            For Each xmlNode As XmlNode In xmlDoc.SelectNodes("//Question")
                CorrectAnswer = 0
                SelMC = CType(NewTest.AddQuestion(eQuestionType.SELECTED_VALUE_QUEST), MultiChoiceQuestion)
                SelMC.BulletStyle = eBulletStyle.None
                ' A non-numeric CorrectAnswer leaves 0, which matches no choice number, so every
                ' answer to that question is marked incorrect.
                If IsNumeric(xmlNode.SelectSingleNode("CorrectAnswer").InnerText) Then
                    CorrectAnswer = xmlNode.SelectSingleNode("CorrectAnswer").InnerText
                Else
                    CorrectAnswer = 0
                End If
                ' The NumberOfChoice text is converted to Integer implicitly, so non-numeric text
                ' throws and fails the whole import. For example, NumberOfChoice 4 with
                ' CorrectAnswer 3 adds four answers labelled from the AnswerX resource with 1 to
                ' 4, and only the third is CORRECT.
                For AnswerNumber = 1 To xmlNode.SelectSingleNode("NumberOfChoice").InnerText
                    If AnswerNumber = CorrectAnswer Then
                        SelMC.AddAnswer(DisplayString(My.Resources.Localization.AnswerX, CStr(AnswerNumber)), eValueType.CORRECT)
                    Else
                        SelMC.AddAnswer(DisplayString(My.Resources.Localization.AnswerX, CStr(AnswerNumber)), eValueType.INCORRECT)
                    End If
                Next
            Next
            If NewTest.QuestionCount = 0 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoQuestions, MsgBoxStyle.OkOnly, My.Resources.Localization.NoDataAvailable, Nothing, "OK")
            ElseIf NewTest.QuestionCount > 250 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidQuestionList250, MsgBoxStyle.OkOnly, My.Resources.Localization.InvalidQuestionList, Nothing, "OK")
                ' Exit Try jumps to Finally with result still False, yet the oversized session is
                ' still stored in _test.
                Exit Try
            Else
                ' Analytics is recorded only on the success path.
                Analytics.LMSImport(Analytics.LMSType.BRIRERA)
                result = True
            End If
        Catch ex As Exception
            ' Any failure shows the error and drops both objects, so Finally stores Nothing in
            ' both fields.
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingData, MsgBoxStyle.OkOnly, My.Resources.Localization.NoDataAvailable, Nothing, "OK")
            result = False
            studentList = Nothing
            NewTest = Nothing
        Finally
            ' This block runs on every path, including Exit Try, so PartList and Test always
            ' reflect this call.
            _partList = studentList
            _test = NewTest
            RaiseEvent DownloadEnded()
        End Try
        Return result
    End Function

End Class
