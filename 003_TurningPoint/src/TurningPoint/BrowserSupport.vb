Imports CefSharp
Imports Lorvonia.Repository
Imports Newtonsoft.Json

Namespace TurningPoint
''' <summary>
''' Context-menu handler that removes the view-source, back, forward and print entries, then keeps
''' the menu from being shown at all.
''' </summary>
Class myMenuHandler
    Implements CefSharp.IContextMenuHandler

    Public Sub OnBeforeContextMenu(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, parameters As IContextMenuParams, model As IMenuModel) Implements IContextMenuHandler.OnBeforeContextMenu
        ' Remove also works when the entry is not in the model, such as Forward on a page with no
        ' forward history, so none of these calls is guarded.
        model.Remove(CefMenuCommand.ViewSource) 'not showing source of pages
        model.Remove(CefMenuCommand.Back)       'Disabling back and forward
        model.Remove(CefMenuCommand.Forward)
        model.Remove(CefMenuCommand.Print)      'not printing pages
        ' If the only entry left has the NotFound id, it is not a real command, so the model is
        ' emptied rather than left holding that entry alone.
        If model.Count = 1 AndAlso model.GetCommandIdAt(0) = CefMenuCommand.NotFound Then
            model.Clear()
        End If
    End Sub

    Public Function OnContextMenuCommand(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, parameters As IContextMenuParams, commandId As CefMenuCommand, eventFlags As CefEventFlags) As Boolean Implements IContextMenuHandler.OnContextMenuCommand
        ' Returning False means no command is handled here, so the chosen command runs with its
        ' default behavior.
        Return False
    End Function

    Public Sub OnContextMenuDismissed(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame) Implements IContextMenuHandler.OnContextMenuDismissed

    End Sub

    Public Function RunContextMenu(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, parameters As IContextMenuParams, model As IMenuModel, callback As IRunContextMenuCallback) As Boolean Implements IContextMenuHandler.RunContextMenu
        ' Returning True tells CefSharp this handler displays the menu itself instead of the
        ' default menu; nothing here displays one, so no context menu appears.
        Return True
    End Function
End Class

''' <summary>
''' Life-span handler that stops the page from opening new browser windows and hands some links to
''' the operating system.
''' </summary>
Class myLifeSpanHandler
    Implements ILifeSpanHandler

    Public Function DoClose(browserControl As IWebBrowser, browser As IBrowser) As Boolean Implements ILifeSpanHandler.DoClose
        Return True
    End Function

    Public Sub OnAfterCreated(browserControl As IWebBrowser, browser As IBrowser) Implements ILifeSpanHandler.OnAfterCreated

    End Sub

    Public Sub OnBeforeClose(browserControl As IWebBrowser, browser As IBrowser) Implements ILifeSpanHandler.OnBeforeClose

    End Sub

    Public Function OnBeforePopup(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, targetUrl As String, targetFrameName As String, targetDisposition As WindowOpenDisposition, userGesture As Boolean, popupFeatures As IPopupFeatures, windowInfo As IWindowInfo, browserSettings As IBrowserSettings, ByRef noJavascriptAccess As Boolean, ByRef newBrowser As IWebBrowser) As Boolean Implements ILifeSpanHandler.OnBeforePopup
        Dim targetUri As Uri = Nothing
        ' Only absolute http, https or mailto URLs pass this test; Process.Start then opens them
        ' with the system's default handler, such as a web browser or mail client. A relative URL
        ' like "page.html" fails TryCreate, and a "javascript:" URL fails the scheme check, so
        ' neither is opened.
        If Uri.TryCreate(targetUrl, UriKind.Absolute, targetUri) AndAlso
           (targetUri.Scheme = Uri.UriSchemeHttp OrElse targetUri.Scheme = Uri.UriSchemeHttps OrElse targetUri.Scheme = Uri.UriSchemeMailto) Then
            System.Diagnostics.Process.Start(targetUrl)
        End If
        ' True cancels the popup in every case, so no Chromium popup window is ever created,
        ' whether or not the URL was passed on.
        Return True
    End Function
End Class

''' <summary>
''' Cookie visitor that copies the browser's cookies into a System.Net.Cookie list; the caller polls
''' IsDone and reads Cookies and Exception after visiting.
''' </summary>
Class webviewCookies
    Implements ICookieVisitor

#Region " Member Variables "
    ''' <summary>
    ''' Filled by Visit as cookies arrive; the caller reads the same list instance through Cookies.
    ''' </summary>
    Private _cookies As New List(Of Net.Cookie)
    Private _isDone As Boolean = False
    ''' <summary>
    ''' Holds the last error thrown while copying a cookie, instead of letting it escape into the
    ''' visiting code.
    ''' </summary>
    Private _exception As Exception
#End Region

#Region " Properties "
    Public ReadOnly Property IsDone() As Boolean
        Get
            Return _isDone
        End Get
    End Property

    Public ReadOnly Property Cookies() As List(Of Net.Cookie)
        Get
            Return _cookies
        End Get
    End Property

    Public ReadOnly Property Exception() As Exception
        Get
            Return _exception
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Count is the zero-based index of this cookie and total is the number of cookies being
    ''' visited.
    ''' </summary>
    Public Function Visit(cookie As CefSharp.Cookie, count As Integer, total As Integer, ByRef deleteCookie As Boolean) As Boolean Implements ICookieVisitor.Visit
        Try
            ' Cookies with an empty name are skipped, and only Name, Value, Domain and HttpOnly
            ' are copied; Path, Secure and expiry are not carried over.
            If Not String.IsNullOrEmpty(cookie.Name) Then
                Dim newCookie As Net.Cookie = New Net.Cookie(cookie.Name, cookie.Value)
                newCookie.Domain = cookie.Domain
                newCookie.HttpOnly = cookie.HttpOnly
                _cookies.Add(newCookie)
            End If
            ' The last cookie has index total - 1; with total = 3 the calls come with count 0, 1
            ' and 2, and the call with count 2 sets the flag.
            If count = total - 1 Then
                _isDone = True
            End If
        Catch ex As Exception
            ' The error is stored rather than rethrown, so visiting continues and the caller must
            ' check Exception.
            _exception = ex
        End Try
        ' Returning False after the last cookie ends the visit; True asks for the next cookie.
        Return Not _isDone
    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' Set by the first Dispose call so repeated calls do no further work.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        ' No resources are held, so disposing only sets the flag.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Standard dispose pattern: the object needs no finalization once Dispose has run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class

''' <summary>
''' Per-request handler shared by all requests of the browser: it adds the culture header, logs
''' failed loads and reports redirects through its Redirect event.
''' </summary>
Public Class ResourceRequestHandler
    Implements IResourceRequestHandler

    ''' <summary>
    ''' Sent as the Accept-Language value on every request this handler sees.
    ''' </summary>
    Private _cultureCode As String
    Public Event Redirect(ByVal newUrl As String)

    Public Sub New(cultureCode As String)
        _cultureCode = cultureCode
    End Sub

    Public Sub OnResourceRedirect(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, response As IResponse, ByRef newUrl As String) Implements IResourceRequestHandler.OnResourceRedirect
        ' NewUrl is passed on unchanged, so the redirect itself proceeds as the server sent it.
        RaiseEvent Redirect(newUrl)
    End Sub

    Public Sub OnResourceLoadComplete(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest,
                                      response As IResponse, status As UrlRequestStatus, receivedContentLength As Int64) _
            Implements IResourceRequestHandler.OnResourceLoadComplete
        If (status <> UrlRequestStatus.Success) Then
            ' On any non-success status, the request and response are serialized to indented JSON
            ' with Json.NET and logged together as one warning, separated by a ruled line.
            Dim responseString As String = JsonConvert.SerializeObject(response, Formatting.Indented)
            Dim requestString As String = JsonConvert.SerializeObject(request, Formatting.Indented)
            TTLog.LogMessage(TTLog.LogEventType.Warning, "OnResourceLoadCompleted " & status.ToString & " for " & request.Url, requestString & vbNewLine & "========================" & vbNewLine & responseString)
        End If
    End Sub

    Public Function GetCookieAccessFilter(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest) As ICookieAccessFilter Implements IResourceRequestHandler.GetCookieAccessFilter
        Return cookieFilter
    End Function

    Public Function OnBeforeResourceLoad(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, callback As IRequestCallback) As CefReturnValue Implements IResourceRequestHandler.OnBeforeResourceLoad
        ' The headers are edited on a local collection and assigned back, because CefSharp applies
        ' header changes to the request through the Headers setter.
        Dim oHeaders = request.Headers
        ' Add appends to an existing key, so a page that already sends Accept-Language ends up
        ' with both values combined.
        oHeaders.Add("Accept-Language", _cultureCode)
        request.Headers = oHeaders
        ' Continue lets the load go ahead at once, without using the callback.
        Return CefReturnValue.Continue
    End Function

    Public Function GetResourceHandler(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest) As IResourceHandler Implements IResourceRequestHandler.GetResourceHandler
        ' Nothing leaves the resource to the normal network load.
        Return Nothing
    End Function

    Public Function OnResourceResponse(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, response As IResponse) As Boolean Implements IResourceRequestHandler.OnResourceResponse
        ' False lets the response through without redirecting or restarting the request.
        Return False
    End Function

    Public Function GetResourceResponseFilter(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, response As IResponse) As IResponseFilter Implements IResourceRequestHandler.GetResourceResponseFilter
        ' Nothing means the response body is passed through unfiltered.
        Return Nothing
    End Function

    Public Function OnProtocolExecution(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest) As Boolean Implements IResourceRequestHandler.OnProtocolExecution
        TTLog.LogMessage(TTLog.LogEventType.Warning, "OnProtocolExecution for " & request.Url, Nothing)
        ' The URL is logged only; False keeps the operating system's protocol handler from being
        ' launched for the unknown scheme.
        Return False
    End Function

    Private cookieFilter As CefSharp.ICookieAccessFilter

    ''' <summary>
    ''' Holds nothing that needs releasing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose

    End Sub

End Class

''' <summary>
''' Request handler that gives every resource request the same ResourceRequestHandler, asks the host
''' for credentials through an event and logs certificate, client-certificate and render-process
''' problems.
''' </summary>
Class myRequestHandler
    Implements CefSharp.IRequestHandler

    Private _cultureCode As String

    Private _resourceRequestHandler As ResourceRequestHandler
    Public Event ProxyAuthentication(ByVal realm As String, ByRef result As Boolean)
    Public Event Redirect(ByVal newPage As String)

    Public Sub New(cultureCode As String)
        _cultureCode = cultureCode
        ' One ResourceRequestHandler, built with the same culture code, serves every request for
        ' the lifetime of this handler.
        _resourceRequestHandler = New ResourceRequestHandler(_cultureCode)
        ' Redirect reports from the shared resource handler are routed through RedirectHandler so
        ' they are logged before being raised again.
        AddHandler _resourceRequestHandler.Redirect, AddressOf RedirectHandler
    End Sub

    Private Sub RedirectHandler(ByVal newUrl As String)
        TTLog.LogMessage(TTLog.LogEventType.Information, "Redirecting to " & newUrl, Nothing)
        ' Subscribers to this class's Redirect event receive the URL without having to subscribe
        ' to the inner handler.
        RaiseEvent Redirect(newUrl)
    End Sub

    Public Function GetAuthCredentials(browserControl As IWebBrowser, browser As IBrowser, originUrl As String, isProxy As Boolean,
                                       host As String, port As Integer, realm As String, scheme As String, callback As IAuthCallback) As Boolean Implements IRequestHandler.GetAuthCredentials
        ' Stays False unless a ProxyAuthentication subscriber sets it through the ByRef parameter.
        Dim handled As Boolean = False
        ' Note: the browser UI thread is blocked
        frmProxyLogin.Realm = realm
        ' Only the request details are logged; the credentials entered later are not.
        TTLog.LogMessage(TTLog.LogEventType.Information, "Authentication Request", "Origin URL: " & originUrl & vbNewLine &
                         "Proxy: " & isProxy & vbNewLine & "Host: " & host & vbNewLine & "Port: " & port & vbNewLine & "Realm: " & realm & vbNewLine & "Scheme: " & scheme)
        ' The realm is placed on frmProxyLogin before raising, so a subscriber can show it and
        ' fill in ProxyUser and ProxyPassword before setting handled.
        RaiseEvent ProxyAuthentication(realm, handled)
        If handled Then
            ' The credentials are read back from frmProxyLogin after the event, so they must be
            ' set before the subscriber returns.
            callback.Continue(frmProxyLogin.ProxyUser, frmProxyLogin.ProxyPassword)
            If isProxy Then
                ' For a proxy challenge the same credentials are also set on the default .NET
                ' proxy, so WebRequest traffic through that proxy can authenticate too.
                Net.WebRequest.DefaultWebProxy.Credentials = New Net.NetworkCredential(frmProxyLogin.ProxyUser, frmProxyLogin.ProxyPassword)
            End If
            Return True
        End If
        ' False cancels the authentication request, so the page receives the server's auth
        ' failure.
        Return False
    End Function

    Public Function OnBeforeBrowse(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame,
                                   request As IRequest, userGesture As Boolean, isRedirect As Boolean) As Boolean Implements IRequestHandler.OnBeforeBrowse
        ' False allows every navigation.
        Return False
    End Function
    Public Function GetResourceRequestHandler(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, isNavigation As Boolean,
                                              isDownload As Boolean, requestInitiator As String, ByRef disableDefaultHandling As Boolean) As IResourceRequestHandler Implements IRequestHandler.GetResourceRequestHandler
        ' Every resource request is logged at Information level with its URL before the shared
        ' handler is returned.
        TTLog.LogMessage(TTLog.LogEventType.Information, "Requesting resource", request.Url)
        Return _resourceRequestHandler
    End Function

    Public Function OnCertificateError(browserControl As IWebBrowser, browser As IBrowser, errorCode As CefErrorCode, requestUrl As String, sslInfo As ISslInfo, callback As IRequestCallback) As Boolean Implements IRequestHandler.OnCertificateError
        TTLog.LogMessage(TTLog.LogEventType.Warning, "Certificate Error " & errorCode.ToString, requestUrl)
        ' The error is logged and False cancels the request, so pages with certificate errors do
        ' not load.
        Return False
    End Function

    Public Function OnOpenUrlFromTab(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, targetUrl As String, targetDisposition As WindowOpenDisposition, userGesture As Boolean) As Boolean Implements IRequestHandler.OnOpenUrlFromTab
        Return False
    End Function

    Public Function OnQuotaRequest(browserControl As IWebBrowser, browser As IBrowser, originUrl As String, newSize As Int64, callback As IRequestCallback) As Boolean Implements IRequestHandler.OnQuotaRequest
        ' False denies the storage quota request.
        Return False
    End Function

    Public Sub OnRenderProcessTerminated(browserControl As IWebBrowser, browser As IBrowser, status As CefTerminationStatus) Implements IRequestHandler.OnRenderProcessTerminated
        ' The termination is logged only; the browser is not reloaded here.
        TTLog.LogMessage(TTLog.LogEventType.Warning, "Render Process Crash with " & status.ToString, Nothing)
    End Sub

    Public Sub OnRenderViewReady(browserControl As IWebBrowser, browser As IBrowser) Implements IRequestHandler.OnRenderViewReady

    End Sub

    Public Function OnSelectClientCertificate(browserControl As IWebBrowser, browser As IBrowser, isProxy As Boolean, host As String, port As Integer, certificates As System.Security.Cryptography.X509Certificates.X509Certificate2Collection, callback As ISelectClientCertificateCallback) As Boolean Implements IRequestHandler.OnSelectClientCertificate
        TTLog.LogMessage(TTLog.LogEventType.Information, String.Format("SelectedClientCertificate {0} {1} {2}", IIf(isProxy, "Proxy", "No Proxy"), host, port), Nothing)
        ' False leaves client-certificate selection to CefSharp's default behavior; the host and
        ' proxy status are logged.
        Return False
    End Function

    Public Sub OnDocumentAvailableInMainFrame(chromiumWebBrowser As IWebBrowser, browser As IBrowser) Implements IRequestHandler.OnDocumentAvailableInMainFrame

    End Sub
End Class

''' <summary>
''' Keyboard handler that watches for Ctrl+Alt+O and reports it through an event, while still
''' letting the key reach the page.
''' </summary>
Class myKeyboardHandler
    Implements CefSharp.IKeyboardHandler
    Public Event OfflineShortCutPreseed()
    Public Function OnKeyEvent(browserControl As IWebBrowser, browser As IBrowser, type As KeyType,
                               windowsKeyCode As Integer, nativeKeyCode As Integer, modifiers As CefEventFlags, isSystemKey As Boolean) As Boolean Implements IKeyboardHandler.OnKeyEvent
        Return False
    End Function
    Public Function OnPreKeyEvent(browserControl As IWebBrowser, browser As IBrowser, type As KeyType, windowsKeyCode As Integer,
                                  nativeKeyCode As Integer, modifiers As CefEventFlags,
                                  isSystemKey As Boolean, ByRef isKeyboardShortcut As Boolean) As Boolean Implements IKeyboardHandler.OnPreKeyEvent
        ' HasFlag passes when other modifiers are held as well, so Ctrl+Alt+Shift+O also matches,
        ' and the key event type is not checked.
        If windowsKeyCode = Keys.O AndAlso modifiers.HasFlag(CefEventFlags.ControlDown) AndAlso modifiers.HasFlag(CefEventFlags.AltDown) Then
            ' Key combination: Ctrl + Alt + O
            isKeyboardShortcut = True
            ' The event is raised before the page sees the key.
            RaiseEvent OfflineShortCutPreseed()
        End If
        ' False lets the key event go on to the page as usual.
        Return False
    End Function
End Class

''' <summary>
''' Keyboard handler that takes the plain Tab key away from the page and reports it through an
''' event.
''' </summary>
Class myTabKeyboardHandler
    Implements CefSharp.IKeyboardHandler
    Public Event TabPressed()
    Public Function OnKeyEvent(browserControl As IWebBrowser, browser As IBrowser, type As KeyType,
                               windowsKeyCode As Integer, nativeKeyCode As Integer, modifiers As CefEventFlags, isSystemKey As Boolean) As Boolean Implements IKeyboardHandler.OnKeyEvent
        Return False
    End Function
    Public Function OnPreKeyEvent(browserControl As IWebBrowser, browser As IBrowser, type As KeyType, windowsKeyCode As Integer,
                                  nativeKeyCode As Integer, modifiers As CefEventFlags,
                                  isSystemKey As Boolean, ByRef isKeyboardShortcut As Boolean) As Boolean Implements IKeyboardHandler.OnPreKeyEvent
        ' Modifiers must equal None exactly, so Shift+Tab and Ctrl+Tab fail this test and reach
        ' the page; only the RawKeyDown event counts, so one press raises the event once.
        If windowsKeyCode = Keys.Tab AndAlso type = KeyType.RawKeyDown AndAlso modifiers = CefEventFlags.None Then
            RaiseEvent TabPressed()
            ' True consumes the key, so the page never sees the Tab, and focus handling is left to
            ' the TabPressed subscriber.
            Return True
        End If
        Return False
    End Function
End Class

End Namespace
