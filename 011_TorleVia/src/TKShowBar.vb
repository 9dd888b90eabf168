Imports Turning.TTSessionLibrary
Imports Turning.TTResponseSources
Imports Lorvonia.Repository

''' <summary>Entry point of the self-paced window, opened by the polling manager.</summary>
Public Module TKShowBar
    ''' <summary>
    ''' Opens the self-paced window on a question list (may be "") and a course: the Auto and
    ''' Anonymous courses give an automatic or anonymous list, any other its roster. Returns when
    ''' the window closes.
    ''' </summary>
    Public Sub Show(ByVal sQuestionListFile As String, ByVal oCourse As TTCourseInfo, ByVal oSettings As ITTTKSettings, ByVal oResponseSource As TTResponseSource)
        g_oSettings = oSettings
        g_oResponseSource = oResponseSource
        m_QuestionListFile = If(sQuestionListFile, "")
        m_Auto = oCourse Is Nothing OrElse oCourse Is Repository.Auto
        m_Anonymous = oCourse IsNot Nothing AndAlso oCourse Is Repository.Anonymous
        m_ParticipantList = If(m_Auto OrElse m_Anonymous, Nothing, oCourse.OpenCourse.MasterList)
        HasLoggedIn = False
        bTimerSet = False
        ResponseDevices.Initialize(oResponseSource)
        Try
            Using ofrmMain As New frmMain()
                ofrmMain.ShowDialog()
            End Using
        Finally
            m_ofrmMain = Nothing
            m_oSession = Nothing
        End Try
    End Sub

    ''' <summary>Opens the help file beside the program, if there is one.</summary>
    Public Sub DisplayHelp()
        Dim sHelp As String = IO.Path.Combine(Application.StartupPath, "SelfPaced.chm")
        If IO.File.Exists(sHelp) Then Help.ShowHelp(Nothing, sHelp)
    End Sub
End Module
