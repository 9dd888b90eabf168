Imports System.IO
Imports System.Reflection
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports TTChart
Imports LR = Lorvonia.Repository

Namespace TurningPoint

Partial Module Common
    ''' <summary>The program's settings, loaded by Common's start-up and saved on close.</summary>
    Public g_oSettings As TCSettings
End Module

''' <summary>
''' The program's settings. The values live in three JSON files in the data folder: system.settings
''' (SystemSettings, for every user of the machine), user.settings (UserSettings, also kept on the
''' settings server when signed in) and usersystem.settings (UserSystemSettings, never synced).
''' Most members are plain properties that Pull fills from the file objects and Push writes back,
''' after the MAP table below; the others read and write the file objects directly.
''' </summary>
Public Class TCSettings
    Implements PPTAddInShowbar.iTTTPSettings, TurningPoint_Anywhere.iTTTPAWSettings, TorleVia.ITTTKSettings,
        TTResponseGrids.iTTGridSettings, Lorvonia.TTReports.ITTReportSettings, LR.iRepositorySettings

    ''' <summary>
    ''' Values are stored in the user file's schemaless data as DefaultImportAction.
    ''' JToken.FromObject writes an enum as its number unless a string converter is set, and Convert
    ''' turns numbers back with Enum.ToObject. Changing these numbers therefore changes the meaning
    ''' of settings already saved.
    ''' </summary>
    Public Enum ImportAction
        PROMPT = 0
        MOVE = 1
        LEAVE = 2
    End Enum

    ''' <summary>
    ''' InstallType has no MAP entry, so no file keeps this value. ClearSettingsFile carries it
    ''' across its reset because only start-up sets it.
    ''' </summary>
    Public Enum eInstallType
        Relative = 0
        Install = 1
    End Enum

    ''' <summary>
    ''' Raised only through RaiseApplyAll. This class never handles the event itself; the PowerPoint
    ''' add-in side subscribes to it.
    ''' </summary>
    Public Event ApplyAll(Message As String, Data As String) Implements PPTAddInShowbar.iTTTPSettings.ApplyAll
    ''' <summary>
    ''' Raised by Save when the joined shortcut values differ from the _savedShortcuts snapshot.
    ''' Setting a shortcut property does not raise it; only the next Save does.
    ''' </summary>
    Public Event ShortcutKeyChanged() Implements TorleVia.ITTTKSettings.ShortcutKeyChanged

    ''' <summary>
    ''' Root "S" and the owner of the XS schemaless keys. It is written only by SaveSystemSettings,
    ''' and only while the file is not read-only.
    ''' </summary>
    Private _system As SystemSettings
    ''' <summary>
    ''' Holds roots T, P, A, SP and R, plus the X schemaless keys. It is the object sent to the
    ''' settings server and replaced by UserSettingsJson.
    ''' </summary>
    Private _user As UserSettings
    ''' <summary>
    ''' Root "Y". Read and written with the other files, but it never goes through UserSettingsJson,
    ''' so the server never sees it.
    ''' </summary>
    Private _userSystem As UserSystemSettings
    ''' <summary>
    ''' Set by the constructor and SetCurrentLanguage only. Load does not reset it, so
    ''' LanguageChanged still compares against the language this run started in.
    ''' </summary>
    Private _languageInUse As String
    ''' <summary>
    ''' The Shortcuts() string as last loaded or saved. Save compares against it to decide whether
    ''' to raise ShortcutKeyChanged.
    ''' </summary>
    Private _savedShortcuts As String

    ''' <summary>
    ''' Property = where it is kept. Roots: S system, Y user-system, T software, P PowerPoint,
    ''' A Anywhere, SP self-paced, R reports; X and XS are keys of the user and system files that no
    ''' field declares. A property kept in two places is read from the first and written to both.
    ''' </summary>
    Private Shared ReadOnly MAP As String() = {
        "ResultsDisplay=P.resultsDisplayMode", "AWChartType=A.chartSettings.chartType", "AWChartLabelFormat=A.chartSettings.labelFormat",
        "AWChartValueFormat=A.chartSettings.valueFormat", "AWResponseDivisor=A.chartSettings.responseDivisor", "AWShowResults=A.chartSettings.showResults",
        "TPChartType=P.chartSettings.chartType", "TPChartLabelFormat=P.chartSettings.labelFormat", "TPChartValueFormat=P.chartSettings.valueFormat",
        "TPResponseDivisor=P.chartSettings.responseDivisor", "TPShowResults=P.chartSettings.showResults", "TPAutoFormatChart=P.autoFormatChart",
        "AWResponseGrid=A.responseGridSettings.showResponseGrid", "TPAWResponseGridType=A.responseGridSettings.defaultGridType",
        "TPAWRotationTime=A.responseGridSettings.rotationTime", "TPAWFontSize=S.gridFontSize_TPAW", "TPAWCellText=A.responseGridSettings.labelFormat",
        "TPAWCellColor1=A.responseGridSettings.color0", "TPAWCellColor2=A.responseGridSettings.color1", "TPAWCellColor3=A.responseGridSettings.color2",
        "TPAWCellColor4=A.responseGridSettings.color3", "TPResponseGrid=P.responseGridSettings.showResponseGrid",
        "TPResponseGridType=P.responseGridSettings.defaultGridType", "TPRotationTime=P.responseGridSettings.rotationTime", "TPFontSize=S.gridFontSize_PP",
        "TPCellText=P.responseGridSettings.labelFormat", "TPCellColor1=P.responseGridSettings.color0", "TPCellColor2=P.responseGridSettings.color1",
        "TPCellColor3=P.responseGridSettings.color2", "TPCellColor4=P.responseGridSettings.color3", "ResponseDisplayFontSize=S.responseDisplayFontSize",
        "ResponseDisplaySortType=T.responseDisplaySortType", "ResponseDisplayResponseDisplayType=T.responseDisplayDisplayType",
        "AnswersExpanded=R.detail.answersExpanded", "OpenReportExportChecked=R.rememberOpenExport", "OpenReportExportValue=R.automaticalyOpenExport",
        "ShowMessaging=R.sessionLog.messaging", "ShowParticipantEvents=R.sessionLog.participantEvents", "ShowSessionEvents=R.sessionLog.events",
        "ActiveParticipantsOnly=R.detail.activeOnly", "ShowActiveParticipantsOnly=R.participant.activeOnly", "Demographic_ShowOverallStandards=R.demo.standards",
        "Demographic_ShowQuestionStats=R.demo.statistics", "Demographic_ShowScreenshots=R.demo.screenshots", "DisplayCharts=R.democompare.charts",
        "DisplayTotals=R.democompare.totals", "FlipNameDisplay=T.flipNameDisplay", "ResultsByParticipant_ShowOverallStandards=R.participant.standards",
        "ResultsByQuestion_ShowOverallStandards=R.question.standards", "ShowAnswerChoices=R.participant.answerChoices", "ShowCorrectAnswers=R.participant.correct",
        "ShowDifficultyIndex=R.question.difficulty", "ShowEssayResponses=R.question.essay", "ShowFirstQuestion=R.comparative.firstQuestion",
        "ShowQuestionStats=R.question.statistics", "ShowResponseHistory=R.participant.responseHistory", "ShowResponseTimes=R.participant.responseTimes",
        "ShowScore=R.detail.score", "ShowScreenshots=R.question.screenshots", "ShowSecondQuestion=R.comparative.secondQuestion", "ShowTotalPoints=R.detail.totalPoints",
        "ShowUnassignedDevices=R.attendance.unassignedDevices", "ShowWordClouds=R.question.wordClouds", "TeamHighlightTop=R.team.highlightTop",
        "TeamShowNonResponders=R.team.nonResponders", "AttendanceCalculationType=R.attendance.calculationType", "AttendanceDisplayType=R.attendance.displayType",
        "AttendanceParticipantType=R.attendance.participantType", "Demographic_ShortAnswerNumericResponseAmount=R.demo.resultSets",
        "QuestionResultType=R.detail.resultType", "ResponseDisplayType=R.democompare.displayType", "ResultsByQuestion_ShortAnswerNumericResponseAmount=R.question.resultSets",
        "TeamSortType=R.team.sort", "TeamPointSummary=R.team.pointSummary", "ParticipantInfo=R.detail.participantHeaders_PC",
        "AttendanceParticipantInfo=R.attendance.participantHeaders_PC", "UserState=T.userState", "UserCountry=T.userCountry",
        "UserIDLogin=SP.participantLogin", "TKTimeLimit=SP.testTimeLimit", "TKEndTime=X.tkEndTime", "TestComplete=SP.endMessageType",
        "CustomTestCompleteMessage=SP.customEndMessage", "PromptDisplayMessage=SP.endMessagePrompt", "ShowLoginWindow=SP.showLoginWindow",
        "EnforceParticipantList=T.enforceParticipantList", "AllowMessaging=T.allowUserMessaging", "AutoSaveSessions=T.autoSaveSessions",
        "RememberLMS=Y.selfPacedLMSName", "RememberUsername=Y.selfPacedLMSUsername", "RememberServer=Y.selfPacedLMSServer",
        "EnableiPadPresenter=S.enableiPadPresenter", "IpadPresenterPort=S.iPadPresenterPort", "BonjourName=S.bonjourName",
        "LastExpirationCheck=Y.lastExpirationCheck", "LastExpiredLicense=Y.lastExpiredLicense", "IgnoreExpirationNotifcation=T.suppressExpirationNotification",
        "SuppressReportLicenseWarning=T.suppressReportLicenseWarning", "SuppressRememberMe=T.suppressRememberMe",
        "SuppressOfflinePasswordNotification=T.suppressOfflinePasswordNotification", "LastResponseWareSessionId=T.lastResponseWareSessionId",
        "ResponseWareTextOnly=T.responsewareTextOnly", "SelfPacedLMSName=Y.selfPacedLMSName", "SelfPacedLMSUsername=Y.selfPacedLMSUsername",
        "SelfPacedLMSServer=Y.selfPacedLMSServer", "LMSName=Y.lmsName", "LMSUsername=Y.lmsUsername", "LMSServer=Y.lmsServer",
        "LMSInstitution=Y.lmsInstitution", "LMSRemember=Y.lmsRemember", "AutoSyncCourses=T.autoSyncCourses",
        "AcceptFirstResponseOnly=P.firstResponseOnly,A.firstResponseOnly", "AllOrNothingScoring=P.allOrNothingScoring", "AllowDuplicates=P.allowDuplicates",
        "AnimatedImage=S.countdownImage", "CountdownSound=S.countdownSound", "AutoAdvanceAfterObjects=P.autoAdvanceAfterObjects", "AutoOpenPolling=P.autoOpenPolling",
        "CollapseShowbar=P.collapseShowbar", "DisplayShowbar=P.displayShowbar", "IncludePPPresentation=P.includePowerPointPresentation",
        "IncludeTeamsWithNegativePoints=P.competitionSettings.includePointsLessThanOne", "IncludeTeamPointsLessThanOne=A.competitionSettings.includePointsLessThanOne",
        "MultipleResponses=P.multipleResponse", "OpenConnectionInfoOnPresentationStart=P.showConnectionInfo", "PromptMessage=P.promptText",
        "PromptType=P.promptType", "RacingWinnerBoard=P.racingWinnerBoard", "Threshhold=P.racingWinnerThreshold", "ResponseLimit=P.responseLimit,A.responseLimit",
        "ResponseWareRender=P.responsewareRendering", "SelectTurningPointTab=P.selectTurningPointTab", "SendNonPollingSlides=P.sendNonPollingSlides",
        "UseSecondaryMonitor=S.useSecondaryMonitor", "CountdownTimer=P.countdownTimerType", "AWCountdownTimer=A.showCountdownTimer",
        "DefaultBulletStyle=P.bulletStyle,A.bulletStyle", "DefaultCorrectPointValue=P.defaultCorrectValue,A.quickPollCorrectPointValue",
        "DefaultIncorrectPointValue=P.defaultIncorrectValue,A.quickPollIncorrectPointValue", "DefaultCountdownTime=P.countdownTime,A.countdownTime",
        "DisplayCorrectRespondersOnly=P.competitionSettings.correctRespondersOnly,A.competitionSettings.correctRespondersOnly",
        "IncludeNonResponders=P.competitionSettings.includeNonResponders,A.competitionSettings.includeNonResponders",
        "ParticipantCount_FastestResponders=P.competitionSettings.fastestCount,A.competitionSettings.fastestCount",
        "ParticipantCount_ParticipantScores=P.competitionSettings.scoresCount,A.competitionSettings.scoresCount",
        "ParticipantInfo_FastestResponders=P.competitionSettings.fastestLabelFormat,A.competitionSettings.fastestLabelFormat",
        "ParticipantInfo_ParticipantScores=P.competitionSettings.scoresLabelFormat,A.competitionSettings.scoresLabelFormat",
        "ScoreCalculation_ParticipantScores=P.competitionSettings.scoresCalculation,A.competitionSettings.scoresCalculation",
        "ScoreCalculation_TeamScores=P.competitionSettings.teamCalculation,A.competitionSettings.teamCalculation",
        "TeamDisplayCount=P.competitionSettings.teamCount,A.competitionSettings.teamCount", "DefaultAnswersCount=A.quickPollAnswerCount",
        "IncludeScreenshots=A.includeScreenshots", "QuickPollFontFamily=S.quickPollFontFamily", "QuickPollFontSize=S.quickPollFontSize",
        "ShowPresentationWindow=A.showPresentationWindow", "ShowQuestionList=A.showQuestionList", "AutoGradeUpload=T.autoGradeUpload",
        "IncludeEmailInCSV=T.includeEmailSessionOverviewExport", "IncludeLmsIdInCSV=T.includeLmsIdSessionOverviewExport",
        "InvalidResponseNotification=T.invalidResponseNotification", "PresentationCardProg1=T.presenterCardProgrammableButton1",
        "PresentationCardProg2=T.presenterCardProgrammableButton2", "PresentationCardProg3=T.presenterCardProgrammableButton3",
        "QuestionTipNumber=T.questionTipNumber", "ShowRosterView=T.showRosterView", "UseNewUI=T.useNewUI", "UseOriginalEditor=T.useOriginalEditor",
        "resultsManagerPanelExpanded=T.resultsManagerPanelExpanded", "ShortcutKey_RepollSlide=T.shortcutKeyRepoll_PC",
        "ShortcutKey_ShowHideCountdownTimer=T.shortcutKeyShowHideCountdown_PC", "ShortcutKey_PlayPauseCountdownTimer=T.shortcutKeyPlayPauseCountdown_PC",
        "ShortcutKey_ShowHideResponseGrid=T.shortcutKeyResponseGrid_PC", "ShortcutKey_ShowHideConnectionInfo=T.shortcutKeyConnectionInfo_PC",
        "ShortcutKey_ShowHideChart=T.shortcutKeyShowHideChart_PC", "ShortcutKey_ShowHidePresentationWindow=T.shortcutKeyShowHidePresentationWindow_PC",
        "ShortcutKey_ShowHideShowbar=T.shortcutKeyShowHideShowbar_PC", "ShortcutKey_StartStopPolling=T.shortcutKeyStartStopPolling_PC",
        "ShortcutKey_ToggleResponses=T.shortcutKeyToggleResponses_PC", "ShortcutKey_ToggleAttendance=T.shortcutKeyStartStopAttendance_PC",
        "DefaultImportAction=X.defaultImportAction", "AcceptedEULA=XS.acceptedEULA", "SkipVersion=XS.skipVersion", "AddInAlwaysLoaded=S.addinAlwaysLoaded",
        "AnalyticsEnabled=S.analyticsEnabled", "AutoUpdate=S.autoUpdate", "BackupSessionPurge=S.backupSessionPurge", "BackupSessions=S.backupSessions",
        "ClearAddinDisabledOnLaunch=S.clearAddinDisabled", "DefaultSaveLocation=S.defaultSaveLocation", "DisplaySecondarySaveLocation=S.displaySecondarySaveLocation",
        "SecondarySaveLocation=S.secondarySaveLocation", "EnableRemotePoll=S.enableRemotePoll", "RemotePollPort=S.remotePollPort",
        "ExamviewConverterFolder=S.examviewConverterFolder", "ExportSchemeId=S.exportSchemeId", "ImportSchemeId=S.importSchemeId", "RMExportPath=S.exportPath",
        "GroupingOptionsExpanded=S.groupingOptionsExpanded", "PollingOptionsExpanded=S.pollingOptionsExpanded", "QuestionOptionsExpanded=S.questionOptionsExpanded",
        "ScoringOptionsExpanded=S.scoringOptionsExpanded", "HideVersionWarningMessage=S.hideVersionWarningMessage", "Language=S.language",
        "LastPowerPointLaunchPath=S.lastPowerPointLaunchLocation", "Logging=S.logging", "NextVersionCheck=S.nextVersionCheck",
        "PresentationCardPairedDeviceId=S.presenterCardPairedDeviceId", "PulseJoinCode=S.pulseJoinCode", "ReceiverChannels=S.receiverChannels",
        "ResetSettingsUponClose=S.resetSettingsUponClose", "ForceChannelChange=S.forceChannelChange", "loginOrganization=S.loginOrganization",
        "lastUserId=S.lastUserId", "ShowBenchmarkColumns=S.showBenchmarkColumns", "ShowParticipationColumn=S.showParticipationColumn",
        "ShowParticipationColumnPerSession=S.showParticipationColumnPerSession", "ShowParticipationPossibleColumn=S.showParticipationPossibleColumn",
        "ShowPerformanceColumn=S.showPerformanceColumn", "ShowPerformanceColumnPerSession=S.showPerformanceColumnPerSession",
        "ShowPerformanceIndexColumn=S.showPerformanceIndexColumn", "ShowPerformancePossibleColumn=S.showPerformancePossibleColumn",
        "ShowPossibleColumn=S.showPossibleColumn", "ShowRemovedList=S.showRemovedList", "ExpandAssignDevice=S.expandAssignDevice",
        "ExpandBenchmark=S.expandBenchmark", "ExpandGEOverview=S.expandGEOverview", "ExpandGEParticipantInfo=S.expandGEParticipantInfo",
        "ExpandGESession=S.expandGESession", "ExpandGESessionUnassigned=S.expandGESessionUnassigned", "ExpandGroups=S.expandGroups",
        "ExpandNoDevice=S.expandNoDevice", "ExpandParticipantDevices=S.expandParticipantDevices", "ExpandParticipantInfo=S.expandParticipantInfo",
        "ExpandParticipantOverview=S.expandParticipantOverview", "ExpandParticipation=S.expandParticipation",
        "ExpandSessionParticipation=S.expandSessionParticipation", "ExpandSessionPerformance=S.expandSessionPerformance",
        "ExpandSubmittedInfo=S.expandSubmittedInfo", "ExpandViewOptions=S.expandViewOptions"}

#Region "Chart, grid and report settings of the parts"
    ''' <summary>
    ''' Plain auto properties like these hold no file data until Pull copies it in. Changes stay
    ''' here until Push runs inside SaveSystemSettings or the UserSettingsJson getter. Pull and Push
    ''' find each property by the exact, case-sensitive name left of "=" in MAP. A property renamed
    ''' without its MAP entry makes GetProperty return Nothing and the loop fails.
    ''' </summary>
    Public Property ResultsDisplay As ITTChartSettings.ResultsDisplayType Implements ITTChartSettings.ResultsDisplay
    Public Property AWChartType As ITTChartSettings.TTChartType Implements ITTChartSettings.AWChartType
    Public Property AWChartLabelFormat As ITTChartSettings.LabelFormat Implements ITTChartSettings.AWChartLabelFormat
    Public Property AWChartValueFormat As ITTChartSettings.DataValueFormat Implements ITTChartSettings.AWChartValueFormat
    Public Property AWResponseDivisor As ITTChartSettings.TTResponseDivisor Implements ITTChartSettings.AWResponseDivisor
    Public Property AWShowResults As Boolean Implements ITTChartSettings.AWShowResults
    ''' <summary>
    ''' The TP* chart properties read the PowerPoint root P, while the AW* ones above read the
    ''' Anywhere root A. The two families are separate copies of the same kind of settings.
    ''' </summary>
    Public Property TPChartType As ITTChartSettings.TTChartType Implements ITTChartSettings.TPChartType
    Public Property TPChartLabelFormat As ITTChartSettings.LabelFormat Implements ITTChartSettings.TPChartLabelFormat
    Public Property TPChartValueFormat As ITTChartSettings.DataValueFormat Implements ITTChartSettings.TPChartValueFormat
    Public Property TPResponseDivisor As ITTChartSettings.TTResponseDivisor Implements ITTChartSettings.TPResponseDivisor
    Public Property TPShowResults As Boolean Implements ITTChartSettings.TPShowResults
    Public Property TPAutoFormatChart As Boolean Implements ITTChartSettings.TPAutoFormatChart

    Public Property AWResponseGrid As Boolean Implements TTResponseGrids.iTTGridSettings.AWResponseGrid
    Public Property TPAWResponseGridType As Turning.TTSessionLibrary.TTQuestion.TTResponseGrid Implements TTResponseGrids.iTTGridSettings.TPAWResponseGridType
    Public Property TPAWRotationTime As Integer Implements TTResponseGrids.iTTGridSettings.TPAWRotationTime
    ''' <summary>
    ''' Unlike the rest of the grid settings, both grid font sizes map to the system file. That
    ''' makes them per machine and keeps them out of the copy sent to the settings server.
    ''' </summary>
    Public Property TPAWFontSize As Integer Implements TTResponseGrids.iTTGridSettings.TPAWFontSize
    ''' <summary>
    ''' The four cell colours map to fields color0 to color3, one below their names. Where such a
    ''' field holds an Integer, Convert turns it into a Color with ChartSettings.ReadColor on Pull
    ''' and back with WriteColor on Push.
    ''' </summary>
    Public Property TPAWCellColor1 As Color Implements TTResponseGrids.iTTGridSettings.TPAWCellColor1
    Public Property TPAWCellColor2 As Color Implements TTResponseGrids.iTTGridSettings.TPAWCellColor2
    Public Property TPAWCellColor3 As Color Implements TTResponseGrids.iTTGridSettings.TPAWCellColor3
    Public Property TPAWCellColor4 As Color Implements TTResponseGrids.iTTGridSettings.TPAWCellColor4
    Public Property TPAWCellText As TTResponseGrids.iTTGridSettings.eCellText Implements TTResponseGrids.iTTGridSettings.TPAWCellText
    Public Property TPResponseGrid As Boolean Implements TTResponseGrids.iTTGridSettings.TPResponseGrid
    Public Property TPResponseGridType As Turning.TTSessionLibrary.TTQuestion.TTResponseGrid Implements TTResponseGrids.iTTGridSettings.TPResponseGridType
    Public Property TPRotationTime As Integer Implements TTResponseGrids.iTTGridSettings.TPRotationTime
    Public Property TPFontSize As Integer Implements TTResponseGrids.iTTGridSettings.TPFontSize
    Public Property TPCellColor1 As Color Implements TTResponseGrids.iTTGridSettings.TPCellColor1
    Public Property TPCellColor2 As Color Implements TTResponseGrids.iTTGridSettings.TPCellColor2
    Public Property TPCellColor3 As Color Implements TTResponseGrids.iTTGridSettings.TPCellColor3
    Public Property TPCellColor4 As Color Implements TTResponseGrids.iTTGridSettings.TPCellColor4
    Public Property TPCellText As TTResponseGrids.iTTGridSettings.eCellText Implements TTResponseGrids.iTTGridSettings.TPCellText
    Public Property ResponseDisplayFontSize As Integer Implements TTResponseGrids.iTTGridSettings.ResponseDisplayFontSize
    ''' <summary>
    ''' Enum-typed properties whose stored value is a number or another enum go through
    ''' Enum.ToObject in Convert. The stored number is kept as is, even if it names no member of the
    ''' enum.
    ''' </summary>
    Public Property ResponseDisplaySortType As TTResponseGrids.frmResponseDisplay.SortType Implements TTResponseGrids.iTTGridSettings.ResponseDisplaySortType
    Public Property ResponseDisplayResponseDisplayType As TTResponseGrids.frmResponseDisplay.ResponseDisplayType Implements TTResponseGrids.iTTGridSettings.ResponseDisplayResponseDisplayType

    ''' <summary>
    ''' Report settings map to root R, which is spread over sub-objects such as detail, question and
    ''' attendance. FlipNameDisplay is an exception: it lives in the software root T.
    ''' </summary>
    Public Property AnswersExpanded As Boolean Implements Lorvonia.TTReports.ITTReportSettings.AnswersExpanded
    Public Property OpenReportExportChecked As Boolean Implements Lorvonia.TTReports.ITTReportSettings.OpenReportExportChecked
    Public Property OpenReportExportValue As Boolean Implements Lorvonia.TTReports.ITTReportSettings.OpenReportExportValue
    Public Property ShowMessaging As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowMessaging
    Public Property ShowParticipantEvents As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowParticipantEvents
    Public Property ShowSessionEvents As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowSessionEvents
    Public Property ActiveParticipantsOnly As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ActiveParticipantsOnly
    Public Property Demographic_ShowOverallStandards As Boolean Implements Lorvonia.TTReports.ITTReportSettings.Demographic_ShowOverallStandards
    Public Property Demographic_ShowQuestionStats As Boolean Implements Lorvonia.TTReports.ITTReportSettings.Demographic_ShowQuestionStats
    Public Property Demographic_ShowScreenshots As Boolean Implements Lorvonia.TTReports.ITTReportSettings.Demographic_ShowScreenshots
    Public Property DisplayCharts As Boolean Implements Lorvonia.TTReports.ITTReportSettings.DisplayCharts
    Public Property DisplayTotals As Boolean Implements Lorvonia.TTReports.ITTReportSettings.DisplayTotals
    Public Property FlipNameDisplay As Boolean Implements Lorvonia.TTReports.ITTReportSettings.FlipNameDisplay
    Public Property ResultsByParticipant_ShowOverallStandards As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ResultsByParticipant_ShowOverallStandards
    Public Property ResultsByQuestion_ShowOverallStandards As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ResultsByQuestion_ShowOverallStandards
    Public Property ShowActiveParticipantsOnly As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowActiveParticipantsOnly
    Public Property ShowAnswerChoices As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowAnswerChoices
    Public Property ShowCorrectAnswers As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowCorrectAnswers
    Public Property ShowDifficultyIndex As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowDifficultyIndex
    Public Property ShowEssayResponses As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowEssayResponses
    Public Property ShowFirstQuestion As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowFirstQuestion
    Public Property ShowQuestionStats As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowQuestionStats
    Public Property ShowResponseHistory As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowResponseHistory
    Public Property ShowResponseTimes As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowResponseTimes
    Public Property ShowScore As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowScore
    Public Property ShowScreenshots As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowScreenshots
    Public Property ShowSecondQuestion As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowSecondQuestion
    Public Property ShowTotalPoints As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowTotalPoints
    Public Property ShowUnassignedDevices As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowUnassignedDevices
    Public Property ShowWordClouds As Boolean Implements Lorvonia.TTReports.ITTReportSettings.ShowWordClouds
    Public Property TeamHighlightTop As Boolean Implements Lorvonia.TTReports.ITTReportSettings.TeamHighlightTop
    Public Property TeamShowNonResponders As Boolean Implements Lorvonia.TTReports.ITTReportSettings.TeamShowNonResponders
    Public Property AttendanceCalculationType As Integer Implements Lorvonia.TTReports.ITTReportSettings.AttendanceCalculationType
    Public Property AttendanceDisplayType As Integer Implements Lorvonia.TTReports.ITTReportSettings.AttendanceDisplayType
    Public Property AttendanceParticipantType As Integer Implements Lorvonia.TTReports.ITTReportSettings.AttendanceParticipantType
    Public Property Demographic_ShortAnswerNumericResponseAmount As Integer Implements Lorvonia.TTReports.ITTReportSettings.Demographic_ShortAnswerNumericResponseAmount
    Public Property QuestionResultType As Integer Implements Lorvonia.TTReports.ITTReportSettings.QuestionResultType
    Public Property ResponseDisplayType As Integer Implements Lorvonia.TTReports.ITTReportSettings.ResponseDisplayType
    Public Property ResultsByQuestion_ShortAnswerNumericResponseAmount As Integer Implements Lorvonia.TTReports.ITTReportSettings.ResultsByQuestion_ShortAnswerNumericResponseAmount
    Public Property TeamSortType As Integer Implements Lorvonia.TTReports.ITTReportSettings.TeamSortType
    Public Property TeamPointSummary As Integer Implements Lorvonia.TTReports.ITTReportSettings.TeamPointSummary
    ''' <summary>
    ''' Both header lists map to fields with the _PC suffix. A list missing from the file comes out
    ''' as Nothing, not as an empty list, because Convert returns Nothing for reference types other
    ''' than String.
    ''' </summary>
    Public Property ParticipantInfo As List(Of String) Implements Lorvonia.TTReports.ITTReportSettings.ParticipantInfo
    Public Property AttendanceParticipantInfo As List(Of String) Implements Lorvonia.TTReports.ITTReportSettings.AttendanceParticipantInfo
    Public Property UserState As String Implements Lorvonia.TTReports.ITTReportSettings.UserState
    ''' <summary>
    ''' Implements no interface but is still in MAP, so it is loaded and saved like the others.
    ''' </summary>
    Public Property UserCountry As String
#End Region

#Region "Self-paced and account settings"
    Public Property UserIDLogin As Integer Implements TorleVia.ITTTKSettings.UserIDLogin
    Public Property TKTimeLimit As Integer Implements TorleVia.ITTTKSettings.TKTimeLimit
    ''' <summary>
    ''' Kept under the schemaless user key tkEndTime rather than a declared field. When the key is
    ''' missing, Pull gets Nothing and Convert gives the default Date.
    ''' </summary>
    Public Property TKEndTime As Date Implements TorleVia.ITTTKSettings.TKEndTime
    Public Property TestComplete As Integer Implements TorleVia.ITTTKSettings.TestComplete
    Public Property CustomTestCompleteMessage As String Implements TorleVia.ITTTKSettings.CustomTestCompleteMessage
    Public Property PromptDisplayMessage As Boolean Implements TorleVia.ITTTKSettings.PromptDisplayMessage
    Public Property ShowLoginWindow As Boolean Implements TorleVia.ITTTKSettings.ShowLoginWindow
    ''' <summary>
    ''' The property name differs from the interface member it implements. MAP uses the property
    ''' name, EnforceParticipantList.
    ''' </summary>
    Public Property EnforceParticipantList As Boolean Implements TorleVia.ITTTKSettings.TKEnforceParticipantList
    Public Property AllowMessaging As Boolean Implements TorleVia.ITTTKSettings.AllowParticipantMessaging
    Public Property AutoSaveSessions As Boolean Implements TorleVia.ITTTKSettings.AutoSaveSessions
    ''' <summary>
    ''' RememberLMS, RememberUsername and RememberServer map to the same user-system fields as
    ''' SelfPacedLMSName, SelfPacedLMSUsername and SelfPacedLMSServer. Pull gives each pair the same
    ''' value. Push writes them in MAP order, and the SelfPaced* entries come later, so their values
    ''' are the ones that end up in the file.
    ''' </summary>
    Public Property RememberLMS As String Implements TorleVia.ITTTKSettings.RememberLMS
    Public Property RememberUsername As String Implements TorleVia.ITTTKSettings.RememberUsername
    Public Property RememberServer As String Implements TorleVia.ITTTKSettings.RememberServer
    Public Property EnableiPadPresenter As Boolean Implements TorleVia.ITTTKSettings.EnableiPadPresenter
    ''' <summary>
    ''' Maps to the system file, so the port is shared by all users of the machine and is not
    ''' written while the file is read-only.
    ''' </summary>
    Public Property IpadPresenterPort As Integer Implements TorleVia.ITTTKSettings.IpadPresenterPort
    Public Property BonjourName As String Implements TorleVia.ITTTKSettings.BonjourName

    ''' <summary>
    ''' Kept in the user-system file. LicenseCheck compares its date part with today to run at most
    ''' once a day per user on this machine.
    ''' </summary>
    Public Property LastExpirationCheck As Date Implements LR.iRepositorySettings.LastExpirationCheck
    Public Property LastExpiredLicense As String Implements LR.iRepositorySettings.LastExpiredLicense
    ''' <summary>
    ''' Holds a date as text in the form yyyy-MM-dd. LicenseCheck suppresses the expiring warning
    ''' only when this equals the current expiry date, so a new expiry date shows the warning again.
    ''' </summary>
    Public Property IgnoreExpirationNotifcation As String Implements LR.iRepositorySettings.IgnoreExpirationNotifcation
    Public Property SuppressReportLicenseWarning As String Implements LR.iRepositorySettings.SuppressReportLicenseWarning
    Public Property SuppressRememberMe As Boolean Implements LR.iRepositorySettings.SuppressRememberMe
    Public Property SuppressOfflinePasswordNotification As Boolean Implements LR.iRepositorySettings.SuppressOfflinePasswordNotification
    Public Property LastResponseWareSessionId As String Implements LR.iRepositorySettings.LastResponseWareSessionId
    Public Property ResponseWareTextOnly As Boolean Implements LR.iRepositorySettings.ResponseWareTextOnly
    Public Property SelfPacedLMSName As String Implements LR.iRepositorySettings.SelfPacedLMSName
    Public Property SelfPacedLMSUsername As String Implements LR.iRepositorySettings.SelfPacedLMSUsername
    Public Property SelfPacedLMSServer As String Implements LR.iRepositorySettings.SelfPacedLMSServer
    Public Property LMSName As String Implements LR.iRepositorySettings.LMSName
    Public Property LMSUsername As String Implements LR.iRepositorySettings.LMSUsername
    Public Property LMSServer As String Implements LR.iRepositorySettings.LMSServer
    Public Property LMSInstitution As String Implements LR.iRepositorySettings.LMSInstitution
    Public Property LMSRemember As Boolean Implements LR.iRepositorySettings.LMSRemember
    Public Property AutoSyncCourses As Boolean Implements LR.iRepositorySettings.AutoSyncCourses
#End Region

#Region "Polling settings"
    ''' <summary>
    ''' This maps to both the P and A roots. If only the Anywhere copy changes in the file, for
    ''' example through server JSON, the next Push overwrites it with the PowerPoint value that Pull
    ''' read.
    ''' </summary>
    Public Property AcceptFirstResponseOnly As Boolean Implements PPTAddInShowbar.iTTTPSettings.AcceptFirstResponseOnly
    Public Property AllOrNothingScoring As Boolean
    Public Property AllowDuplicates As Boolean
    Public Property AnimatedImage As String
    Public Property CountdownSound As String
    Public Property AutoAdvanceAfterObjects As Boolean
    Public Property AutoOpenPolling As Boolean
    Public Property CollapseShowbar As Boolean Implements PPTAddInShowbar.iTTTPSettings.CollapseShowbar
    Public Property DisplayShowbar As Boolean
    Public Property IncludePPPresentation As Boolean
    ''' <summary>
    ''' IncludeTeamsWithNegativePoints and IncludeTeamPointsLessThanOne map to the same field name
    ''' under different roots, P and A. Unlike the paired entries further down, they are two
    ''' independent properties.
    ''' </summary>
    Public Property IncludeTeamsWithNegativePoints As Boolean
    Public Property IncludeTeamPointsLessThanOne As Boolean
    Public Property MultipleResponses As Boolean
    Public Property OpenConnectionInfoOnPresentationStart As Boolean
    Public Property PromptMessage As String
    Public Property PromptType As PPTAddInShowbar.iTTTPSettings.PromptTypes Implements PPTAddInShowbar.iTTTPSettings.PromptType
    Public Property RacingWinnerBoard As Boolean
    ''' <summary>
    ''' The name is spelt as in MAP. Correcting it in one place only would break the lookup by name.
    ''' </summary>
    Public Property Threshhold As Integer
    Public Property ResponseLimit As Integer
    Public Property ResponseWareRender As PPTAddInShowbar.iTTTPSettings.ResponseWareRendering
    Public Property SelectTurningPointTab As Boolean
    Public Property SendNonPollingSlides As Boolean
    Public Property UseSecondaryMonitor As Boolean
    Public Property CountdownTimer As PPTAddInShowbar.iTTTPSettings.TPCountdownType Implements PPTAddInShowbar.iTTTPSettings.CountdownTimer
    Public Property AWCountdownTimer As Boolean
    Public Property DefaultBulletStyle As Turning.TTSessionLibrary.TTBulletStyle
    ''' <summary>
    ''' The point values are Double here. Where the P and A fields have another numeric type,
    ''' CTypeDynamic in Convert does the conversion both ways.
    ''' </summary>
    Public Property DefaultCorrectPointValue As Double
    Public Property DefaultIncorrectPointValue As Double
    Public Property DefaultCountdownTime As Integer Implements PPTAddInShowbar.iTTTPSettings.DefaultCountdownTime
    Public Property DisplayCorrectRespondersOnly As Boolean Implements PPTAddInShowbar.iTTTPSettings.DisplayCorrectRespondersOnly
    Public Property IncludeNonResponders As Boolean Implements PPTAddInShowbar.iTTTPSettings.IncludeNonResponders
    Public Property ParticipantCount_FastestResponders As Integer Implements PPTAddInShowbar.iTTTPSettings.ParticipantCount_FastestResponders
    Public Property ParticipantCount_ParticipantScores As Integer Implements PPTAddInShowbar.iTTTPSettings.ParticipantCount_ParticipantScores
    Public Property ParticipantInfo_FastestResponders As TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo Implements PPTAddInShowbar.iTTTPSettings.ParticipantInfo_FastestResponders
    Public Property ParticipantInfo_ParticipantScores As TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo Implements PPTAddInShowbar.iTTTPSettings.ParticipantInfo_ParticipantScores
    Public Property ScoreCalculation_ParticipantScores As TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation Implements PPTAddInShowbar.iTTTPSettings.ScoreCalculation_ParticipantScores
    Public Property ScoreCalculation_TeamScores As TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation Implements PPTAddInShowbar.iTTTPSettings.ScoreCalculation_TeamScores
    Public Property TeamDisplayCount As Integer Implements PPTAddInShowbar.iTTTPSettings.TeamDisplayCount
    Public Property DefaultAnswersCount As Integer
    Public Property IncludeScreenshots As Boolean
    Public Property QuickPollFontFamily As String
    ''' <summary>
    ''' A string, matching the strings that GetFontSizes offers.
    ''' </summary>
    Public Property QuickPollFontSize As String
    Public Property ShowPresentationWindow As Boolean
    Public Property ShowQuestionList As Boolean
#End Region

#Region "Software and system settings"
    Public Property AutoGradeUpload As Boolean
    Public Property IncludeEmailInCSV As Boolean
    Public Property IncludeLmsIdInCSV As Boolean
    Public Property InvalidResponseNotification As Boolean
    Public Property PresentationCardProg1 As Turning.TTResponseSources.Settings.TPPresentationCardProgOptions
    Public Property PresentationCardProg2 As Turning.TTResponseSources.Settings.TPPresentationCardProgOptions
    Public Property PresentationCardProg3 As Turning.TTResponseSources.Settings.TPPresentationCardProgOptions
    Public Property QuestionTipNumber As Integer
    Public Property ShowRosterView As Boolean
    Public Property UseNewUI As Boolean
    Public Property UseOriginalEditor As Boolean
    Public Property resultsManagerPanelExpanded As Boolean
    ''' <summary>
    ''' Every MAP entry whose property starts with "ShortcutKey_" is part of the Shortcuts()
    ''' snapshot; there are eleven such entries. A new shortcut property must keep that prefix for
    ''' Save to report its changes.
    ''' </summary>
    Public Property ShortcutKey_RepollSlide As String
    Public Property ShortcutKey_ShowHideCountdownTimer As String
    Public Property ShortcutKey_PlayPauseCountdownTimer As String Implements TorleVia.ITTTKSettings.ShortcutKey_PlayPauseCountdownTimer
    Public Property ShortcutKey_ShowHideResponseGrid As String Implements PPTAddInShowbar.iTTTPSettings.ShortcutKey_ShowHideResponseGrid
    Public Property ShortcutKey_ShowHideConnectionInfo As String Implements PPTAddInShowbar.iTTTPSettings.ShortcutKey_ShowHideConnectionInfo
    Public Property ShortcutKey_ShowHideChart As String
    Public Property ShortcutKey_ShowHidePresentationWindow As String
    Public Property ShortcutKey_ShowHideShowbar As String
    Public Property ShortcutKey_StartStopPolling As String
    Public Property ShortcutKey_ToggleResponses As String
    Public Property ShortcutKey_ToggleAttendance As String
    ''' <summary>
    ''' Stored in the user file's schemaless data, so it travels to the settings server with the
    ''' other user settings.
    ''' </summary>
    Public Property DefaultImportAction As ImportAction
    ''' <summary>
    ''' Stored in the system file's schemaless data, so it is shared by every user of the machine
    ''' and is not written while the system file is read-only.
    ''' </summary>
    Public Property AcceptedEULA As Boolean
    ''' <summary>The update version the user chose to skip.</summary>
    Public Property SkipVersion As String
    Public Property AddInAlwaysLoaded As Boolean
    Public Property AnalyticsEnabled As Boolean
    Public Property AutoUpdate As Boolean
    Public Property BackupSessionPurge As Integer
    Public Property BackupSessions As Boolean
    Public Property ClearAddinDisabledOnLaunch As Boolean
    Public Property DefaultSaveLocation As String
    Public Property DisplaySecondarySaveLocation As Boolean
    Public Property SecondarySaveLocation As String
    Public Property EnableRemotePoll As Boolean
    Public Property RemotePollPort As Integer
    Public Property ExamviewConverterFolder As String
    Public Property ExportSchemeId As String
    Public Property ImportSchemeId As String
    Public Property RMExportPath As String
    Public Property GroupingOptionsExpanded As Boolean
    Public Property PollingOptionsExpanded As Boolean
    Public Property QuestionOptionsExpanded As Boolean
    Public Property ScoringOptionsExpanded As Boolean
    Public Property HideVersionWarningMessage As Boolean
    ''' <summary>
    ''' LanguageChanged compares this with _languageInUse, ignoring case.
    ''' </summary>
    Public Property Language As String
    Public Property LastPowerPointLaunchPath As String
    Public Property Logging As Boolean
    Public Property NextVersionCheck As Date
    Public Property PresentationCardPairedDeviceId As String
    Public Property PulseJoinCode As Integer
    ''' <summary>
    ''' An array field copied across by Convert. A missing value comes out as Nothing, not an empty
    ''' array.
    ''' </summary>
    Public Property ReceiverChannels As Integer()
    Public Property ResetSettingsUponClose As Boolean
    Public Property ForceChannelChange As Boolean
    ''' <summary>
    ''' Lower-case like its MAP entry. GetProperty matches names case-sensitively.
    ''' </summary>
    Public Property loginOrganization As String
    Public Property lastUserId As String
    Public Property ShowBenchmarkColumns As Boolean
    Public Property ShowParticipationColumn As Boolean
    Public Property ShowParticipationColumnPerSession As Boolean
    Public Property ShowParticipationPossibleColumn As Boolean
    Public Property ShowPerformanceColumn As Boolean
    Public Property ShowPerformanceColumnPerSession As Boolean
    Public Property ShowPerformanceIndexColumn As Boolean
    Public Property ShowPerformancePossibleColumn As Boolean
    Public Property ShowPossibleColumn As Boolean
    Public Property ShowRemovedList As Boolean
    Public Property ExpandAssignDevice As Boolean
    Public Property ExpandBenchmark As Boolean
    Public Property ExpandGEOverview As Boolean
    Public Property ExpandGEParticipantInfo As Boolean
    Public Property ExpandGESession As Boolean
    Public Property ExpandGESessionUnassigned As Boolean
    Public Property ExpandGroups As Boolean
    Public Property ExpandNoDevice As Boolean
    Public Property ExpandParticipantDevices As Boolean
    Public Property ExpandParticipantInfo As Boolean
    Public Property ExpandParticipantOverview As Boolean
    Public Property ExpandParticipation As Boolean
    Public Property ExpandSessionParticipation As Boolean
    Public Property ExpandSessionPerformance As Boolean
    Public Property ExpandSubmittedInfo As Boolean
    Public Property ExpandViewOptions As Boolean

    ''' <summary>Where this run keeps its data (set by the start-up; not saved).</summary>
    Public Property InstallType As eInstallType
#End Region

    ''' <summary>The defaults: the values the settings files start with.</summary>
    Public Sub New()
        ' The constructor stamps the current version, unlike Load, which starts from version 0 so
        ' that a file lacking a version field keeps 0.
        _system = New SystemSettings(SystemSettings.CURRENT_VERSION)
        _user = New UserSettings()
        ' Every UserSettings the class adopts, here and in Load, ClearSettingsFile and
        ' UserSettingsJson, goes through Initialize and then Update before use. New code that
        ' creates one should keep the same pair and order.
        _user.Initialize()
        _user.Update()
        _userSystem = New UserSystemSettings()
        ' Fills every mapped property from the default objects, so the properties hold the
        ' defaults before any file is read.
        Pull()
        ' Fixes the language this run started with. Without it, LanguageChanged would report a
        ' change from the start.
        _languageInUse = Language
        ' Takes the default shortcuts as the baseline. A Save before any Load then raises
        ' ShortcutKeyChanged only if a shortcut really changed.
        _savedShortcuts = Shortcuts()
    End Sub

#Region "Values kept in the file objects directly"
    ''' <summary>
    ''' Not in MAP: the getter builds a new Font from the stored family name and size on each call.
    ''' Only the name and size are stored, so a style or unit set on the Font does not come back
    ''' from the getter.
    ''' </summary>
    Public Property DisplayFont As Font Implements ITTChartSettings.DisplayFont
        Get
            Return New Font(_system.chartDisplayFontFamily, CSng(_system.chartDisplayFontSize))
        End Get
        Set(value As Font)
            _system.chartDisplayFontFamily = value.FontFamily.Name
            _system.chartDisplayFontSize = value.Size
        End Set
    End Property

    Public Property TableFont As Font Implements ITTChartSettings.TableFont
        Get
            Return New Font(_system.chartTableFontFamily, CSng(_system.chartTableFontSize))
        End Get
        Set(value As Font)
            _system.chartTableFontFamily = value.FontFamily.Name
            _system.chartTableFontSize = value.Size
        End Set
    End Property

    ''' <summary>Anywhere chart colour by answer index, 0 to 9.</summary>
    Default Public Property AWChartColors(Index As Integer) As Color Implements ITTChartSettings.AWChartColors, Lorvonia.TTReports.ITTReportSettings.Item
        Get
            ' The stored value is turned into an Integer and decoded by ChartSettings.ReadColor;
            ' the setter stores what WriteColor gives back.
            Return ChartSettings.ReadColor(CInt(GetPath("A.chartSettings.color" & Index)))
        End Get
        Set(value As Color)
            SetPath("A.chartSettings.color" & Index, ChartSettings.WriteColor(value))
        End Set
    End Property

    ''' <summary>PowerPoint chart colour by answer index, 0 to 9.</summary>
    Public Property TPChartColors(Index As Integer) As Color
        Get
            ' Same scheme as AWChartColors, but under the PowerPoint root P, and not a default
            ' property.
            Return ChartSettings.ReadColor(CInt(GetPath("P.chartSettings.color" & Index)))
        End Get
        Set(value As Color)
            SetPath("P.chartSettings.color" & Index, ChartSettings.WriteColor(value))
        End Set
    End Property

    ''' <summary>The self-paced test duration is kept in minutes; hours and minutes are its two parts.</summary>
    Public Property TKHours As Integer Implements TorleVia.ITTTKSettings.TKHours
        Get
            ' Integer division of the stored minutes. For a testDuration of 135, the hours are 135
            ' \ 60 = 2 and the minutes 135 Mod 60 = 15.
            Return _user.selfPacedSettings.testDuration \ 60
        End Get
        Set(value As Integer)
            ' Keeps the current minutes. With a duration of 135, setting 3 hours stores 3 * 60 +
            ' 15 = 195.
            _user.selfPacedSettings.testDuration = value * 60 + TKMinutes
        End Set
    End Property

    Public Property TKMinutes As Integer Implements TorleVia.ITTTKSettings.TKMinutes
        Get
            Return _user.selfPacedSettings.testDuration Mod 60
        End Get
        Set(value As Integer)
            ' Keeps the current hours, and the minutes are not limited to 0 to 59. With 3 hours,
            ' setting 75 minutes stores 255, which then reads back as 4 hours and 15 minutes.
            _user.selfPacedSettings.testDuration = TKHours * 60 + value
        End Set
    End Property

    ''' <summary>The user settings as JSON text; text that is no settings object throws and changes nothing.</summary>
    Public Property UserSettingsJson As String
        Get
            ' Push first, so that property changes not yet pushed reach _user. Without it, the
            ' JSON would show the values from the last Push or Pull.
            Push()
            Return JsonConvert.SerializeObject(_user, Formatting.Indented)
        End Get
        Set(value As String)
            ' Deserializes into a new object rather than the current one. If the text fails to
            ' parse, the exception leaves _user untouched.
            Dim user = JsonConvert.DeserializeObject(Of UserSettings)(value)
            ' JSON text such as null deserializes to Nothing without throwing. This turns it into
            ' the same failure as unreadable text.
            If user Is Nothing Then Throw New JsonException("No settings")
            user.Initialize()
            user.Update()
            _user = user
            ' Pull rereads every MAP entry, not only the user ones. Unpushed changes to system and
            ' user-system properties are therefore also reset to the values in their file objects.
            Pull()
        End Set
    End Property
#End Region

#Region "Files"
    ''' <summary>
    ''' The result keeps its trailing backslash, so the file names below are appended directly. For
    ''' a tips folder "&lt;data&gt;\QuestionTips\", it is "&lt;data&gt;\".
    ''' </summary>
    Private ReadOnly Property Folder As String
        Get
            ' The question tips folder lies directly in the data folder.
            Dim tips = LR.Repository.QuestionTipsDirectory
            ' Assumes the tips folder path ends exactly in "QuestionTips\", trailing backslash
            ' included. Otherwise the wrong characters are cut off.
            Return tips.Substring(0, tips.Length - "QuestionTips\".Length)
        End Get
    End Property

    Private ReadOnly Property SystemFile As String
        Get
            Return Folder & "system.settings"
        End Get
    End Property

    Private ReadOnly Property UserFile As String
        Get
            Return Folder & "user.settings"
        End Get
    End Property

    Private ReadOnly Property UserSystemFile As String
        Get
            Return Folder & "usersystem.settings"
        End Get
    End Property

    ''' <summary>
    ''' PopulateObject fills the given default object, so fields the file lacks keep their defaults.
    ''' Replace makes nested objects and lists in the file replace the default instances instead of
    ''' being merged into them. A missing file returns target unchanged. A file that fails to parse
    ''' is logged and target is returned as it stands.
    ''' </summary>
    Private Shared Function Read(Of T)(file As String, target As T) As T
        If IO.File.Exists(file) Then
            Try
                JsonConvert.PopulateObject(IO.File.ReadAllText(file), target, New JsonSerializerSettings With {.ObjectCreationHandling = ObjectCreationHandling.Replace})
            Catch ex As Exception
                LR.TTLog.LogMessage(LR.TTLog.LogEventType.ErrorEvent, "Settings file unreadable: " & file, ex.Message)
            End Try
        End If
        Return target
    End Function

    Private Shared Sub Write(file As String, value As Object)
        ' Creates the data folder if needed; GetFullPath also lets a relative path resolve first.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)))
        ' Overwrites the whole file with indented JSON. A read-only file makes this throw, which
        ' is why system writes check IsAdminLocked first.
        IO.File.WriteAllText(file, JsonConvert.SerializeObject(value, Formatting.Indented))
    End Sub

    ''' <summary>Reads the three settings files of the data folder; a missing file gives the defaults.</summary>
    Public Sub Load()
        ' Starts at version 0, so a file without a version field reads as version 0 and Update
        ' sees it as such.
        Dim system = Read(SystemFile, New SystemSettings(0))
        ' Only when there is no file at all are the defaults stamped with the current version
        ' before Update.
        If Not IO.File.Exists(SystemFile) Then system.version = SystemSettings.CURRENT_VERSION
        system.Update()
        Dim user = Read(UserFile, New UserSettings())
        user.Initialize()
        user.Update()
        ' The new objects replace the fields only after both have been read, initialized and
        ' updated.
        _system = system
        _user = user
        ' The user-system object gets no Initialize or Update call; its defaults are those of its
        ' constructor.
        _userSystem = Read(UserSystemFile, New UserSystemSettings())
        ' Overwrites every mapped property with file values, including any changes made before
        ' Load was called.
        Pull()
        ' New baseline, so the next Save raises ShortcutKeyChanged only for changes made after
        ' this load.
        _savedShortcuts = Shortcuts()
    End Sub

    ''' <summary>Writes the settings files (the system file only while it is not locked) and sends the user settings to the settings server.</summary>
    Public Sub Save() Implements LR.iRepositorySettings.Save
        ' Must come first: its Push copies every property, user ones included, into the file
        ' objects that the next lines write. Writing before it would save values from the last
        ' Push or Pull.
        SaveSystemSettings()
        Write(UserFile, _user)
        Write(UserSystemFile, _userSystem)
        ' Sends unindented JSON of the user object. LoadUserSettings reads it back through
        ' UserSettingsJson.
        LR.RepositorySettingsHelper.SaveCloudSettings(JsonConvert.SerializeObject(_user))
        ' The snapshot is a plain string comparison. Changing and then restoring a shortcut before
        ' Save raises nothing.
        If Shortcuts() <> _savedShortcuts Then
            _savedShortcuts = Shortcuts()
            RaiseEvent ShortcutKeyChanged()
        End If
    End Sub

    Public Sub SaveSystemSettings()
        ' Push runs whether or not the file is locked. The in-memory system object keeps its new
        ' values for this run even when the file is not written.
        Push()
        ' A read-only system file is left as is, so the system values return to the file's values
        ' at the next Load.
        If Not IsAdminLocked Then Write(SystemFile, _system)
    End Sub

    ''' <summary>Deletes the settings files and puts every setting back to its default.</summary>
    Public Sub ClearSettingsFile()
        ' The user and user-system files are always deleted.
        For Each file In {UserFile, UserSystemFile}
            If IO.File.Exists(file) Then IO.File.Delete(file)
        Next
        ' A read-only system file survives, while the in-memory system object below still goes
        ' back to defaults. Until the next Load, this run shows defaults that the locked file does
        ' not hold.
        If Not IsAdminLocked AndAlso IO.File.Exists(SystemFile) Then IO.File.Delete(SystemFile)
        ' InstallType is set by start-up and kept in no file, so it is carried across the reset.
        Dim installType = Me.InstallType
        _system = New SystemSettings(SystemSettings.CURRENT_VERSION)
        _user = New UserSettings()
        _user.Initialize()
        _user.Update()
        _userSystem = New UserSystemSettings()
        ' _savedShortcuts is not reset here. The next Save compares the default shortcuts with the
        ' old snapshot and raises ShortcutKeyChanged if they differ.
        Pull()
        Me.InstallType = installType
    End Sub

    ''' <summary>Takes the user settings kept on the settings server, if there are any.</summary>
    Public Function LoadUserSettings() As Boolean Implements LR.iRepositorySettings.LoadUserSettings
        ' The settings server is read through LR.RepositorySettingsHelper, which is also where
        ' Save sends its JSON.
        Dim json = LR.RepositorySettingsHelper.LoadCloudSettings()
        ' Nothing or empty means there is nothing on the server; False is returned and nothing
        ' changes.
        If String.IsNullOrEmpty(json) Then Return False
        Try
            ' Goes through the UserSettingsJson setter, which replaces _user only after parsing
            ' has succeeded. Any failure returns False with the settings as they were.
            UserSettingsJson = json
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Takes the user settings from a settings file of another installation.</summary>
    Public Function LoadSettings(file As String) As Boolean Implements LR.iRepositorySettings.LoadSettings
        ' Only the user settings are taken from the file; the system and user-system settings stay
        ' as they are.
        If Not IO.File.Exists(file) Then Return False
        Try
            UserSettingsJson = IO.File.ReadAllText(file)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Property table"
    ''' <summary>
    ''' Maps the first part of a MAP path to its object. An unknown name returns Nothing, and
    ''' Resolve then fails on it. X and XS are not roots: Pull and Push send them to Extra before
    ''' Root is reached. Names are matched exactly, so "S" and "SP" are different roots.
    ''' </summary>
    Private Function Root(name As String) As Object
        Select Case name
            Case "S" : Return _system
            Case "Y" : Return _userSystem
            Case "T" : Return _user.turningPointSettings
            Case "P" : Return _user.powerPointSettings
            Case "A" : Return _user.anywhereSettings
            Case "SP" : Return _user.selfPacedSettings
            Case "R" : Return _user.reportSettings
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' "X" selects the user object's schemaless data; any other name, in practice "XS", selects the
    ''' system object's. The dictionary is created on first use, so files without schemaless data
    ''' still work.
    ''' </summary>
    Private Function Extra(name As String) As Dictionary(Of String, JToken)
        If name = "X" Then
            If _user.schemalessData Is Nothing Then _user.schemalessData = New Dictionary(Of String, JToken)
            Return _user.schemalessData
        End If
        If _system.schemalessData Is Nothing Then _system.schemalessData = New Dictionary(Of String, JToken)
        Return _system.schemalessData
    End Function

    ''' <summary>The field a path names, with the object that holds it.</summary>
    Private Function Resolve(path As String, ByRef owner As Object) As FieldInfo
        ' For "A.chartSettings.color3", the parts are A, chartSettings and color3. The owner
        ' starts as _user.anywhereSettings, the loop steps once into chartSettings, and the field
        ' color3 of that object is returned. A path without a dot never enters the loop and looks
        ' the field up on the root itself.
        Dim parts = path.Split("."c)
        owner = Root(parts(0))
        For i = 1 To parts.Length - 2
            ' GetField finds public fields only, not properties, matched case-sensitively. A
            ' misspelt part yields Nothing and throws here. If an intermediate field held a
            ' structure, GetValue would return a boxed copy, and SetPath would write into that
            ' copy.
            owner = owner.GetType().GetField(parts(i)).GetValue(owner)
        Next
        Return owner.GetType().GetField(parts(parts.Length - 1))
    End Function

    ''' <summary>
    ''' Returns the raw field value; callers such as Pull and the colour properties do any
    ''' conversion.
    ''' </summary>
    Private Function GetPath(path As String) As Object
        Dim owner As Object = Nothing
        Return Resolve(path, owner).GetValue(owner)
    End Function

    Private Sub SetPath(path As String, value As Object)
        Dim owner As Object = Nothing
        Dim field = Resolve(path, owner)
        ' The value is converted to the field's type, so a property and its field may have
        ' different types, such as Color and Integer.
        field.SetValue(owner, Convert(value, field.FieldType))
    End Sub

    ''' <summary>
    ''' Converts in this order: Nothing, then JSON tokens, then the Color and Integer pair, then
    ''' enums, then VB conversion. For example, an Integer 2 bound for ImportAction becomes LEAVE
    ''' through Enum.ToObject.
    ''' </summary>
    Private Shared Function Convert(value As Object, target As Type) As Object
        ' A string setting that the file lacks reads as an empty string, not Nothing.
        If value Is Nothing Then Return If(target.IsValueType, Activator.CreateInstance(target), If(target Is GetType(String), "", Nothing))
        ' Values from the schemaless dictionaries arrive as JToken and are deserialized by
        ' Newtonsoft into the target type. This check comes before the enum check so that tokens
        ' never reach ToInt64.
        If TypeOf value Is JToken Then Return DirectCast(value, JToken).ToObject(target)
        If target Is GetType(Color) AndAlso TypeOf value Is Integer Then Return ChartSettings.ReadColor(CInt(value))
        If target Is GetType(Integer) AndAlso TypeOf value Is Color Then Return ChartSettings.WriteColor(DirectCast(value, Color))
        ' ToInt64 accepts both a number and another enum's value, so enum fields and Integer
        ' fields convert alike.
        If target.IsEnum Then Return [Enum].ToObject(target, System.Convert.ToInt64(value))
        ' CTypeDynamic applies Visual Basic's run-time conversion rules, including widening and
        ' narrowing between numeric types.
        Return CTypeDynamic(value, target)
    End Function

    ''' <summary>Fills the properties from the file objects.</summary>
    Private Sub Pull()
        ' Each entry is split at its first "=": the property name comes before it and the path
        ' list after it. Only the first path is read. For
        ' "ResponseLimit=P.responseLimit,A.responseLimit", ResponseLimit is filled from
        ' P.responseLimit.
        For Each entry In MAP
            Dim prop = GetType(TCSettings).GetProperty(entry.Substring(0, entry.IndexOf("="c)))
            Dim path = entry.Substring(entry.IndexOf("="c) + 1).Split(","c)(0)
            Dim value As Object
            ' StartsWith("X") catches both X and XS; no other root starts with X. For
            ' "XS.acceptedEULA", the dictionary is the one Extra gives for "XS" and the key is
            ' acceptedEULA.
            If path.StartsWith("X") Then
                Dim key = path.Substring(path.IndexOf("."c) + 1)
                Dim extras = Extra(path.Substring(0, path.IndexOf("."c)))
                ' A key missing from the dictionary becomes Nothing, which Convert turns into the
                ' property type's default.
                value = If(extras.ContainsKey(key), extras(key), Nothing)
            Else
                value = GetPath(path)
            End If
            prop.SetValue(Me, Convert(value, prop.PropertyType))
        Next
    End Sub

    ''' <summary>Writes the properties back into the file objects.</summary>
    Private Sub Push()
        ' Every path of an entry is written, so paired entries update both the P and A fields from
        ' one property.
        For Each entry In MAP
            Dim prop = GetType(TCSettings).GetProperty(entry.Substring(0, entry.IndexOf("="c)))
            Dim value = prop.GetValue(Me)
            For Each path In entry.Substring(entry.IndexOf("="c) + 1).Split(","c)
                If path.StartsWith("X") Then
                    ' Nothing is stored as a JSON null token, so the key exists from then on. The
                    ' next Pull sends it through ToObject instead of the missing-key default in
                    ' Convert.
                    Extra(path.Substring(0, path.IndexOf("."c)))(path.Substring(path.IndexOf("."c) + 1)) = If(value Is Nothing, JValue.CreateNull(), JToken.FromObject(value))
                Else
                    SetPath(path, value)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Joins the eleven ShortcutKey_ property values with "|" in MAP order, giving a string of the
    ''' form a|b|…|k. A Nothing value adds an empty piece, so the string keeps one slot per
    ''' shortcut.
    ''' </summary>
    Private Function Shortcuts() As String
        Return String.Join("|", From entry In MAP Where entry.StartsWith("ShortcutKey_") Select CStr(GetType(TCSettings).GetProperty(entry.Substring(0, entry.IndexOf("="c))).GetValue(Me)))
    End Function
#End Region

#Region "Checks and actions"
    Public ReadOnly Property IsDebugMode As Boolean
        Get
            Return LR.TTConfig.DebugMode
        End Get
    End Property

    ''' <summary>True once Language differs from the language this run started with.</summary>
    Public ReadOnly Property LanguageChanged As Boolean
        Get
            ' Case is ignored, so the same language code in a different case does not count as a
            ' change.
            Return Not String.Equals(Language, _languageInUse, StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    ''' <summary>Marks Language as the language the program now runs in.</summary>
    Public Sub SetCurrentLanguage()
        ' After this call, LanguageChanged is False until Language changes again.
        _languageInUse = Language
    End Sub

    ''' <summary>Asks the PowerPoint add-in to put one setting on every slide.</summary>
    Public Sub RaiseApplyAll(Message As String, Data As String)
        RaiseEvent ApplyAll(Message, Data)
    End Sub

    Public ReadOnly Property IsAdmin As Boolean
        Get
            Try
                ' Checks the Administrator role of the current Windows identity. In a process
                ' running without elevation under User Account Control, this is False. Any
                ' exception also gives False.
                Return New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent()).IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>A locked system settings file is read-only: the system settings are then not saved.</summary>
    Public ReadOnly Property IsAdminLocked As Boolean
        Get
            ' Locked means the system file exists and carries the read-only attribute. Without a
            ' file there is no lock.
            Return IO.File.Exists(SystemFile) AndAlso (IO.File.GetAttributes(SystemFile) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly
        End Get
    End Property

    Public Sub AdminLock()
        ' Callers without the Administrator role get no error; the call just does nothing.
        If Not IsAdmin Then Exit Sub
        ' Writes the current system settings while the file is still writable; once the file is
        ' locked, Write would fail. This also makes sure the file exists for SetAttributes. If the
        ' file is already locked, the write is skipped and only the attribute is set again.
        SaveSystemSettings()
        IO.File.SetAttributes(SystemFile, IO.File.GetAttributes(SystemFile) Or FileAttributes.ReadOnly)
    End Sub

    Public Sub AdminUnlock()
        ' Also returns when there is no file, since there is then no attribute to clear.
        If Not IsAdmin OrElse Not IO.File.Exists(SystemFile) Then Exit Sub
        IO.File.SetAttributes(SystemFile, IO.File.GetAttributes(SystemFile) And Not FileAttributes.ReadOnly)
    End Sub

    ''' <summary>
    ''' True the first time a receiver licence expiring on expiration is seen to have run out; the
    ''' licence is then to be downgraded and the user told. The warning is recorded (and saved) until
    ''' a licence that has not run out is seen, so each expiry is told once.
    ''' </summary>
    Public Function GiveReceiverWarning(expiration As Date) As Boolean
        ' Only the date part counts, so a licence expiring today is not yet expired. Trace: flag
        ' False and expired gives True, sets the flag and saves. The next expired call gives
        ' False. A later unexpired call clears the flag in memory only. That cleared flag reaches
        ' the file with the next system save.
        Dim expired = expiration.Date < Date.Today
        Dim warn = expired AndAlso Not _system.gaveReceiverExpiredWarning
        _system.gaveReceiverExpiredWarning = expired
        If warn Then SaveSystemSettings()
        Return warn
    End Function

    ''' <summary>
    ''' Once a day: tells the user that the account's licence has run out, or will within 30 days
    ''' unless that warning was turned off for this expiry date.
    ''' </summary>
    Public Sub LicenseCheck()
        ' Receiver licences are left to GiveReceiverWarning. The day check means a second call on
        ' the same day does nothing.
        If LR.Repository.UserAccount.IsReceiverLicense OrElse LastExpirationCheck.Date = Date.Today Then Exit Sub
        Dim expiration = LR.Repository.UserAccount.LicenseExpiration
        ' Date.MinValue is taken as no expiry date. This return comes before LastExpirationCheck
        ' is set, so the check is tried again on the next call.
        If expiration = Date.MinValue Then Exit Sub
        LastExpirationCheck = Date.Today
        ' Whole days between the date parts. A licence expiring today gives 0, which falls into
        ' the warning branch and not the expired one.
        Dim days = (expiration.Date - Date.Today).Days
        If days < 0 Then
            ' Records which licence code was last found expired.
            LastExpiredLicense = LR.Repository.UserAccount.LicenseCode
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.LicenseExpired.Replace("{1}", LR.Repository.TurningPhoneNumber), MsgBoxStyle.Exclamation, My.Resources.Localization.LicenseExpiredTitle)
        ElseIf days <= 30 AndAlso IgnoreExpirationNotifcation <> expiration.Date.ToString("yyyy-MM-dd") Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.LicenseExpiringWarning.Replace("{1}", days.ToString()), MsgBoxStyle.Information, My.Resources.Localization.LicenseExpiringTitle)
        End If
        ' Saves on every path past the early returns, so the new LastExpirationCheck is kept even
        ' when no message was shown.
        Save()
    End Sub

    ''' <summary>The states that can be chosen: postal code to name.</summary>
    Public Function GetStates() As Dictionary(Of String, String)
        Dim states As New Dictionary(Of String, String)
        ' Fifty-one two-letter codes, DC included. Each display name comes from
        ' MivoRia.Standards.StateNameFromAbbrev.
        For Each code In ("AL AK AZ AR CA CO CT DE DC FL GA HI ID IL IN IA KS KY LA ME MD MA MI MN MS MO MT NE NV NH NJ NM NY NC ND OH OK OR PA RI SC SD TN TX UT VT VA WA WV WI WY").Split(" "c)
            states(code) = MivoRia.Standards.StateNameFromAbbrev(code)
        Next
        Return states
    End Function

    Public Shared Function GetFontFamilies() As String()
        ' Lists the names of the font families installed on the machine.
        Return (From family In FontFamily.Families Select family.Name).ToArray()
    End Function

    Public Shared Function GetFontSizes() As String()
        ' Fixed choices, as strings to match string properties such as QuickPollFontSize.
        Return {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "32", "36", "48", "72"}
    End Function

    ''' <summary>Keeps a form's place and size in the system settings.</summary>
    Public Sub SaveFormLocation(oForm As Form) Implements TTResponseGrids.iTTGridSettings.SaveFormLocation, TorleVia.ITTTKSettings.SaveFormLocation
        ' Only a form in its normal state is recorded, so bounds from minimized or maximized
        ' windows are never stored.
        If oForm.WindowState <> FormWindowState.Normal Then Exit Sub
        ' Stored under "form." plus the form's name as [Left, Top, Width, Height] in the system
        ' schemaless data. It reaches the file with the next system save, and not while that file
        ' is locked.
        Extra("XS")("form." & oForm.Name) = JToken.FromObject(New Integer() {oForm.Left, oForm.Top, oForm.Width, oForm.Height})
    End Sub

    ''' <summary>Puts a form back where SaveFormLocation found it, if that place is on a screen now.</summary>
    Public Sub LoadFormLocation(oForm As Form) Implements TTResponseGrids.iTTGridSettings.LoadFormLocation, TorleVia.ITTTKSettings.LoadFormLocation
        Dim saved As JToken = Nothing
        If Not Extra("XS").TryGetValue("form." & oForm.Name, saved) Then Exit Sub
        ' Reads the same four-integer layout that SaveFormLocation writes.
        Dim r = saved.ToObject(Of Integer())()
        Dim bounds As New Rectangle(r(0), r(1), r(2), r(3))
        ' If no screen's working area overlaps the stored bounds, for example after a monitor is
        ' removed, the form keeps its own start position.
        If Not Screen.AllScreens.Any(Function(s) s.WorkingArea.IntersectsWith(bounds)) Then Exit Sub
        ' Without Manual, the form would pick its own position when shown and override the bounds
        ' set here.
        oForm.StartPosition = FormStartPosition.Manual
        oForm.Bounds = bounds
    End Sub

    ''' <summary>Opens the settings window on the self-paced section.</summary>
    Public Sub DisplaySettings() Implements TorleVia.ITTTKSettings.DisplaySettings
        ' The section number is cast to frmSettings.SettingSection by ShowSettingsWindow.
        ShowSettingsWindow(4)
    End Sub

    ''' <summary>Opens the settings window on the connections section.</summary>
    Public Sub DisplayConnectionInfoSettings()
        ' Uses the same window as DisplaySettings. If it is already open, it moves to this section
        ' instead of opening a second one.
        ShowSettingsWindow(1)
    End Sub

    ''' <summary>In TCSettings.Window.vb, which comes in with the settings window.</summary>
    Partial Private Sub ShowSettingsWindow(section As Integer)
    End Sub
#End Region
End Class

End Namespace
