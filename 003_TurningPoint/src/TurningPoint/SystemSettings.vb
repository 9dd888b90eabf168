Imports System.Security.AccessControl
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Turning.TTResponseSources

Namespace TurningPoint

    ''' <summary>
    ''' System-wide preferences stored as JSON through Newtonsoft. Public fields are serialized
    ''' under their own names, so renaming one changes its JSON key, and a value saved under the old
    ''' name then lands in schemalessData instead of the field.
    ''' </summary>
    Friend Class SystemSettings
        '******the version number of the current settings
        Public Const CURRENT_VERSION As Double = 2.0
        ''' <summary>
        ''' The version the loaded data was written with. Update compares it against 1.0 and then
        ''' stamps CURRENT_VERSION, so Update has to run after the file is read, or the older data
        ''' is never migrated.
        ''' </summary>
        Public version As Double

        ''' <summary>
        ''' Receiver expired variable that stores boolean value on whether the customer has viewed the receiver expired prompt message.
        ''' </summary>
        ''' <remarks>Variable was created out of the original variable that stores the boolean value for other devices to save system storage of settings.
        ''' This variable was created in TP build 8.0</remarks>
        Public gaveReceiverExpiredWarning As Boolean = False

        ''' <summary>
        ''' default Pulse Join Code that is used throughout the PP add-in
        ''' </summary>
        ''' <remarks></remarks>
        Public pulseJoinCode As Integer = 20

        ''' <summary>
        ''' Pair Receiver channels used for Pair Receiver to Laptop process
        ''' </summary>
        ''' <remarks>Pair Receiver channels are the channel numbers that the TurningPoint network/laptop will use to send join commands when pairing V2 receivers with a laptop.
        ''' They were changed to new numbers for TP 8 to avoid collisions with other RF devices. Please read the SRS for new values. THIS IS AN ARRAY!!</remarks>
        Public receiverChannels() As Integer = New Integer() {40, 45, 35, 50, 30, 55, 25, 60, 20, 65}

        ''' <summary>
        ''' NMP Remote Control Polling boolean value whether NMP is enabled
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public enableRemotePoll As Boolean = False
        Public enableRemotePollMonitor As Boolean = False

        ''' <summary>
        ''' NMP Remote Control port. Distinguishes PC to PC connection
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public remotePollPort As Integer = 1025

        ''' <summary>
        ''' Monitor PC to PC Connection. Pairing process between two PCs using NMP Exchange to create a network (used for NMP Remote Polling via Bluetooth)
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public remotePollMonitorPort As Integer = 2010

        ''' <summary>
        ''' TC variable that store the type of guest account to set up when TC launches
        ''' </summary>
        ''' <remarks></remarks>
        Public guestAccounts As ITTResponseSourceSettings.GuestAccountType = ITTResponseSourceSettings.GuestAccountType.SignInToEnableResponseWare

        ''' <summary>
        ''' Boolean value that stores whether to prefer the original ResponseWare websockets
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public preferOriginalWebsockets As Boolean = False

        ''' <summary>
        ''' Boolean value that stores whether to always disconnect from ResponseWare when changing networks.
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public alwaysDisconnectOnNetworkChange As Boolean = False

        ''' <summary>
        ''' Modifier for the join timeout period that will be use in the client timeout
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public responseWareTimeoutModifier As Double = 1.0

        ''' <summary>
        ''' Proxy server url 
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public responseWareProxyUrl As String = Nothing

        ''' <summary>
        ''' Boolean Value if receiver channel need be changed before launching TC
        ''' </summary>
        ''' <remarks></remarks>
        Public forceChannelChange As Boolean = False


        ''' file path of the modified export scheme file
        Public exportPath As String = ""

        'this will store the default export scheme Id to be lodaed in TPPP (must not change just like system settings guid)
        Public exportSchemeId As String = "5C9B4EAB4C8B44DB8F045EEEE6177613"

        'this will store the default import scheme Id to be lodaed when a new scheme is pulled up (can change)
        Public importSchemeId As String = ""


        '******Tracks whether or not a backup of the session database has been created*****
        Public backupSessions As Boolean = True

        '******Number of days that a backup can be stored before it is purged*****
        Public backupSessionPurge As Integer = 30


        '******Holds the names of the font faces & sizes for the chart*****
        Public chartDisplayFontFamily As String = "Segoe UI"
        ''' <summary>
        ''' Chart sizes are Doubles, so fractional sizes such as 20.5 round-trip. The grid sizes
        ''' below are Integers.
        ''' </summary>
        Public chartDisplayFontSize As Double = 20
        Public chartTableFontFamily As String = "Segoe UI"
        Public chartTableFontSize As Double = 24

        '******Holds the size of the font for the Presenter response results.*****
        Public gridFontSize_TPAW As Integer = 12
        Public gridFontSize_PP As Integer = 12

        Public presenterCardPairedDeviceId As String = Nothing

#Region "Pulse-Specific"
        Public bonjourInstalled As Boolean = False

        ''' <summary>
        ''' Evaluated when the object is constructed, so a fresh settings object takes the Windows
        ''' login name of the running process. A value saved in the JSON replaces it.
        ''' </summary>
        Public bonjourName As String = Environment.UserName

        '******iPadPresenter communication settings*****
        Public enableiPadPresenter As Boolean = False
        Public iPadPresenterPort As Integer = 6090

        '*****Switch to tell the program to either show or hide the new settings in the PP4.1 Wizard********
        Public showQuestionListWizardSettings As Boolean = True

        '"open" status for the new settings in the PP4.1 Wizard
        Public questionOptionsExpanded As Boolean = False
        Public scoringOptionsExpanded As Boolean = False
        Public pollingOptionsExpanded As Boolean = False
        Public groupingOptionsExpanded As Boolean = False
        Public narrativeExpanded As Boolean = False

        '******Holds size of the font for the Attendance UI*****
        Public attendanceFontSize As Integer = 16

        '******Holds size of the recipient list column for the messaging UI*****
        Public recipientColumnWidth As Integer = 0
        Public messagingZoomLevel As Double = 1.0

        '******Holds size & font of the answers displayed in the response display*****
        Public responseDisplayFontSize As Integer = 24

        '******LMS login information*****

        ''' <summary>
        ''' LMS web call/services https setting.  True: uses servicePointManager.SecurityProtocol = CType(&HC0, SecurityProtocolType) 
        ''' False: to enable https servicePointManager.SecurityProtocol = To SecurityProtocolType.Tls12)
        ''' </summary>
        ''' <remarks>No longer Used in 8.0</remarks>
        Public lmsAllowHTTPCalls As Boolean = False

        ''' <summary>
        ''' LMS web call services https setting.  True: uses servicePointManager.SecurityProtocol = CType(&H300, SecurityProtocolType) 
        ''' False: to enable https servicePointManager.SecurityProtocol = To SecurityProtocolType.Tls12)
        ''' </summary>
        ''' <remarks>No longer Used in 8.0</remarks>
        Public lmsServicesUseTLS11 As Boolean = False
        Public lmsServicesUseTLS12 As Boolean = False

        ''' <summary>
        ''' Nothing on a Date is Date.MinValue (1 January 0001), not a null, so a check that has
        ''' never run reads as that date.
        ''' </summary>
        Public lastExpirationCheck As Date = Nothing
        Public lastExpiredLicense As String = Nothing

#Region "Results Manager Vars"
        ''' <summary>
        ''' Agg columns for results manager
        ''' </summary>
        ''' <remarks>No longer Used in 8.0</remarks>
        Public showPerformanceColumnPerSession As Boolean = True
        ''' <summary>
        ''' With these defaults, showPerformanceColumnPerSession is the only results column that
        ''' starts visible.
        ''' </summary>
        Public showPerformanceColumn As Boolean = False
        Public showPerformancePossibleColumn As Boolean = False
        Public showParticipationColumnPerSession As Boolean = False
        Public showParticipationColumn As Boolean = False
        Public showParticipationPossibleColumn As Boolean = False
        Public showPossibleColumn As Boolean = False
        Public showBenchmarkColumns As Boolean = False
        Public showPerformanceIndexColumn As Boolean = False

        ''' <summary>
        ''' Removed sessions list from results manager view
        ''' </summary>
        ''' <remarks>No longer Used in 8.0</remarks>
        Public showRemovedList As Boolean = False

        ''' <summary>
        ''' used to hide the version warning in the session event view
        ''' </summary>
        ''' <remarks></remarks>
        Public hideVersionWarningMessage As Boolean = False
#Region "Expanding Preferences in the Session Overview pane"
        'these variables hold the default state of panels upon loading to avoid excessive scrolling
        Public expandParticipation As Boolean = False
        Public expandBenchmark As Boolean = False

        'collapsed
        Public expandGroups As Boolean = False
        Public expandParticipantDevices As Boolean = False
        Public expandParticipantInfo As Boolean = False
        Public expandParticipantOverview As Boolean = False
        Public expandSessionParticipation As Boolean = False

        'these variables hold the default state of panels upon loading to avoid excessive scrolling (continued)
        'collapsed
        Public expandSessionPerformance As Boolean = False

        'added expansion variables for geWizard screens
        Public expandViewOptions As Boolean = False
        Public expandAssignDevice As Boolean = False

        'collapsed
        Public expandSubmittedInfo As Boolean = False
        Public expandNoDevice As Boolean = False
        Public expandGEParticipantInfo As Boolean = False
        Public expandGESession As Boolean = False
        Public expandGESessionUnassigned As Boolean = False
        Public expandGEOverview As Boolean = False

#End Region

        '******Holds the custom images for the countdown timer form.*****
        Public countdownImage As String = Nothing
        Public countdownSound As String = Nothing

        '******Switch to tell the program to either show or hide the new settings in the PP5 Wizard********

        Public questionOptionsExpanded_PP As Boolean = False
        Public scoringOptionsExpanded_PP As Boolean = False
        Public pollingOptionsExpanded_PP As Boolean = False
        Public groupingOptionsExpanded_PP As Boolean = False
        ''' <summary>
        ''' Unlike the wizard panel flags above, this one defaults to True.
        ''' </summary>
        Public useSecondaryMonitor As Boolean = True

        Public taskPaneLocation As String = ""
        ''' <summary>
        ''' Has no initializer, so it is Nothing until loaded or set.
        ''' </summary>
        Public lastPowerPointLaunchLocation As String

        '******Hold the default state of the side pane in presentations (open/closed)*****
        Public openChartDrawer As Boolean = False

        Public showStatusItem As Boolean = True
        'This value determines whether or not to show the following message on status tray startup.
        Public showBalloonTip As Boolean = False
#End Region
#End Region

        '******Holds the default size & font of the answers displayed in the charts.*****
        Public defaultAnswerFontFamily As String = "Segoe UI"
        Public defaultAnswerFontSize As Double = 12

        '******Holds the default size & font of the questions displayed in the charts.*****
        Public defaultQuestionFontFamily As String = "Segoe UI"
        Public defaultQuestionFontSize As Double = 14

        '******Holds the default size & font of the questions displayed in the Quick Polls chart.*****
        Public quickPollFontFamily As String = "Verdana"
        ''' <summary>
        ''' Declared as String, so the initializer stores the text "24" and the JSON holds a string,
        ''' unlike the Double font sizes elsewhere in this class.
        ''' </summary>
        Public quickPollFontSize As String = 24

        'Adding language guid value to call on language.xml file
        Public language As String = "default"


        Public logging As Boolean = False

        '******Tracks whether or not, the ClearAddin keyboard combo has disabled the add-in to not be loaded on startup*****
        Public clearAddinDisabled As Boolean = False

        '******Tracks whether or not usage statistics can be sent via Microsoft Analytics.*****
        Public analyticsEnabled As Boolean = True

        '******Allows the user to force the Add-in to load even if it has persistant errors*****
        Public addinAlwaysLoaded As Boolean = False

        '******Allows the user to force a reset of all settings once they exit the program*****
        Public resetSettingsUponClose As Boolean = False

        '******Allows the user to display a secondary save location when saving files*****
        ''' <summary>
        ''' boolean value on whether to display the Secondary Save location in the UI
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public displaySecondarySaveLocation As Boolean = False

        ''' <summary>
        ''' Secondary save location controls the path that you can save files for Results Manager or PowerPoint
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public secondarySaveLocation As String

        ''' <summary>
        ''' Organization string you can see in Turning Account
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public loginOrganization As String = Nothing
        ''' <summary>
        ''' user id string you can see in Turning Account
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public lastUserId As String = Nothing

        ''' <summary>
        ''' Next version check
        ''' </summary>
        ''' <remarks></remarks>
        Public nextVersionCheck As DateTime = DateTime.Now


        Public autoUpdate As Boolean = False

        Public defaultSaveLocation As String = Nothing

        Public examviewConverterFolder As String = Nothing

        ''' <summary>
        ''' Newtonsoft puts any JSON key without a matching member here on read and writes it back
        ''' on save, so settings from other builds survive a load and save cycle.
        ''' </summary>
        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)

        ''' <summary>
        ''' Only sets version. Every other field keeps its initializer until deserialization
        ''' overwrites it.
        ''' </summary>
        Public Sub New(ByVal newVersion As Double)
            version = newVersion
        End Sub

        'this gives you a place to add new properties that are away of non-JSON system settings
        Public Sub Update()

            'see if the version is less than the current version
            If version < 1.0 Then
                ' Pre-1.0 settings get a purge period of at least 30 days: 7 becomes 30, and 45 is
                ' kept.
                If backupSessionPurge < 30 Then backupSessionPurge = 30
                ' Pre-1.0 data has the wizard settings shown again, whatever choice was saved.
                showQuestionListWizardSettings = True
            End If

            ' Stamped last, so a second call runs no migration. Data from 1.0 up to below 2.0
            ' passes through unchanged. New steps go above this line, each guarded by the version
            ' it upgrades from.
            version = CURRENT_VERSION
        End Sub

    End Class

End Namespace
