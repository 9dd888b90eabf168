' Defines the LMS connection descriptor contracts and the completion argument classes that deliver
' results of the BrireraService asynchronous calls. Each argument class keeps the results array
' passed to it and hands out the first element as a String through Result. Result calls
' RaiseExceptionIfNecessary first, so the order is fixed: an error or cancellation recorded at
' completion surfaces as an exception before any value is cast. Each handler delegate in the
' BrireraService namespace receives the class with the matching name.
Imports System.ComponentModel

Namespace LMS.API
    ''' <summary>
    ''' Describes one LMS connection: identity and display fields, credentials, service address and
    ''' flags. Every member is a read-write String or Boolean property, so the contract enforces no
    ''' validation on what implementers store.
    ''' </summary>
    Friend Interface ILMSDescriptor
        Property Name() As String
        Property Version() As String
        Property Description() As String
        Property Id() As String
        Property Service() As String
        Property UserName() As String
        Property Password() As String
        Property URL() As String
        ''' <summary>
        ''' CanChangeURL and ShowPreview are Boolean switches whose effect lies with the code that
        ''' reads the descriptor; the interface only holds them.
        ''' </summary>
        Property CanChangeURL() As Boolean
        Property ShowPreview() As Boolean
        Property LanguageID() As String
        Property AllowInvalidSSL() As Boolean
    End Interface

    ''' <summary>
    ''' Report email text sits in a separate interface, so a type can implement it alongside
    ''' ILMSDescriptor or not at all.
    ''' </summary>
    Friend Interface ILMSReportDescriptor
        Property EmailFrom() As String
        Property EmailHeader() As String
        Property EmailFooter() As String
    End Interface

End Namespace

Namespace BrireraService
    ''' <summary>
    ''' Completion argument for the server URL validation call. DesignerCategory("code") makes the
    ''' designer open it as code, and DebuggerStepThrough makes the debugger step over its members.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class ValidateServerURLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw return values from the call; only index 0 is ever read, and only by Result.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in the same assembly can build one. The base constructor records
        ''' the exception, cancellation flag and user state behind Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference without copying it, so later changes made through the
            ' caller's reference would show through Result.
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws instead of returning when the call failed or was cancelled:
        ''' RaiseExceptionIfNecessary raises a TargetInvocationException wrapping Error, or an
        ''' InvalidOperationException when Cancelled is True. Otherwise a Nothing element yields
        ''' Nothing, a Nothing array throws NullReferenceException and an empty array throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType returns a String element unchanged, but a non-string element goes through
                ' Visual Basic conversion. For example, a boxed Integer 5 becomes "5", and an
                ' unconvertible object throws InvalidCastException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Authentication result, received by AuthenticateUserCompletedEventHandler; it follows the
    ''' same storage and Result rules as the URL validation class above.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class AuthenticateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' District lookup result, received by GetUserDistrictCompletedEventHandler; Result is the raw
    ''' reply string.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetUserDistrictCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' School list result. The whole list arrives as one String in results(0), so any splitting or
    ''' parsing is left to the handler.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetSchoolListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Teacher list result for GetTeacherListCompletedEventHandler; reading Result after a failed
    ''' call throws rather than returning Nothing.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetTeacherListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Assessment terms result with the same layout; Result returns a value only when Error is
    ''' Nothing and Cancelled is False.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetAssessmentTermsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result class for GetTCSListCompletedEventHandler, holding a single String reply in
    ''' results(0).
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetTCSListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Assessment list result. Visual Basic ignores case, so this name matches
    ''' getAssessmentListCompletedEventHandler in the AcuityService namespace only in spelling, and
    ''' the separate namespaces keep them from clashing.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetAssessmentListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Batch ID result. The identifier comes back as a String, and no numeric conversion is done
    ''' here.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetBatchIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Student list result for GetStudentsCompletedEventHandler, with the same single-string
    ''' Result.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetStudentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Key request result; Result returns the element at results(0) converted to String, with no
    ''' further processing.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class GetKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Response insertion result. Unlike the AcuityService submitStudentResponses handler, which
    ''' gets no result, this call reports back a String through Result.
    ''' </summary>
    <DesignerCategory("code"), _
         DebuggerStepThrough(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Class InsertResponsesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, _
                ByVal exception As System.Exception, _
                ByVal cancelled As Boolean, _
                ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

End Namespace
