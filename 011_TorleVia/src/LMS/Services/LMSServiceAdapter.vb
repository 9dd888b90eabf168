Imports Turning.TTSessionLibrary
Imports TorleVia.LMS.API

Namespace LMS.Services

    ''' <summary>An institution a user may sign in to (shown by Name, chosen by Id).</summary>
    Public Class LMSInstitution
        Public Property Id As String
        Public Property Name As String
    End Class

    ''' <summary>
    ''' One LMS behind the LMS window: its sign-in fields (Nothing where it takes none), the steps
    ''' of its tasks, and the import/export it does with its service.
    ''' </summary>
    Friend MustInherit Class LMSServiceAdapter
        Public Event Authenticated()
        Public Event DisplayStep(ByVal CurrentStep As LMSStep)

        Public MustOverride ReadOnly Property Name As String
        Public Property URL As String
        Public Property Username As String
        Public Property Password As String
        Public ReadOnly Property Institutions As New List(Of LMSInstitution)
        Public Property Institution As LMSInstitution
        Public Property Session As TTSession
        Public Property Success As Boolean
        Public Property ErrorMessage As String = ""
        Public Property CurrentStep As LMSStep = LMSStep.SelectLMS
        Private ReadOnly oSteps As New Stack(Of LMSStep)

        ''' <summary>The adapter of the LMS named in the LMS list, or Nothing.</summary>
        Public Shared Function Create(ByVal sName As String) As LMSServiceAdapter
            Select Case sName
                Case "Acuity" : Return New Accuity.AccuityServiceAdapter()
                Case "BRIRERA" : Return New Brirera.BrireraServiceAdapter()
            End Select
            Return Nothing
        End Function

        Public MustOverride Function SupportsTask(ByVal oTask As LMSTask) As Boolean
        ''' <summary>Signs in with URL, Username and Password; True when the service took them.</summary>
        Protected MustOverride Function Login() As Boolean
        ''' <summary>Sends the answers of Session back; returns the number of students sent.</summary>
        Protected MustOverride Function SendResponses() As Integer

        ''' <summary>A session can go back to this LMS when it was imported from it.</summary>
        Public Function IsValidSession(ByVal oSession As TTSession) As Boolean
            Return oSession IsNot Nothing AndAlso oSession.QuestionListSource("lmsname") = Name
        End Function

        Public Sub authenticate()
            Try
                Success = Login()
                ErrorMessage = If(Success, "", My.Resources.Localization.InvalidLoginInfo)
            Catch ex As Exception
                Success = False
                ErrorMessage = My.Resources.Localization.UnableToConnect
            End Try
            If Success Then
                GoTo_(LMSStep.SelectLMSTask)
                RaiseEvent Authenticated()
            End If
        End Sub

        Public Sub StartTask(ByVal oTask As LMSTask)
            If oTask Is Nothing OrElse Not SupportsTask(oTask) Then Return
            Select Case oTask.TaskType
                Case LMSTask.Type.ImportTests : GoTo_(ImportStep)
                Case LMSTask.Type.ExportTests : GoTo_(LMSStep.ExportTest)
            End Select
        End Sub

        Protected MustOverride ReadOnly Property ImportStep As LMSStep

        ''' <summary>Exports Session; on success the step is TestExported and ErrorMessage says so.</summary>
        Public Sub addResponses()
            Try
                If SendResponses() = 0 Then
                    Success = False
                    ErrorMessage = My.Resources.Localization.SessionExportFail_NoParticipants
                Else
                    Success = True
                    ErrorMessage = My.Resources.Localization.SessionExportSuccess
                    GoTo_(LMSStep.TestExported)
                End If
            Catch ex As Exception
                Success = False
                ErrorMessage = My.Resources.Localization.SessionTransmissionError
            End Try
        End Sub

        Public Sub StepBack()
            If oSteps.Count > 0 Then CurrentStep = oSteps.Pop() Else CurrentStep = LMSStep.SelectLMS
            RaiseEvent DisplayStep(CurrentStep)
        End Sub

        Private Sub GoTo_(ByVal oStep As LMSStep)
            oSteps.Push(CurrentStep)
            CurrentStep = oStep
            RaiseEvent DisplayStep(oStep)
        End Sub

        ''' <summary>Each student's answers to the session's questions, in question order.</summary>
        Protected Function StudentAnswers() As List(Of KeyValuePair(Of TTParticipant, String()))
            Dim oList As New List(Of KeyValuePair(Of TTParticipant, String()))
            For Each oPart As TTParticipant In Session.ParticipantList.Participants
                Dim sDevice As String = GetParticipantDeviceID(oPart)
                Dim answers(Session.QuestionCount - 1) As String
                Dim bAny As Boolean = False
                For i As Integer = 0 To Session.QuestionCount - 1
                    Dim oResp As TTResponse = Session.Question(i).Responses(sDevice)
                    answers(i) = If(oResp Is Nothing, "", oResp.Response)
                    bAny = bAny OrElse answers(i) <> ""
                Next
                If bAny Then oList.Add(New KeyValuePair(Of TTParticipant, String())(oPart, answers))
            Next
            Return oList
        End Function
    End Class

End Namespace
