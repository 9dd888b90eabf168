' The report settings the reports read and write (the program's settings implement it; 003 imports it from here).

Public Interface ITTReportSettings
    ''' <summary>
    ''' Every member but the indexer has a getter and a setter, so an implementation must store each
    ''' value as well as supply it.
    ''' </summary>
    Property AnswersExpanded As Boolean
    Property OpenReportExportChecked As Boolean
    Property OpenReportExportValue As Boolean
    Property ShowMessaging As Boolean
    Property ShowParticipantEvents As Boolean
    Property ShowSessionEvents As Boolean
    Property ActiveParticipantsOnly As Boolean
    Property Demographic_ShowOverallStandards As Boolean
    Property Demographic_ShowQuestionStats As Boolean
    Property Demographic_ShowScreenshots As Boolean
    Property DisplayCharts As Boolean
    Property DisplayTotals As Boolean
    Property FlipNameDisplay As Boolean
    Property ResultsByParticipant_ShowOverallStandards As Boolean
    Property ResultsByQuestion_ShowOverallStandards As Boolean
    Property ShowActiveParticipantsOnly As Boolean
    Property ShowAnswerChoices As Boolean
    Property ShowCorrectAnswers As Boolean
    Property ShowDifficultyIndex As Boolean
    Property ShowEssayResponses As Boolean
    Property ShowFirstQuestion As Boolean
    Property ShowQuestionStats As Boolean
    Property ShowResponseHistory As Boolean
    Property ShowResponseTimes As Boolean
    Property ShowScore As Boolean
    Property ShowScreenshots As Boolean
    Property ShowSecondQuestion As Boolean
    Property ShowTotalPoints As Boolean
    Property ShowUnassignedDevices As Boolean
    Property ShowWordClouds As Boolean
    Property TeamHighlightTop As Boolean
    Property TeamShowNonResponders As Boolean
    ''' <summary>
    ''' These Integer options carry no enum type here, so no range is enforced by the interface; the
    ''' reports and the implementation must agree on what each number selects.
    ''' </summary>
    Property AttendanceCalculationType As Integer
    Property AttendanceDisplayType As Integer
    Property AttendanceParticipantType As Integer
    Property Demographic_ShortAnswerNumericResponseAmount As Integer
    Property QuestionResultType As Integer
    Property ResponseDisplayType As Integer
    Property ResultsByQuestion_ShortAnswerNumericResponseAmount As Integer
    Property TeamSortType As Integer
    Property TeamPointSummary As Integer
    ''' <summary>
    ''' Both list properties hand out List(Of String) objects. A report that changes items in a
    ''' returned list may change the stored settings, depending on whether the implementation
    ''' returns its own list or a copy.
    ''' </summary>
    Property ParticipantInfo As List(Of String)
    Property AttendanceParticipantInfo As List(Of String)
    Property UserState As String
    ''' <summary>The chart colours 0 to 9.</summary>
    Default ReadOnly Property Item(index As Integer) As System.Drawing.Color
End Interface
