''' <summary>
''' Both pipe ends share these key and stat-type names. A changed value must change on both sides
''' together, because the other end still sends and looks up the old text.
''' </summary>
Public Module Messages

  ''' <summary>
  ''' Each value is the literal key text. For most constants it matches the name, but not for all of
  ''' them below.
  ''' </summary>
  Public Const Name As String = "Name"
  Public Const SlideType As String = "SlideType"
  Public Const TPSlideID As String = "TPSlideID"
  Public Const UseExcel As String = "UseExcel"
  Public Const Results As String = "Results"
  Public Const Count As String = "Count"
  Public Const CorrectOnly As String = "CorrectOnly"
  Public Const ParticipantDisplay As String = "ParticipantDisplay"
  Public Const ScoreCalculation As String = "ScoreCalculation"
  Public Const DisplayPointsLessThanOne As String = "DisplayPointsLessThanOne"
  Public Const IsRacingSlide As String = "IsRacingSlide"
  Public Const WordCloudData As String = "WordCloudData"
  Public Const Question As String = "Question"
  Public Const QuestionID As String = "QuestionID"
  Public Const SlideIndex As String = "SlideIndex"
  Public Const ImageData As String = "ImageData"
  Public Const ResponseCounter As String = "ResponseCounter"
  Public Const CountdownTimer As String = "CountdownTimer"
  Public Const CorrectAnswerIndicator As String = "CorrectAnswerIndicator"
  Public Const UsedStatObject As String = "UsedStatObject"
  Public Const WagerType As String = "WagerType"
  Public Const IsReadOnly As String = "IsReadOnly"
  Public Const QuestionHTML As String = "QuestionHTML"
  Public Const ChartColors As String = "ChartColors"
  Public Const HasChart As String = "HasChart"
  Public Const ChartDisplaysPercent As String = "ChartDisplaysPercent"
  Public Const ChartLabelType As String = "ChartLabelType"
  Public Const PictureSlide As String = "PictureSlide"
  ''' <summary>
  ''' The stat type values drop the StatType prefix. For example, StatTypeMean holds "Mean", not
  ''' "StatTypeMean".
  ''' </summary>
  Public Const StatTypeMean As String = "Mean"
  Public Const StatTypeMedian As String = "Median"
  Public Const StatTypeStandardDeviation As String = "StandardDeviation"
  Public Const StatTypeVariance As String = "Variance"
  Public Const HotSpotImage As String = "HotSpotImage"
  Public Const UsedConditionalBranching As String = "UsedConditionalBranching"
  Public Const UsedFlashCharts As String = "UsedFlashCharts"
  Public Const DemographicGroups As String = "DemographicGroups"
  Public Const TaskPaneLocation As String = "TaskPaneLocation"
  Public Const ScoringOptionsExpanded As String = "ScoringOptionsExpanded"
  Public Const QuestionOptionsExpanded As String = "QuestionOptionsExpanded"
  Public Const PollingOptionsExpanded As String = "PollingOptionsExpanded"
  Public Const GroupingOptionsExpanded As String = "GroupingOptionsExpanded"
  Public Const ComparisonData As String = "ComparisonData"
  Public Const PrimaryGUID As String = "PrimaryGUID"
  Public Const SecondaryGUID As String = "SecondaryGUID"
  Public Const NumberFormat As String = "NumberFormat"
  Public Const DemoHeader As String = "DemoHeader"
  Public Const DemoSlideGUID As String = "DemoSlideGUID"
  Public Const QuestionGUID As String = "QuestionGUID"
  Public Const DemographicData As String = "DemographicData"
  Public Const ChartType As String = "ChartType"
  Public Const RankingData As String = "RankingData"
  ''' <summary>
  ''' These lowercase names are kept as they stand, and each value equals its name.
  ''' </summary>
  Public Const id As String = "id"
  Public Const Files As String = "Files"
  Public Const Handle As String = "Handle"
  Public Const Title As String = "Title"
  Public Const Subtitle As String = "Subtitle"
  Public Const ContentFile As String = "ContentFile"
  Public Const HasBackupData As String = "HasBackupData"
  Public Const participantlisttype As String = "participantlisttype"
  Public Const participantlist As String = "participantlist"
  Public Const participantlistfiles As String = "participantlistfiles"
  Public Const participantlists As String = "participantlists"
  ''' <summary>
  ''' The values differ in case from the names: AllowUploadGrade holds "allowuploadgrade". Code that
  ''' compares raw text must use the value, not the constant's name.
  ''' </summary>
  Public Const AllowUploadGrade As String = "allowuploadgrade"
  Public Const EnableUploadGrade As String = "enableuploadgrade"
  Public Const SaveAs As String = "SaveAs"
  Public Const Upload As String = "Upload"
  Public Const Reset As String = "Reset"
  Public Const Settings As String = "Settings"
  Public Const Setting As String = "Setting"
  Public Const Value As String = "Value"
  Public Const Command As String = "Command"
  Public Const Data As String = "Data"
  Public Const XML As String = "XML"
  Public Const Key As String = "Key"
  Public Const FromResponseCounter As String = "FromResponseCounter"
  Public Const FromCountdownTimer As String = "FromCountdownTimer"
  Public Const Seconds As String = "Seconds"
  Public Const HasResults As String = "HasResults"
  Public Const SlideShowWindows As String = "SlideShowWindows"
  Public Const SlideCount As String = "SlideCount"
  ''' <summary>
  ''' This lowercase run keeps each value identical to its name, unlike the case-changed constants
  ''' around it.
  ''' </summary>
  Public Const hasdata As String = "hasdata"
  Public Const dirtysession As String = "dirtysession"
  Public Const usingsimulated As String = "usingsimulated"
  Public Const authoronly As String = "authoronly"
  Public Const participantlistname As String = "participantlistname"
  Public Const ir As String = "ir"
  Public Const channels As String = "channels"
  Public Const responseware As String = "responseware"
  Public Const participantcount As String = "participantcount"
  Public Const expectedparticipantcount As String = "expectedparticipantcount"
  Public Const responsecount As String = "responsecount"
  Public Const ispolling As String = "ispolling"
  ''' <summary>
  ''' These also differ in case: IsWordCloud holds "iswordcloud" and Page holds "page".
  ''' </summary>
  Public Const IsWordCloud As String = "iswordcloud"
  Public Const Page As String = "page"
  ''' <summary>
  ''' The value starts lowercase and is camel case, e.g. "suppressDemographicWarning".
  ''' </summary>
  Public Const SuppressDemographicWarning As String = "suppressDemographicWarning"
  Public Const ResultSlideHidePollingSlideResults As String = "resultSlideHidePollingSlideResults"
  ''' <summary>
  ''' Session and UpdatedSession keep their names as values, with a capital first letter.
  ''' </summary>
  Public Const Session As String = "Session"
  Public Const UpdatedSession As String = "UpdatedSession"

#Region "Public commands"
  ''' <summary>
  ''' Client-to-server codes. CreateMessage converts them with CLng, so the number is what travels,
  ''' and a used number must keep its meaning on both ends. Numbers are grouped by range with gaps,
  ''' and 13 is unused.
  ''' </summary>
  Public Enum ClientMessages As Long
    None = 0

    ''' <summary>
    ''' 1 and 2 equal LostServer and FoundServer. TTPipeServer turns them into the LostClient and
    ''' ClientConnected events instead of ReceivedMessage.
    ''' </summary>
    LostClient = 1 'Server to client report
    FoundClient = 2 'Server to client report

    'Polling commands
    LivePolling = 3 'Starts a polling session (question and results)
    SimulatedPolling = 4 'Starts a polling session (question and results)
    Done = 5
    RequestSettings = 6
    SendTaskPaneSetting = 7
    ClosePowerPoint = 8
    RecoverBackupData = 9
    StartingContent = 10
    FunnelKeyStroke = 11

    'Client-only responses
    CloseProgressForm = 12

    HideShowbar = 14
    DisplayShowbar = 15
    SendUseExcelSetting = 16
    SendSettings = 17


    ' Slide type determinations: ===================================================
    NoninteractiveSlide = 20
    TurningPointSlide = 21
    SlideShowStarted = 22
    SlideShowEnded = 23
    SlideShowActivate = 24 'only used when a Timed Polling slide has Show Question and Results on Separate Slides set to true. Tells NonInteractiveSlide to set a flag so, upon slide show end, ActivateCourseEntry is called. 

    ' Session Manipulations: ======================================================
    ResetSession = 50 'Clear data from current session & reset multi-choice counting
    ContinueSession = 51 'Open the session details form at current session data
    ParticipantListChange = 52
    SaveSession = 53
    OpenQuestionList = 54
    LoadCourses = 55
    ParticipantListBrowse = 56
    CreateParticipantList = 57
    EditCurrentParticipantList = 58
    CountdownTimeUpdate = 59
    ' Session Insertions: ==========================================================
    PollQuestion = 101 ' 2nd arg GetQuestionData() - info about the question to poll (The participant sees it)
    ClosePolling = 102 'closes data entry
    PollWager = 103 'Gets Wager data - similar info to MonoChoiceQuestion w/different display settings
    PollM2M = 104 'In development: Compare multiple questions to one another. Takes a string of QuestionIDs

    ''' <summary>
    ''' 201 to 205 equal FetchedResults through FetchedTeamMVP, so each of these requests and its
    ''' reply carry the same number.
    ''' </summary>
    GetResults = 201 ' 2nd arg - GetResultsData() - asks for the results for a question. If no string is specified, it polls the last question shown (this could be changed)
    GetFastest = 202
    GetParticipantLeaders = 203
    GetTeamLeaderboard = 204
    GetTeamMVP = 205

    'A rather complex metadialog message TurnOnLiveResultsWithPolling allows us to see results while polling - 8.4
    TurnOnLiveResults = 220

    GetDemographicComparisonResults = 250
    GetCompartiveResults = 251
    GetRankingResults = 252

    GetConnectionInformation = 280
    ''' <summary>
    ''' These do not mirror their replies: GetDemographicGroups is 300, while
    ''' FetchedDemographicGroups is 210.
    ''' </summary>
    GetDemographicGroups = 300
    GetPolledQuestions = 301

    'Faculty Quiz Resource
    ShowParticipantEditor = 400
    ShowReports = 401
    ShowExports = 402
    ShowIntegrations = 403
    ShowParticipantMonitor = 404
    ShowSettings = 405
    ShowRealTimeRegistration = 406
    ShowResponseWare = 407
    ShowChannels = 408
    ShowCourseManage = 409
    ShowReceivers = 410
    ShowHelp = 411
    ShowStandards = 412
    ShowAbout = 413
    ShowOnlineTutorials = 414
    ShowAttendance = 415
    ToggleMessagingWindow = 416
    ShowFlexibleCountdown = 417
    ShowPowerPointContextHelp = 418

    ''' <summary>
    ''' This value is out of sequence. It is 281, next to GetConnectionInformation at 280, not in
    ''' the 400 block around it.
    ''' </summary>
    ShowLicenseStatus = 281 '8.3

    ShowResponseGrid = 420
    ShowNonResponseGrid = 421

    ShowResponseTable = 422

    UpdateAnalytics = 500

    ''' <summary>
    ''' Focus and Ping have the same values, 10000 and 2000, in both enums.
    ''' </summary>
    Focus = 10000
    Ping = 2000
  End Enum
#End Region

  ''' <summary>
  ''' Server-to-client codes. As with ClientMessages, the numeric value is what the other end
  ''' matches on.
  ''' </summary>
  Public Enum ServerMessages As Long
    None = 0
    ''' <summary>
    ''' 1 and 2 equal LostClient and FoundClient. TTPipeClient raises LostServer and ServerConnected
    ''' for them instead of ReceivedMessage.
    ''' </summary>
    LostServer = 1 'When Server Disconnects from client
    FoundServer = 2 'When server connects to client
    Done = 5 'Never done (but not important either)

    'During Polling
    Temp = 6 'Server uses this instead of 0 when there is no ID available

    'Client Preparation
    StatusUpdate = 10 'Not used (server sends command HaveSettings instead - rarely)
    ''' <summary>
    ''' Settings is 11 and ApplySetting is 12. The names differ from ClientMessages, which uses 17
    ''' for SendSettings.
    ''' </summary>
    Settings = 11 'Send all settings
    ApplySetting = 12 'Server sends single setting

    'Powerpoint Manipulations
    PresenterCommand = 50 'Can take any normal keystroke, an obscure key string, or a function name
    PresenterWareCommand = 51
    PresenterWareRequest = 52

    'Within A Polling Session
    PollingQuestion = 101 '- question data (second arg of GetQuestionData()) - Indicates that a question is prepared & that data entry should be cleared
    PollingClosed = 102 'Stop showing totals

    'Live Polling Updates:
    LiveResults = 150 'Sends Results (2nd arg Results Tag)
    FinalResults = 151 'Presenter wants to see the totals when polling closes
    M2MResults = 152 'Comparison Results Send any results relevant to M2M set, clear the frame
    DataSlicingResults = 153 'Results have been cut by data slicer (demographic) 
    ClearResults = 154 ' General clear all from results sheet
    ShowPagedResults = 155 'A new page of results is available and should be displayed if the previous page stopped

    'Results Fetch: 
    FetchedResults = 201 'should be results tag
    FetchedFastest = 202 'should be results tag
    FetchedParticipantLeaders = 203 'should be results tag
    FetchedTeamLeaderboard = 204 'should be results tag 
    FetchedTeamMVP = 205 'Single participant completely connected with team (not implemented) 
    FetchedDemographicGroups = 210
    FetchedDemographicComparisonResults = 211
    FetchedComparativeLinkResults = 212
    FetchedRankingResults = 213
    FetchedCourses = 214 'Aysnch session loading through web service

    'Student notifications:
    Winner = 250

    ToggleFlashChart = 300
    ShowAttendance = 400
    ResponseDevice_UserExitRequest = 401 'The user leaves through a modal receiver warning


    'Client Focus:
    Focus = 10000 ' Pull your message window to the front
    FocusForm = 10001
    ''' <summary>
    ''' FocusPPT is numbered 1002, not in the 10000 block with Focus and FocusForm. Handlers must
    ''' match 1002.
    ''' </summary>
    FocusPPT = 1002
    Ping = 2000

  End Enum
End Module
