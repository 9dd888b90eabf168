Option Strict On
Option Explicit On


Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Localization

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorleVia.Localization", GetType(Localization).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property _Error() As String
            Get
                Return ResourceManager.GetString("Error", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AcceptLogins() As String
            Get
                Return ResourceManager.GetString("AcceptLogins", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AcuitySessionSubmittedMsg() As String
            Get
                Return ResourceManager.GetString("AcuitySessionSubmittedMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllowMessaging() As String
            Get
                Return ResourceManager.GetString("AllowMessaging", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AnonymousDeviceId() As String
            Get
                Return ResourceManager.GetString("AnonymousDeviceId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AnonymousList() As String
            Get
                Return ResourceManager.GetString("AnonymousList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AnonymousSessionMsg() As String
            Get
                Return ResourceManager.GetString("AnonymousSessionMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AnswerX() As String
            Get
                Return ResourceManager.GetString("AnswerX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ApplyAll() As String
            Get
                Return ResourceManager.GetString("ApplyAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AssessmentNotCompatibleWithX() As String
            Get
                Return ResourceManager.GetString("AssessmentNotCompatibleWithX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoList() As String
            Get
                Return ResourceManager.GetString("AutoList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AverageAnswered() As String
            Get
                Return ResourceManager.GetString("AverageAnswered", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AverageScore() As String
            Get
                Return ResourceManager.GetString("AverageScore", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AverageScoreNumber() As String
            Get
                Return ResourceManager.GetString("AverageScoreNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AvgNumberAnsQuestionsColon() As String
            Get
                Return ResourceManager.GetString("AvgNumberAnsQuestionsColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BackupSession() As String
            Get
                Return ResourceManager.GetString("BackupSession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnAdd() As String
            Get
                Return ResourceManager.GetString("btnAdd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnCancel() As String
            Get
                Return ResourceManager.GetString("btnCancel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnContinueSession() As String
            Get
                Return ResourceManager.GetString("btnContinueSession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnStartNewSession() As String
            Get
                Return ResourceManager.GetString("btnStartNewSession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Clear() As String
            Get
                Return ResourceManager.GetString("Clear", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearAll() As String
            Get
                Return ResourceManager.GetString("ClearAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearHistory() As String
            Get
                Return ResourceManager.GetString("ClearHistory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Close() As String
            Get
                Return ResourceManager.GetString("Close", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompletedTestMessageColon() As String
            Get
                Return ResourceManager.GetString("CompletedTestMessageColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompletedTests() As String
            Get
                Return ResourceManager.GetString("CompletedTests", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectionInfo() As String
            Get
                Return ResourceManager.GetString("ConnectionInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectionInfoMultiple() As String
            Get
                Return ResourceManager.GetString("ConnectionInfoMultiple", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectionTimeout() As String
            Get
                Return ResourceManager.GetString("ConnectionTimeout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContinuePriorSession() As String
            Get
                Return ResourceManager.GetString("ContinuePriorSession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Custom() As String
            Get
                Return ResourceManager.GetString("Custom", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CustomMessageColon() As String
            Get
                Return ResourceManager.GetString("CustomMessageColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultNewSessionFilename() As String
            Get
                Return ResourceManager.GetString("DefaultNewSessionFilename", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DescriptionColon() As String
            Get
                Return ResourceManager.GetString("DescriptionColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeselectAll() As String
            Get
                Return ResourceManager.GetString("DeselectAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeviceID() As String
            Get
                Return ResourceManager.GetString("DeviceID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeviceID_Paren() As String
            Get
                Return ResourceManager.GetString("DeviceID_Paren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeviceIdX() As String
            Get
                Return ResourceManager.GetString("DeviceIdX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Done() As String
            Get
                Return ResourceManager.GetString("Done", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Duration() As String
            Get
                Return ResourceManager.GetString("Duration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EndTime() As String
            Get
                Return ResourceManager.GetString("EndTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EndTimeColon() As String
            Get
                Return ResourceManager.GetString("EndTimeColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EntireTest() As String
            Get
                Return ResourceManager.GetString("EntireTest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EqualsCorrect() As String
            Get
                Return ResourceManager.GetString("EqualsCorrect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EqualsIncorrect() As String
            Get
                Return ResourceManager.GetString("EqualsIncorrect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EqualsNoResponse() As String
            Get
                Return ResourceManager.GetString("EqualsNoResponse", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EqualsNoValue() As String
            Get
                Return ResourceManager.GetString("EqualsNoValue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingData() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FailedDownload() As String
            Get
                Return ResourceManager.GetString("FailedDownload", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Failure() As String
            Get
                Return ResourceManager.GetString("Failure", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldDevID() As String
            Get
                Return ResourceManager.GetString("FieldDevID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldFName() As String
            Get
                Return ResourceManager.GetString("FieldFName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldLName() As String
            Get
                Return ResourceManager.GetString("FieldLName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldUserData() As String
            Get
                Return ResourceManager.GetString("FieldUserData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FirstName() As String
            Get
                Return ResourceManager.GetString("FirstName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmMain_UpdateReceiverChannels_N_A() As String
            Get
                Return ResourceManager.GetString("frmMain_UpdateReceiverChannels_N_A", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GradePercentage() As String
            Get
                Return ResourceManager.GetString("GradePercentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GradePointTotal() As String
            Get
                Return ResourceManager.GetString("GradePointTotal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GradePointTotalPercentage() As String
            Get
                Return ResourceManager.GetString("GradePointTotalPercentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Help() As String
            Get
                Return ResourceManager.GetString("Help", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HelpContents() As String
            Get
                Return ResourceManager.GetString("HelpContents", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HelpNotFound() As String
            Get
                Return ResourceManager.GetString("HelpNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Hours() As String
            Get
                Return ResourceManager.GetString("Hours", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImportPListAndXQList() As String
            Get
                Return ResourceManager.GetString("ImportPListAndXQList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImportSuccess() As String
            Get
                Return ResourceManager.GetString("ImportSuccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IndividualProgress() As String
            Get
                Return ResourceManager.GetString("IndividualProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InProgress() As String
            Get
                Return ResourceManager.GetString("InProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidDescriptionMsg() As String
            Get
                Return ResourceManager.GetString("InvalidDescriptionMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidLoginInfo() As String
            Get
                Return ResourceManager.GetString("InvalidLoginInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidQuestionList() As String
            Get
                Return ResourceManager.GetString("InvalidQuestionList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidQuestionList250() As String
            Get
                Return ResourceManager.GetString("InvalidQuestionList250", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidSelection() As String
            Get
                Return ResourceManager.GetString("InvalidSelection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidServerAddress() As String
            Get
                Return ResourceManager.GetString("InvalidServerAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidSession() As String
            Get
                Return ResourceManager.GetString("InvalidSession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidSession_Merged() As String
            Get
                Return ResourceManager.GetString("InvalidSession_Merged", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidSessionMsg() As String
            Get
                Return ResourceManager.GetString("InvalidSessionMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LastName() As String
            Get
                Return ResourceManager.GetString("LastName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LiveResults() As String
            Get
                Return ResourceManager.GetString("LiveResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LiveResultsMonitor() As String
            Get
                Return ResourceManager.GetString("LiveResultsMonitor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Load() As String
            Get
                Return ResourceManager.GetString("Load", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LoadAnswerKeyBeforePoll() As String
            Get
                Return ResourceManager.GetString("LoadAnswerKeyBeforePoll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LoadedTest() As String
            Get
                Return ResourceManager.GetString("LoadedTest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LoggedIn() As String
            Get
                Return ResourceManager.GetString("LoggedIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LoggedInToTestEvent() As String
            Get
                Return ResourceManager.GetString("LoggedInToTestEvent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LoginCountColon() As String
            Get
                Return ResourceManager.GetString("LoginCountColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LoginsAcceptedEvent() As String
            Get
                Return ResourceManager.GetString("LoginsAcceptedEvent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountColon() As String
            Get
                Return ResourceManager.GetString("MessageCountColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageLog() As String
            Get
                Return ResourceManager.GetString("MessageLog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Messages() As String
            Get
                Return ResourceManager.GetString("Messages", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Minutes() As String
            Get
                Return ResourceManager.GetString("Minutes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NA() As String
            Get
                Return ResourceManager.GetString("NA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewText() As String
            Get
                Return ResourceManager.GetString("NewText", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoAssessment() As String
            Get
                Return ResourceManager.GetString("NoAssessment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoAssessmentsForClassAndSubject() As String
            Get
                Return ResourceManager.GetString("NoAssessmentsForClassAndSubject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoAssessmentTerm() As String
            Get
                Return ResourceManager.GetString("NoAssessmentTerm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoAssignmentForAssessment() As String
            Get
                Return ResourceManager.GetString("NoAssignmentForAssessment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoClassesFor_School() As String
            Get
                Return ResourceManager.GetString("NoClassesFor School", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataAvailable() As String
            Get
                Return ResourceManager.GetString("NoDataAvailable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDistricts() As String
            Get
                Return ResourceManager.GetString("NoDistricts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoParticipantsForAssignment() As String
            Get
                Return ResourceManager.GetString("NoParticipantsForAssignment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoQuestions() As String
            Get
                Return ResourceManager.GetString("NoQuestions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoQuestionsForAssignment() As String
            Get
                Return ResourceManager.GetString("NoQuestionsForAssignment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoResponseSource() As String
            Get
                Return ResourceManager.GetString("NoResponseSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSchools() As String
            Get
                Return ResourceManager.GetString("NoSchools", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSchoolsForDistrict() As String
            Get
                Return ResourceManager.GetString("NoSchoolsForDistrict", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSessionSelected() As String
            Get
                Return ResourceManager.GetString("NoSessionSelected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoStudents() As String
            Get
                Return ResourceManager.GetString("NoStudents", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSubjectsForClass() As String
            Get
                Return ResourceManager.GetString("NoSubjectsForClass", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTCS() As String
            Get
                Return ResourceManager.GetString("NoTCS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTeacherWarning() As String
            Get
                Return ResourceManager.GetString("NoTeacherWarning", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTestLoaded() As String
            Get
                Return ResourceManager.GetString("NoTestLoaded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTime() As String
            Get
                Return ResourceManager.GetString("NoTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTimer() As String
            Get
                Return ResourceManager.GetString("NoTimer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Off() As String
            Get
                Return ResourceManager.GetString("Off", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OverallProgress() As String
            Get
                Return ResourceManager.GetString("OverallProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ParanX() As String
            Get
                Return ResourceManager.GetString("ParanX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ParticipantID() As String
            Get
                Return ResourceManager.GetString("ParticipantID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ParticipantListColon() As String
            Get
                Return ResourceManager.GetString("ParticipantListColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ParticipantLoginColon() As String
            Get
                Return ResourceManager.GetString("ParticipantLoginColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PercentageColon() As String
            Get
                Return ResourceManager.GetString("PercentageColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PercentColon() As String
            Get
                Return ResourceManager.GetString("PercentColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PointsColon() As String
            Get
                Return ResourceManager.GetString("PointsColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PollingSessionOpen() As String
            Get
                Return ResourceManager.GetString("PollingSessionOpen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProductSettings() As String
            Get
                Return ResourceManager.GetString("ProductSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Progress() As String
            Get
                Return ResourceManager.GetString("Progress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PromptBeforeDisplay() As String
            Get
                Return ResourceManager.GetString("PromptBeforeDisplay", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PromptReset() As String
            Get
                Return ResourceManager.GetString("PromptReset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PromptSaveSession() As String
            Get
                Return ResourceManager.GetString("PromptSaveSession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PtsColon() As String
            Get
                Return ResourceManager.GetString("PtsColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Question() As String
            Get
                Return ResourceManager.GetString("Question", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuestionListColon() As String
            Get
                Return ResourceManager.GetString("QuestionListColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuestionsColon() As String
            Get
                Return ResourceManager.GetString("QuestionsColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecoveredDataMsg() As String
            Get
                Return ResourceManager.GetString("RecoveredDataMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RememberSelections() As String
            Get
                Return ResourceManager.GetString("RememberSelections", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Remove() As String
            Get
                Return ResourceManager.GetString("Remove", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RequiredClearPrevious() As String
            Get
                Return ResourceManager.GetString("RequiredClearPrevious", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RequiredDefaultPrevious() As String
            Get
                Return ResourceManager.GetString("RequiredDefaultPrevious", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetKeySession() As String
            Get
                Return ResourceManager.GetString("ResetKeySession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Response() As String
            Get
                Return ResourceManager.GetString("Response", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResponseX() As String
            Get
                Return ResourceManager.GetString("ResponseX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Save() As String
            Get
                Return ResourceManager.GetString("Save", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveKeySession() As String
            Get
                Return ResourceManager.GetString("SaveKeySession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Score() As String
            Get
                Return ResourceManager.GetString("Score", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectAll() As String
            Get
                Return ResourceManager.GetString("SelectAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectAssessment() As String
            Get
                Return ResourceManager.GetString("SelectAssessment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectAssessmentTerm() As String
            Get
                Return ResourceManager.GetString("SelectAssessmentTerm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectClass() As String
            Get
                Return ResourceManager.GetString("SelectClass", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectDistrict() As String
            Get
                Return ResourceManager.GetString("SelectDistrict", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectSchool() As String
            Get
                Return ResourceManager.GetString("SelectSchool", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectSubject() As String
            Get
                Return ResourceManager.GetString("SelectSubject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectTCS() As String
            Get
                Return ResourceManager.GetString("SelectTCS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectTeacher() As String
            Get
                Return ResourceManager.GetString("SelectTeacher", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelfPacedPolling() As String
            Get
                Return ResourceManager.GetString("SelfPacedPolling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelfPacedWarning() As String
            Get
                Return ResourceManager.GetString("SelfPacedWarning", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerAddressInvalid() As String
            Get
                Return ResourceManager.GetString("ServerAddressInvalid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Session() As String
            Get
                Return ResourceManager.GetString("Session", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SessionExportFail_NoParticipants() As String
            Get
                Return ResourceManager.GetString("SessionExportFail_NoParticipants", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SessionExportSuccess() As String
            Get
                Return ResourceManager.GetString("SessionExportSuccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SessionNotValidXSession() As String
            Get
                Return ResourceManager.GetString("SessionNotValidXSession", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SessionTransmissionError() As String
            Get
                Return ResourceManager.GetString("SessionTransmissionError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetDuration() As String
            Get
                Return ResourceManager.GetString("SetDuration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetEndTime() As String
            Get
                Return ResourceManager.GetString("SetEndTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetText() As String
            Get
                Return ResourceManager.GetString("SetText", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetTimer() As String
            Get
                Return ResourceManager.GetString("SetTimer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Settings() As String
            Get
                Return ResourceManager.GetString("Settings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartedTestEvent() As String
            Get
                Return ResourceManager.GetString("StartedTestEvent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartPolling() As String
            Get
                Return ResourceManager.GetString("StartPolling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Status() As String
            Get
                Return ResourceManager.GetString("Status", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StopPolling() As String
            Get
                Return ResourceManager.GetString("StopPolling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Success() As String
            Get
                Return ResourceManager.GetString("Success", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TestReceived() As String
            Get
                Return ResourceManager.GetString("TestReceived", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TestReceived_Version() As String
            Get
                Return ResourceManager.GetString("TestReceived_Version", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TestReceivedEvent() As String
            Get
                Return ResourceManager.GetString("TestReceivedEvent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TimeLimitColon() As String
            Get
                Return ResourceManager.GetString("TimeLimitColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TimeRemaining() As String
            Get
                Return ResourceManager.GetString("TimeRemaining", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tools() As String
            Get
                Return ResourceManager.GetString("Tools", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableToConnect() As String
            Get
                Return ResourceManager.GetString("UnableToConnect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UserId() As String
            Get
                Return ResourceManager.GetString("UserId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Version() As String
            Get
                Return ResourceManager.GetString("Version", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VersionColonNumber() As String
            Get
                Return ResourceManager.GetString("VersionColonNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VersionsColon() As String
            Get
                Return ResourceManager.GetString("VersionsColon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VersionSpaceNumber() As String
            Get
                Return ResourceManager.GetString("VersionSpaceNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ViewCompact() As String
            Get
                Return ResourceManager.GetString("ViewCompact", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ViewFull() As String
            Get
                Return ResourceManager.GetString("ViewFull", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XPercent() As String
            Get
                Return ResourceManager.GetString("XPercent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XPollingClosedEvent() As String
            Get
                Return ResourceManager.GetString("XPollingClosedEvent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XPollingOpenedEvent() As String
            Get
                Return ResourceManager.GetString("XPollingOpenedEvent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XSlashY() As String
            Get
                Return ResourceManager.GetString("XSlashY", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
