Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace AcuityService

    ''' <summary>
    ''' SOAP client of the Acuity clicker service (document/literal, wrapped, in the namespace of
    ''' the value objects): sign-in, the district/school/class/subject/assessment/assignment lists,
    ''' the class roster with the key of the chosen assignments, and the students' answers.
    ''' </summary>
    <WebServiceBinding(Name:="ClickerServiceSoap", [Namespace]:=ClickerService.NS),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ClickerService
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' NS serves as the binding namespace, the prefix of every SOAPAction and the request and
        ''' response namespace. Changing it changes every name sent on the wire.
        ''' </summary>
        Public Const NS As String = "http://assessments.example/Clicker"

        ''' <summary>
        ''' Each Completed event is raised only from the callback of its matching Async method.
        ''' authenticate and submitStudentResponses have no Async form, so they have no event.
        ''' </summary>
        Public Event getDistrictListByUserCompleted As getDistrictListByUserCompletedEventHandler
        Public Event getSchoolListByUserAndDistrictCompleted As getSchoolListByUserAndDistrictCompletedEventHandler
        Public Event getClassListByUserAndSchoolCompleted As getClassListByUserAndSchoolCompletedEventHandler
        Public Event getSubjectsByUserAndClassCompleted As getSubjectsByUserAndClassCompletedEventHandler
        Public Event getAssessmentListCompleted As getAssessmentListCompletedEventHandler
        Public Event getAssignmentListCompleted As getAssignmentListCompletedEventHandler
        Public Event generateClassRosterForAssignmentsCompleted As generateClassRosterForAssignmentsCompletedEventHandler

        ''' <summary>
        ''' The attribute sets the SOAPAction to NS &amp; "/authenticate", and the request and
        ''' response elements to the namespace NS.
        ''' </summary>
        <SoapDocumentMethod(NS & "/authenticate", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function authenticate(ByVal userName As String, ByVal password As String) As Long
            ' Invoke finds the method by the name given and returns the response's return and out
            ' values as an object array. Element 0 is the return value, cast here to Long.
            Return CType(Me.Invoke("authenticate", New Object() {userName, password})(0), Long)
        End Function

        <SoapDocumentMethod(NS & "/submitStudentResponses", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Sub submitStudentResponses(ByVal responses() As studentResponseVO)
            ' The result of Invoke is not read. A SOAP fault from the service surfaces as an
            ' exception from Invoke.
            Me.Invoke("submitStudentResponses", New Object() {responses})
        End Sub

        <SoapDocumentMethod(NS & "/getDistrictListByUser", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function getDistrictListByUser(ByVal userId As Long) As nameIdContainerVO
            ' The string passed to Invoke must equal this method's name, because the proxy reads
            ' the SOAP attribute from the method it finds under that name.
            Return CType(Me.Invoke("getDistrictListByUser", New Object() {userId})(0), nameIdContainerVO)
        End Function
        Public Sub getDistrictListByUserAsync(ByVal userId As Long, Optional ByVal userState As Object = Nothing)
            ' InvokeAsync sends the request in the background and calls the lambda with an
            ' InvokeCompletedEventArgs. The lambda unpacks that argument with Res, Err and Can.
            ' userState is given twice: to InvokeAsync, where it identifies the pending call, and
            ' into the event args, so the handler gets it back.
            Me.InvokeAsync("getDistrictListByUser", New Object() {userId}, Sub(a) RaiseEvent getDistrictListByUserCompleted(Me, New getDistrictListByUserCompletedEventArgs(Res(a), Err(a), Can(a), userState)), userState)
        End Sub

        <SoapDocumentMethod(NS & "/getSchoolListByUserAndDistrict", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function getSchoolListByUserAndDistrict(ByVal userId As Long, ByVal districtId As Long) As nameIdContainerVO
            Return CType(Me.Invoke("getSchoolListByUserAndDistrict", New Object() {userId, districtId})(0), nameIdContainerVO)
        End Function
        Public Sub getSchoolListByUserAndDistrictAsync(ByVal userId As Long, ByVal districtId As Long, Optional ByVal userState As Object = Nothing)
            ' The argument array is positional and must follow the order of the method's
            ' parameters: userId, then districtId.
            Me.InvokeAsync("getSchoolListByUserAndDistrict", New Object() {userId, districtId}, Sub(a) RaiseEvent getSchoolListByUserAndDistrictCompleted(Me, New getSchoolListByUserAndDistrictCompletedEventArgs(Res(a), Err(a), Can(a), userState)), userState)
        End Sub

        <SoapDocumentMethod(NS & "/getClassListByUserAndSchool", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function getClassListByUserAndSchool(ByVal userId As Long, ByVal schoolId As Long) As nameIdContainerVO
            Return CType(Me.Invoke("getClassListByUserAndSchool", New Object() {userId, schoolId})(0), nameIdContainerVO)
        End Function
        Public Sub getClassListByUserAndSchoolAsync(ByVal userId As Long, ByVal schoolId As Long, Optional ByVal userState As Object = Nothing)
            ' Same pattern as the district list. The handler receives schoolId only if it put it
            ' in userState.
            Me.InvokeAsync("getClassListByUserAndSchool", New Object() {userId, schoolId}, Sub(a) RaiseEvent getClassListByUserAndSchoolCompleted(Me, New getClassListByUserAndSchoolCompletedEventArgs(Res(a), Err(a), Can(a), userState)), userState)
        End Sub

        <SoapDocumentMethod(NS & "/getSubjectsByUserAndClass", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function getSubjectsByUserAndClass(ByVal userId As Long, ByVal classId As Long) As nameIdContainerVO
            Return CType(Me.Invoke("getSubjectsByUserAndClass", New Object() {userId, classId})(0), nameIdContainerVO)
        End Function
        Public Sub getSubjectsByUserAndClassAsync(ByVal userId As Long, ByVal classId As Long, Optional ByVal userState As Object = Nothing)
            ' The values go in as userId and classId, in that order.
            Me.InvokeAsync("getSubjectsByUserAndClass", New Object() {userId, classId}, Sub(a) RaiseEvent getSubjectsByUserAndClassCompleted(Me, New getSubjectsByUserAndClassCompletedEventArgs(Res(a), Err(a), Can(a), userState)), userState)
        End Sub

        <SoapDocumentMethod(NS & "/getAssessmentList", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function getAssessmentList(ByVal classId As Long, ByVal subjectId As Long) As nameIdContainerVO
            ' Unlike the list calls above, this call takes no user id; the class and subject alone
            ' select the assessments.
            Return CType(Me.Invoke("getAssessmentList", New Object() {classId, subjectId})(0), nameIdContainerVO)
        End Function
        Public Sub getAssessmentListAsync(ByVal classId As Long, ByVal subjectId As Long, Optional ByVal userState As Object = Nothing)
            Me.InvokeAsync("getAssessmentList", New Object() {classId, subjectId}, Sub(a) RaiseEvent getAssessmentListCompleted(Me, New getAssessmentListCompletedEventArgs(Res(a), Err(a), Can(a), userState)), userState)
        End Sub

        <SoapDocumentMethod(NS & "/getAssignmentList", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function getAssignmentList(ByVal classId As Long, ByVal subjectId As Long, ByVal testId As String) As nameIdContainerVO
            ' testId is a String while the other ids are Long, so it is sent as text.
            Return CType(Me.Invoke("getAssignmentList", New Object() {classId, subjectId, testId})(0), nameIdContainerVO)
        End Function
        Public Sub getAssignmentListAsync(ByVal classId As Long, ByVal subjectId As Long, ByVal testId As String, Optional ByVal userState As Object = Nothing)
            Me.InvokeAsync("getAssignmentList", New Object() {classId, subjectId, testId}, Sub(a) RaiseEvent getAssignmentListCompleted(Me, New getAssignmentListCompletedEventArgs(Res(a), Err(a), Can(a), userState)), userState)
        End Sub

        <SoapDocumentMethod(NS & "/generateClassRosterForAssignments", RequestNamespace:=NS, ResponseNamespace:=NS)>
        Public Function generateClassRosterForAssignments(ByVal classId As Long, ByVal subjectId As Long, ByVal assignmentIds() As String) As testSessionInfoVO
            ' assignmentIds is sent as one array parameter. The reply is a testSessionInfoVO
            ' rather than a nameIdContainerVO.
            Return CType(Me.Invoke("generateClassRosterForAssignments", New Object() {classId, subjectId, assignmentIds})(0), testSessionInfoVO)
        End Function
        Public Sub generateClassRosterForAssignmentsAsync(ByVal classId As Long, ByVal subjectId As Long, ByVal assignmentIds() As String, Optional ByVal userState As Object = Nothing)
            Me.InvokeAsync("generateClassRosterForAssignments", New Object() {classId, subjectId, assignmentIds}, Sub(a) RaiseEvent generateClassRosterForAssignmentsCompleted(Me, New generateClassRosterForAssignmentsCompletedEventArgs(Res(a), Err(a), Can(a), userState)), userState)
        End Sub

        ''' <summary>
        ''' The completion callback receives its argument as Object, so each helper casts it back to
        ''' InvokeCompletedEventArgs. A wrong type throws InvalidCastException.
        ''' </summary>
        Private Shared Function Res(ByVal a As Object) As Object()
            Return CType(a, InvokeCompletedEventArgs).Results
        End Function
        Private Shared Function Err(ByVal a As Object) As Exception
            ' Error is set when the call failed; the event args carry it to the handler rather
            ' than throwing it.
            Return CType(a, InvokeCompletedEventArgs).Error
        End Function
        Private Shared Function Can(ByVal a As Object) As Boolean
            ' Cancelled is true when the pending call was cancelled before it completed.
            Return CType(a, InvokeCompletedEventArgs).Cancelled
        End Function
    End Class

End Namespace
