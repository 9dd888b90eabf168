' Plain settings objects that Json.NET reads from and writes to JSON. Each public field carries
' its default, so after deserialization any property missing from the JSON keeps that default.
' Every class has a JsonExtensionData dictionary, so JSON properties with no matching field are
' kept and written back out when the object is serialized again. Nested settings objects have no
' initializer and stay Nothing when the JSON omits them, so callers must run Initialize after
' deserializing and before reading nested settings. Chart colors are stored as 24-bit RGB integers
' through WriteColor and ReadColor.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports TurningPoint_Anywhere
Imports Lorvonia.TTReports
Imports TTChart

Namespace TurningPoint
''' <summary>
''' Top-level settings with its own chart, competition and response grid sections, which Initialize
''' creates when they are missing.
''' </summary>
Class AnywhereSettings
    Public allowDuplicates As Boolean = False
    Public quickPollAnswerCount As Integer = 4
    Public quickPollCorrectPointValue As Double = 1
    Public quickPollIncorrectPointValue As Double = 0
    Public countdownTime As Integer = 30
    Public responseLimit As Integer = 2
    Public bulletStyle As Turning.TTSessionLibrary.TTBulletStyle = Turning.TTSessionLibrary.TTBulletStyle.O
    Public defaultResultsDisplay As iTTTPAWSettings.TTResultsDisplay = iTTTPAWSettings.TTResultsDisplay.horizontal_bar
    Public includeScreenshots As Boolean = True
    Public firstResponseOnly As Boolean = False

    Public showCountdownTimer As Boolean = False
    Public showQuestionList As Boolean = True
    Public showbarCollapsed As Boolean = False
    Public showConnectionInfo As Boolean = True
    Public showPresentationWindow As Boolean = True

    Public chartSettings As ChartSettings
    Public competitionSettings As CompetitionSettings
    Public responseGridSettings As ResponseGridSettings

    ''' <summary>
    ''' Json.NET puts every JSON property that matches no field here, and writes them back on
    ''' serialization, so values this class does not know about survive a load and save.
    ''' </summary>
    <JsonExtensionData>
    Public schemalessData As Dictionary(Of String, JToken)

    ''' <summary>
    ''' Creates only the sections that are still Nothing, so sections loaded from JSON keep their
    ''' values. Calling it again does nothing, and it must run before code reads chartSettings,
    ''' competitionSettings or responseGridSettings.
    ''' </summary>
    Public Sub Initialize()
        If chartSettings Is Nothing Then chartSettings = New ChartSettings()
        If competitionSettings Is Nothing Then competitionSettings = New CompetitionSettings()
        If responseGridSettings Is Nothing Then responseGridSettings = New ResponseGridSettings()
    End Sub
End Class

''' <summary>
''' Chart palette and display options, shared as a nested section by both top-level settings
''' classes.
''' </summary>
Class ChartSettings
    ''' <summary>
    ''' color0 to color9 form the chart palette, stored through WriteColor so the JSON holds
    ''' alpha-free integers.
    ''' </summary>
    Public color0 As Int32 = WriteColor(Color.Red)
    Public color1 As Int32 = WriteColor(Color.Yellow)
    Public color2 As Int32 = WriteColor(Color.Green)
    Public color3 As Int32 = WriteColor(Color.Orange)
    Public color4 As Int32 = WriteColor(Color.Blue)
    Public color5 As Int32 = WriteColor(Color.Teal)
    Public color6 As Int32 = WriteColor(Color.Purple)
    Public color7 As Int32 = WriteColor(Color.Lime)
    Public color8 As Int32 = WriteColor(Color.Maroon)
    Public color9 As Int32 = WriteColor(Color.RoyalBlue)

    ''' <summary>
    ''' Label text color, stored in the same 24-bit form as the palette.
    ''' </summary>
    Public labelColor As Int32 = WriteColor(Color.Black)

    Public labelFormat As ITTChartSettings.LabelFormat = ITTChartSettings.LabelFormat.raw
    Public valueFormat As ITTChartSettings.DataValueFormat = ITTChartSettings.DataValueFormat.counts
    Public chartType As ITTChartSettings.TTChartType = ITTChartSettings.TTChartType.bar
    Public showResults As Boolean = True
    Public responseDivisor As ITTChartSettings.TTResponseDivisor = ITTChartSettings.TTResponseDivisor.responses

    <JsonExtensionData>
    Public schemalessData As Dictionary(Of String, JToken)

    ''' <summary>
    ''' Keeps only the low 24 bits of the ARGB value and drops alpha. For example, Color.Red has
    ''' ARGB &amp;HFFFF0000, which is stored as &amp;HFF0000 (16711680).
    ''' </summary>
    Friend Shared Function WriteColor(myColor As System.Drawing.Color) As Int32
        Return myColor.ToArgb() And &HFFFFFF
    End Function

    ''' <summary>
    ''' Inverse of WriteColor: sets the alpha byte to &amp;HFF, so the result is always fully
    ''' opaque. A color with partial alpha comes back opaque after a round trip.
    ''' </summary>
    Friend Shared Function ReadColor(value As Int32) As Color
        Return Color.FromArgb(value Or &HFF000000)
    End Function
End Class

''' <summary>
''' Second top-level settings class. Besides chart, competition and grid sections it holds polling,
''' scoring, countdown, prompt and showbar options.
''' </summary>
Class PowerPointSettings
    Public chartColorScheme As String = "POWERPOINT"

    Public chartType_PC As ITTChartSettings.TTChartType = ITTChartSettings.TTChartType.line
    Public resultsDisplayMode As ITTChartSettings.ResultsDisplayType = TTChart.ITTChartSettings.ResultsDisplayType.UserChoices

    Public autoFormatChart As Boolean = True
    Public firstResponseOnly As Boolean = False
    Public bulletStyle As Turning.TTSessionLibrary.TTBulletStyle = Turning.TTSessionLibrary.TTBulletStyle.O

    Public countdownTimerType As PPTAddInShowbar.iTTTPSettings.TPCountdownType = PPTAddInShowbar.iTTTPSettings.TPCountdownType.Manual
    Public countdownTime As Integer = 30
    Public multipleResponse As Boolean = False
    Public responseLimit As Integer = 2
    Public allowDuplicates As Boolean = False
    Public allOrNothingScoring As Boolean = False
    Public defaultCorrectValue As Double = 1
    Public defaultIncorrectValue As Double = 0
    Public promptType As PPTAddInShowbar.iTTTPSettings.PromptTypes = PPTAddInShowbar.iTTTPSettings.PromptTypes.Default
    ''' <summary>
    ''' Nothing by default, so code that reads promptText must handle a missing value.
    ''' </summary>
    Public promptText As String = Nothing

    Public includePowerPointPresentation As Boolean = False
    Public autoAdvanceAfterObjects As Boolean = True
    Public autoOpenPolling As Boolean = True
    Public racingWinnerBoard As Boolean = False
    ''' <summary>
    ''' Integer threshold paired with racingWinnerBoard. Its default is 100.
    ''' </summary>
    Public racingWinnerThreshold As Int32 = 100
    Public showConnectionInfo As Boolean = False
    Public selectTurningPointTab As Boolean = True
    Public collapseShowbar As Boolean = False
    Public displayShowbar As Boolean = True
    Public responsewareRendering As PPTAddInShowbar.iTTTPSettings.ResponseWareRendering = PPTAddInShowbar.iTTTPSettings.ResponseWareRendering.PDF
    Public resultSlideHidePollingSlide As Boolean = True
    Public sendNonPollingSlides As Boolean = True

    Public chartSettings As ChartSettings
    Public competitionSettings As CompetitionSettings
    Public responseGridSettings As ResponseGridSettings

    <JsonExtensionData>
    Public schemalessData As Dictionary(Of String, JToken)

    ''' <summary>
    ''' Same null-fill pattern as the other Initialize: it creates only the nested sections that are
    ''' missing, and must run before they are used.
    ''' </summary>
    Public Sub Initialize()
        If chartSettings Is Nothing Then chartSettings = New ChartSettings()
        If competitionSettings Is Nothing Then competitionSettings = New CompetitionSettings()
        If responseGridSettings Is Nothing Then responseGridSettings = New ResponseGridSettings()
    End Sub
End Class

''' <summary>
''' Leaderboard options: how many fastest responders, top scorers and teams to list, how each is
''' labeled, and how scores are computed.
''' </summary>
Class CompetitionSettings
    Public correctRespondersOnly As Boolean = True

    Public fastestCount As Integer = 5
    Public fastestLabelFormat As iTTTPAWSettings.TTParticipantInfo = iTTTPAWSettings.TTParticipantInfo.deviceId

    Public scoresCount As Integer = 5
    Public scoresLabelFormat As iTTTPAWSettings.TTParticipantInfo = iTTTPAWSettings.TTParticipantInfo.deviceId
    Public scoresCalculation As iTTTPAWSettings.TTScoreCalculation = iTTTPAWSettings.TTScoreCalculation.total

    Public teamCount As Integer = 5
    Public includePointsLessThanOne As Boolean = False
    Public teamCalculation As iTTTPAWSettings.TTScoreCalculation = iTTTPAWSettings.TTScoreCalculation.total
    Public includeNonResponders As Boolean = False

    <JsonExtensionData>
    Public schemalessData As Dictionary(Of String, JToken)
End Class

''' <summary>
''' Report export options, with one nested object per report type. All of them start as Nothing
''' until Initialize fills them.
''' </summary>
Class ReportSettings
    Public automaticalyOpenExport As Boolean = False
    Public rememberOpenExport As Boolean = False

    Public question As QuestionReport
    Public participant As ParticipantReport
    Public detail As DetailReport
    Public attendance As AttendanceReport
    Public demo As DemographicReport
    Public democompare As DemographicCompairisonReport
    Public comparative As ComparativeReport
    Public sessionLog As SessionLogReport
    Public team As TeamReport

    <JsonExtensionData>
    Public schemalessData As Dictionary(Of String, JToken)

    ''' <summary>
    ''' Fills each missing report section. detail and attendance are created before their
    ''' participantHeaders_PC lists are checked, because reading the list on a Nothing section would
    ''' throw.
    ''' </summary>
    Public Sub Initialize()
        If question Is Nothing Then question = New QuestionReport()
        If participant Is Nothing Then participant = New ParticipantReport()
        If detail Is Nothing Then detail = New DetailReport()
        ' The JSON may contain the detail section without its header list. This gives an empty
        ' list so callers can enumerate it without a null check.
        If detail.participantHeaders_PC Is Nothing Then detail.participantHeaders_PC = New List(Of String)()
        If attendance Is Nothing Then attendance = New AttendanceReport()
        ' Same guarantee for the attendance header list.
        If attendance.participantHeaders_PC Is Nothing Then attendance.participantHeaders_PC = New List(Of String)()
        If demo Is Nothing Then demo = New DemographicReport()
        If democompare Is Nothing Then democompare = New DemographicCompairisonReport()
        If comparative Is Nothing Then comparative = New ComparativeReport()
        If sessionLog Is Nothing Then sessionLog = New SessionLogReport()
        If team Is Nothing Then team = New TeamReport()
    End Sub

    Friend Class QuestionReport
        Public statistics As Boolean = False
        Public difficulty As Boolean = False
        Public screenshots As Boolean = False
        Public standards As Boolean = False
        Public essay As Boolean = False
        Public wordClouds As Boolean = True
        Public resultSets As TTResultsByQuestionReport.ResponseAmount = TTResultsByQuestionReport.ResponseAmount.highLow

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class ParticipantReport
        Public correct As Boolean = False
        Public answerChoices As Boolean = False
        Public responseHistory As Boolean = False
        Public responseTimes As Boolean = False
        Public standards As Boolean = False
        Public activeOnly As Boolean = True

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class DetailReport
        ''' <summary>
        ''' No initializer. ReportSettings.Initialize makes sure this list is non-null.
        ''' </summary>
        Public participantHeaders_PC As List(Of String)
        Public activeOnly As Boolean = True
        Public resultType As TTResultsDetailReport.QuestionResultType = TTResultsDetailReport.QuestionResultType.number
        Public answersExpanded As Boolean = False
        Public totalPoints As Boolean = True
        Public score As Boolean = True

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class AttendanceReport
        ''' <summary>
        ''' Also left Nothing here and made non-null by ReportSettings.Initialize.
        ''' </summary>
        Public participantHeaders_PC As List(Of String)
        Public displayType As TTAttendanceReport.AttendanceDisplayType = TTAttendanceReport.AttendanceDisplayType.none
        Public calculationType As TTAttendanceReport.AttendanceCalculationType = TTAttendanceReport.AttendanceCalculationType.duration
        Public participantType As TTAttendanceReport.AttendanceParticipantType = TTAttendanceReport.AttendanceParticipantType.active
        Public unassignedDevices As Boolean = False

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class DemographicReport
        Public statistics As Boolean = False
        Public screenshots As Boolean = False
        Public standards As Boolean = False
        Public resultSets As TTResultsByQuestionReport.ResponseAmount = TTResultsByQuestionReport.ResponseAmount.highLow

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class DemographicCompairisonReport
        Public displayType As TTDemographicComparisonReport.ResponseDisplayType = TTDemographicComparisonReport.ResponseDisplayType.highLow
        Public charts As Boolean = False
        Public totals As Boolean = False

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class ComparativeReport
        Public firstQuestion As Boolean = False
        Public secondQuestion As Boolean = False

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class SessionLogReport
        Public events As Boolean = True
        Public messaging As Boolean = True
        Public participantEvents As Boolean = True

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class

    Public Class TeamReport
        Public pointSummary As TTTeamPointsReport.SummaryType = TTTeamPointsReport.SummaryType.total
        Public sort As TTTeamPointsReport.SortType = TTTeamPointsReport.SortType.Descending
        Public highlightTop As Boolean = False
        Public nonResponders As Boolean = False

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)
    End Class
End Class

''' <summary>
''' Response grid display options. Its four colors are written as raw integer literals rather than
''' through ChartSettings.WriteColor.
''' </summary>
Class ResponseGridSettings
    Public showResponseGrid As Boolean = False
    Public color0 As Int32 = &H464646
    Public color1 As Int32 = &HB8BC52
    Public color2 As Int32 = &H50BEB5
    Public color3 As Int32 = &HBC51BD

    Public labelFormat As TTResponseGrids.iTTGridSettings.eCellText = TTResponseGrids.iTTGridSettings.eCellText.percentage
    Public rotationTime As Integer = 4
    Public defaultGridType As Turning.TTSessionLibrary.TTQuestion.TTResponseGrid = Turning.TTSessionLibrary.TTQuestion.TTResponseGrid.bar

    <JsonExtensionData>
    Public schemalessData As Dictionary(Of String, JToken)
End Class
End Namespace
