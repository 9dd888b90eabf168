' Declares the callback signatures for the asynchronous web service calls in this namespace, one
' delegate per operation. Each delegate receives the sender and a completion argument object
' describing how one call finished. Option Strict Off allows late binding and implicit narrowing
' conversions in this file, while Option Explicit On still requires every variable to be declared.
' A handler should check whether the call failed or was cancelled before it uses any returned
' value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AcuityService

    ''' <summary>
    ''' Handler for the assessment-list call. Its argument type carries that call's outcome, and the
    ''' delegates below follow the same sender-plus-argument pattern, one per operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub getAssessmentListCompletedEventHandler(ByVal sender As Object, ByVal e As getAssessmentListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub getDistrictListByUserCompletedEventHandler(ByVal sender As Object, ByVal e As getDistrictListByUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub getSchoolListByUserAndDistrictCompletedEventHandler(ByVal sender As Object, ByVal e As getSchoolListByUserAndDistrictCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub getClassListByUserAndSchoolCompletedEventHandler(ByVal sender As Object, ByVal e As getClassListByUserAndSchoolCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub getSubjectsByUserAndClassCompletedEventHandler(ByVal sender As Object, ByVal e As getSubjectsByUserAndClassCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub getAssignmentListCompletedEventHandler(ByVal sender As Object, ByVal e As getAssignmentListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub generateClassRosterForAssignmentsCompletedEventHandler(ByVal sender As Object, ByVal e As generateClassRosterForAssignmentsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub getVersionCompletedEventHandler(ByVal sender As Object, ByVal e As getVersionCompletedEventArgs)

    ''' <summary>
    ''' Takes the plain AsyncCompletedEventArgs, so the handler learns only Error, Cancelled and
    ''' UserState. There is no result value to read for this call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub submitStudentResponsesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Handler for the authenticate call. Like the list handlers, it gets an operation-specific
    ''' argument rather than the plain base type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub authenticateCompletedEventHandler(ByVal sender As Object, ByVal e As authenticateCompletedEventArgs)

End Namespace
