Imports System.Xml
Imports Turning.TTSessionLibrary
Imports TorleVia.LMS.API

Namespace LMS.Services.Accuity

    ''' <summary>Acuity: imports a class roster with the key of its assignments, sends the answers back.</summary>
    Friend Class AccuityServiceAdapter
        Inherits LMSServiceAdapter

        ''' <summary>
        ''' The proxy is created with the adapter. Login copies URL into it before each sign-in, so
        ''' a URL the user changes takes effect on the next authenticate call.
        ''' </summary>
        Public ReadOnly Property WebService As New AcuityService.ClickerService
        ''' <summary>The Acuity user id the sign-in returned.</summary>
        Public Property UserID As Long

        Public Sub New()
            ' The credentials start empty and are filled in by the LMS window before authenticate
            ' is called. URL is only a default that the window may replace.
            URL = "http://127.0.0.1:8741/clicker/" : Username = "" : Password = ""
        End Sub

        Public Overrides ReadOnly Property Name As String = "Acuity"
        Protected Overrides ReadOnly Property ImportStep As LMSStep = LMSStep.Acuity_SelectTest

        ''' <summary>
        ''' Only test import and test export are offered. Participant-list import and grade export
        ''' return False, so StartTask ignores them.
        ''' </summary>
        Public Overrides Function SupportsTask(ByVal oTask As LMSTask) As Boolean
            Return oTask IsNot Nothing AndAlso (oTask.TaskType = LMSTask.Type.ImportTests OrElse oTask.TaskType = LMSTask.Type.ExportTests)
        End Function

        Protected Overrides Function Login() As Boolean
            WebService.Url = URL
            ' The returned id is kept. An id of zero or below counts as a rejected sign-in, so
            ' authenticate reports invalid login information rather than a connection failure.
            UserID = WebService.authenticate(Username, Password)
            Return UserID > 0
        End Function

        Protected Overrides Function SendResponses() As Integer
            Dim oList As New List(Of AcuityService.studentResponseVO)
            ' StudentAnswers leaves out students who gave no answer at all. Each record carries
            ' that student's answers in question order.
            For Each oEntry In StudentAnswers()
                Dim oVO As New AcuityService.studentResponseVO
                oVO.studentId = oEntry.Key.Userinfo
                ' The test id is read from the session's question-list source under the key
                ' testid, so every record of one send shares it.
                oVO.testId = Session.QuestionListSource("testid")
                ' Val reads only the leading number of the header field. A missing or non-numeric
                ' value therefore becomes queue key 0.
                oVO.queueKey = CLng(Val(oEntry.Key.Header("Acuity ID")))
                oVO.answers = oEntry.Value
                oList.Add(oVO)
            Next
            ' When nobody answered, the service is not called. The 0 returned makes addResponses
            ' report an export with no participants.
            If oList.Count > 0 Then WebService.submitStudentResponses(oList.ToArray())
            Return oList.Count
        End Function
    End Class

End Namespace

Namespace LMS.Services.Brirera

    ''' <summary>BRIRERA: imports a teacher's roster and an assessment key, sends the answers back.</summary>
    Friend Class BrireraServiceAdapter
        Inherits LMSServiceAdapter

        Public ReadOnly Property WebService As New BrireraService.DataWarehouse
        ''' <summary>The district of the signed-in user.</summary>
        Public Property DistrictCode As String = ""

        Public Sub New()
            ' The default URL is taken from the proxy itself when the adapter is built. Login
            ' writes URL back into the proxy before signing in.
            URL = WebService.Url : Username = "" : Password = ""
        End Sub

        Public Overrides ReadOnly Property Name As String = "BRIRERA"
        Protected Overrides ReadOnly Property ImportStep As LMSStep = LMSStep.Brirera_SelectTest

        Public Overrides Function SupportsTask(ByVal oTask As LMSTask) As Boolean
            Return oTask IsNot Nothing AndAlso (oTask.TaskType = LMSTask.Type.ImportTests OrElse oTask.TaskType = LMSTask.Type.ExportTests)
        End Function

        ''' <summary>The service answers "true" for a user it knows with that password.</summary>
        Protected Overrides Function Login() As Boolean
            WebService.Url = URL
            ' The comparison ignores case, so "TRUE" also passes. Any other reply fails without
            ' asking for the district.
            If Not String.Equals(WebService.AuthenticateUser(Username, Password), "true", StringComparison.OrdinalIgnoreCase) Then Return False
            DistrictCode = WebService.GetUserDistrict(Username)
            ' An empty district also counts as a failed sign-in. Login succeeds only when both
            ' calls give a usable answer.
            Return DistrictCode <> ""
        End Function

        ''' <summary>Sends one Responses document: a Student element a student, an Answer a question.</summary>
        Protected Overrides Function SendResponses() As Integer
            Dim oAnswers = StudentAnswers()
            ' Returning early skips both the batch-id request and the send. addResponses then
            ' reports that there were no participants.
            If oAnswers.Count = 0 Then Return 0
            Dim oDoc As New XmlDocument
            Dim oRoot As XmlElement = oDoc.AppendChild(oDoc.CreateElement("Responses"))
            ' A batch id is requested from the service on every send.
            oRoot.SetAttribute("batchid", WebService.GetBatchID())
            ' Assessment and district come from the session's stored source data, not from the
            ' DistrictCode of the signed-in user.
            oRoot.SetAttribute("assessmentid", Session.QuestionListSource("assessmentid"))
            oRoot.SetAttribute("districtcode", Session.QuestionListSource("districtcode"))
            For Each oEntry In oAnswers
                Dim oStudent As XmlElement = oRoot.AppendChild(oDoc.CreateElement("Student"))
                oStudent.SetAttribute("id", oEntry.Key.Userinfo)
                For i As Integer = 0 To oEntry.Value.Length - 1
                    Dim oAnswer As XmlElement = oStudent.AppendChild(oDoc.CreateElement("Answer"))
                    ' Question numbers are 1-based, and unanswered questions still get an empty
                    ' Answer. For example, answers {"A","","C"} give questions 1, 2 (empty) and 3.
                    oAnswer.SetAttribute("question", CStr(i + 1))
                    oAnswer.InnerText = oEntry.Value(i)
                Next
            Next
            ' The whole document goes as one string in a single call. If the call throws, no count
            ' is returned and addResponses reports a transmission error.
            WebService.InsertResponses(oDoc.OuterXml)
            Return oAnswers.Count
        End Function
    End Class

End Namespace
