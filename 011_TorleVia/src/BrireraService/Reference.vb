' Declares one completion callback per web service operation in this namespace, each taking the
' sender and the CompletedEventArgs class with the matching name. Those argument classes sit in
' the BrireraService namespace next to the LMS descriptor interfaces. Each stores the raw results
' array and exposes Result as a String read from its first element. Reading Result first rethrows
' the call's error or reports cancellation, so a handler either gets the string or an exception.
' Option Strict Off allows implicit narrowing conversions and late binding within this file.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BrireraService

    ''' <summary>
    ''' Handler for user authentication. Its argument's Result is the service's reply string, and no
    ''' typed parsing of that reply happens in the argument class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub AuthenticateUserCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetUserDistrictCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserDistrictCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetSchoolListCompletedEventHandler(ByVal sender As Object, ByVal e As GetSchoolListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetTeacherListCompletedEventHandler(ByVal sender As Object, ByVal e As GetTeacherListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetAssessmentTermsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAssessmentTermsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetTCSListCompletedEventHandler(ByVal sender As Object, ByVal e As GetTCSListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetAssessmentListCompletedEventHandler(ByVal sender As Object, ByVal e As GetAssessmentListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetBatchIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetBatchIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetStudentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetStudentsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub GetKeyCompletedEventHandler(ByVal sender As Object, ByVal e As GetKeyCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub InsertResponsesCompletedEventHandler(ByVal sender As Object, ByVal e As InsertResponsesCompletedEventArgs)

    ''' <summary>
    ''' Handler for the server URL check, paired with ValidateServerURLCompletedEventArgs. Like
    ''' every other handler here, its result arrives as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub ValidateServerURLCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateServerURLCompletedEventArgs)

End Namespace
