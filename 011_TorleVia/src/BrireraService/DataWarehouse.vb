' Provides a SOAP client for a remote data service whose operations take string arguments and
' return one string each. Every operation has three entry points: a blocking call, an async call
' with a state object, and an async call without one. The blocking call goes through Invoke and
' returns the first result. The async call goes through InvokeAsync, and its completion callback
' raises a per-operation Completed event. The shadowed Url and UseDefaultCredentials properties
' share a flag so that default credentials turned on automatically for a local endpoint are turned
' off again when the URL moves to a non-local host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BrireraService
    
    ''' <summary>
    ''' These attributes bind the class to the SOAP binding named "DataWarehouseSoap" in the given
    ''' XML namespace, and they make the debugger step over its members. Every operation below
    ''' inherits that namespace for its request and response elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DataWarehouseSoap", [Namespace]:="http://Renvivik.com/")>  _
    Public Class DataWarehouse
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field caches the delegate handed to InvokeAsync for one
        ''' operation. It stays Nothing until the first async call of that operation creates it, and
        ''' later calls reuse the same delegate.
        ''' </summary>
        Private ValidateServerURLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AuthenticateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserDistrictOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSchoolListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTeacherListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAssessmentTermsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTCSListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAssessmentListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBatchIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetStudentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertResponsesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is false only when the constructor turned default credentials on by itself for a
        ''' local URL. Any assignment through the UseDefaultCredentials property sets it to true,
        ''' and the constructor also sets it to true for a non-local URL, so the Url setter then
        ''' leaves credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint address comes from application settings, so changing the service location
        ''' needs no code change.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The assignment goes through the shadowed Url setter below. That setter only changes
            ' credentials when the previous base URL was already local, so this first assignment
            ' normally just stores the address.
            Me.Url = My.MySettings.Default.DalvoTec_BrireraService_DataWarehouse
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address, the flag is set as if the caller had chosen, so the Url
                ' setter never turns default credentials off for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The check must read MyBase.Url before the new value is stored, because it
                ' compares the old address with the new one.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the explicit flag stays false. A
                    ' later move back to localhost would not turn credentials on again.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller assignment counts as an explicit choice,
        ''' which the Url setter then respects.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once this is true it is never reset, so from then on the caller alone decides
                ' about credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised from the matching On...OperationCompleted method after
        ''' its async call ends. It is raised only if at least one handler is attached at that
        ''' moment.
        ''' </summary>
        Public Event ValidateServerURLCompleted As ValidateServerURLCompletedEventHandler
        
        Public Event AuthenticateUserCompleted As AuthenticateUserCompletedEventHandler
        
        Public Event GetUserDistrictCompleted As GetUserDistrictCompletedEventHandler
        
        Public Event GetSchoolListCompleted As GetSchoolListCompletedEventHandler
        
        Public Event GetTeacherListCompleted As GetTeacherListCompletedEventHandler
        
        Public Event GetAssessmentTermsCompleted As GetAssessmentTermsCompletedEventHandler
        
        Public Event GetTCSListCompleted As GetTCSListCompletedEventHandler
        
        Public Event GetAssessmentListCompleted As GetAssessmentListCompletedEventHandler
        
        Public Event GetBatchIDCompleted As GetBatchIDCompletedEventHandler
        
        Public Event GetStudentsCompleted As GetStudentsCompletedEventHandler
        
        Public Event GetKeyCompleted As GetKeyCompletedEventHandler
        
        Public Event InsertResponsesCompleted As InsertResponsesCompletedEventHandler
        
        ''' <summary>
        ''' This declares a document/literal, wrapped SOAP operation. The parameter names become the
        ''' child element names of the request wrapper, so renaming a parameter changes the message
        ''' the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/ValidateServerURL", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateServerURL(ByVal URL As String) As String
            ' Invoke serializes the array in parameter order, blocks until the response arrives
            ' and returns the unwrapped values. A SOAP fault surfaces here as a SoapException, not
            ' as a return value.
            Dim results() As Object = Me.Invoke("ValidateServerURL", New Object() {URL})
            ' results(0) holds the operation's single return value, and the CType to String
            ' matches the declared result type.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing state. Pending calls started this way cannot be told apart by
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub ValidateServerURLAsync(ByVal URL As String)
            Me.ValidateServerURLAsync(URL, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created on first use and then cached, so repeated async calls do not
        ''' allocate a new callback each time.
        ''' </summary>
        Public Overloads Sub ValidateServerURLAsync(ByVal URL As String, ByVal userState As Object)
            If (Me.ValidateServerURLOperationCompleted Is Nothing) Then
                Me.ValidateServerURLOperationCompleted = AddressOf Me.OnValidateServerURLOperationCompleted
            End If
            ' InvokeAsync returns at once. The userState travels with the call, comes back in the
            ' event args and is the key CancelAsync matches on.
            Me.InvokeAsync("ValidateServerURL", New Object() {URL}, Me.ValidateServerURLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync passes to the callback. It carries
        ''' the results, any Error, the Cancelled flag and the caller's userState.
        ''' </summary>
        Private Sub OnValidateServerURLOperationCompleted(ByVal arg As Object)
            ' ValidateServerURLCompletedEvent is the backing delegate field that Visual Basic
            ' creates for the event. Testing it skips the cast and the allocation when nobody
            ' listens.
            If (Not (Me.ValidateServerURLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are passed through unchanged. A handler must check
                ' Error and Cancelled before it reads the result.
                RaiseEvent ValidateServerURLCompleted(Me, New ValidateServerURLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request carries UserName, then Password, as the first and second elements of the
        ''' wrapper, in the same order as the array below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/AuthenticateUser", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthenticateUser(ByVal UserName As String, ByVal Password As String) As String
            ' Like ValidateServerURL, this returns the service's string reply as is. Any meaning
            ' of that string is decided on the server.
            Dim results() As Object = Me.Invoke("AuthenticateUser", New Object() {UserName, Password})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AuthenticateUserAsync(ByVal UserName As String, ByVal Password As String)
            Me.AuthenticateUserAsync(UserName, Password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback pattern as the other async operations, here with two arguments in the
        ''' same order as the blocking call.
        ''' </summary>
        Public Overloads Sub AuthenticateUserAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.AuthenticateUserOperationCompleted Is Nothing) Then
                Me.AuthenticateUserOperationCompleted = AddressOf Me.OnAuthenticateUserOperationCompleted
            End If
            Me.InvokeAsync("AuthenticateUser", New Object() {UserName, Password}, Me.AuthenticateUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AuthenticateUserCompleted only when a handler is attached. The event args wrap
        ''' the same four values as every other operation.
        ''' </summary>
        Private Sub OnAuthenticateUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.AuthenticateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthenticateUserCompleted(Me, New AuthenticateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one UserName element and returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetUserDistrict", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserDistrict(ByVal UserName As String) As String
            Dim results() As Object = Me.Invoke("GetUserDistrict", New Object() {UserName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetUserDistrictAsync(ByVal UserName As String)
            Me.GetUserDistrictAsync(UserName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking. The result reaches only handlers of
        ''' GetUserDistrictCompleted.
        ''' </summary>
        Public Overloads Sub GetUserDistrictAsync(ByVal UserName As String, ByVal userState As Object)
            If (Me.GetUserDistrictOperationCompleted Is Nothing) Then
                Me.GetUserDistrictOperationCompleted = AddressOf Me.OnGetUserDistrictOperationCompleted
            End If
            Me.InvokeAsync("GetUserDistrict", New Object() {UserName}, Me.GetUserDistrictOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserDistrictOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserDistrictCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserDistrictCompleted(Me, New GetUserDistrictCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one DistrictCode element. The blocking and async forms build identical argument
        ''' arrays.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetSchoolList", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSchoolList(ByVal DistrictCode As String) As String
            Dim results() As Object = Me.Invoke("GetSchoolList", New Object() {DistrictCode})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetSchoolListAsync(ByVal DistrictCode As String)
            Me.GetSchoolListAsync(DistrictCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own cached callback, so completions of different operations never share an
        ''' event.
        ''' </summary>
        Public Overloads Sub GetSchoolListAsync(ByVal DistrictCode As String, ByVal userState As Object)
            If (Me.GetSchoolListOperationCompleted Is Nothing) Then
                Me.GetSchoolListOperationCompleted = AddressOf Me.OnGetSchoolListOperationCompleted
            End If
            Me.InvokeAsync("GetSchoolList", New Object() {DistrictCode}, Me.GetSchoolListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSchoolListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSchoolListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSchoolListCompleted(Me, New GetSchoolListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The argument order DistrictCode, SchoolCode must stay the same in all three entry
        ''' points, because Invoke maps array positions to the parameters of this method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetTeacherList", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTeacherList(ByVal DistrictCode As String, ByVal SchoolCode As String) As String
            Dim results() As Object = Me.Invoke("GetTeacherList", New Object() {DistrictCode, SchoolCode})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTeacherListAsync(ByVal DistrictCode As String, ByVal SchoolCode As String)
            Me.GetTeacherListAsync(DistrictCode, SchoolCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Forwards both codes and the state to InvokeAsync in that same order.
        ''' </summary>
        Public Overloads Sub GetTeacherListAsync(ByVal DistrictCode As String, ByVal SchoolCode As String, ByVal userState As Object)
            If (Me.GetTeacherListOperationCompleted Is Nothing) Then
                Me.GetTeacherListOperationCompleted = AddressOf Me.OnGetTeacherListOperationCompleted
            End If
            Me.InvokeAsync("GetTeacherList", New Object() {DistrictCode, SchoolCode}, Me.GetTeacherListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTeacherListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTeacherListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTeacherListCompleted(Me, New GetTeacherListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes DistrictCode alone and returns the reply string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetAssessmentTerms", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAssessmentTerms(ByVal DistrictCode As String) As String
            Dim results() As Object = Me.Invoke("GetAssessmentTerms", New Object() {DistrictCode})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAssessmentTermsAsync(ByVal DistrictCode As String)
            Me.GetAssessmentTermsAsync(DistrictCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetAssessmentTerms. Its completion goes through
        ''' OnGetAssessmentTermsOperationCompleted.
        ''' </summary>
        Public Overloads Sub GetAssessmentTermsAsync(ByVal DistrictCode As String, ByVal userState As Object)
            If (Me.GetAssessmentTermsOperationCompleted Is Nothing) Then
                Me.GetAssessmentTermsOperationCompleted = AddressOf Me.OnGetAssessmentTermsOperationCompleted
            End If
            Me.InvokeAsync("GetAssessmentTerms", New Object() {DistrictCode}, Me.GetAssessmentTermsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAssessmentTermsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAssessmentTermsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAssessmentTermsCompleted(Me, New GetAssessmentTermsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three elements in order: DistrictCode, SchoolCode, TeacherID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetTCSList", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTCSList(ByVal DistrictCode As String, ByVal SchoolCode As String, ByVal TeacherID As String) As String
            Dim results() As Object = Me.Invoke("GetTCSList", New Object() {DistrictCode, SchoolCode, TeacherID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTCSListAsync(ByVal DistrictCode As String, ByVal SchoolCode As String, ByVal TeacherID As String)
            Me.GetTCSListAsync(DistrictCode, SchoolCode, TeacherID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array matches the blocking overload element for element. A reordered array would
        ''' serialize values under the wrong element names.
        ''' </summary>
        Public Overloads Sub GetTCSListAsync(ByVal DistrictCode As String, ByVal SchoolCode As String, ByVal TeacherID As String, ByVal userState As Object)
            If (Me.GetTCSListOperationCompleted Is Nothing) Then
                Me.GetTCSListOperationCompleted = AddressOf Me.OnGetTCSListOperationCompleted
            End If
            Me.InvokeAsync("GetTCSList", New Object() {DistrictCode, SchoolCode, TeacherID}, Me.GetTCSListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTCSListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTCSListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTCSListCompleted(Me, New GetTCSListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends four elements: DistrictCode, TeacherID, AssessmentTerm, TcsId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetAssessmentList", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAssessmentList(ByVal DistrictCode As String, ByVal TeacherID As String, ByVal AssessmentTerm As String, ByVal TcsId As String) As String
            Dim results() As Object = Me.Invoke("GetAssessmentList", New Object() {DistrictCode, TeacherID, AssessmentTerm, TcsId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAssessmentListAsync(ByVal DistrictCode As String, ByVal TeacherID As String, ByVal AssessmentTerm As String, ByVal TcsId As String)
            Me.GetAssessmentListAsync(DistrictCode, TeacherID, AssessmentTerm, TcsId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same four values, in the same order, plus the caller's state.
        ''' </summary>
        Public Overloads Sub GetAssessmentListAsync(ByVal DistrictCode As String, ByVal TeacherID As String, ByVal AssessmentTerm As String, ByVal TcsId As String, ByVal userState As Object)
            If (Me.GetAssessmentListOperationCompleted Is Nothing) Then
                Me.GetAssessmentListOperationCompleted = AddressOf Me.OnGetAssessmentListOperationCompleted
            End If
            Me.InvokeAsync("GetAssessmentList", New Object() {DistrictCode, TeacherID, AssessmentTerm, TcsId}, Me.GetAssessmentListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAssessmentListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAssessmentListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAssessmentListCompleted(Me, New GetAssessmentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation takes no parameters, so the request wrapper element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetBatchID", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBatchID() As String
            ' New Object(-1) {} builds an array with zero elements, because the upper bound is -1.
            ' Invoke then serializes no arguments.
            Dim results() As Object = Me.Invoke("GetBatchID", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetBatchIDAsync()
            Me.GetBatchIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Also passes an empty argument array. Only the userState tells concurrent GetBatchID
        ''' calls apart.
        ''' </summary>
        Public Overloads Sub GetBatchIDAsync(ByVal userState As Object)
            If (Me.GetBatchIDOperationCompleted Is Nothing) Then
                Me.GetBatchIDOperationCompleted = AddressOf Me.OnGetBatchIDOperationCompleted
            End If
            Me.InvokeAsync("GetBatchID", New Object(-1) {}, Me.GetBatchIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBatchIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBatchIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBatchIDCompleted(Me, New GetBatchIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends DistrictCode, SchoolCode, TeacherID and TCSID. The parameter name TCSID here
        ''' differs in case from TcsId in GetAssessmentList, and each name is sent as written.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetStudents", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStudents(ByVal DistrictCode As String, ByVal SchoolCode As String, ByVal TeacherID As String, ByVal TCSID As String) As String
            Dim results() As Object = Me.Invoke("GetStudents", New Object() {DistrictCode, SchoolCode, TeacherID, TCSID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetStudentsAsync(ByVal DistrictCode As String, ByVal SchoolCode As String, ByVal TeacherID As String, ByVal TCSID As String)
            Me.GetStudentsAsync(DistrictCode, SchoolCode, TeacherID, TCSID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form with the same four values and the caller's state.
        ''' </summary>
        Public Overloads Sub GetStudentsAsync(ByVal DistrictCode As String, ByVal SchoolCode As String, ByVal TeacherID As String, ByVal TCSID As String, ByVal userState As Object)
            If (Me.GetStudentsOperationCompleted Is Nothing) Then
                Me.GetStudentsOperationCompleted = AddressOf Me.OnGetStudentsOperationCompleted
            End If
            Me.InvokeAsync("GetStudents", New Object() {DistrictCode, SchoolCode, TeacherID, TCSID}, Me.GetStudentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetStudentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetStudentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetStudentsCompleted(Me, New GetStudentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single AssessmentID element and returns the reply string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/GetKey", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKey(ByVal AssessmentID As String) As String
            Dim results() As Object = Me.Invoke("GetKey", New Object() {AssessmentID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetKeyAsync(ByVal AssessmentID As String)
            Me.GetKeyAsync(AssessmentID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetKey. Its completion raises GetKeyCompleted.
        ''' </summary>
        Public Overloads Sub GetKeyAsync(ByVal AssessmentID As String, ByVal userState As Object)
            If (Me.GetKeyOperationCompleted Is Nothing) Then
                Me.GetKeyOperationCompleted = AddressOf Me.OnGetKeyOperationCompleted
            End If
            Me.InvokeAsync("GetKey", New Object() {AssessmentID}, Me.GetKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetKeyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetKeyCompleted(Me, New GetKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the whole SessionData string as one element. Any structure inside it is the
        ''' caller's to build and the server's to read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Renvivik.com/InsertResponses", RequestNamespace:="http://Renvivik.com/", ResponseNamespace:="http://Renvivik.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertResponses(ByVal SessionData As String) As String
            Dim results() As Object = Me.Invoke("InsertResponses", New Object() {SessionData})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub InsertResponsesAsync(ByVal SessionData As String)
            Me.InsertResponsesAsync(SessionData, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the upload without blocking. Success or failure shows up only through
        ''' InsertResponsesCompleted, in its Error and result.
        ''' </summary>
        Public Overloads Sub InsertResponsesAsync(ByVal SessionData As String, ByVal userState As Object)
            If (Me.InsertResponsesOperationCompleted Is Nothing) Then
                Me.InsertResponsesOperationCompleted = AddressOf Me.OnInsertResponsesOperationCompleted
            End If
            Me.InvokeAsync("InsertResponses", New Object() {SessionData}, Me.InsertResponsesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion in InsertResponsesCompletedEventArgs. With no handler attached, the
        ''' outcome, including any Error, is dropped.
        ''' </summary>
        Private Sub OnInsertResponsesOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertResponsesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertResponsesCompleted(Me, New InsertResponsesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call started with the same userState. Its completion callback
        ''' then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether default credentials are turned on automatically. Nothing and
        ''' String.Empty count as not local. Any other value must parse as an absolute URI, or the
        ''' System.Uri constructor throws.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
