Imports Turning.TTSessionLibrary
Imports Turning.TTResponseSources

''' <summary>
''' State shared by the self-paced window's forms: the session, the settings of the program that
''' opened it, the response source, the timer values and the choices made in the poll menu.
''' </summary>
Friend Module ControlModule
    Public Const AKNAME As String = "TurningPoint Self-Paced"

    Public m_oSession As TTSession
    Public g_oSettings As ITTTKSettings
    Public g_oResponseSource As TTResponseSource
    Public m_ofrmMain As frmMain
    Public m_ofrmProgress As FrmProgressMonitor

    Public m_QuestionListFile As String = ""
    Public m_QuestionPath As String = ""
    Public m_QuestionListName As String = ""
    Public m_WorkingSessionPath As String = ""
    Public m_ParticipantList As TTParticipantList
    Public m_Auto As Boolean
    Public m_Anonymous As Boolean

    Public m_sCurrentFeedback As String = ""
    Public m_bNewFeedback As Boolean
    Public m_bSetQuestionStartTime As Boolean
    Public bRepopulateProgMon As Boolean

    Public HasLoggedIn As Boolean
    ''' <summary>True once the poll menu has set the time limit of this session.</summary>
    Public bTimerSet As Boolean
    ''' <summary>Time left of a timed test; Nothing (zero) when the test has no duration.</summary>
    Public oTestDuration As TimeSpan
    ''' <summary>End of a test with an end time; Nothing when it has none.</summary>
    Public oTestEndTime As DateTime

    ''' <summary>The poll menu's choices for the current session.</summary>
    Public Class LocalSettings
        Public UserIDLogin As Integer
        Public TimeLimit As Integer
        Public Hours As Integer
        Public Minutes As Integer
        Public EndTime As DateTime
        Public CompletedTestMessage As Integer
        Public CustomMessage As String = ""
        Public PromptBeforeDisplaying As Boolean
    End Class
    Public m_LocalSettings As New LocalSettings

    ''' <summary>
    ''' Working folders of this run: the question list is opened in m_QuestionPath, the session's
    ''' files are kept in m_WorkingSessionPath; both lie in one folder of their own.
    ''' </summary>
    Public Sub InitializeControlModule()
        Dim sBase As String = IO.Path.Combine(IO.Path.GetTempPath(), "SelfPaced", Guid.NewGuid().ToString("N"))
        m_QuestionPath = IO.Path.Combine(sBase, "QuestionList")
        m_WorkingSessionPath = IO.Path.Combine(sBase, "Session")
        IO.Directory.CreateDirectory(m_QuestionPath)
        IO.Directory.CreateDirectory(m_WorkingSessionPath)
    End Sub

    ''' <summary>Removes the working folders.</summary>
    Public Sub TerminateControlModule()
        Try
            If m_WorkingSessionPath <> "" Then IO.Directory.Delete(IO.Path.GetDirectoryName(m_WorkingSessionPath), True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the poll menu (or takes its defaults at once when the login window is turned off) and
    ''' sets the test's time limit from the choices.
    ''' </summary>
    Public Sub ShowPollMenu()
        Using ofrmPollMenu As New frmPollMenu()
            If g_oSettings.ShowLoginWindow Then
                ofrmPollMenu.ShowDialog(m_ofrmMain)
            Else
                ofrmPollMenu.SaveSettings()
            End If
        End Using
        If Not HasLoggedIn Then Return
        oTestDuration = Nothing
        oTestEndTime = Nothing
        Select Case m_LocalSettings.TimeLimit
            Case ITTTKSettings.TimeLimit.SetDuration
                oTestDuration = New TimeSpan(m_LocalSettings.Hours, m_LocalSettings.Minutes, 0)
            Case ITTTKSettings.TimeLimit.SetEndTime
                oTestEndTime = m_LocalSettings.EndTime
        End Select
        bTimerSet = True
    End Sub

    ''' <summary>Fills "{1}", "{2}", ... of a localized message with the values, in order.</summary>
    Public Function DisplayString(ByVal message As String, ByVal ParamArray values() As Object) As String
        For i As Integer = 0 To values.Length - 1
            message = message.Replace("{" & (i + 1) & "}", CStr(values(i)))
        Next
        Return message
    End Function

    ''' <summary>A grid cell's text: "" for Nothing.</summary>
    Public Function ValidateString(ByVal value As String) As String
        Return If(value, "")
    End Function

    ''' <summary>The device a participant answers from: the assigned one, else the first.</summary>
    Public Function GetParticipantDeviceID(ByVal oParticipant As TTParticipant) As String
        If oParticipant Is Nothing Then Return ""
        If oParticipant.AssignedDeviceID <> "" Then Return oParticipant.AssignedDeviceID
        Return oParticipant.Device(0)
    End Function
End Module
