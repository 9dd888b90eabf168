Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace TurningPoint

    ''' <summary>
    ''' Software preferences for one user, held in UserSettings.turningPointSettings and stored as
    ''' JSON. Newtonsoft serializes the public fields under their own names, so a rename changes the
    ''' key and an old saved value then lands in schemalessData. Field initializers are the defaults
    ''' for keys missing from the file, which is how an older file picks up a setting added later.
    ''' UserSettings.Update forces allowUserMessaging to False when the user data is older than 2.0.
    ''' The programmable buttons start as ShowHideChart, NONE and DarkScreen. Shortcut keys are
    ''' stored as text such as "Ctrl+Alt+A", not as Keys values.
    ''' </summary>
    Friend Class SoftwareSettings


        ''' <summary>
        ''' controls if the Listening Devices receiver should change the channel automatically with PowerPoint
        ''' </summary>
        ''' <remarks>No longer used in 8.0
        '''Choice to force the receiver to change the channel whenever PowerPoint starts.
        '''added in new variable for setting to increment/decrement channel with arrow keys instead of the standard arrow key behavior in presentations
        '''</remarks>
        Public lmsUpdateActiveParticipantsOnly As Boolean = False

        ''' <summary>
        ''' First Programmable button of the PresenterCard to Launch Forward or Back, Show and Hide chart along with Dark screen in presenter view
        ''' </summary>
        ''' <remarks> value can be set to None. Must be three different values. </remarks>
        Public presenterCardProgrammableButton1 As Turning.TTResponseSources.Settings.TPPresentationCardProgOptions = Turning.TTResponseSources.Settings.TPPresentationCardProgOptions.ShowHideChart

        ''' <summary>
        ''' Second Programmable button of the PresenterCard to Launch Forward or Back, Show and Hide chart along with Dark screen in presenter view
        ''' </summary>
        ''' <remarks>value can be set to None. Must be three different values.</remarks>
        Public presenterCardProgrammableButton2 As Turning.TTResponseSources.Settings.TPPresentationCardProgOptions = Turning.TTResponseSources.Settings.TPPresentationCardProgOptions.NONE

        ''' <summary>
        ''' Third Programmable button of the PresenterCard to Launch Forward or Back, Show and Hide chart along with Dark screen in presenter view
        ''' </summary>
        ''' <remarks>value can be set to None. Must be three different values.</remarks>
        Public presenterCardProgrammableButton3 As Turning.TTResponseSources.Settings.TPPresentationCardProgOptions = Turning.TTResponseSources.Settings.TPPresentationCardProgOptions.DarkScreen

        ''' <summary>
        ''' Controls whether to filter the responses in the response grid based on the Participant List.
        ''' </summary>
        ''' <remarks>True as default to use the control over the participant list, False to put control over 
        ''' submitting response to the clicker balnk behavior</remarks>
        Public enforceParticipantList As Boolean = False

        ''' <summary>
        ''' Controls whether to use the visual/audio responses for response devices without an available answer
        ''' Or ignore it / Show Registration
        ''' </summary>
        ''' <remarks>Choice to disable showing a registration event or ignoring response received event when an incorrect channel response is received.</remarks>
        Public invalidResponseNotification As Boolean = True

        ''' <summary>
        ''' Boolean value to allow user to skip anonymous questions and allow anonymous responses
        ''' </summary>
        ''' <remarks></remarks>
        Public allowUserMessaging As Boolean = False

        ''' <summary>
        ''' Controls whether sessions are automatically
        ''' </summary>
        ''' <remarks>Choice to set the default on automatically saving sessions to the Database without prompting the user save dialogue.</remarks>
        Public autoSaveSessions As Boolean = False

        ''' <summary>
        ''' boolean value to export session overview session emails
        ''' </summary>
        ''' <remarks>on/off button to optional export
        ''' Whether to export the session emails or not.
        ''' *Moved from custom export*</remarks>
        Public includeEmailSessionOverviewExport As Boolean = False

        ''' <summary>
        ''' Boolean value to export Session Overview DB ID.
        ''' </summary>
        ''' <remarks>made on/off button to optional export
        ''' Whether to export a system1 generated value that is tied to a particular user.
        ''' *Moved from custom export*</remarks>
        Public includeLmsIdSessionOverviewExport As Boolean = False

        ''' <summary>
        ''' boolean value whether to export Session Participant Events
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public showParticipantEvents As Boolean = False

        ''' <summary>
        ''' User default state for pre-populate state
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public userState As String = ""

        ''' <summary>
        ''' User default Country 
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public userCountry As String = ""

        ''' <summary>
        ''' Real Time Registration show quantity of names that appears on screen. 
        ''' </summary>
        ''' <remarks>The realTimeRegistrationDisplayCount is the number of participant's names the real time registration report
        ''' will show before scrolling begins</remarks>
        Public realtimeRegistrationDisplayCount As Integer = 10

        ''' <summary>
        ''' Response display sort by type
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public responseDisplaySortType As TTResponseGrids.frmResponseDisplay.SortType = TTResponseGrids.frmResponseDisplay.SortType.BySubmission

        ''' <summary>
        ''' Response display display type
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public responseDisplayDisplayType As TTResponseGrids.frmResponseDisplay.ResponseDisplayType = TTResponseGrids.frmResponseDisplay.ResponseDisplayType.MissedQuestions

        ''' <summary>
        ''' Display the question number tip
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public questionTipNumber As Integer = 1

        ''' <summary>
        ''' boolean whether to ues the new UI or not
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public useNewUI As Boolean = False

        ''' <summary>
        ''' boolean whether to show the header and hide the header in result manager 
        ''' </summary>
        ''' <remarks></remarks>
        Public resultsManagerPanelExpanded As Boolean = True


        ''' <summary>
        ''' Date value to suppress subscription ending in x days warning;
        ''' no longer used in 8.0
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public suppressExpirationNotification As String = Nothing

        ''' <summary>
        ''' Store the last file path and name of last file saved by report exporter tool
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public suppressReportLicenseWarning As String = Nothing

        ''' <summary>
        '''TC will save the last loggined account for offline use
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public suppressRememberMe As Boolean = False

        ''' <summary>
        ''' no longer used in 8.0
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public suppressOfflinePasswordNotification As Boolean = False

        ''' <summary>
        ''' Demographic warning message to tell user if they will be using demogrphic data
        ''' </summary>
        ''' <remarks></remarks>
        Public suppressDemographicWarning As Boolean = False

        ''' <summary>
        ''' The last session we did for Response Ware
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public lastResponseWareSessionId As String = Nothing

        ''' <summary>
        ''' Setting to control join via text/75Code or links;default setting is text-codes
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public responsewareTextOnly As Boolean = True

        ''' <summary>
        ''' Auto-sync course between ResponseWare hub and Tc auto...
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public autoSyncCourses As Boolean = True

        ''' <summary>
        ''' This is for pro only. Repoll question
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyRepoll_PC As String = "Ctrl+1"

        ''' <summary>
        ''' This is for pro only. Show and Hide Countdown
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyShowHideCountdown_PC As String = "Ctrl+2"

        ''' <summary>
        ''' This is for pro only. Play and Pause Countdown
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyPlayPauseCountdown_PC As String = "Ctrl+3"

        ''' <summary>
        ''' This is for pro only. Show Response Grid
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyResponseGrid_PC As String = "Ctrl+4"

        ''' <summary>
        ''' This is for pro only. Show Receiver and Connection Information
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyConnectionInfo_PC As String = "Ctrl+5"

        ''' <summary>
        ''' This is for pro only. Show/Hide Chart 
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyShowHideChart_PC As String = "Ctrl+6"

        ''' <summary>
        ''' This is for pro only. Show/Hide Presentation
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyShowHidePresentationWindow_PC As String = "Ctrl+7"

        ''' <summary>
        ''' This is for pro only. Turn on/off Turning Showbar
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyShowHideShowbar_PC As String = "Ctrl+8"

        ''' <summary>
        ''' This is for pro only. Start/Stop a poll
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyStartStopPolling_PC As String = "Ctrl+9"

        ''' <summary>
        ''' This is for pro only. Toggel Responses On/Off
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyToggleResponses_PC As String = "Ctrl+0"

        ''' <summary>
        ''' This is for pro only. Start/Stop Attendance
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public shortcutKeyStartStopAttendance_PC As String = "Ctrl+Alt+A"

        ''' <summary>
        ''' This is a roster view list in turning graders
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public showRosterView As Boolean = False

        ''' <summary>
        ''' False is the twitter like one. True is the old way
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public useOriginalEditor As Boolean = False

        ''' <summary>
        ''' AutoUpload control in TTG
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public autoGradeUpload As Boolean = False

        ''' <summary>
        ''' Whether to flip name display in reports; "Lastname, Firstname"
        ''' </summary>
        ''' <remarks>No longer used in 8.0</remarks>
        Public flipNameDisplay As Boolean = False

        ''' <summary>
        ''' Keys in the JSON with no matching field are collected here on read and written back on
        ''' save, so values known only to other builds are not lost when this build saves.
        ''' </summary>
        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)

    End Class

End Namespace
