Imports CefSharp
Namespace CEFSharpUtilityClasses
    ' The rest of the browser's request-handler members: the sign-in browser keeps its default handling.
    Partial Public Class myRequestHandler
        ''' <summary>
        ''' Returning False hands CefSharp no credentials, so any sign-in prompt from a server or
        ''' proxy is cancelled rather than left waiting on the callback.
        ''' </summary>
        Public Function GetAuthCredentials(browserControl As IWebBrowser, browser As IBrowser, originUrl As String, isProxy As Boolean, host As String, port As Integer, realm As String, scheme As String, callback As IAuthCallback) As Boolean Implements IRequestHandler.GetAuthCredentials
            Return False
        End Function
        ''' <summary>
        ''' Nothing means no per-request handler is supplied, so every resource loads through
        ''' CefSharp's default handling and disableDefaultHandling stays False.
        ''' </summary>
        Public Function GetResourceRequestHandler(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, isNavigation As Boolean, isDownload As Boolean, requestInitiator As String, ByRef disableDefaultHandling As Boolean) As IResourceRequestHandler Implements IRequestHandler.GetResourceRequestHandler
            Return Nothing
        End Function
        ''' <summary>
        ''' False leaves the callback unused, so a request whose certificate fails is cancelled
        ''' instead of continued.
        ''' </summary>
        Public Function OnCertificateError(browserControl As IWebBrowser, browser As IBrowser, errorCode As CefErrorCode, requestUrl As String, sslInfo As ISslInfo, callback As IRequestCallback) As Boolean Implements IRequestHandler.OnCertificateError
            Return False
        End Function
        ''' <summary>
        ''' False lets the link open the way targetDisposition asks.
        ''' </summary>
        Public Function OnOpenUrlFromTab(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, targetUrl As String, targetDisposition As WindowOpenDisposition, userGesture As Boolean) As Boolean Implements IRequestHandler.OnOpenUrlFromTab
            Return False
        End Function
        ''' <summary>
        ''' False leaves the callback unused, so the page's request for more storage is cancelled.
        ''' </summary>
        Public Function OnQuotaRequest(browserControl As IWebBrowser, browser As IBrowser, originUrl As String, newSize As Long, callback As IRequestCallback) As Boolean Implements IRequestHandler.OnQuotaRequest
            Return False
        End Function
        Public Sub OnRenderProcessTerminated(browserControl As IWebBrowser, browser As IBrowser, status As CefTerminationStatus) Implements IRequestHandler.OnRenderProcessTerminated
        End Sub
        Public Sub OnRenderViewReady(browserControl As IWebBrowser, browser As IBrowser) Implements IRequestHandler.OnRenderViewReady
        End Sub
        ''' <summary>
        ''' False leaves the callback unused and the certificate choice to CefSharp's default
        ''' handling.
        ''' </summary>
        Public Function OnSelectClientCertificate(browserControl As IWebBrowser, browser As IBrowser, isProxy As Boolean, host As String, port As Integer, certificates As Security.Cryptography.X509Certificates.X509Certificate2Collection, callback As ISelectClientCertificateCallback) As Boolean Implements IRequestHandler.OnSelectClientCertificate
            Return False
        End Function
        Public Sub OnDocumentAvailableInMainFrame(chromiumWebBrowser As IWebBrowser, browser As IBrowser) Implements IRequestHandler.OnDocumentAvailableInMainFrame
        End Sub
    End Class
End Namespace
