Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Localization
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Lorvonia.TTReports.Localization", GetType(Localization).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property AbsentValue() As String
            Get
                Return ResourceManager.GetString("AbsentValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property acceptableValue() As String
            Get
                Return ResourceManager.GetString("acceptableValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property acceptableValueMatches() As String
            Get
                Return ResourceManager.GetString("acceptableValueMatches", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActiveInactive() As String
            Get
                Return ResourceManager.GetString("ActiveInactive", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property activeParticipants() As String
            Get
                Return ResourceManager.GetString("activeParticipants", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AllAttendancePolls() As String
            Get
                Return ResourceManager.GetString("AllAttendancePolls", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property anonymous() As String
            Get
                Return ResourceManager.GetString("anonymous", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property anonymousSession() As String
            Get
                Return ResourceManager.GetString("anonymousSession", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property answerChoices() As String
            Get
                Return ResourceManager.GetString("answerChoices", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property answerKey() As String
            Get
                Return ResourceManager.GetString("answerKey", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property answerKeyQuestionList() As String
            Get
                Return ResourceManager.GetString("answerKeyQuestionList", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AnyAttendancePoll() As String
            Get
                Return ResourceManager.GetString("AnyAttendancePoll", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Asterisk() As String
            Get
                Return ResourceManager.GetString("Asterisk", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AsteriskDescription() As String
            Get
                Return ResourceManager.GetString("AsteriskDescription", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Attendance() As String
            Get
                Return ResourceManager.GetString("Attendance", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property averageScore() As String
            Get
                Return ResourceManager.GetString("averageScore", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BarcodeReportName() As String
            Get
                Return ResourceManager.GetString("BarcodeReportName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Benchmark() As String
            Get
                Return ResourceManager.GetString("Benchmark", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property bulletPunctuation() As String
            Get
                Return ResourceManager.GetString("bulletPunctuation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property chartLegend() As String
            Get
                Return ResourceManager.GetString("chartLegend", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property comparativeResults() As String
            Get
                Return ResourceManager.GetString("comparativeResults", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property correctAnswer() As String
            Get
                Return ResourceManager.GetString("correctAnswer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property correctAnswerIndicator() As String
            Get
                Return ResourceManager.GetString("correctAnswerIndicator", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property correctMatches() As String
            Get
                Return ResourceManager.GetString("correctMatches", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property count() As String
            Get
                Return ResourceManager.GetString("count", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property courseNotLoaded() As String
            Get
                Return ResourceManager.GetString("courseNotLoaded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Dash() As String
            Get
                Return ResourceManager.GetString("Dash", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property dateCreated() As String
            Get
                Return ResourceManager.GetString("dateCreated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property dateLabel() As String
            Get
                Return ResourceManager.GetString("dateLabel", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property dateModified() As String
            Get
                Return ResourceManager.GetString("dateModified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefaultReportExportFileName() As String
            Get
                Return ResourceManager.GetString("DefaultReportExportFileName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DemographicAssignment() As String
            Get
                Return ResourceManager.GetString("DemographicAssignment", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property demographicComparison() As String
            Get
                Return ResourceManager.GetString("demographicComparison", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property demographics() As String
            Get
                Return ResourceManager.GetString("demographics", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property deviceId() As String
            Get
                Return ResourceManager.GetString("deviceId", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property difficulty() As String
            Get
                Return ResourceManager.GetString("difficulty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property difficultyDiscrimination() As String
            Get
                Return ResourceManager.GetString("difficultyDiscrimination", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property discrimination() As String
            Get
                Return ResourceManager.GetString("discrimination", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DownloadJava() As String
            Get
                Return ResourceManager.GetString("DownloadJava", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DuplicateReportNameAlertMessage() As String
            Get
                Return ResourceManager.GetString("DuplicateReportNameAlertMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DuplicateReportNameAlertTitle() As String
            Get
                Return ResourceManager.GetString("DuplicateReportNameAlertTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorGeneratingExport() As String
            Get
                Return ResourceManager.GetString("ErrorGeneratingExport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Essay() As String
            Get
                Return ResourceManager.GetString("Essay", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ESSAY_CAP() As String
            Get
                Return ResourceManager.GetString("ESSAY_CAP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExportError() As String
            Get
                Return ResourceManager.GetString("ExportError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FieldColon() As String
            Get
                Return ResourceManager.GetString("FieldColon", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileInUse() As String
            Get
                Return ResourceManager.GetString("FileInUse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property firstName() As String
            Get
                Return ResourceManager.GetString("firstName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property firstQuestion() As String
            Get
                Return ResourceManager.GetString("firstQuestion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property formattedRange() As String
            Get
                Return ResourceManager.GetString("formattedRange", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Hotspot() As String
            Get
                Return ResourceManager.GetString("Hotspot", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property incorrectAnswerIndicator() As String
            Get
                Return ResourceManager.GetString("incorrectAnswerIndicator", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property incorrectAnswerText() As String
            Get
                Return ResourceManager.GetString("incorrectAnswerText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InsufficientMemory() As String
            Get
                Return ResourceManager.GetString("InsufficientMemory", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property JavaRequired() As String
            Get
                Return ResourceManager.GetString("JavaRequired", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property keywordMatches() As String
            Get
                Return ResourceManager.GetString("keywordMatches", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property keywords() As String
            Get
                Return ResourceManager.GetString("keywords", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property labelSeparator() As String
            Get
                Return ResourceManager.GetString("labelSeparator", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lastName() As String
            Get
                Return ResourceManager.GetString("lastName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property M2M() As String
            Get
                Return ResourceManager.GetString("M2M", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Matching() As String
            Get
                Return ResourceManager.GetString("Matching", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property maxPoints() As String
            Get
                Return ResourceManager.GetString("maxPoints", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mean() As String
            Get
                Return ResourceManager.GetString("mean", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property meanScoreCorrect() As String
            Get
                Return ResourceManager.GetString("meanScoreCorrect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property meanScoreIncorrect() As String
            Get
                Return ResourceManager.GetString("meanScoreIncorrect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property median() As String
            Get
                Return ResourceManager.GetString("median", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MTM_inResultDetail() As String
            Get
                Return ResourceManager.GetString("MTM_inResultDetail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MultiChoice() As String
            Get
                Return ResourceManager.GetString("MultiChoice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MultiChoiceMultiResponse() As String
            Get
                Return ResourceManager.GetString("MultiChoiceMultiResponse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property name() As String
            Get
                Return ResourceManager.GetString("name", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Narrative() As String
            Get
                Return ResourceManager.GetString("Narrative", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noDemographicData() As String
            Get
                Return ResourceManager.GetString("noDemographicData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noDemographicsInSession() As String
            Get
                Return ResourceManager.GetString("noDemographicsInSession", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noDemographicsSelected() As String
            Get
                Return ResourceManager.GetString("noDemographicsSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noResponses() As String
            Get
                Return ResourceManager.GetString("noResponses", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noResponsesInVersion() As String
            Get
                Return ResourceManager.GetString("noResponsesInVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noSessionData() As String
            Get
                Return ResourceManager.GetString("noSessionData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noStandards() As String
            Get
                Return ResourceManager.GetString("noStandards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property notApplicable() As String
            Get
                Return ResourceManager.GetString("notApplicable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property noTeamsMessage() As String
            Get
                Return ResourceManager.GetString("noTeamsMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Numeric() As String
            Get
                Return ResourceManager.GetString("Numeric", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ParanVal() As String
            Get
                Return ResourceManager.GetString("ParanVal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property participantListAverages() As String
            Get
                Return ResourceManager.GetString("participantListAverages", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property participantReport() As String
            Get
                Return ResourceManager.GetString("participantReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ParticipationPoints() As String
            Get
                Return ResourceManager.GetString("ParticipationPoints", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property percent() As String
            Get
                Return ResourceManager.GetString("percent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PerformanceScale() As String
            Get
                Return ResourceManager.GetString("PerformanceScale", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property point() As String
            Get
                Return ResourceManager.GetString("point", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property points() As String
            Get
                Return ResourceManager.GetString("points", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property pointsByQuestion() As String
            Get
                Return ResourceManager.GetString("pointsByQuestion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property pointsByTeamMember() As String
            Get
                Return ResourceManager.GetString("pointsByTeamMember", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property pointsItem() As String
            Get
                Return ResourceManager.GetString("pointsItem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PresentValue() As String
            Get
                Return ResourceManager.GetString("PresentValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PriorityRanking() As String
            Get
                Return ResourceManager.GetString("PriorityRanking", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property question() As String
            Get
                Return ResourceManager.GetString("question", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property questionCount() As String
            Get
                Return ResourceManager.GetString("questionCount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property QuestionHeader_ResultsDetail() As String
            Get
                Return ResourceManager.GetString("QuestionHeader_ResultsDetail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property questionStatistics() As String
            Get
                Return ResourceManager.GetString("questionStatistics", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property questionText() As String
            Get
                Return ResourceManager.GetString("questionText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property questionTextWithoutBullet() As String
            Get
                Return ResourceManager.GetString("questionTextWithoutBullet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property range() As String
            Get
                Return ResourceManager.GetString("range", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Rationale() As String
            Get
                Return ResourceManager.GetString("Rationale", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Report() As String
            Get
                Return ResourceManager.GetString("Report", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property responders() As String
            Get
                Return ResourceManager.GetString("responders", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property respondingDevice() As String
            Get
                Return ResourceManager.GetString("respondingDevice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property response() As String
            Get
                Return ResourceManager.GetString("response", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property responseHistory() As String
            Get
                Return ResourceManager.GetString("responseHistory", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property responses() As String
            Get
                Return ResourceManager.GetString("responses", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property responseTime() As String
            Get
                Return ResourceManager.GetString("responseTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property resultsByDemographic() As String
            Get
                Return ResourceManager.GetString("resultsByDemographic", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property resultsByParticipant() As String
            Get
                Return ResourceManager.GetString("resultsByParticipant", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property resultsByQuestion() As String
            Get
                Return ResourceManager.GetString("resultsByQuestion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property resultsDetail() As String
            Get
                Return ResourceManager.GetString("resultsDetail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property score() As String
            Get
                Return ResourceManager.GetString("score", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property secondQuestion() As String
            Get
                Return ResourceManager.GetString("secondQuestion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property secondsAbbreviation() As String
            Get
                Return ResourceManager.GetString("secondsAbbreviation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectTwoQuestions() As String
            Get
                Return ResourceManager.GetString("SelectTwoQuestions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sessionInfo() As String
            Get
                Return ResourceManager.GetString("sessionInfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sessionLog() As String
            Get
                Return ResourceManager.GetString("sessionLog", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sessionName() As String
            Get
                Return ResourceManager.GetString("sessionName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShortAnswer() As String
            Get
                Return ResourceManager.GetString("ShortAnswer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowingXtoYofZparticipants() As String
            Get
                Return ResourceManager.GetString("ShowingXtoYofZparticipants", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property standardDeviation() As String
            Get
                Return ResourceManager.GetString("standardDeviation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property standardDeviationOfScores() As String
            Get
                Return ResourceManager.GetString("standardDeviationOfScores", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property studentQuestionList() As String
            Get
                Return ResourceManager.GetString("studentQuestionList", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property teacherQuestionList() As String
            Get
                Return ResourceManager.GetString("teacherQuestionList", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property teamName() As String
            Get
                Return ResourceManager.GetString("teamName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property teamPoints() As String
            Get
                Return ResourceManager.GetString("teamPoints", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property totalParticipants() As String
            Get
                Return ResourceManager.GetString("totalParticipants", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property totalPoints() As String
            Get
                Return ResourceManager.GetString("totalPoints", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property totals() As String
            Get
                Return ResourceManager.GetString("totals", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TrueFalse() As String
            Get
                Return ResourceManager.GetString("TrueFalse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Unknown() As String
            Get
                Return ResourceManager.GetString("Unknown", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property userId() As String
            Get
                Return ResourceManager.GetString("userId", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property valuesInRange() As String
            Get
                Return ResourceManager.GetString("valuesInRange", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property variance() As String
            Get
                Return ResourceManager.GetString("variance", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property versionCount() As String
            Get
                Return ResourceManager.GetString("versionCount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ViewWorkbookExportQueue() As String
            Get
                Return ResourceManager.GetString("ViewWorkbookExportQueue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ViewWorkbookExportQueueWithCount() As String
            Get
                Return ResourceManager.GetString("ViewWorkbookExportQueueWithCount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Warning() As String
            Get
                Return ResourceManager.GetString("Warning", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WarningMoreSeatsNeeded() As String
            Get
                Return ResourceManager.GetString("WarningMoreSeatsNeeded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property weightedCount() As String
            Get
                Return ResourceManager.GetString("weightedCount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WorkbookExportQueueWarningMessage() As String
            Get
                Return ResourceManager.GetString("WorkbookExportQueueWarningMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WorkbookExportQueueWarningTitle() As String
            Get
                Return ResourceManager.GetString("WorkbookExportQueueWarningTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XlsxExportProgressTitle() As String
            Get
                Return ResourceManager.GetString("XlsxExportProgressTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XofY() As String
            Get
                Return ResourceManager.GetString("XofY", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XPercent() As String
            Get
                Return ResourceManager.GetString("XPercent", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
