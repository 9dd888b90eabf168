' Shows a web sign-in page in an embedded Chromium browser inside a modal dialog, and closes the
' dialog with OK once sign-in is detected. DisplayLMS opens a URL as given and checks, on each
' redirect, whether the browser's identity cookie matches the current account. Display adds an
' encoded callback to the account server's success page and closes when a redirect reaches that
' page. Browser callbacks hand their work to the form's thread through BeginInvoke and the cached
' delegates. The nested classes trim the context menu, keep popups in this browser and collect
' cookies.
Imports System.Security.Permissions
Imports System.Threading
Imports System.Web
Imports TTLMS.CEFSharpUtilityClasses

Public Class frmLMSAuthentication
	Inherits System.Windows.Forms.Form
   Private WithEvents brwLogin As CefSharp.WinForms.ChromiumWebBrowser
	Protected url As String
	''' <summary>
	''' Only DisplayLMS sets this to True. While it is True, each redirect that is not the success
	''' page queues a cookie check. It is cleared on a match, so later redirects stop queuing
	''' checks.
	''' </summary>
	Private watchForLogin As Boolean = False

	Private Delegate Sub ValidateCookiesDelegate(ByVal location As String)
	''' <summary>
	''' These delegates are created once and reused for each BeginInvoke call.
	''' </summary>
	Private _ValidateCookies As New ValidateCookiesDelegate(AddressOf ValidateCookies)

	Private Delegate Sub StartAuthenticationDelegate()
	Private _startAuthentication As New StartAuthenticationDelegate(AddressOf StartAuthentication)

	Private Delegate Sub CheckPageLoadDelegate()
	Private _CheckPageLoad As New CheckPageLoadDelegate(AddressOf CheckPageLoad)

	''' <summary>
	''' Holds the last redirect location that ends in "authenticate/success". CheckPageLoad reads
	''' it.
	''' </summary>
	Private _redirectPage As String

	Public Shared Function DisplayLMS(ByVal url As String) As DialogResult
		Using frmLogin As New frmLMSAuthentication
		frmLogin.url = url
    frmLogin.watchForLogin = True
		Lorvonia.Repository.TTLog.LogTrace(Lorvonia.Repository.TTLog.LogEventType.Verbose, "Redirect Url", url)
		Return frmLogin.ShowDialog()
		End Using
	End Function
  ''' <summary>
  ''' The callback is appended with "&amp;", so url must already carry a query string. For example,
  ''' "…/login?a=1" becomes "…/login?a=1&amp;callback=" followed by the encoded
  ''' "{AccountServerUrl}/authenticate/success", and the whole string is then wrapped by RequestUrl.
  ''' watchForLogin stays False here, so only the success redirect closes the dialog.
  ''' </summary>
  Public Shared Function Display(url As String) As DialogResult
    Using frmLogin As New frmLMSAuthentication
    Dim callback As String = Lorvonia.Repository.TTConfig.AccountServerUrl & "/authenticate/success"
    frmLogin.url = Lorvonia.Repository.AccountServer.RequestUrl(url & "&callback=" & HttpUtility.UrlEncode(callback))
    Lorvonia.Repository.TTLog.LogTrace(Lorvonia.Repository.TTLog.LogEventType.Verbose, "Redirect Url", frmLogin.url)
    Return frmLogin.ShowDialog()
    End Using
  End Function

	Private Sub frmLMSAuthentication_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' The browser is built in Load rather than in the constructor because Display and
		' DisplayLMS assign url after construction and before ShowDialog.
		brwLogin = New CefSharp.WinForms.ChromiumWebBrowser(url, Nothing)
		brwLogin.Dock = DockStyle.Fill
		Me.Controls.Add(brwLogin)

		Dim localCulture As String = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

		brwLogin.MenuHandler = New myMenuHandler
		Dim lifeSpanHandler as new myLifeSpanHandler
		' Pages that try to open a new window load in this same browser instead of the system
		' browser.
		lifeSpanHandler.OpenInSameBrowser = True

		brwLogin.LifeSpanHandler = lifeSpanHandler

		Dim requestHandler As New TTLMS.CEFSharpUtilityClasses.myRequestHandler(localCulture)
		' Redirect notifications from the request handler drive the sign-in detection in
		' Redirect_Handler.
		AddHandler requestHandler.Redirect, AddressOf Redirect_Handler
		brwLogin.RequestHandler = requestHandler
	End Sub

	''' <summary>
	''' Visits every cookie for the location, including HttpOnly ones. The True argument asks for
	''' that. It then waits for the visitor to finish, checks at most for 5 seconds, and compares
	''' the collected identity cookie with the signed-in account.
	''' </summary>
	Private Sub ValidateCookies(ByVal location As String)
		Dim myWebCookies = New webviewCookies()

		CefSharp.Cef.GetGlobalCookieManager(Nothing).VisitUrlCookies(location, True, myWebCookies)

		Dim timeToStop As DateTime = Now.AddSeconds(5)

		' DoEvents keeps the form's message loop running while the visit completes. If the cap is
		' reached first, the comparison uses whatever cookies were collected so far.
		While Not myWebCookies.IsDone AndAlso Now < timeToStop
			Application.DoEvents()
		End While

		' On a match, watching stops and closing is queued with BeginInvoke, so it runs after this
		' method returns.
		If myWebCookies.TurningId = Lorvonia.Repository.Repository.UserAccount.TurningId Then
			watchForLogin = False
			BeginInvoke(_startAuthentication)
		End If

	End Sub

	Private Sub Redirect_Handler(ByVal location As String)
		If location.EndsWith("authenticate/success") Then
			_redirectPage = location
			BeginInvoke(_CheckPageLoad)
		Else
			If watchForLogin Then
				BeginInvoke(_ValidateCookies, location)
			End If
		End If
	End Sub

	''' <summary>
	''' Each time a page finishes loading, the success check runs again. This covers the case where
	''' the redirect was recorded before the page loaded.
	''' </summary>
	Private Sub brwLogin_LoadingStateChanged(sender As Object, e As CefSharp.LoadingStateChangedEventArgs) Handles brwLogin.LoadingStateChanged
		If Not e.IsLoading Then
			BeginInvoke(_CheckPageLoad)
		End If
	End Sub
	Private Sub StartAuthentication()
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub
	Private Sub CheckPageLoad()
		' Closing happens only after a success redirect has been stored, so a plain page load with
		' no success redirect leaves the dialog open.
		If Not String.IsNullOrEmpty(_redirectPage) AndAlso _redirectPage.EndsWith("authenticate/success") Then
			Me.DialogResult = DialogResult.OK
			Me.Close()
		End If
	End Sub

	Class myMenuHandler
		Implements CefSharp.IContextMenuHandler

		Public Sub OnBeforeContextMenu(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser, frame As CefSharp.IFrame, parameters As CefSharp.IContextMenuParams, model As CefSharp.IMenuModel) Implements CefSharp.IContextMenuHandler.OnBeforeContextMenu
			' Removes view-source, navigation and print entries, so the user cannot leave the
			' sign-in flow through the menu.
			model.Remove(CefSharp.CefMenuCommand.ViewSource)
			model.Remove(CefSharp.CefMenuCommand.Back)
			model.Remove(CefSharp.CefMenuCommand.Forward)
			model.Remove(CefSharp.CefMenuCommand.Print)
			' If a single entry with command id -1 is left after the removals, the menu is cleared
			' entirely.
			If model.Count = 1 Then
				If model.GetCommandIdAt(0) = -1 Then
					model.Clear()
				End If
			End If
		End Sub

		Public Function OnContextMenuCommand(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser, frame As CefSharp.IFrame, parameters As CefSharp.IContextMenuParams, commandId As CefSharp.CefMenuCommand, eventFlags As CefSharp.CefEventFlags) As Boolean Implements CefSharp.IContextMenuHandler.OnContextMenuCommand
			' Returning False leaves command handling to the browser.
			Return False
		End Function

		Public Sub OnContextMenuDismissed(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser, frame As CefSharp.IFrame) Implements CefSharp.IContextMenuHandler.OnContextMenuDismissed
		End Sub

		Public Function RunContextMenu(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser, frame As CefSharp.IFrame, parameters As CefSharp.IContextMenuParams, model As CefSharp.IMenuModel, callback As CefSharp.IRunContextMenuCallback) As Boolean Implements CefSharp.IContextMenuHandler.RunContextMenu
			Return True
		End Function
	End Class

	Class myLifeSpanHandler
		Implements CefSharp.ILifeSpanHandler
		Public Property OpenInSameBrowser As Boolean = False
		Public Function DoClose(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser) As Boolean Implements CefSharp.ILifeSpanHandler.DoClose
			Return True
		End Function

		Public Sub OnAfterCreated(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser) Implements CefSharp.ILifeSpanHandler.OnAfterCreated
		End Sub

		Public Sub OnBeforeClose(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser) Implements CefSharp.ILifeSpanHandler.OnBeforeClose
		End Sub

		Public Function OnBeforePopup(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser, frame As CefSharp.IFrame, targetUrl As String, targetFrameName As String, targetDisposition As CefSharp.WindowOpenDisposition, userGesture As Boolean, popupFeatures As CefSharp.IPopupFeatures, windowInfo As CefSharp.IWindowInfo, browserSettings As CefSharp.IBrowserSettings, ByRef noJavascriptAccess As Boolean, ByRef newBrowser As CefSharp.IWebBrowser) As Boolean Implements CefSharp.ILifeSpanHandler.OnBeforePopup
			' True means popups load in the main frame of this browser. False means they open in
			' the system's default handler through Process.Start.
			If OpenInSameBrowser Then
				'load url in existing browser
				browser.MainFrame.LoadUrl(targetUrl)
			Else
				Process.Start(targetUrl)

			End If

			' return true to cancel the popup creation
			Return True
		End Function
	End Class

	Class webviewCookies
		Implements CefSharp.ICookieVisitor
		Private _cookies As New List(Of System.Net.Cookie)
		Private _isDone As Boolean = False
		Private _exception As Exception

		Public Property TurningId As String = Nothing

		Public ReadOnly Property IsDone As Boolean
			Get
				Return _isDone
			End Get
		End Property

		Public ReadOnly Property Cookies As List(Of System.Net.Cookie)
			Get
				Return _cookies
			End Get
		End Property

		Public ReadOnly Property Exception As Exception
			Get
				Return _exception
			End Get
		End Property

		''' <summary>
		''' Called once per cookie with count running from 0 to total-1. For total = 3, the call
		''' with count = 2 sets IsDone and returns False, which stops the visit. A cookie whose name
		''' starts with "I_T" supplies the identity, and a later one overwrites an earlier one. An
		''' exception is stored rather than thrown, and if it occurs before IsDone is set on the
		''' last cookie, the caller waits out its timeout.
		''' </summary>
		Function Visit(cookie As CefSharp.Cookie, count As Integer, total As Integer, ByRef deleteCookie As Boolean) As Boolean Implements CefSharp.ICookieVisitor.Visit
			Try
				If Not String.IsNullOrEmpty(cookie.Name) Then

					Dim newCookie As New System.Net.Cookie(cookie.Name, cookie.Value)
					newCookie.Domain = cookie.Domain
					newCookie.HttpOnly = cookie.HttpOnly
					_cookies.Add(newCookie)

					If newCookie.Name.StartsWith("I_T") Then
						Me.TurningId = newCookie.Value
					End If

				End If
				If count = total - 1 Then
					_isDone = True
				End If
			Catch ex As Exception
				_exception = ex
			End Try
			Return Not _isDone
		End Function

		''' <summary>
		''' Set by Dispose(Boolean) so that repeated calls are recognized.
		''' </summary>
		Private disposedValue As Boolean	' To detect redundant calls

		' IDisposable
		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then

			End If
			Me.disposedValue = True
		End Sub

#Region " IDisposable Support "
		' This code added by Visual Basic to correctly implement the disposable pattern.
		Public Sub Dispose() Implements IDisposable.Dispose
			' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
			Dispose(True)
		End Sub
#End Region

	End Class

End Class
