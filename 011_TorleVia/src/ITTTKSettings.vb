''' <summary>
''' Contract for application settings: test time limits and end time, the test-complete display
''' mode, login rules, remembered connection fields and presenter options. It also declares saving
''' and restoring a form's position.
''' </summary>
Public Interface ITTTKSettings
    Enum NXTTestComplete
        None = &H0
        PointTotal = &H1
        Percentage = &H2
        ''' <summary>
        ''' &amp;H3 equals PointTotal Or Percentage (1 Or 2), so these values act as bits, and
        ''' Custom (&amp;H4) is a separate bit.
        ''' </summary>
        PointTotalPercentage = &H3
        Custom = &H4
    End Enum

    Enum NXTUserIDLogin
        Off = &H0
        RequiredPrevious = &H1
        RequiredClear = &H2
    End Enum
    Property UserIDLogin() As Integer
    Property TKTimeLimit() As Integer
    Property TKHours() As Integer
    Property TKMinutes() As Integer
    Property TKEndTime() As DateTime
    Property TestComplete() As Integer
    Property CustomTestCompleteMessage() As String
    Property PromptDisplayMessage() As Boolean
    Property TKEnforceParticipantList() As Boolean
    Property AllowParticipantMessaging() As Boolean
    Property ShowLoginWindow() As Boolean
    Property AutoSaveSessions() As Boolean
    Property ShortcutKey_PlayPauseCountdownTimer() As String
    Property RememberLMS() As String
    Property RememberUsername() As String
    Property RememberServer() As String
    Property EnableiPadPresenter() As Boolean
    Property IpadPresenterPort() As Integer
    Property BonjourName() As String
    Event ShortcutKeyChanged()
    Sub SaveFormLocation(ByVal oForm As System.Windows.Forms.Form)
    Sub LoadFormLocation(ByVal oForm As System.Windows.Forms.Form)
    Sub DisplaySettings()

End Interface
