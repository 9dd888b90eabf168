' Runs the sign-in window and decides how the user gets in: a licensed receiver, an auto sign-in
' from stored cookies, an embedded Chromium sign-in page, an offline email/password or guest
' login, or region selection when no configuration exists yet. The first Activated event picks the
' path. The browser path runs DisplayLoginPage, then the timer and the CEF callbacks (which meet
' in CheckLoginPage and CheckPageLoad), then SwitchToMain, which starts LoginWorker to turn the
' browser's cookies into an account login. The flags pageLoaded, minTimePassed and pageLoadFailed,
' together with minDisplayTime, are shared by the timer tick and the browser callbacks. CEF raises
' its callbacks on its own threads, so each one reaches the form through Invoke or BeginInvoke.
' Every successful path sets loginResult and the shared account, then shrinks the form back to its
' small status layout.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Net
Imports TTUI
Imports TurningAccountLib
Imports TurningAccountLib.TurningAccount
Imports Lorvonia.Repository
Imports Turning.TTResponseSources
Imports Turning.TTResponseWare
Imports System.Runtime.InteropServices
Imports CefSharp
Imports CefSharp.WinForms

Namespace TurningPoint
Partial Friend Class frmLogin
    ''' <summary>
    ''' Written by LoginWorker_DoWork on the worker thread and read in
    ''' LoginWorker_RunWorkerCompleted on the UI thread; the public loginResult gets a copy only
    ''' once an outcome is final.
    ''' </summary>
    Private _loginResult As AuthenticationResult

    ''' <summary>
    ''' Set only when DoWork catches an exception; the completion handler uses its type to pick
    ''' which error message to show.
    ''' </summary>
    Private _loginException As Exception
    ''' <summary>
    ''' Public outcome of the form; it keeps its default until one of the paths below assigns it.
    ''' </summary>
    Public loginResult As AuthenticationResult
    ''' <summary>
    ''' Path suffix that redirect locations and the browser address are compared against with
    ''' EndsWith to detect a finished web sign-in.
    ''' </summary>
    Private Const successPage As String = "/authenticate/success"
    ''' <summary>
    ''' Seconds past minDisplayTime after which the timer gives up on the sign-in page and switches
    ''' to offline login.
    ''' </summary>
    Const LOGIN_PAGE_TIMEOUT As Integer = 20


    ''' <summary>
    ''' Declared WithEvents so the DoWork and RunWorkerCompleted handlers below are wired through
    ''' Handles clauses.
    ''' </summary>
    Private WithEvents LoginWorker As New BackgroundWorker
    ''' <summary>
    ''' Starts at 1,1 (unscaled); ScaleControl replaces it, and pnlTitle_Paint uses it to place the
    ''' title text.
    ''' </summary>
    Private ScaleFactor As SizeF = New SizeF(1.0!, 1.0!)
    ''' <summary>
    ''' Set by CheckPageLoad; CheckLoginPage needs both this and minTimePassed before it reveals the
    ''' browser.
    ''' </summary>
    Private pageLoaded As Boolean = False

    ''' <summary>
    ''' Set when the main frame loads with a bad status or the timer times out; once true,
    ''' CheckPageLoad ignores every later load.
    ''' </summary>
    Private pageLoadFailed As Boolean = False
    Private minTimePassed As Boolean = False
    ''' <summary>
    ''' The timer measures two things from this instant: the earliest time the browser may be shown,
    ''' and the timeout at this time plus LOGIN_PAGE_TIMEOUT. ProxyAuthentication_Handler moves it
    ''' to pause or shorten that timeout.
    ''' </summary>
    Private minDisplayTime As DateTime

    ''' <summary>
    ''' The small form size saved before growing to browser size. Empty (0,0) means the browser was
    ''' never shown, so StartRestoreSmallSize leaves the size alone.
    ''' </summary>
    Private oldSize As New Size(0, 0)
    ''' <summary>
    ''' Browser-mode size in unscaled pixels; ScaleControl multiplies it by each DPI factor it
    ''' receives.
    ''' </summary>
    Private loginSize As Size = New Size(830, 570)
    ''' <summary>
    ''' Shared. When True, DoWork skips reading cookies and reports Succeeded, relying on the
    ''' LoginWithCookie call StartLogin already made. btnContinue_Click sets it.
    ''' </summary>
    Public Shared Property AutoSignIn As Boolean = False
    ''' <summary>
    ''' Auto-implemented, so its implicit backing field is _UserAccount; the code below writes that
    ''' field as _userAccount. Each successful path therefore leaves its account here, visible to
    ''' every instance.
    ''' </summary>
    Public Shared Property UserAccount As IUserAccount

    ''' <summary>
    ''' Nothing until DisplayLoginPage creates it. WithEvents lets the Load* handlers below attach
    ''' as soon as it is assigned.
    ''' </summary>
    Private WithEvents brwLogin As CefSharp.WinForms.ChromiumWebBrowser

    <DllImport("user32.dll", EntryPoint:="SetWindowText", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function SetWindowText(ByVal hwnd As IntPtr, ByVal lpString As String) As Boolean
    End Function

    ''' <summary>
    ''' Hooks the channel manager, sets the custom-paint styles, stamps the window title, then
    ''' configures and starts CEF before any browser control exists.
    ''' </summary>
    Sub New()
        InitializeComponent()
        ' Assigning the WithEvents field hooks channelmanager_DevicesChanged, so plugging in a
        ' licensed receiver while the form is open ends the login.
        channelmanager = ResponseDevices.m_oResponseSource.ChannelManager
        ' Needed for the owner-drawn title and buttons; StartRestoreSmallSize applies the same
        ' styles again.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()

        'Need to force reload of icon when Win7 title bar is restored
        SetWindowText(CType(Handle.ToInt32(), IntPtr), My.Application.Info.ProductName)
        ' Fills the version label from the localized format string and the assembly's product
        ' version.
        lblVersion.Text = Common.DisplayString(My.Resources.Localization.LoginVersion, Me.ProductVersion)
        ' Initialize the embedded browser
        Dim cefsettings As New CefSharp.WinForms.CefSettings()
        ' GPU acceleration is turned off for the embedded browser.
        cefsettings.DisableGpuAcceleration()
        Cef.EnableHighDPISupport()
        ' Debug mode gets verbose CEF logging; otherwise only errors are logged.
        If TTConfig.DebugMode Then
            cefsettings.LogSeverity = LogSeverity.Verbose
        Else
            cefsettings.LogSeverity = LogSeverity.Error
        End If
        ' Handles the file:// url
        cefsettings.CefCommandLineArgs.Add("allow-universal-access-from-files", "1")
        cefsettings.CefCommandLineArgs.Add("allow-file-access-from-files", "1")
        ' The CEF log and cache live under the roaming AppData folder, below the application's own
        ' TurningPoint8 directory.
        cefsettings.LogFile = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TurningPoint8\Repositories\browserlog.txt")
        cefsettings.CachePath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TurningPoint8")
        ' Must run before any ChromiumWebBrowser is created; DisplayLoginPage depends on it.
        Cef.Initialize(cefsettings)
    End Sub

    ''' <summary>
    ''' Tries stored cookies first. If they log in, the auto sign-in panel asks the user to
    ''' continue; no cookies, a failed login or any exception all lead to the landing page.
    ''' </summary>
    Private Sub StartLogin()
        lblStatus.Text = My.Resources.Localization.ConnectingServer
        ' The account library must be initialized before any login call; its user store is a JSON
        ' file in the repository data directory.
        TurningAccount.Initialize(TTConfig.GatewayUrl + "/account-api", TTConfig.AccountServerUrl, "YOUR_CLIENT_ID",
                                   Lorvonia.Repository.Repository.RepositoryDataDirectory + "userstore.json")
        Try
            ' Tries the specific stored authentication first and falls back to the generic one;
            ' Nothing from both means no cookies are stored.
            Dim cookies As List(Of Net.Cookie) = Utilities.RetreiveAuthentication()
            If cookies Is Nothing Then
                cookies = Utilities.RetreiveGenericAuthentication()
            End If

            If Not cookies Is Nothing Then
                ' This local shadows the loginResult field. The result only chooses which panel to
                ' show and is not published.
                Dim loginResult As AuthenticationResult = TurningAccount.LoginWithCookie(cookies)
                If loginResult = AuthenticationResult.Succeeded Then
                    ' redirect to auto sign-in
                    SwitchToAutoSignIn()
                Else
                    DisplayLandingPage()
                End If
            Else
                DisplayLandingPage()
            End If
        Catch ex As Exception
            ' General web error
            DisplayLandingPage()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the Sign In and Guest choices and hides every other panel. btnLogin is hidden because
    ''' the landing panel has its own buttons.
    ''' </summary>
    Private Sub DisplayLandingPage()
        pnlLanding.Visible = True
        btnSignIn.Focus()
        pnlStatus.Visible = False
        pnlOfflineLogin.Visible = False
        pnlRegions.Visible = False
        pnlAutoSignIn.Visible = False
        btnLogin.Enabled = False
        btnLogin.Visible = False
        btnSignIn.Focus()

    End Sub

    ''' <summary>
    ''' Builds the device sign-in URL from saved settings. Example: organization "org1" and user
    ''' "42" give ".../authenticate/device?organizationId=org1&amp;userId=42". With only a user it
    ''' gives "?userId=42", because "&amp;" is added only when params is already non-Nothing; with
    ''' neither, no query string is added.
    ''' </summary>
    Private Sub DisplayLoginPage()
        Dim url = TTConfig.AccountServerUrl + "/authenticate/device"
        Dim params As String = Nothing
        If Not String.IsNullOrEmpty(Common.g_oSettings.loginOrganization) Then
            params = "organizationId=" + Common.g_oSettings.loginOrganization
        End If
        If Not String.IsNullOrEmpty(Common.g_oSettings.lastUserId) Then
            If Not params Is Nothing Then
                params += "&"
            End If
            params += "userId=" + Common.g_oSettings.lastUserId
        End If
        If Not String.IsNullOrEmpty(params) Then
            url += "?" + params
        End If

        ' Each call creates a fresh browser that starts loading the URL right away.
        Me.brwLogin = New CefSharp.WinForms.ChromiumWebBrowser(url)

        brwLogin.Dock = DockStyle.Fill
        pnlBrowser.Controls.Add(brwLogin)
        brwLogin.BringToFront()

        ' Delete the browser cookies (ensure any old cookies that aren't part of the login process are deleted)
        Cef.GetGlobalCookieManager().DeleteCookies()


        ' The UI language is handed to the request handler for the page requests it handles.
        Dim language As String = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        ' The request handler raises ProxyAuthentication and Redirect on CEF threads, which is why
        ' those handlers marshal to the UI thread.
        brwLogin.MenuHandler = New myMenuHandler()
        brwLogin.LifeSpanHandler = New myLifeSpanHandler()
        Dim reqhandler As New myRequestHandler(language)
        AddHandler reqhandler.ProxyAuthentication, AddressOf ProxyAuthentication_Handler
        AddHandler reqhandler.Redirect, AddressOf Redirect_Handler
        brwLogin.RequestHandler = reqhandler
        ' The keyboard handler reports the offline shortcut, which switches the form to offline
        ' login.
        Dim keyboardhandler As New myKeyboardHandler()
        AddHandler keyboardhandler.OfflineShortCutPreseed, AddressOf OfflineShortCutPressed_Handler
        brwLogin.KeyboardHandler = keyboardhandler

        ' The status panel stays visible while the browser loads behind pnlMain; SwitchToBrowser
        ' reveals the browser later.
        pnlStatus.Visible = True
        pnlLanding.Visible = False
        pnlOfflineLogin.Visible = False
        pnlRegions.Visible = False
        pnlAutoSignIn.Visible = False
        btnLogin.Enabled = False
        ' Starts both clocks: the browser shows on the first tick after it has loaded and this
        ' time has passed, and offline mode takes over 20 seconds after it.
        minDisplayTime = Now
        tmrLoginTimeout.Enabled = True

    End Sub


    ''' <summary>
    ''' Loads the list of regions into the combo box and shows the region panel. If a proxy demands
    ''' credentials, the load is retried for as long as the user supplies them; a cancel or any
    ''' other error shows a message and closes the form.
    ''' </summary>
    Private Sub StartRegions()
        lblStatus.Text = My.Resources.Localization.LoadingRegions
        ' Lets the status label paint before the blocking network call.
        Application.DoEvents() ' ensures the image is viewable before connection is made
        Try
            Dim configList As List(Of System.Collections.DictionaryEntry) = Nothing
            Dim fetching As Boolean = True
            ' The loop repeats only after new proxy credentials have been applied; every other
            ' outcome either ends it or throws.
            While fetching
                Try
                    configList = TTConfig.LoadConfigList()
                    fetching = False
                Catch ex As Exception
                    ' Detection relies on the exact text of the exception message.
                    If ex.Message = "Proxy Authentication Required" Then
                        If DisplayProxyLogin() Then
                            TTLog.LogMessage(TTLog.LogEventType.Debug, "Creating Proxy credentials")
                            ' Credentials are read from frmProxyLogin after the dialog closes with
                            ' OK.
                            Dim networkCreds = New NetworkCredential(frmProxyLogin.ProxyUser, frmProxyLogin.ProxyPassword)
                            ' The same credentials go to both the default web proxy and
                            ' ResponseWareServer, so both kinds of traffic can pass the proxy.
                            WebRequest.DefaultWebProxy.Credentials = networkCreds
                            ResponseWareServer.SetCredentials(networkCreds)
                        Else
                            Throw ex
                        End If
                    Else
                        Throw ex
                    End If
                End Try
            End While
            ' Items are DictionaryEntry values; btnLogin_Click later passes the selected key to
            ' TTConfig.SetConfig.
            cboRegion.DisplayMember = "value"
            cboRegion.ValueMember = "key"
            For Each region As System.Collections.DictionaryEntry In configList
                cboRegion.Items.Add(region)
            Next
            ' Needs at least one region. With an empty list, setting index 0 throws
            ' ArgumentOutOfRangeException, which the outer Catch turns into the error message and
            ' a close.
            cboRegion.SelectedIndex = 0
            SwitchToRegion()

        Catch ex As Exception
            TTMsgBox.ShowForm(My.Resources.Localization.CannotLoadRegionsErrorMessage, MsgBoxStyle.OkOnly, "")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Records the scale factor and scales the browser-mode size with it. Example: a factor of 1.25
    ''' gives 1037.5 x 712.5, which the conversion to Integer rounds to even as 1038 x 712. Each
    ''' call multiplies the current value again.
    ''' </summary>
    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        ScaleFactor = factor
        loginSize = New Size(loginSize.Width * factor.Width, loginSize.Height * factor.Height)
        MyBase.ScaleControl(factor, specified)
    End Sub

    ''' <summary>
    ''' Called from the browser's request handler and from the worker's completion. It pushes
    ''' minDisplayTime 30 minutes ahead so the timer neither reveals the page nor times out while
    ''' the dialog is open. If the user declines, it moves minDisplayTime 10 seconds into the past,
    ''' so the timeout comes 10 seconds after now instead of 20; if the user accepts, timing
    ''' restarts from now.
    ''' </summary>
    Private Sub ProxyAuthentication_Handler(ByVal realm As String, ByRef result As Boolean)
        minDisplayTime = Now.AddMinutes(30)
        frmProxyLogin.Realm = realm
        ' Runs the dialog on the UI thread and blocks the caller until it closes. The delegate is
        ' a Sub bound to a Function, so the dialog's return value is dropped and the answer is
        ' read from frmProxyLogin.UseCredentials instead.
        Me.Invoke(_DisplayProxyLogin)
        result = frmProxyLogin.UseCredentials
        If result = False Then
            minDisplayTime = Now.AddSeconds(-10)
        Else
            minDisplayTime = Now
        End If
    End Sub

    ''' <summary>
    ''' The timer's Enabled state doubles as a "not yet shown" flag, so the browser is revealed only
    ''' once.
    ''' </summary>
    Private Sub CheckLoginPage()
        If pageLoaded AndAlso minTimePassed AndAlso tmrLoginTimeout.Enabled Then
            'got the login page
            tmrLoginTimeout.Enabled = False ' make sure we don't call this more than once due to race conditions between browser load completing and min time to display passing
            SwitchToBrowser()
        End If
    End Sub

    ''' <summary>
    ''' Turns the borderless status window into a sizable browser window at loginSize, centered on
    ''' where the small form was. It is hidden during the change so the intermediate states are not
    ''' drawn.
    ''' </summary>
    Private Sub SwitchToBrowser()
        ' need to avoid showing the form 
        Me.Visible = False
        ' change to a normal window and show icon and buttons
        FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        ShowIcon = True
        MinimizeBox = True
        MaximizeBox = True
        ControlBox = True
        pnlMain.Visible = False

        oldSize = Me.Size
        ' An empty MaximumSize removes the limit, so the larger size can be applied.
        Me.MaximumSize = New Size
        Me.Size = loginSize
        Me.MinimumSize = loginSize

        ' Example: a 400x300 form at (100,100) growing to 830x570 moves to Left = 100 +
        ' (400-830)/2 = -115, keeping the same center.
        Me.Location = New Point(Me.Left + (oldSize.Width - Me.Width) / 2, Me.Top + (oldSize.Height - Me.Height) / 2)

        brwLogin.Focus()
        Me.Visible = True
        Me.Activate()

        ' With no accept button, Enter goes to the web page instead of triggering a form button.
        Me.AcceptButton = Nothing

    End Sub

    ''' <summary>
    ''' Lets CEF threads run SwitchToOffline on the UI thread through Invoke.
    ''' </summary>
    Private _SwitchToOffline As SwitchToOfflineDelegate = AddressOf SwitchToOffline
    Private Delegate Sub SwitchToOfflineDelegate(ByVal fromBrowser As Boolean)
    ''' <summary>
    ''' fromBrowser is True when the browser may already be on screen and the window has to shrink
    ''' back first. The timeout passes False because the timer is still enabled only while the
    ''' browser has not been shown.
    ''' </summary>
    Private Sub SwitchToOffline(ByVal fromBrowser As Boolean)
        If fromBrowser Then
            StartRestoreSmallSize()
        End If
        prgConnecting.Visible = False
        ' Stops the timer so no later tick times out again or reveals the browser.
        tmrLoginTimeout.Enabled = False
        pnlStatus.Visible = False
        btnLogin.Enabled = False
        btnLogin.Text = My.Resources.Localization.SIGNIN
        btnLogin.Visible = True
        pnlOfflineLogin.Visible = True
        txtEmail.Focus()
    End Sub

    ''' <summary>
    ''' Shows the region picker and turns btnLogin into the Set Region button.
    ''' </summary>
    Private Sub SwitchToRegion()
        pnlRegions.Visible = True
        pnlStatus.Visible = False
        pnlOfflineLogin.Visible = False
        pnlAutoSignIn.Visible = False
        btnLogin.Text = My.Resources.Localization.SETREGION
        btnLogin.Enabled = True
        btnLogin.Visible = True
    End Sub

    ''' <summary>
    ''' Greets the user by the names the account library loaded during the cookie login in
    ''' StartLogin; Continue finishes the login.
    ''' </summary>
    Private Sub SwitchToAutoSignIn()
        pnlRegions.Visible = False
        pnlStatus.Visible = False
        pnlOfflineLogin.Visible = False
        pnlAutoSignIn.Visible = True

        lblHello.Text = Common.DisplayString(My.Resources.Localization.AutoSignInHello,
             TurningAccountLib.TurningAccount.FirstName, TurningAccountLib.TurningAccount.LastName)
        lnkSignOut.Text = Common.DisplayString(My.Resources.Localization.AutoSignInSignOut,
             TurningAccountLib.TurningAccount.FirstName)
        btnContinue.Focus()
    End Sub

    ''' <summary>
    ''' Reverses SwitchToBrowser: back to a borderless window at the saved small size, recentered,
    ''' with the browser panel hidden and the loading status shown. Every successful path calls it.
    ''' </summary>
    Private Sub StartRestoreSmallSize()
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Visible = False
        ' change to a normal window and show icon and buttons
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ShowIcon = False
        ' MinimumSize is cleared first; otherwise the browser-size minimum would stop the form
        ' from shrinking.
        Me.MinimumSize = New Size()
        MinimizeBox = False
        MaximizeBox = False
        ControlBox = False

        Dim browserSize = Me.Size
        ' oldSize stays empty when the browser was never shown (for example with a receiver
        ' license), so the current size is kept.
        If Not oldSize.IsEmpty Then
            Me.Size = oldSize
            ' Recenters on the browser window's center, as in SwitchToBrowser but in the other
            ' direction.
            Me.Location = New Point(Me.Left + (browserSize.Width - Me.Width) / 2, Me.Top + (browserSize.Height - Me.Height) / 2)
        End If
        tmrLoginTimeout.Enabled = False

        pnlBrowser.Visible = False

        pnlBrowser.Enabled = False
        pnlMain.Visible = True

        lblStatus.Text = Common.DisplayString(My.Resources.Localization.LoadingTurningPoint, Application.ProductName)

        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()

        Me.Visible = True
        Me.Activate()
    End Sub

    ''' <summary>
    ''' The window shrinks first, then the cookie login starts in the background.
    ''' </summary>
    Private Sub SwitchToMain()
        StartRestoreSmallSize()
        Login()
    End Sub

    ''' <summary>
    ''' The Static flag is per form instance and is never reset here, so Login starts the worker at
    ''' most once. The proxy retry in the completion handler calls RunWorkerAsync directly instead.
    ''' </summary>
    Private Sub Login()
        Static working As Boolean = False
        ' keep track of the work - prevent the do work method from being run multiple times 
        If LoginWorker.IsBusy = False AndAlso working = False Then
            working = True
            Me.Cursor = Cursors.WaitCursor
            ' The close button stays disabled until the completion handler re-enables it on
            ' failure.
            btnClose.Enabled = False


            'run the background/thread login
            'The threaded login needs to not be run on the UX thread.
            'It does stuff like pop dialog boxes or blocks for long times on network timeout.
            LoginWorker.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user drag the borderless form by its title panel.
    ''' </summary>
    Private _isFormBeingDragged As Boolean = False
    Private _mouseDownX As Integer
    Private _mouseDownY As Integer
    Private Sub pnlTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTitle.MouseDown
        If e.Button = MouseButtons.Left Then
            _isFormBeingDragged = True
            _mouseDownX = e.X
            _mouseDownY = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Moves the form by the pointer's offset from where it was pressed. Example: pressed at (10,5)
    ''' and moved to (25,5), the form moves 15 px right; because the form follows the pointer, the
    ''' next event's e.X is back near 10.
    ''' </summary>
    Private Sub pnlTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTitle.MouseMove
        If _isFormBeingDragged Then
            Dim xy As New Point
            xy.X = Me.Location.X + (e.X - _mouseDownX)
            xy.Y = Me.Location.Y + (e.Y - _mouseDownY)
            Me.Location = xy
            xy = Nothing
        End If
    End Sub

    Private Sub pnlTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTitle.MouseUp
        If e.Button = MouseButtons.Left Then
            _isFormBeingDragged = False
        End If
    End Sub

    ''' <summary>
    ''' Enables Sign In when both fields are filled, or when the email is "guest" in any letter
    ''' case, since guest login needs no password.
    ''' </summary>
    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
        If txtEmail.Text.Length > 0 AndAlso txtPassword.Text.Length > 0 Then
            btnLogin.Enabled = True
        ElseIf UCase(txtEmail.Text) = "GUEST" Then
            btnLogin.Enabled = True
        Else
            btnLogin.Enabled = False
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        If txtEmail.Text.Length > 0 AndAlso txtPassword.Text.Length > 0 Then
            btnLogin.Enabled = True
        Else
            btnLogin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Records UnknownFailure as the outcome. Clearing the WithEvents field also unhooks
    ''' DevicesChanged.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        _loginResult = AuthenticationResult.UnknownFailure
        loginResult = _loginResult
        channelmanager = Nothing
    End Sub

    ''' <summary>
    ''' Draws the two-part title at positions scaled by ScaleFactor. Example: at 1.5, "Turning"
    ''' lands at (31.5, 4.5), which converts to (32, 4).
    ''' </summary>
    Private Sub pnlTitle_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTitle.Paint
        Using txtBrush As Brush = New SolidBrush(Color.FromArgb(172, 219, 240)),
              boldFont As New Font("Segoe UI", 10, FontStyle.Bold),
              regularFont As New Font("Segoe UI", 10)
            e.Graphics.DrawString("Turning", boldFont, txtBrush, New Point(21 * ScaleFactor.Width, 3 * ScaleFactor.Height))
            e.Graphics.DrawString("Point", regularFont, txtBrush, New Point(73 * ScaleFactor.Width, 3 * ScaleFactor.Height))
        End Using
    End Sub


    ''' <summary>
    ''' Runs on the worker thread. Unless AutoSignIn is set, it reads the browser's cookies for the
    ''' account server, waiting with no time limit for the visitor to finish. It keeps only the
    ''' account server's cookies and logs in with them. Any exception becomes ConnectionFailed, with
    ''' the exception kept for the completion handler.
    ''' </summary>
    Private Sub LoginWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles LoginWorker.DoWork
        Try
            If AutoSignIn = False Then
                ' get cookies from CefSdk - Cookie Manager

                Dim cookieHandler = New webviewCookies()

                Cef.GetGlobalCookieManager().VisitUrlCookies(TTConfig.AccountServerUrl, True, cookieHandler)

                While cookieHandler.IsDone = False
                    Application.DoEvents()
                End While

                If cookieHandler Is Nothing Then
                    TTMsgBox.ShowForm("Cookies list is not initiated.")
                    _loginResult = AuthenticationResult.LoginCancelled
                Else
                    ' A cookie-read error is shown and treated as a cancelled login.
                    If cookieHandler.Exception IsNot Nothing Then
                        TTExceptionForm.Display(cookieHandler.Exception, "Unable to read cookies")
                        _loginResult = AuthenticationResult.LoginCancelled
                        Exit Sub
                    End If

                    Dim index As Integer = 0

                    While index < cookieHandler.Cookies.Count
                        If TTConfig.AccountServerUrl.Contains(cookieHandler.Cookies(index).Domain) = False Then
                            cookieHandler.Cookies.RemoveAt(index)
                        Else
                            index += 1
                        End If
                    End While

                    Dim cookies As New List(Of System.Net.Cookie)
                    For Each aCookie In cookieHandler.Cookies
                        ' Only name and value are carried over; domain, path and expiry are
                        ' dropped.
                        cookies.Add(New System.Net.Cookie(aCookie.Name, aCookie.Value))
                    Next

                    _loginResult = TurningAccount.LoginWithCookie(cookies)
                End If
            Else
                ' StartLogin already logged in with the stored cookies, so this path reports
                ' success without contacting the server again.
                _loginResult = TurningAccount.AuthenticationResult.Succeeded
            End If
        Catch ex As Exception
            _loginResult = TurningAccount.AuthenticationResult.ConnectionFailed
            _loginException = ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. On success it creates the account and publishes the result. On
    ''' failure it shows a message suited to the exception and re-enables Close; a proxy 407 instead
    ''' asks for credentials and reruns the worker.
    ''' </summary>
    Private Sub LoginWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LoginWorker.RunWorkerCompleted
        If _loginResult = TurningAccount.AuthenticationResult.Succeeded OrElse _loginResult = TurningAccount.AuthenticationResult.LocalSucceeded Then
            If _loginResult = TurningAccount.AuthenticationResult.LocalSucceeded Then
                TTMsgBox.ShowForm(My.Resources.Localization.LocalLoginAlert)
            End If
            ' Writes the shared UserAccount through its backing field.
            _userAccount = New TurningUserAccount()
            loginResult = _loginResult
        Else
            Select Case _loginResult
                Case TurningAccount.AuthenticationResult.LoginCancelled
                    TTMsgBox.ShowForm(My.Resources.Localization.AuthenticationFailed,
                        MsgBoxStyle.OkOnly,
                        My.Resources.Localization.SignInFailed)
                Case Else
                    If TypeOf _loginException Is TurningAccountException Then
                        Dim lex As TurningAccountException = _loginException
                        ' A 407 response gets one credentials prompt. If the user accepts, the
                        ' worker reruns and this handler returns early, leaving the wait cursor
                        ' and the disabled Close button for the next completion.
                        If lex.StatusCode = Net.HttpStatusCode.ProxyAuthenticationRequired Then
                            Dim useNewCreds As Boolean = False
                            ProxyAuthentication_Handler("", useNewCreds)
                            If useNewCreds Then
                                Dim networkCreds = New NetworkCredential(frmProxyLogin.ProxyUser, frmProxyLogin.ProxyPassword)
                                WebRequest.DefaultWebProxy.Credentials = networkCreds
                                ResponseWareServer.SetCredentials(networkCreds)
                                LoginWorker.RunWorkerAsync()
                                Exit Sub
                            End If
                        End If
                        ' display login failed error
                        Dim msg = Common.DisplayString(My.Resources.Localization.AuthenticationHttpError,
                                                       System.Enum.GetName(GetType(System.Net.HttpStatusCode), lex.StatusCode),
                                                       lex.StatusCode,
                                                       lex.Url.ToString)
                        ' The message carries the status name, its number and the URL. Example: a
                        ' 404 shows "NotFound" and 404.
                        TTExceptionForm.DisplayError(_loginException, msg, My.Resources.Localization.SignInFailed)
                    ElseIf TypeOf _loginException Is Net.WebException Then
                        TTExceptionForm.DisplayError(_loginException,
                                                     _loginException.Message,
                                                     My.Resources.Localization.SignInFailed)
                    Else
                        TTExceptionForm.DisplayError(_loginException,
                                                     My.Resources.Localization.AuthenticationError,
                                                     My.Resources.Localization.SignInFailed)
                    End If
            End Select
            ' On failure the user can close the form again.
            btnClose.Enabled = True
            loginResult = _loginResult
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each tick checks two deadlines from minDisplayTime. Example: with minDisplayTime at
    ''' 10:00:00, a tick after 10:00:00 allows the browser to show once loaded, and a tick after
    ''' 10:00:20 stops loading and switches to offline.
    ''' </summary>
    Private Sub tmrLoginTimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoginTimeout.Tick
        If Now > minDisplayTime Then
            minTimePassed = True
            CheckLoginPage()
        End If
        If Now > minDisplayTime.AddSeconds(LOGIN_PAGE_TIMEOUT) Then
            ' brwLogin exists here because only DisplayLoginPage enables this timer.
            Me.brwLogin.GetBrowser.StopLoad()
            pageLoadFailed = True
            SwitchToOffline(False)
        End If
    End Sub

    'if Yes, we already logged in so close the form
    Private Sub frmLogin_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        'this prevents the event from being called more than once
        Static working As Boolean = False
        ' The Static flag is per instance, so the rest runs only on the first activation.
        If working = True Then Exit Sub Else working = True
        ' The field is shared, so an account left by an earlier instance counts and skips the
        ' login.
        If Not _userAccount Is Nothing Then
            btnClose.Enabled = True
            Me.loginResult = AuthenticationResult.LocalSucceeded
            StartRestoreSmallSize()
        Else
            If ResponseDevices.m_oResponseSource.ChannelManager.HasReceiverLicense Then
                btnClose.Enabled = True
                Dim ReceiverAccount = New ReceiverUserAccount(ResponseDevices.m_oResponseSource.ChannelManager.LicensedReceiver, ResponseDevices.m_oResponseSource.ChannelManager.ReceiverLicense)
                ' When GiveReceiverWarning returns True for the license expiry date, the license
                ' is downgraded and the user is told it expired.
                If Common.g_oSettings.GiveReceiverWarning(ReceiverAccount.LicenseExpiration.Date) Then
                    ResponseDevices.m_oResponseSource.ChannelManager.DowngradeLicense(ResponseDevices.m_oResponseSource.ChannelManager.LicensedReceiver)
                    TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.OfflineLicenseExpired, Lorvonia.Repository.Repository.TurningPhoneNumber))
                End If
                _userAccount = ReceiverAccount
                Me.loginResult = AuthenticationResult.LocalSucceeded
                StartRestoreSmallSize()
            Else
                ' With a configuration, an outdated one is refreshed first (retrying behind a
                ' proxy while credentials are given), then the login starts. Unlike StartRegions,
                ' a failed refresh only stops retrying and carries on with the existing
                ' configuration.
                If TTConfig.HasConfig Then
                    If Not TTConfig.IsConfigUptodate Then
                        Dim fetching As Boolean = True
                        While fetching
                            Try
                                TTConfig.UpdateConfig()
                                fetching = False
                            Catch ex As Exception
                                If ex.Message = "Proxy Authentication Required" Then
                                    If DisplayProxyLogin() Then
                                        Dim networkCreds = New NetworkCredential(frmProxyLogin.ProxyUser, frmProxyLogin.ProxyPassword)
                                        WebRequest.DefaultWebProxy.Credentials = networkCreds
                                        ResponseWareServer.SetCredentials(networkCreds)
                                    Else
                                        fetching = False
                                    End If
                                Else
                                    fetching = False
                                End If
                            End Try
                        End While
                    End If
                    StartLogin()
                Else
                    StartRegions()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releases the browser control once the form is gone.
    ''' </summary>
    Private Sub frmLogin_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not brwLogin Is Nothing Then
            brwLogin.Dispose()
            brwLogin = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Every close, however triggered, runs the close button's reset.
    ''' </summary>
    Private Sub frmLogin_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        btnClose_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Forgets the stored authentication so the next start cannot auto sign in.
    ''' </summary>
    Private Sub lnkSignOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSignOut.Click
        Utilities.ClearAuthentication()
        DisplayLandingPage()
    End Sub


    ''' <summary>
    ''' AutoSignIn makes DoWork report success without reading cookies, since StartLogin already
    ''' logged in.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        AutoSignIn = True
        Login()
    End Sub

    Private _ContinueIsPressed As Boolean = False ' MouseDown
    Private _loginIsPressed As Boolean = False ' MouseDown

    Private Sub btnContinue_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnContinue.MouseDown
        If e.Button = MouseButtons.Left Then
            _ContinueIsPressed = True
        End If
    End Sub

    Private Sub btnContinue_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnContinue.MouseUp
        _ContinueIsPressed = False
    End Sub

    ''' <summary>
    ''' Shared owner-draw routine for Continue, Login and Sign In. It fills and outlines a rounded
    ''' rectangle (grey when disabled, a lighter blue under the pointer, dark blue otherwise),
    ''' centers the text in white, and adds a focus rectangle inset by 2 px when focused.
    ''' </summary>
    Private Sub PaintButton(ByVal sender As System.Windows.Forms.Button,
                            ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim p As New Point(0, 0)
        Dim topRight As New Point(0, btnContinue.DisplayRectangle.Height)

        ' Set Brush/Pen with current color fill always
        Dim myBrush As Brush
        Dim myPen As Pen

        If Not sender.Enabled Then
            myBrush = New SolidBrush(Color.FromArgb(-10921637)) ' grey fade
            myPen = New Pen(Color.FromArgb(-10921637))
        ElseIf (sender.ClientRectangle.Contains(sender.PointToClient(MousePosition))) Then
            myBrush = New SolidBrush(Color.FromArgb(-15188658)) ' light blue
            myPen = New Pen(Color.FromArgb(-15188658))
        Else
            myBrush = New SolidBrush(Color.FromArgb(-14914929)) ' dark blue
            myPen = New Pen(Color.FromArgb(-14914929)) ' dark blue
        End If

        ' Prevent pen to be cut in the drawing by reducing the drawing area by the pen-thickness
        Dim pageRect As Rectangle = sender.DisplayRectangle
        ' DrawRoundedRectangle draws its right and bottom edges at X+Width and Y+Height, so
        ' shrinking by 1 keeps them inside the control.
        pageRect.Height -= 1
        pageRect.Width -= 1
        ' 8 is the diameter of each corner arc, in both the fill and the outline.
        FillRoundedRectangle(e.Graphics, pageRect, 8, myBrush)

        DrawRoundedRectangle(e.Graphics, pageRect, 8, myPen)

        Dim strFormat As StringFormat = New StringFormat
        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center

        ' Draw Text Always white
        e.Graphics.DrawString(sender.Text,
                              sender.Font,
                              Brushes.White,
                              pageRect,
                              strFormat)
        strFormat.Dispose()
        myBrush.Dispose()
        myPen.Dispose()

        If sender.Focused Then
            Dim rect As Rectangle = sender.ClientRectangle
            rect.Inflate(-2, -2) ' Don't overwrite the buttons border
            ControlPaint.DrawFocusRectangle(e.Graphics, rect, Color.White, Color.Transparent)
        End If

    End Sub

    Private Sub btnContinue_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnContinue.Paint
        PaintButton(sender, e)
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim SignInResult As AuthenticationResult

        If pnlOfflineLogin.Visible Then
            If UCase(txtEmail.Text) = "GUEST" Then
                loginResult = AuthenticationResult.LocalSucceeded
                _userAccount = New GuestUserAccount()
            Else
                SignInResult = TurningAccount.LoginOffline(txtEmail.Text, txtPassword.Text)
                ' account with email address not found or password is wrong
                Select Case SignInResult
                    Case AuthenticationResult.LocalSucceeded
                        ' logged in
                        _userAccount = New TurningUserAccount()
                        loginResult = SignInResult
                    Case AuthenticationResult.NoStoreFound ' 200
                        TTMsgBox.ShowForm(My.Resources.Localization.NoStoreFound, MsgBoxStyle.OkOnly, My.Resources.Localization.SignInFailed)
                    Case AuthenticationResult.LocalLoginFailed ' 201
                        TTMsgBox.ShowForm(My.Resources.Localization.LocalAuthenticationFailed,
                            MsgBoxStyle.OkOnly,
                            My.Resources.Localization.SignInFailed)
                End Select
            End If
        ElseIf pnlRegions.Visible Then
            TTConfig.SetConfig(cboRegion.SelectedItem.key)
            StartLogin()
        End If
    End Sub

    Private Sub btnLogin_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLogin.MouseDown
        If e.Button = MouseButtons.Left Then
            _loginIsPressed = True
        End If
    End Sub

    Private Sub btnLogin_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLogin.MouseUp
        _loginIsPressed = False
    End Sub

    Private Sub btnLogin_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnLogin.Paint
        PaintButton(sender, e)
    End Sub

    ''' <summary>
    ''' Fills four quarter-circle pies at the corners and three bands between them. Example: r =
    ''' (0,0,100,30) and d = 8 put the pies at (0,0), (92,0), (0,22) and (92,22); the top band spans
    ''' x 4..96, y 0..4, the middle band full width, y 4..26, and the bottom band x 4..96, y 26..30.
    ''' </summary>
    Public Sub FillRoundedRectangle(ByVal g As System.Drawing.Graphics, ByVal r As Rectangle, ByVal d As Integer, ByVal b As Brush)
        Dim s As SmoothingMode = g.SmoothingMode
        ' The caller's smoothing mode is saved here and restored at the end.
        g.SmoothingMode = SmoothingMode.HighSpeed
        'Draw Topleft, TopRight, BottomLeft, Bottomright
        g.FillPie(b, r.X, r.Y, d, d, 180, 90)
        g.FillPie(b, r.X + r.Width - d, r.Y, d, d, 270, 90)
        g.FillPie(b, r.X, r.Y + r.Height - d, d, d, 90, 90)
        g.FillPie(b, r.X + r.Width - d, r.Y + r.Height - d, d, d, 0, 90)

        'Draw rectangles
        g.FillRectangle(b, r.X + d \ 2, r.Y, r.Width - d, d \ 2)
        g.FillRectangle(b, r.X, r.Y + d \ 2, r.Width, r.Height - d)
        g.FillRectangle(b, r.X + d \ 2, r.Y + r.Height - d \ 2, r.Width - d, d \ 2)
        g.SmoothingMode = s
    End Sub

    ''' <summary>
    ''' Draws the four corner arcs and the straight edges between them; each edge starts and ends
    ''' d/2 in from the corners. It uses whatever smoothing mode the Graphics already has.
    ''' </summary>
    Public Sub DrawRoundedRectangle(ByVal g As System.Drawing.Graphics, ByVal r As Rectangle, ByVal d As Integer, ByVal p As Pen)
        ' Draw the arcs
        g.DrawArc(p, r.X, r.Y, d, d, 180, 90)
        g.DrawLine(p, r.X + d \ 2, r.Y, r.X + r.Width - d \ 2, r.Y)
        g.DrawArc(p, r.X + r.Width - d, r.Y, d, d, 270, 90)

        g.DrawLine(p, r.X, r.Y + d \ 2, r.X, r.Y + r.Height - d \ 2)
        g.DrawLine(p, r.X + r.Width, r.Y + d \ 2, r.X + r.Width, r.Y + r.Height - d \ 2)

        g.DrawLine(p, r.X + d \ 2, r.Y + r.Height, r.X + r.Width - d \ 2, r.Y + r.Height)
        g.DrawArc(p, r.X, r.Y + r.Height - d, d, d, 90, 90)
        g.DrawArc(p, r.X + r.Width - d, r.Y + r.Height - d, d, d, 0, 90)
    End Sub

    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The two Enter checks are independent, so both run when both buttons qualify.
        If e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso btnLogin.Visible AndAlso btnLogin.Enabled Then
            btnLogin_Click(btnLogin, Nothing)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso btnContinue.Visible Then
            btnContinue_Click(btnContinue, Nothing)
        End If

        ' Ctrl+Alt+L opens the log viewer.
        If (e.KeyCode = Keys.L) AndAlso e.Control AndAlso e.Alt Then
            frmLogViewer.ShowLogViewer()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when every requested name appears as an account-server cookie whose value
    ''' is longer than 2 characters. It waits at most 2 seconds for the visitor, then checks
    ''' whatever was gathered. It removes found names from the caller's list. Example: {"A_T","I_T"}
    ''' with only A_T present leaves {"I_T"} and returns False.
    ''' </summary>
    Private Function HasCookies(ByVal cookieNames As List(Of String)) As Boolean
        Dim cookieHandler = New webviewCookies()
        Cef.GetGlobalCookieManager().VisitUrlCookies(TTConfig.AccountServerUrl, True, cookieHandler)

        Dim expireTime As DateTime = Now.AddSeconds(2)

        While cookieHandler.IsDone = False AndAlso Now < expireTime
            Application.DoEvents()
        End While

        If cookieHandler Is Nothing Then
            Return False
        Else
            If cookieHandler.Exception IsNot Nothing Then
                Return False
            End If
            Dim index As Integer = 0

            While index < cookieHandler.Cookies.Count
                If TTConfig.AccountServerUrl.Contains(cookieHandler.Cookies(index).Domain) AndAlso
                    cookieNames.Contains(cookieHandler.Cookies(index).Name) AndAlso
                     cookieHandler.Cookies(index).Value.Length > 2 Then
                    cookieNames.Remove(cookieHandler.Cookies(index).Name)
                End If
                index += 1
            End While
            If cookieNames.Count = 0 Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Remembers a success redirect so CheckPageLoad can act on it even if the page itself never
    ''' finishes loading.
    ''' </summary>
    Private _redirectPage As String

    Private _CheckPageLoad As CheckPageLoadDelegate = AddressOf CheckPageLoad

    ''' <summary>
    ''' Raised by the request handler on a CEF thread. BeginInvoke queues the check on the UI thread
    ''' without blocking the request.
    ''' </summary>
    Private Sub Redirect_Handler(location As String)
        TTLog.LogMessage(TTLog.LogEventType.Info, "Login redirect", location)
        If location.EndsWith(successPage) Then
            ' At times we can't find the page, even though it's the account success page which means they are authenticated.
            _redirectPage = location
            Me.BeginInvoke(_CheckPageLoad)
        End If
    End Sub

    Private Delegate Sub CheckPageLoadDelegate()
    ''' <summary>
    ''' Runs on the UI thread after a load finishes or a success redirect arrives. It marks the page
    ''' loaded, which may reveal the browser, then looks for a finished sign-in in order: the
    ''' recorded redirect, the current address, then the A_T and I_T cookies. Any match leads to
    ''' SwitchToMain.
    ''' </summary>
    Private Sub CheckPageLoad()
        If pageLoadFailed Then
            Exit Sub
        End If
        pageLoaded = True
        CheckLoginPage()
        If Not String.IsNullOrEmpty(_redirectPage) AndAlso _redirectPage.EndsWith(successPage) Then
            TTLog.LogMessage(TTLog.LogEventType.Info, "Success Page Redirect")
            SwitchToMain()
            Exit Sub
        End If
        ' The null-conditional gives Nothing when there is no browser or address, and If treats
        ' Nothing as False.
        If brwLogin?.Address?.EndsWith(successPage) Then
            TTLog.LogMessage(TTLog.LogEventType.Info, "Success Page")
            SwitchToMain()
            Exit Sub
        End If
        If HasCookies(New List(Of String) From {"A_T", "I_T"}) Then
            TTLog.LogMessage(TTLog.LogEventType.Info, "Cookies")
            SwitchToMain()
            Exit Sub
        End If
        ' The bottom panel is shown only while the browser is away from the account server.
        If brwLogin?.Address?.Contains(TTConfig.AccountServerUrl) Then
            pnlBrowserBottom.Visible = False
        Else
            pnlBrowserBottom.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the proxy credentials dialog modally; OK means credentials were entered.
    ''' </summary>
    Private Function DisplayProxyLogin() As Boolean
        Dim proxyLogin = New frmProxyLogin()
        If proxyLogin.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function

    Private _exception As Exception

    Public ReadOnly Property Exception As Exception
        Get
            Return _exception
        End Get
    End Property

    ''' <summary>
    ''' A Sub delegate bound to a Function through a relaxed conversion, so Invoke discards the
    ''' Boolean result.
    ''' </summary>
    Private _DisplayProxyLogin As DisplayProxyLoginDelegate = AddressOf DisplayProxyLogin

    Private Delegate Sub DisplayProxyLoginDelegate()

    ''' <summary>
    ''' Raised on a CEF thread; Invoke switches to offline on the UI thread, shrinking the window
    ''' first.
    ''' </summary>
    Private Sub OfflineShortCutPressed_Handler()
        Me.Invoke(_SwitchToOffline, True)
    End Sub

    Private WithEvents channelmanager As TTChannelManager
    ''' <summary>
    ''' Handles a licensed receiver that appears while the form is open, the same way Activated
    ''' does. It also stops the timer so the browser can neither appear nor time out afterwards.
    ''' </summary>
    Private Sub channelmanager_DevicesChanged() Handles channelmanager.DevicesChanged
        If channelmanager.HasReceiverLicense Then
            btnClose.Enabled = True
            Dim ReceiverAccount = New ReceiverUserAccount(ResponseDevices.m_oResponseSource.ChannelManager.LicensedReceiver, ResponseDevices.m_oResponseSource.ChannelManager.ReceiverLicense)
            tmrLoginTimeout.Enabled = False
            If Common.g_oSettings.GiveReceiverWarning(ReceiverAccount.LicenseExpiration.Date) Then
                ResponseDevices.m_oResponseSource.ChannelManager.DowngradeLicense(ResponseDevices.m_oResponseSource.ChannelManager.LicensedReceiver)
                TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.OfflineLicenseExpired, Lorvonia.Repository.Repository.TurningPhoneNumber))
            End If
            _userAccount = ReceiverAccount
            Me.loginResult = AuthenticationResult.LocalSucceeded
            StartRestoreSmallSize()
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' !! Be carful when you are using a if/then construct as opposed to select.  Using if/then will involve a lot of messages.  Use select.
        Select Case m.Msg
            ' 0x218 is WM_POWERBROADCAST; wParam 7 and 8 are its resume notifications, after which
            ' devices are checked again.
            Case &H218
                Select Case m.WParam
                    Case 7, 8
                        ' Each qualifying message restarts the same timer, so a burst of messages
                        ' is handled once, in usbTimer_Tick.
                        usbTimer.Start()
                End Select
            ' 0x219 is WM_DEVICECHANGE.
            Case &H219
                'A new device has been "arrived" on the bus.   This event also happens anytime a device is disconnected.
                usbTimer.Start()
        End Select
        'make sure we keep processing the message
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Runs once per burst of device or power messages. If the executable file can no longer be
    ''' found, or checking it throws, it shows the disk removal message and exits the application.
    ''' Otherwise it rereads the response devices. The Static flag ends all work after the first
    ''' loss is detected.
    ''' </summary>
    Private Sub usbTimer_Tick(sender As Object, e As EventArgs) Handles usbTimer.Tick
        usbTimer.Stop()
        Static diskLost As Boolean = False
        If Not diskLost Then
            ' Only the first time a dislost is seen do any processing
            Try
                ' A missing executable means the drive the program runs from is gone.
                diskLost = Not System.IO.File.Exists(Application.ExecutablePath)
            Catch ex As Exception
                diskLost = True
            End Try
            If diskLost Then
                TTMsgBox.ShowForm(My.Resources.Localization.DiskRemovalMessage)
                My.Application.Terminating = True
                Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                Application.Exit()
            Else
                ResponseDevices.ReadDevices()
            End If
        End If
    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registers this form with the response source through ChangeSyncSource when the form
        ' loads.
        ResponseDevices.m_oResponseSource.ChangeSyncSource(Me)
    End Sub

    ''' <summary>
    ''' Opens the embedded sign-in page.
    ''' </summary>
    Private Sub btnSignIn_Click(sender As Object, e As EventArgs) Handles btnSignIn.Click
        DisplayLoginPage()
    End Sub

    ''' <summary>
    ''' Guest login needs no network and no credentials.
    ''' </summary>
    Private Sub btnGuestMode_Click(sender As Object, e As EventArgs) Handles btnGuestMode.Click
        Me.loginResult = AuthenticationResult.LocalSucceeded
        _userAccount = New GuestUserAccount()
    End Sub

    ''' <summary>
    ''' Matches the border to the form's background so the button draws without a visible border,
    ''' and draws a focus rectangle inside it.
    ''' </summary>
    Private Sub btnGuestMode_Paint(ByVal sender As Button, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnGuestMode.Paint
        'Code to Style the Return/Continue Buttons
        sender.FlatAppearance.BorderColor = Me.BackColor
        ' Add a focus Rectangle
        If sender.Focused Then
            Dim rect As Rectangle = sender.ClientRectangle
            rect.Inflate(-2, -2) ' Don't overwrite the buttons border
            ControlPaint.DrawFocusRectangle(e.Graphics, rect)
        End If
    End Sub

    Private Sub btnSignIn_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnSignIn.Paint
        PaintButton(sender, e)
    End Sub

    ''' <summary>
    ''' Forgets the saved organization and reloads the bare device sign-in URL. The userId parameter
    ''' is dropped too, since no query string is added.
    ''' </summary>
    Private Sub btnReturn_Click(sender As Object, e As EventArgs) Handles btnReturn.Click
        Common.g_oSettings.loginOrganization = Nothing
        Common.g_oSettings.SaveSystemSettings()

        'Navigate back to the login url
        brwLogin.Load(TTConfig.AccountServerUrl + "/authenticate/device")
    End Sub

    ''' <summary>
    ''' Only logs the error; the page is treated as failed by FrameLoadEnd or by the timeout.
    ''' </summary>
    Private Sub brwLogin_LoadError(sender As Object, e As CefSharp.LoadErrorEventArgs) Handles brwLogin.LoadError
        TTLog.LogMessage(TTLog.LogEventType.Error, e.ErrorText + " accessing " + e.FailedUrl)
    End Sub
    ''' <summary>
    ''' CEF raises this on its own thread, so the page check is queued on the UI thread.
    ''' </summary>
    Private Sub brwLogin_LoadingStateChanged(sender As Object, e As CefSharp.LoadingStateChangedEventArgs) Handles brwLogin.LoadingStateChanged
        If Not e.IsLoading Then
            TTLog.LogMessage(TTLog.LogEventType.Debug, "Page Load Finished")
            Me.BeginInvoke(_CheckPageLoad)
        End If
    End Sub
    Private Sub brwLogin_FrameLoadStart(sender As Object, e As CefSharp.FrameLoadStartEventArgs) Handles brwLogin.FrameLoadStart
        If e.Frame.IsMain Then
            TTLog.LogMessage(TTLog.LogEventType.Debug, "Loading '" + e.Url + "'")
        Else
            TTLog.LogMessage(TTLog.LogEventType.Debug, "Loading subframe '" + e.Url + "'")
        End If
    End Sub
    ''' <summary>
    ''' Only the main frame decides success. A status below 200 or above 400 marks the page failed
    ''' and switches to offline. Example: 500 or 404 fails, while 400 itself still counts as loaded.
    ''' </summary>
    Private Sub brwLogin_FrameLoadEnd(sender As Object, e As CefSharp.FrameLoadEndEventArgs) Handles brwLogin.FrameLoadEnd
        If e.Frame.IsMain Then
            If e.HttpStatusCode < 200 OrElse e.HttpStatusCode > 400 Then
                ' error loading the page
                TTLog.LogMessage(TTLog.LogEventType.Error, "Load failed '" + e.Url + "'")
                pageLoadFailed = True
                ' Invoke blocks the CEF thread until the switch to offline is done.
                Me.Invoke(_SwitchToOffline, True)
            Else
                TTLog.LogMessage(TTLog.LogEventType.Debug, "Loaded '" + e.Url + "'")
            End If
        Else
            TTLog.LogMessage(TTLog.LogEventType.Debug, "Loading subframe '" + e.Url + "'")
        End If
    End Sub

    Private Sub btnGuestMode_Paint(sender As Object, e As PaintEventArgs) Handles btnGuestMode.Paint

    End Sub
End Class
End Namespace
