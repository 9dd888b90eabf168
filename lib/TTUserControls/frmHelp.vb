Imports System.IO

''' <summary>
''' Opens the help page of a topic. There is no help site here: each topic's page is written as a
''' local HTML file (in the temp folder) and opened in the system's browser.
''' </summary>
Public Class frmHelp
    Public Enum eHelpType
        ParticipantListEditor
        Narratives
        frmPollingManager
        TurningPointPolling = frmPollingManager
        ResultManagerHelp
        INSTRUCTOR_RESULTS_MANAGER = ResultManagerHelp
        Results = ResultManagerHelp
        LIBSessionOverview
        SessionView = LIBSessionOverview
        LIBCourseOverview
        CourseView = LIBCourseOverview
        LIBSpecialCourseOverview
        NoneCourse = LIBSpecialCourseOverview
        LIBGeneral
        AllValue = LIBGeneral
        SessionEditor
        eTab = SessionEditor
        QuestionEditor
        QuestionListEditor = QuestionEditor
        PhenomenaReports
        QuestionListsTab
        SetStandardsForm
    End Enum

    Public Shared Sub DisplayHelp(topic As eHelpType)
        Process.Start(HelpPage(topic))
    End Sub

    ''' <summary>Writes the topic's page and returns its path: one page per topic value, titled with the topic's words.</summary>
    Private Shared Function HelpPage(topic As eHelpType) As String
        Dim name As String = [Enum].GetName(GetType(eHelpType), topic)
        Dim title As String = Text.RegularExpressions.Regex.Replace(name.Replace("_", " "), "(?<=[a-z])(?=[A-Z])", " ")
        Dim dir As String = Path.Combine(Path.GetTempPath(), "TTHelp")
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name & ".htm")
        IO.File.WriteAllText(file, "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & Net.WebUtility.HtmlEncode(title) &
                             "</title></head><body><h1>" & Net.WebUtility.HtmlEncode(title) & "</h1></body></html>", Text.Encoding.UTF8)
        Return file
    End Function
End Class
