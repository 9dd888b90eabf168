''' <summary>
''' The amount of time before displaying the expring notification to the user
''' </summary>
Public Enum TTReminderWindow
    ''' <summary>
    ''' Each level has two names bound to the same number, so either spelling compares equal. NEVER
    ''' and Default share zero, which is the value an unset field of this enum holds.
    ''' </summary>
    ONE_DAY = 1 : OneDay = 1
    TWO_DAY = 2 : TwoDays = 2
    ONE_WEEK = 10 : OneWeek = 10
    TWO_WEEK = 20 : TwoWeeks = 20
    ONE_MONTH = 100 : ThirtyDays = 100
    NEVER = 0 : [Default] = 0
End Enum

''' <summary>
''' Values are filled by LoadUserSettings or LoadSettings, each of which reports success as a
''' Boolean, and are persisted by Save. IgnoreExpirationNotifcation and SuppressReportLicenseWarning
''' are typed String, while the other suppress flags are Boolean.
''' </summary>
Public Interface iRepositorySettings
    Property LastExpirationCheck As Date
    Property LastExpiredLicense As String
    Property IgnoreExpirationNotifcation As String
    Property SuppressReportLicenseWarning As String
    Property SuppressRememberMe As Boolean
    Property SuppressOfflinePasswordNotification As Boolean
    Property LastResponseWareSessionId As String
    Property ResponseWareTextOnly As Boolean
    Property SelfPacedLMSName As String
    Property SelfPacedLMSUsername As String
    Property SelfPacedLMSServer As String
    Property LMSName As String
    Property LMSUsername As String
    Property LMSServer As String
    Property LMSInstitution As String
    Property LMSRemember As Boolean
    Property AutoSyncCourses As Boolean

    Function LoadUserSettings() As Boolean
    Sub Save()
    Function LoadSettings(file As String) As Boolean
End Interface
