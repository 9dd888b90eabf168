' Stand-in for the CefSharp browser (CefSharp, CefSharp.WinForms), which is not served: a plain
' browser control on the WinForms WebBrowser, with only the members its callers use. Navigations
' go to the request handler (its resource handler adds the request headers and hears of
' redirects), pop-ups to the life-span handler, keys to the keyboard handler, page loads to the
' load handler and the events, script errors to ConsoleMessage, and the cookies of each loaded
' page are kept for the cookie manager. Scripts run in the page through the WebBrowser.
' Under Mono the WebBrowser has no engine here and loads nothing: the pages are then fetched over
' HTTP (redirects one by one, each told to the request handler as the browser does; cookies kept
' for the cookie manager) and the load events raised, without rendering.
Imports System.Collections.Specialized
Imports System.Security.Cryptography.X509Certificates

Namespace CefSharp
    Public Enum CefMenuCommand
        NotFound = -1 : Back = 100 : Forward = 101 : Print = 131 : ViewSource = 132
    End Enum
    <Flags> Public Enum CefEventFlags
        None = 0 : ShiftDown = 2 : ControlDown = 4 : AltDown = 8
    End Enum
    Public Enum WindowOpenDisposition
        Unknown = 0 : CurrentTab = 1 : NewForegroundTab = 3 : NewPopup = 6
    End Enum
    Public Enum CefReturnValue
        Cancel = 0 : [Continue] = 1 : ContinueAsync = 2
    End Enum
    Public Enum CefErrorCode
        None = 0 : Failed = -2 : Aborted = -3
    End Enum
    Public Enum CefTerminationStatus
        AbnormalTermination = 0 : ProcessWasKilled = 1 : ProcessCrashed = 2
    End Enum
    Public Enum UrlRequestStatus
        Unknown = 0 : Success = 1 : IoPending = 2 : Canceled = 3 : Failed = 4
    End Enum
    Public Enum KeyType
        RawKeyDown = 0 : KeyDown = 1 : KeyUp = 2 : [Char] = 3
    End Enum
    Public Enum LogSeverity
        [Default] = 0 : Verbose = 1 : Info = 2 : Warning = 3 : [Error] = 4 : Disable = 99
    End Enum

    Public Interface IWebBrowser
        Sub Load(url As String)
    End Interface
    Public Interface IFrame
        ReadOnly Property IsMain As Boolean
        Sub LoadUrl(url As String)
    End Interface
    Public Interface IBrowser
        ReadOnly Property MainFrame As IFrame
        Sub StopLoad()
    End Interface
    Public Interface IRequest
        ReadOnly Property Url As String
        Property Headers As NameValueCollection
    End Interface
    Public Interface IResponse : End Interface
    Public Interface IContextMenuParams : End Interface
    Public Interface IRunContextMenuCallback : End Interface
    Public Interface IPopupFeatures : End Interface
    Public Interface IWindowInfo : End Interface
    Public Interface IBrowserSettings : End Interface
    Public Interface IRequestCallback : End Interface
    Public Interface ISslInfo : End Interface
    Public Interface ICookieAccessFilter : End Interface
    Public Interface IResourceHandler : End Interface
    Public Interface IResponseFilter : End Interface
    Public Interface ISelectClientCertificateCallback : End Interface
    Public Interface IAuthCallback
        Sub [Continue](username As String, password As String)
    End Interface
    Public Interface IMenuModel
        ReadOnly Property Count As Integer
        Function GetCommandIdAt(index As Integer) As CefMenuCommand
        Function Remove(commandId As CefMenuCommand) As Boolean
        Function Clear() As Boolean
    End Interface

    Public Interface IContextMenuHandler
        Sub OnBeforeContextMenu(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, parameters As IContextMenuParams, model As IMenuModel)
        Function OnContextMenuCommand(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, parameters As IContextMenuParams, commandId As CefMenuCommand, eventFlags As CefEventFlags) As Boolean
        Sub OnContextMenuDismissed(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame)
        Function RunContextMenu(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, parameters As IContextMenuParams, model As IMenuModel, callback As IRunContextMenuCallback) As Boolean
    End Interface
    Public Interface ILifeSpanHandler
        Function DoClose(browserControl As IWebBrowser, browser As IBrowser) As Boolean
        Sub OnAfterCreated(browserControl As IWebBrowser, browser As IBrowser)
        Sub OnBeforeClose(browserControl As IWebBrowser, browser As IBrowser)
        Function OnBeforePopup(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, targetUrl As String, targetFrameName As String, targetDisposition As WindowOpenDisposition, userGesture As Boolean, popupFeatures As IPopupFeatures, windowInfo As IWindowInfo, browserSettings As IBrowserSettings, ByRef noJavascriptAccess As Boolean, ByRef newBrowser As IWebBrowser) As Boolean
    End Interface
    ''' <summary>Told of every navigation before it happens (True cancels it) and asked for the handler of its request.</summary>
    Public Interface IRequestHandler
        Function GetAuthCredentials(browserControl As IWebBrowser, browser As IBrowser, originUrl As String, isProxy As Boolean, host As String, port As Integer, realm As String, scheme As String, callback As IAuthCallback) As Boolean
        Function OnBeforeBrowse(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, userGesture As Boolean, isRedirect As Boolean) As Boolean
        Function GetResourceRequestHandler(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, isNavigation As Boolean, isDownload As Boolean, requestInitiator As String, ByRef disableDefaultHandling As Boolean) As IResourceRequestHandler
        Function OnCertificateError(browserControl As IWebBrowser, browser As IBrowser, errorCode As CefErrorCode, requestUrl As String, sslInfo As ISslInfo, callback As IRequestCallback) As Boolean
        Function OnOpenUrlFromTab(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, targetUrl As String, targetDisposition As WindowOpenDisposition, userGesture As Boolean) As Boolean
        Function OnQuotaRequest(browserControl As IWebBrowser, browser As IBrowser, originUrl As String, newSize As Int64, callback As IRequestCallback) As Boolean
        Sub OnRenderProcessTerminated(browserControl As IWebBrowser, browser As IBrowser, status As CefTerminationStatus)
        Sub OnRenderViewReady(browserControl As IWebBrowser, browser As IBrowser)
        Function OnSelectClientCertificate(browserControl As IWebBrowser, browser As IBrowser, isProxy As Boolean, host As String, port As Integer, certificates As X509Certificate2Collection, callback As ISelectClientCertificateCallback) As Boolean
        Sub OnDocumentAvailableInMainFrame(chromiumWebBrowser As IWebBrowser, browser As IBrowser)
    End Interface
    Public Interface IResourceRequestHandler
        Inherits IDisposable
        Function GetCookieAccessFilter(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest) As ICookieAccessFilter
        Function OnBeforeResourceLoad(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, callback As IRequestCallback) As CefReturnValue
        Function GetResourceHandler(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest) As IResourceHandler
        Sub OnResourceRedirect(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, response As IResponse, ByRef newUrl As String)
        Function OnResourceResponse(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, response As IResponse) As Boolean
        Function GetResourceResponseFilter(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, response As IResponse) As IResponseFilter
        Sub OnResourceLoadComplete(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, response As IResponse, status As UrlRequestStatus, receivedContentLength As Int64)
        Function OnProtocolExecution(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest) As Boolean
    End Interface
    Public Interface IKeyboardHandler
        Function OnKeyEvent(browserControl As IWebBrowser, browser As IBrowser, type As KeyType, windowsKeyCode As Integer, nativeKeyCode As Integer, modifiers As CefEventFlags, isSystemKey As Boolean) As Boolean
        Function OnPreKeyEvent(browserControl As IWebBrowser, browser As IBrowser, type As KeyType, windowsKeyCode As Integer, nativeKeyCode As Integer, modifiers As CefEventFlags, isSystemKey As Boolean, ByRef isKeyboardShortcut As Boolean) As Boolean
    End Interface
    Public Interface ILoadHandler
        Sub OnLoadingStateChange(chromiumWebBrowser As IWebBrowser, loadingStateChangedArgs As LoadingStateChangedEventArgs)
        Sub OnFrameLoadStart(chromiumWebBrowser As IWebBrowser, frameLoadStartArgs As FrameLoadStartEventArgs)
        Sub OnFrameLoadEnd(chromiumWebBrowser As IWebBrowser, frameLoadEndArgs As FrameLoadEndEventArgs)
        Sub OnLoadError(chromiumWebBrowser As IWebBrowser, loadErrorArgs As LoadErrorEventArgs)
    End Interface
    Public Interface ICookieVisitor
        Inherits IDisposable
        Function Visit(cookie As Cookie, count As Integer, total As Integer, ByRef deleteCookie As Boolean) As Boolean
    End Interface

    Public Class Cookie
        Public Property Name As String
        Public Property Value As String
        Public Property Domain As String
        Public Property HttpOnly As Boolean
    End Class

    ''' <summary>One request: its address and the headers sent with it.</summary>
    Public Class Request
        Implements IRequest
        Public Sub New(url As String)
            Me.Url = url
        End Sub
        Public ReadOnly Property Url As String Implements IRequest.Url
        Public Property Headers As New NameValueCollection Implements IRequest.Headers
    End Class
    Public Class Response
        Implements IResponse
        Public Property StatusCode As Integer
    End Class

    ''' <summary>A frame of the page; the top one is the main frame.</summary>
    Public Class Frame
        Implements IFrame
        Private ReadOnly _browser As IWebBrowser
        Public Sub New(browser As IWebBrowser, isMain As Boolean)
            _browser = browser : Me.IsMain = isMain
        End Sub
        Public ReadOnly Property IsMain As Boolean Implements IFrame.IsMain
        Public Sub LoadUrl(url As String) Implements IFrame.LoadUrl
            ' A frame that is not the main one loads the url into the whole browser in this stub,
            ' while CefSharp loads it into that frame only.
            _browser.Load(url)
        End Sub
    End Class

    Public Class LoadingStateChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property IsLoading As Boolean
        Public Sub New(isLoading As Boolean)
            Me.IsLoading = isLoading
        End Sub
    End Class
    Public Class FrameLoadStartEventArgs
        Inherits EventArgs
        Public Property Frame As IFrame
        Public Property Url As String
    End Class
    Public Class FrameLoadEndEventArgs
        Inherits EventArgs
        Public Property Frame As IFrame
        Public Property Url As String
        Public Property HttpStatusCode As Integer
    End Class
    Public Class LoadErrorEventArgs
        Inherits EventArgs
        Public Property Frame As IFrame
        Public Property ErrorCode As CefErrorCode
        Public Property ErrorText As String
        Public Property FailedUrl As String
    End Class
    Public Class ConsoleMessageEventArgs
        Inherits EventArgs
        Public Property Message As String
        Public Property Source As String
        Public Property Line As Integer
    End Class
    Public Class JavascriptResponse
        Public Property Success As Boolean
        Public Property Message As String
        Public Property Result As Object
    End Class

    ''' <summary>The cookies the browser pages have set, by host.</summary>
    Public Class CookieManager
        Friend Jar As New Net.CookieContainer
        ''' <summary>Calls the visitor once per cookie of the url, then disposes it; False when there are none.</summary>
        Public Function VisitUrlCookies(url As String, includeHttpOnly As Boolean, visitor As ICookieVisitor) As Boolean
            Dim found = Jar.GetCookies(New Uri(url)).Cast(Of Net.Cookie).Where(Function(c) includeHttpOnly OrElse Not c.HttpOnly).ToList
            For i = 0 To found.Count - 1
                Dim delete = False
                ' A visitor that sets deleteCookie to True deletes nothing in this stub, and the
                ' visits run synchronously; CefSharp visits asynchronously and deletes that
                ' cookie.
                If Not visitor.Visit(New Cookie With {.Name = found(i).Name, .Value = found(i).Value, .Domain = found(i).Domain, .HttpOnly = found(i).HttpOnly}, i, found.Count, delete) Then Exit For
            Next
            visitor.Dispose()
            Return found.Count > 0
        End Function
        ''' <summary>Forgets every cookie.</summary>
        Public Function DeleteCookies(Optional url As String = "", Optional name As String = "") As Boolean
            ' url and name are ignored and every cookie is dropped. CefSharp deletes all cookies
            ' only when both are empty, and otherwise just the matching ones.
            Jar = New Net.CookieContainer
            Return True
        End Function
    End Class

    Public Module Cef
        Private ReadOnly _manager As New CookieManager
        Public ReadOnly Property IsInitialized As Boolean
            Get
                Return Settings IsNot Nothing
            End Get
        End Property
        Friend Settings As WinForms.CefSettings
        ''' <summary>
        ''' The callback is ignored here; CefSharp calls it once the manager is ready.
        ''' </summary>
        Public Function GetGlobalCookieManager(Optional callback As Object = Nothing) As CookieManager
            Return _manager
        End Function
        ''' <summary>Takes the settings once per process, as the real browser does; False on a second call.</summary>
        Public Function Initialize(cefSettings As WinForms.CefSettings) As Boolean
            If Settings IsNot Nothing Then Return False
            Settings = cefSettings
            Return True
        End Function
        ''' <summary>
        ''' Does nothing here, while CefSharp makes the process DPI aware.
        ''' </summary>
        Public Sub EnableHighDPISupport()
        End Sub
        ''' <summary>
        ''' Does nothing here, while CefSharp shuts down the browser engine and its processes.
        ''' </summary>
        Public Sub Shutdown()
        End Sub
    End Module
End Namespace

Namespace CefSharp.WinForms
    Public Class CefSettings
        Public Property CachePath As String
        Public Property LogFile As String
        Public Property LogSeverity As LogSeverity
        Public ReadOnly Property CefCommandLineArgs As New Dictionary(Of String, String)
        Public Sub DisableGpuAcceleration()
            CefCommandLineArgs("disable-gpu") = "1"
        End Sub
    End Class

    Public Class ChromiumWebBrowser
        Inherits Control
        Implements IWebBrowser, IBrowser

        Private WithEvents _view As New WebBrowser With {.Dock = DockStyle.Fill, .ScriptErrorsSuppressed = True}
        Private WithEvents _window As HtmlWindow
        Private _requested As String
        Private _current As String
        Private ReadOnly _main As Frame
        Private Shared ReadOnly NoEngine As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Private _pending As String

        Public Property MenuHandler As IContextMenuHandler
        Public Property LifeSpanHandler As ILifeSpanHandler
        Public Property RequestHandler As IRequestHandler
        Public Property KeyboardHandler As IKeyboardHandler
        Public Property LoadHandler As ILoadHandler
        Public ReadOnly Property IsBrowserInitialized As Boolean
        Public Event LoadingStateChanged(sender As Object, e As LoadingStateChangedEventArgs)
        Public Event FrameLoadStart(sender As Object, e As FrameLoadStartEventArgs)
        Public Event FrameLoadEnd(sender As Object, e As FrameLoadEndEventArgs)
        Public Event LoadError(sender As Object, e As LoadErrorEventArgs)
        Public Event ConsoleMessage(sender As Object, e As ConsoleMessageEventArgs)
        Public Event IsBrowserInitializedChanged(sender As Object, e As EventArgs)

        ''' <summary>address is a url, or (as with the real browser) an HTML text starting with "&lt;".</summary>
        Public Sub New(address As String, Optional requestContext As Object = Nothing)
            _main = New Frame(Me, True)
            Controls.Add(_view)
            _view.IsWebBrowserContextMenuEnabled = False
            _view.WebBrowserShortcutsEnabled = True
            If String.IsNullOrEmpty(address) Then Return
            If address.TrimStart.StartsWith("<") Then _view.DocumentText = address Else Load(address)
        End Sub

        ''' <summary>The address of the page shown (or being loaded).</summary>
        Public ReadOnly Property Address As String
            Get
                Return _current
            End Get
        End Property

        Public Function GetBrowser() As IBrowser
            Return Me
        End Function

        ''' <summary>Loads the url with the headers the request handler's resource handler sets.</summary>
        Public Sub Load(url As String) Implements IWebBrowser.Load
            _requested = url
            If NoEngine Then
                ' As the browser does, the load starts once the control is up and its handlers set.
                _pending = url
                If IsHandleCreated Then BeginInvoke(New Action(AddressOf Fetch))
                Return
            End If
            Dim resources = ResourceHandler(url, True)
            Dim request As New Request(url)
            ' The handler gets no callback, so a ContinueAsync answer cannot wait and the load
            ' goes on at once, as with Continue. CefSharp passes a callback that resumes or
            ' cancels the request.
            If resources IsNot Nothing AndAlso resources.OnBeforeResourceLoad(Me, Me, _main, request, Nothing) = CefReturnValue.Cancel Then Return
            Dim headers = String.Join("", request.Headers.AllKeys.Select(Function(k) k & ": " & request.Headers(k) & vbCrLf))
            Try
                _view.Navigate(url, Nothing, Nothing, headers)
            Catch ex As Exception
                LoadFailed(New LoadErrorEventArgs With {.Frame = _main, .ErrorCode = CefErrorCode.Failed, .ErrorText = ex.Message, .FailedUrl = url})
            End Try
        End Sub

        Public ReadOnly Property MainFrame As IFrame Implements IBrowser.MainFrame
            Get
                Return _main
            End Get
        End Property

        Public Sub StopLoad() Implements IBrowser.StopLoad
            _view.Stop()
        End Sub

        ''' <summary>Runs a script (no args) or calls the named script function with args in the page; nothing while no page is loaded.</summary>
        Public Sub ExecuteScriptAsync(methodName As String, ParamArray args() As Object)
            Dim run As Action = Sub()
                                    If _view.Document IsNot Nothing Then RunScript(methodName, args)
                                End Sub
            If InvokeRequired Then BeginInvoke(run) Else run()
        End Sub

        ''' <summary>Evaluates the script in the page; a result not had within the timeout fails.</summary>
        Public Function EvaluateScriptAsync(script As String, Optional timeout As TimeSpan? = Nothing, Optional useImmediatelyInvokedFuncExpression As Boolean = False) As Task(Of JavascriptResponse)
            ' useImmediatelyInvokedFuncExpression is ignored; CefSharp wraps the script in an
            ' immediately invoked function when it is True.
            Dim done As New TaskCompletionSource(Of JavascriptResponse)
            Dim run = Sub()
                          Try
                              done.TrySetResult(New JavascriptResponse With {.Success = True, .Result = RunScript(script, New Object() {})})
                          Catch ex As Exception
                              done.TrySetResult(New JavascriptResponse With {.Success = False, .Message = ex.Message})
                          End Try
                      End Sub
            If InvokeRequired Then BeginInvoke(run) Else run()
            If timeout.HasValue Then
                Task.Delay(timeout.Value).ContinueWith(Sub(t) done.TrySetResult(New JavascriptResponse With {.Success = False, .Message = "Script timed out"}))
            End If
            Return done.Task
        End Function

        Private Function RunScript(methodName As String, args() As Object) As Object
            If _view.Document Is Nothing Then Throw New InvalidOperationException("No page is loaded.")
            If args Is Nothing OrElse args.Length = 0 Then Return _view.Document.InvokeScript("eval", New Object() {methodName})
            Return _view.Document.InvokeScript(methodName, args)
        End Function

        Private Function ResourceHandler(url As String, isNavigation As Boolean) As IResourceRequestHandler
            If RequestHandler Is Nothing Then Return Nothing
            Dim disable = False
            Return RequestHandler.GetResourceRequestHandler(Me, Me, _main, New Request(url), isNavigation, False, "", disable)
        End Function

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            _IsBrowserInitialized = True
            LifeSpanHandler?.OnAfterCreated(Me, Me)
            RaiseEvent IsBrowserInitializedChanged(Me, EventArgs.Empty)
            If _pending IsNot Nothing Then BeginInvoke(New Action(AddressOf Fetch))
        End Sub

        ''' <summary>Tells the load handler and the event listeners that loading starts or stops.</summary>
        Private Sub LoadingState(isLoading As Boolean)
            Dim args As New LoadingStateChangedEventArgs(isLoading)
            LoadHandler?.OnLoadingStateChange(Me, args)
            RaiseEvent LoadingStateChanged(Me, args)
        End Sub

        Private Sub LoadFailed(args As LoadErrorEventArgs)
            LoadHandler?.OnLoadError(Me, args)
            RaiseEvent LoadError(Me, args)
        End Sub

        Private Sub LoadEnded(args As FrameLoadEndEventArgs)
            LoadHandler?.OnFrameLoadEnd(Me, args)
            RaiseEvent FrameLoadEnd(Me, args)
        End Sub

        ''' <summary>Loads the pending url without an engine: follows its redirects, keeps its cookies, raises the load events.</summary>
        Private Sub Fetch()
            Dim url = _pending
            _pending = Nothing
            If url Is Nothing Then Return
            ' Unlike CefSharp, this path raises no FrameLoadStart, and the request handler's
            ' resource handler adds no headers. Nothing is rendered.
            LoadingState(True)
            Dim status = 0
            Do
                _current = url
                Dim request = DirectCast(Net.WebRequest.Create(url), Net.HttpWebRequest)
                request.AllowAutoRedirect = False
                request.CookieContainer = Cef.GetGlobalCookieManager().Jar
                Dim response As Net.HttpWebResponse
                Try
                    response = DirectCast(request.GetResponse(), Net.HttpWebResponse)
                Catch ex As Net.WebException When ex.Response IsNot Nothing
                    response = DirectCast(ex.Response, Net.HttpWebResponse)
                Catch ex As Net.WebException
                    LoadFailed(New LoadErrorEventArgs With {.Frame = _main, .ErrorCode = CefErrorCode.Failed, .ErrorText = ex.Message, .FailedUrl = url})
                    Exit Do
                End Try
                status = CInt(response.StatusCode)
                Dim location = response.Headers("Location")
                response.Close()
                If status \ 100 <> 3 OrElse location Is Nothing Then Exit Do
                url = New Uri(New Uri(url), location).ToString()
                If RequestHandler IsNot Nothing AndAlso RequestHandler.OnBeforeBrowse(Me, Me, _main, New Request(url), False, True) Then Exit Do
            Loop
            LoadEnded(New FrameLoadEndEventArgs With {.Frame = _main, .Url = _current, .HttpStatusCode = status})
            LoadingState(False)
        End Sub

        Private Sub _view_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles _view.Navigating
            Dim url = e.Url.ToString
            Dim isMain = String.IsNullOrEmpty(e.TargetFrameName)
            Dim isRedirect = isMain AndAlso _requested IsNot Nothing AndAlso url <> _requested AndAlso url <> "about:blank"
            If RequestHandler IsNot Nothing AndAlso RequestHandler.OnBeforeBrowse(Me, Me, New Frame(Me, isMain), New Request(url), False, isRedirect) Then
                e.Cancel = True
                Return
            End If
            If isRedirect Then ResourceHandler(_requested, True)?.OnResourceRedirect(Me, Me, _main, New Request(_requested), New Response, url)
            If isMain Then
                _current = url
                _requested = url
                LoadingState(True)
            End If
            Dim start As New FrameLoadStartEventArgs With {.Frame = New Frame(Me, isMain), .Url = url}
            LoadHandler?.OnFrameLoadStart(Me, start)
            RaiseEvent FrameLoadStart(Me, start)
        End Sub

        Private Sub _view_NewWindow(sender As Object, e As ComponentModel.CancelEventArgs) Handles _view.NewWindow
            Dim target = _view.StatusText
            ' The target is read from the status text, so the life-span handler is asked only when
            ' that text holds an absolute url; CefSharp passes the popup's target url.
            If LifeSpanHandler IsNot Nothing AndAlso Uri.IsWellFormedUriString(target, UriKind.Absolute) Then
                Dim noJs = False, other As IWebBrowser = Nothing
                e.Cancel = LifeSpanHandler.OnBeforePopup(Me, Me, _main, target, "", WindowOpenDisposition.NewPopup, True, Nothing, Nothing, Nothing, noJs, other)
            End If
        End Sub

        Private Sub _view_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles _view.PreviewKeyDown
            If KeyboardHandler Is Nothing Then Return
            Dim flags = If(e.Control, CefEventFlags.ControlDown, CefEventFlags.None) Or If(e.Alt, CefEventFlags.AltDown, CefEventFlags.None) Or If(e.Shift, CefEventFlags.ShiftDown, CefEventFlags.None)
            Dim shortcut = False
            ' Only raw key-down events reach the handler, with the key value as both key codes and
            ' Alt as the system-key flag, and a True answer does not stop the key. CefSharp also
            ' sends char and key-up events and stops keys its handler reports as handled.
            If Not KeyboardHandler.OnPreKeyEvent(Me, Me, KeyType.RawKeyDown, e.KeyValue, e.KeyValue, flags, e.Alt, shortcut) Then
                KeyboardHandler.OnKeyEvent(Me, Me, KeyType.RawKeyDown, e.KeyValue, e.KeyValue, flags, e.Alt)
            End If
        End Sub

        Private Sub _view_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles _view.DocumentCompleted
            Dim url = e.Url.ToString
            Dim isMain = _view.Url Is Nothing OrElse e.Url = _view.Url
            If _view.Document IsNot Nothing Then
                If Not String.IsNullOrEmpty(_view.Document.Cookie) AndAlso e.Url.IsAbsoluteUri AndAlso e.Url.Scheme.StartsWith("http") Then
                    Cef.GetGlobalCookieManager().Jar.SetCookies(e.Url, _view.Document.Cookie.Replace("; ", ","))
                End If
                _window = _view.Document.Window
            End If
            ' The response status is always 200, and the length is that of the document text
            ' rather than the bytes received, as CefSharp reports.
            ResourceHandler(url, isMain)?.OnResourceLoadComplete(Me, Me, New Frame(Me, isMain), New Request(url), New Response With {.StatusCode = 200},
                If(_view.Document IsNot Nothing, UrlRequestStatus.Success, UrlRequestStatus.Failed), If(_view.DocumentText, "").Length)
            If isMain Then RequestHandler?.OnDocumentAvailableInMainFrame(Me, Me)
            ' The status code is a fixed 200 when a document exists and 0 otherwise, not the
            ' server's status as in CefSharp.
            LoadEnded(New FrameLoadEndEventArgs With {.Frame = New Frame(Me, isMain), .Url = url, .HttpStatusCode = If(_view.Document IsNot Nothing, 200, 0)})
            If isMain Then
                LoadingState(False)
            End If
        End Sub

        Private Sub _window_Error(sender As Object, e As HtmlElementErrorEventArgs) Handles _window.Error
            ' Only script errors become console messages here; CefSharp raises ConsoleMessage for
            ' every message a page writes to its console.
            RaiseEvent ConsoleMessage(Me, New ConsoleMessageEventArgs With {.Message = e.Description, .Source = e.Url?.ToString, .Line = e.LineNumber})
            e.Handled = True
        End Sub
    End Class
End Namespace
