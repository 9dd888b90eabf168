' Stand-in for the CefSharp browser (CefSharp, CefSharp.WinForms), which is not served: a plain
' browser control on the WinForms WebBrowser, with only the members its callers use. Navigations
' go to the request handler, pop-ups to the life-span handler, and the cookies of each loaded page
' are kept for the cookie manager.
Namespace CefSharp
    Public Enum CefMenuCommand
        NotFound = -1 : Back = 100 : Forward = 101 : Print = 131 : ViewSource = 132
    End Enum
    <Flags> Public Enum CefEventFlags
        None = 0 : ControlDown = 4 : AltDown = 8
    End Enum
    Public Enum WindowOpenDisposition
        Unknown = 0 : CurrentTab = 1 : NewForegroundTab = 3 : NewPopup = 6
    End Enum

    Public Interface IWebBrowser
        Sub Load(url As String)
    End Interface
    Public Interface IFrame
        Sub LoadUrl(url As String)
    End Interface
    Public Interface IBrowser
        ReadOnly Property MainFrame As IFrame
    End Interface
    Public Interface IRequest
        ReadOnly Property Url As String
    End Interface
    Public Interface IContextMenuParams : End Interface
    Public Interface IRunContextMenuCallback : End Interface
    Public Interface IPopupFeatures : End Interface
    Public Interface IWindowInfo : End Interface
    Public Interface IBrowserSettings : End Interface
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
    ''' <summary>Told of every navigation before it happens; True cancels it.</summary>
    Public Interface IRequestHandler
        Function OnBeforeBrowse(browserControl As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, userGesture As Boolean, isRedirect As Boolean) As Boolean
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

    Public Class LoadingStateChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property IsLoading As Boolean
        Public Sub New(isLoading As Boolean)
            Me.IsLoading = isLoading
        End Sub
    End Class

    ''' <summary>The cookies the browser pages have set, by host.</summary>
    Public Class CookieManager
        Friend ReadOnly Jar As New Net.CookieContainer
        ''' <summary>Calls the visitor once per cookie of the url; False when there are none.</summary>
        Public Function VisitUrlCookies(url As String, includeHttpOnly As Boolean, visitor As ICookieVisitor) As Boolean
            Dim found = Jar.GetCookies(New Uri(url)).Cast(Of Net.Cookie).Where(Function(c) includeHttpOnly OrElse Not c.HttpOnly).ToList
            For i = 0 To found.Count - 1
                Dim delete = False
                If Not visitor.Visit(New Cookie With {.Name = found(i).Name, .Value = found(i).Value, .Domain = found(i).Domain, .HttpOnly = found(i).HttpOnly}, i, found.Count, delete) Then Exit For
            Next
            Return found.Count > 0
        End Function
    End Class

    Public Module Cef
        Private ReadOnly _manager As New CookieManager
        Public Function GetGlobalCookieManager(callback As Object) As CookieManager
            Return _manager
        End Function
    End Module
End Namespace

Namespace CefSharp.WinForms
    Public Class ChromiumWebBrowser
        Inherits Control
        Implements IWebBrowser, IBrowser, IFrame, IRequest

        Private WithEvents _view As New WebBrowser With {.Dock = DockStyle.Fill, .ScriptErrorsSuppressed = True}
        Private _requested As String
        Private _current As String

        Public Property MenuHandler As IContextMenuHandler
        Public Property LifeSpanHandler As ILifeSpanHandler
        Public Property RequestHandler As IRequestHandler
        Public Event LoadingStateChanged(sender As Object, e As LoadingStateChangedEventArgs)

        Public Sub New(address As String, requestContext As Object)
            Controls.Add(_view)
            _view.IsWebBrowserContextMenuEnabled = False
            If Not String.IsNullOrEmpty(address) Then Load(address)
        End Sub

        Public Sub Load(url As String) Implements IWebBrowser.Load, IFrame.LoadUrl
            _requested = url
            _view.Navigate(url)
        End Sub

        Public ReadOnly Property MainFrame As IFrame Implements IBrowser.MainFrame
            Get
                Return Me
            End Get
        End Property
        Private ReadOnly Property Url As String Implements IRequest.Url
            Get
                Return _current
            End Get
        End Property

        Private Sub _view_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles _view.Navigating
            _current = e.Url.ToString
            RaiseEvent LoadingStateChanged(Me, New LoadingStateChangedEventArgs(True))
            If RequestHandler IsNot Nothing AndAlso RequestHandler.OnBeforeBrowse(Me, Me, Me, Me, False, _current <> _requested) Then e.Cancel = True
        End Sub

        Private Sub _view_NewWindow(sender As Object, e As ComponentModel.CancelEventArgs) Handles _view.NewWindow
            Dim target = _view.StatusText
            If LifeSpanHandler IsNot Nothing AndAlso Uri.IsWellFormedUriString(target, UriKind.Absolute) Then
                Dim noJs = False, other As IWebBrowser = Nothing
                e.Cancel = LifeSpanHandler.OnBeforePopup(Me, Me, Me, target, "", WindowOpenDisposition.NewPopup, True, Nothing, Nothing, Nothing, noJs, other)
            End If
        End Sub

        Private Sub _view_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles _view.DocumentCompleted
            If _view.Document IsNot Nothing AndAlso Not String.IsNullOrEmpty(_view.Document.Cookie) Then
                Cef.GetGlobalCookieManager(Nothing).Jar.SetCookies(e.Url, _view.Document.Cookie.Replace("; ", ","))
            End If
            RaiseEvent LoadingStateChanged(Me, New LoadingStateChangedEventArgs(False))
        End Sub
    End Class
End Namespace
