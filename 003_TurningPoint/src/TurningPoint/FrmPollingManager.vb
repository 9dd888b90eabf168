' Runs the polling launch screen that the main window hosts as an iTTPhoenixChild. The left side
' lists courses and a directory of question lists and slide files; selection handlers keep
' _selectedQuestionList and _currentDirectory current for the launch code. The right side shows
' three owner-painted launch panels, and hover or focus sets selectedPanel, which a short timer
' turns into repaints. Every launch goes through LaunchPollingApplication: it picks the course,
' loads and checks the chosen file with LoadCurrentlySelectedQuestionList, then hands off to the
' PowerPoint add-in, the anywhere bar or the self-paced bar. An optional embedded browser loads
' remote content and falls back to a local page on an error, a bad status or a timeout.
Imports System.Windows.Forms.ListBox
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Lorvonia.Repository
Imports Turning.TTResponseSources
Imports Turning.TTSessionLibrary
Imports System.Security.Permissions
Imports System.Web
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.CodeDom
Imports CefSharp
Imports CefSharp.WinForms
Imports TTUI
Imports TTRegisterAddIn
Imports TurningControls

Namespace TurningPoint
Public Class frmPollingManager
    Implements iTTPhoenixChild

    ' Variables for highlighting course hover
    Private courseHoverIndex As Integer = -1
    ''' <summary>
    ''' Row index for which the tooltip was last set, so MouseMove only changes the tooltip when the
    ''' pointer moves to another row.
    ''' </summary>
    Private lastToolTipLocation As Integer = -1
    Private courseToolTip As String
    ''' <summary>
    ''' Maps each course row index to whether DrawItem2 found its text wider than the row. MouseMove
    ''' reads it to decide whether to show the full name as a tooltip; a row has an entry only after
    ''' it has been drawn once.
    ''' </summary>
    Private courseEllipsed As New SortedList(Of Integer, Boolean)

    ''' <summary>
    ''' Pixel inset used by DrawItem2: three times this on the left, and this on the top and bottom
    ''' of the text rectangle.
    ''' </summary>
    Private BORDER_INDENT As Integer = 2

    ''' <summary>
    ''' Directory that imports target, ending in a backslash when it comes from a file selection;
    ''' the directory-listing handlers set it.
    ''' </summary>
    Private _currentDirectory As String = ""
    ''' <summary>
    ''' Full path of the chosen question list or slide file, or "" when a directory or nothing is
    ''' chosen. LoadCurrentlySelectedQuestionList and IsPowerPointPresentation read it.
    ''' </summary>
    Private _selectedQuestionList As String = ""
    ''' <summary>
    ''' WithEvents so oChannelManager_DevicesChanged can be bound with Handles; the constructor
    ''' assigns it from the shared channel manager.
    ''' </summary>
    Private WithEvents _channelManager As TTChannelManager
    ''' <summary>
    ''' Set in Load when the PowerPoint launch panel is disabled because the application is missing
    ''' or the pipe server is off.
    ''' </summary>
    Dim _disableAddin As Boolean = False

    '********************************** Browser related variables ********************************************
    Private WithEvents brwLogin As ChromiumWebBrowser
    Public Event CloseMe() Implements iTTPhoenixChild.CloseMe
    Public Event ShowAltForm(ByVal newForm As Form) Implements iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(ByVal newForm As Form) Implements iTTPhoenixChild.ShowSubForm
    Public Event StatusChange(ByVal newStatus As TTUI.iTTPhoenixChild.eTTStateType, ByVal text As String) Implements iTTPhoenixChild.StatusChange
    ''' <summary>
    ''' Extensions that IsPowerPointPresentation matches exactly and case-sensitively, so the
    ''' anywhere and self-paced modes can refuse slide files.
    ''' </summary>
    Const POWER_POINT_EXTENSION = ".pptx"
    Const POWER_POINT_EXTENSION_97_TO_2003 = ".ppt"
    Const POWER_POINT_TUTORIAL_LINK = "https://videos.example/medias/powerpoint-tutorial"
    Const ANYWHERE_TUTORIAL_LINK = "https://videos.example/medias/anywhere-tutorial"
    Const SELF_PACED_TUTORIAL_LINK = "https://videos.example/medias/self-paced-tutorial"
    ''' <summary>
    ''' View path appended to the configured CDN base in Load; its three placeholders take the app's
    ''' major and minor version and the market slug.
    ''' </summary>
    Const TURNINGPOINT_VIEW = "html/turningpoint/{1}-{2}/{3}/index.html"

    ''' <summary>
    ''' Latest factor from ScaleControl (1,1 until then); fixed pixel sizes in layout, hit tests and
    ''' drawing are multiplied by it.
    ''' </summary>
    Dim ScaleFactor As New SizeF(1, 1)

    ''' <summary>
    ''' Keeps the factor so later layout code can scale its fixed sizes, then scales the list row
    ''' height, which is not scaled on its own. At 150% an 18 px row becomes 27 px.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        ScaleFactor = factor
        MyBase.ScaleControl(factor, specified)
        Me.SuspendLayout()
        lbxCourses.ItemHeight = lbxCourses.ItemHeight * ScaleFactor.Height
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Sets the splitter sizes only after the form is shown, so they override the unscaled
    ''' Panel2MinSize set in Load. At a factor of 1.5 the values are 390, 432 and 1053 px.
    ''' </summary>
    Private Sub frmPollingManager_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.mainVerticalSplitter.Panel1MinSize = 260 * ScaleFactor.Width
        Me.mainVerticalSplitter.SplitterDistance = 288 * ScaleFactor.Width
        Me.mainVerticalSplitter.Panel2MinSize = 702 * ScaleFactor.Width
    End Sub

    ''' <summary>
    ''' Content icons; index 0 is the question-list icon and index 1 is the "none" icon, matching
    ''' the two constants below, so they must be added in that order.
    ''' </summary>
    Private _imgContentImages As New ImageList
    Private Const QUESTION_LIST_ICON_INDEX As Integer = 0
    Private Const NONE_ICON_INDEX As Integer = 1

    ''' <summary>
    ''' Identity colour matrix. UpdateBackgroundImage changes only Matrix33, the alpha scale, to
    ''' fade an image in over the transition.
    ''' </summary>
    Friend BlendMatrix As New System.Drawing.Imaging.ColorMatrix(New Single()() _
        {New Single() {1, 0, 0, 0, 0},
            New Single() {0, 1, 0, 0, 0},
            New Single() {0, 0, 1, 0, 0},
            New Single() {0, 0, 0, 1, 0},
            New Single() {0, 0, 0, 0, 1}})

    ''' <summary>
    ''' Drives the highlight repaint of the three launch panels; StartTransition starts it and
    ''' TransitionTick stops it once _TransitionEndTime has passed.
    ''' </summary>
    Private WithEvents _transition As New Timer
    Private _TransitionEndTime As DateTime
    ''' <summary>
    ''' Length in milliseconds that UpdateBackgroundImage uses to turn the remaining transition time
    ''' into an alpha fraction.
    ''' </summary>
    Private Const TransitionTime As Double = 500

    ''' <summary>
    ''' Overlay colours that DrawPanelHeader fills over each enabled launch panel after drawing its
    ''' text.
    ''' </summary>
    Private tpTransitionColor As Color = Color.FromArgb(16777215)
    Private tpawTransitionColor As Color = Color.FromArgb(16777215)
    Private tkTransitionColor As Color = Color.FromArgb(16777215)

    ''' <summary>
    ''' Launch panel drawn as highlighted, or Nothing. Focus and mouse-enter handlers set it,
    ''' mouse-leave handlers clear it, and the paint code compares against it.
    ''' </summary>
    Private selectedPanel As UserControl = Nothing

    ''' <summary>
    ''' Base fonts for the launch panels. DrawPanelHeader may build smaller copies of the 20 pt
    ''' header font but never disposes these shared instances.
    ''' </summary>
    Private _pollingTypeFont As Font = New Font(Font.FontFamily, 20, FontStyle.Bold)
    Private _pollingFont As Font = New Font(Font.FontFamily, 12)
    Private _descriptionFont As Font = New Font(Font.FontFamily, 8)
    Private _trademarkFont As Font = New Font(Font.FontFamily, 8)

    ''' <summary>
    ''' Vertical offsets in unscaled pixels inside each launch panel: header at 41, "Polling" line
    ''' at 70, description at 130. Each is multiplied by ScaleFactor.Height when drawn.
    ''' </summary>
    Private Const POLLING_HEIGHT = 70
    Private Const POLLING_TYPE_HEIGHT = 41
    Private Const POLLING_LINE_HEIGHT = 95
    Private Const DESCRIPTION_HEIGHT = 130
    Private Const DESCRIPTION_INDENT = 30
    Private Const GETTING_STARTED_HEIGHT = 210
    Private Const GETTING_STARTED_INDENT = 30

    Private ReadOnly LIGHT_TEXT_COLOR As Color = Color.FromArgb(&HFFC8C8C8)
    Private ReadOnly LIGHT_TEXT_BRUSH As Brush = New SolidBrush(LIGHT_TEXT_COLOR)
    Private ReadOnly ARROW_BRUSH As Brush = New SolidBrush(Color.FromArgb(&HFFE7E6E6))

    Private ReadOnly SELECTED_BACKGROUND_COLOR As Color = Color.FromArgb(24, 61, 78)

    Private ReadOnly BACKGROUND_COLOR As Color = Color.FromArgb(26, 95, 129)
    ''' <summary>
    ''' Eight-pixel pens for the panel frame, drawn inset by 4 px so the whole stroke stays inside
    ''' the panel. btnStart_Paint also reuses BORDER_PEN's brush and colour.
    ''' </summary>
    Private ReadOnly BORDER_PEN As Pen = New Pen(New SolidBrush(Color.FromArgb(48, 140, 205)), 8)
    Private ReadOnly SELECTED_BORDER_PEN As Pen = New Pen(New SolidBrush(Color.FromArgb(34, 156, 216)), 8)


    ''' <summary>
    ''' Builds the form and wires directory-listing and save-location events before anything else
    ''' reads the selection fields. It prepares the icon list and hides controls for author-only
    ''' users or when the web content cannot be shown. UpdateUI runs last, once the controls exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' Add a delegate for list selection change
        AddHandler oTtDirectoryListing.QuestionListSelected, AddressOf oTTDirectoryListing_QuestionListSelected
        AddHandler oTtDirectoryListing.DirectorySelected, AddressOf oTTDirectoryListing_DirectorySelected
        AddHandler oTtDirectoryListing.PPTFileSelected, AddressOf oTTDirectoryListing_PPTFileSelected
        AddHandler Lorvonia.Repository.Repository.DefaultSaveLocationChanged, AddressOf DefaultSaveLocationChanged

        ' configure image list
        _imgContentImages.ColorDepth = ColorDepth.Depth32Bit

        ' Add a blank icon as padding on the left of all file icons
        ' Add containing images
        Dim questionListIcon As New Bitmap(16, 19)
        With Graphics.FromImage(questionListIcon)
            .Clear(Color.Transparent)
            .DrawImage(My.Resources.Resources.new_document16, New Rectangle(0, 1, 16, 16))
            .Flush()
        End With
        _imgContentImages.Images.Add(questionListIcon)

        Dim noneIcon As New Bitmap(16, 19)
        With Graphics.FromImage(noneIcon)
            .Clear(Color.Transparent)
            .DrawImage(My.Resources.Resources.none_icon_16x16, New Rectangle(0, 1, 16, 16))
            .Flush()
        End With
        _imgContentImages.Images.Add(noneIcon)

        _imgContentImages.ImageSize = New Size(16, 19)

        ' Assigning the WithEvents field is what attaches the DevicesChanged handler.
        _channelManager = m_oChannelManager

        'Hide all controls if author only user
        If Repository.UserAccount.AuthorOnly Then
            pnlHardware.Visible = False
            pnlResponseWare.Visible = False
            pnlPList.Visible = False
            leftHorizontalSplitter.Panel1Collapsed = True
            pnlTPAWIcon.Visible = False
            pnlTKIcon.Visible = False
        End If

        'if the language isn't english then we are showing the CDN webview
        'check that english is not enabled...hide the CDN
        If Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName <> "en" OrElse Not System.IO.File.Exists(Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\") + 1) & "Resources\default.html") Then
            pnlBottom.Visible = False
            pnlTPIcon.Height = pnlLaunchPad.Height - pnlTop.Height - 2
            pnlTPAWIcon.Height = pnlTPIcon.Height
            pnlTKIcon.Height = pnlTPIcon.Height
        End If

        ' Double buffering cuts flicker from the frequent launch-panel repaints driven by the
        ' transition timer.
        DoubleBuffered = True

        UpdateUI()
    End Sub

    ''' <summary>
    ''' Sets the course row height and font for the current UI style, scaled by ScaleFactor: 28 px
    ''' Semilight for the new UI, 18 px for the classic one. DrawItem checks the same setting to
    ''' choose a draw routine. It also forwards to the directory listing when that exists.
    ''' </summary>
    Public Sub UpdateUI()
        'Update UI based on current UI setting.
        'Note: There is no new UI for Polling Manager yet, so just scale buttons, font and fix Course List DrawItem.
        If g_oSettings.UseNewUI Then
            lbxCourses.ItemHeight = 28 * ScaleFactor.Height
            lbxCourses.Font = New Font("Segoe UI Semilight", 10, lbxCourses.Font.Style)

        Else
            lbxCourses.ItemHeight = 18 * ScaleFactor.Height
            lbxCourses.Font = New Font("Segoe UI", 8.25, lbxCourses.Font.Style)
        End If

        If Not oTtDirectoryListing Is Nothing Then
            oTtDirectoryListing.UpdateUI()
        End If

    End Sub

    ''' <summary>
    ''' Blends image over a copy of the panel's current background with alpha set to the fraction of
    ''' the transition already elapsed. With 250 ms of 500 left, Matrix33 is 0.5. The copy then
    ''' becomes the new background.
    ''' </summary>
    Public Sub UpdateBackgroundImage(ByVal panel As Panel, ByVal image As Image)
        Dim attributes As New ImageAttributes()
        BlendMatrix.Matrix33 = 1 - (_TransitionEndTime - NOW).TotalMilliseconds / TransitionTime
        attributes.SetColorMatrix(BlendMatrix)

        Dim result As Bitmap = panel.BackgroundImage.Clone()
        Dim g As Graphics = Graphics.FromImage(result)
        g.SmoothingMode = SmoothingMode.HighSpeed
        g.DrawImage(image, New Rectangle(0, 0, panel.BackgroundImage.Width, panel.BackgroundImage.Height), 0, 0, panel.BackgroundImage.Width, panel.BackgroundImage.Height, GraphicsUnit.Pixel, attributes)
        panel.BackgroundImage = result
    End Sub

    ''' <summary>
    ''' The host may always close this child; there is nothing to save.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements iTTPhoenixChild.RequestClose
        Return True
    End Function

    Public Sub StateChange(ByVal stateChange As iTTPhoenixChild.eTTStateType) Implements iTTPhoenixChild.StateChange

    End Sub

    ''' <summary>
    ''' Disables the PowerPoint panel and shows pnlDisabled with a tooltip when PowerPoint is not
    ''' installed, or else when the add-in pipe server is disabled. The install check takes
    ''' precedence for the tooltip text. It then sets up the optional browser and fills the course,
    ''' content and receiver areas.
    ''' </summary>
    Private Sub frmPollingManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mainVerticalSplitter.Panel2MinSize = 702

        If (Not RegisterAddIn.IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath)) OrElse g_oPipeServer.IsDisabled Then
            If Not RegisterAddIn.IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath) Then
                ToolTip1.SetToolTip(pbDisabledHelpButton, My.Resources.Localization.PowerPointRequired)
                ToolTip1.SetToolTip(lblDisabledHelp, My.Resources.Localization.PowerPointRequired)
            ElseIf g_oPipeServer.IsDisabled Then
                ToolTip1.SetToolTip(pbDisabledHelpButton, DisplayString(My.Resources.Localization.UnabledToLaunchTurningPointAddin, My.Application.Info.ProductName))
                ToolTip1.SetToolTip(lblDisabledHelp, DisplayString(My.Resources.Localization.UnabledToLaunchTurningPointAddin, My.Application.Info.ProductName))
            End If
            _disableAddin = True
            pnlTPIcon.Enabled = False
            pnlDisabled.Visible = True
        Else
            pnlDisabled.Visible = False
        End If

        ' The browser is created only when the constructor left pnlBottom visible.
        If pnlBottom.Visible Then
            Dim appVersion = New Version(Application.ProductVersion)
            Dim marketType As String
            Dim cdnContentUrl As String = Nothing
            ' Turns the account's market type into a URL slug; unknown values fall back to
            ' "higher-ed".
            Select Case UCase(Repository.UserAccount.MarketType)
                Case "HIGHER_EDUCATION"
                    marketType = "higher-ed"
                Case "CORPORATE"
                    marketType = "corporate"
                Case "EVENT"
                    marketType = "event"
                Case "GOVERNMENT"
                    marketType = "government"
                Case "K12"
                    marketType = "k12"
                Case Else
                    marketType = "higher-ed"
            End Select

            If appVersion.Major < 8 Then
                appVersion = New Version("8.8.1.9")
            End If

            If TTConfig.CdnContentUrl IsNot Nothing Then
                cdnContentUrl = DisplayString(TTConfig.CdnContentUrl & TURNINGPOINT_VIEW, appVersion.Major, appVersion.Minor, marketType)
                ' Without a configured CDN base, the local default page is loaded straight away.
                brwLogin = New ChromiumWebBrowser(cdnContentUrl, Nothing)
            Else
                'Show Default
                brwLogin = New ChromiumWebBrowser(Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\") + 1) & "Resources\default.html", Nothing)
            End If
            brwLogin.MenuHandler = New myMenuHandler()
            brwLogin.RequestHandler = New myRequestHandler(Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            brwLogin.LifeSpanHandler = New myLifeSpanHandler()
            pnlBottom.Controls.Add(brwLogin)
            ' The browser starts as a 10x10 control off-screen at (-10,-10) and is only docked to
            ' fill by AfterLoad after a good frame load, so a failing page is never shown.
            brwLogin.Dock = DockStyle.None
            brwLogin.Size = New Size(10, 10)
            brwLogin.Location = New Point(-10, -10)

            ' If loading has not finished before this timer ticks, tmrWebviewTimeout_Tick switches
            ' to the local default page.
            tmrWebviewTimeout.Enabled = True
        End If

        InitializeParticipantList()
        InitializeContentList()
        DisplayReceivers()
    End Sub

    ''' <summary>
    ''' A chosen list sets both the file and its folder; the folder keeps the trailing backslash.
    ''' "C:\Lists\Quiz.tpqx" gives "C:\Lists\", and a name with no backslash gives "".
    ''' </summary>
    Private Sub oTTDirectoryListing_QuestionListSelected(ByVal sFilename As String)
        _selectedQuestionList = sFilename
        _currentDirectory = sFilename.Substring(0, sFilename.LastIndexOf("\") + 1)
    End Sub

    ' Directory was selected, clear out the selected list
    Private Sub oTTDirectoryListing_DirectorySelected(ByVal sPath As String)
        _currentDirectory = sPath
        _selectedQuestionList = ""
    End Sub

    ''' <summary>
    ''' Slide files are stored the same way as question lists; IsPowerPointPresentation tells them
    ''' apart later by extension.
    ''' </summary>
    Private Sub oTTDirectoryListing_PPTFileSelected(ByVal sFilename As String)
        'pptfile launch
        _selectedQuestionList = sFilename
        _currentDirectory = sFilename.Substring(0, sFilename.LastIndexOf("\") + 1)
    End Sub

    Private Sub InitializeParticipantList()
        PopulateCourses()
    End Sub
    ''' <summary>
    ''' Sets the directory view to browse and pick only, with no drag-drop, no edit controls, slide
    ''' files listed and a "none" choice, then reloads it.
    ''' </summary>
    Private Sub InitializeContentList()
        oTtDirectoryListing.AllowDrop = False
        oTtDirectoryListing.DisplayControls = False
        oTtDirectoryListing.CanModify = False
        oTtDirectoryListing.DisplayPPTFiles = True
        oTtDirectoryListing.DisplayNone = True
        oTtDirectoryListing.Update()
    End Sub

    Private Enum PollingApplication
        POLLING_OPTION_PP
        POLLING_OPTION_AW
        POLLING_OPTION_SP
    End Enum

    ''' <summary>
    ''' Entry point for all three launch panels, their buttons and the keyboard. It refuses while a
    ''' tab's content is open, resolves the course, then branches per mode. The anonymous check box
    ''' wins over the list, and list row 0, the Auto entry added by PopulateCourses, maps to
    ''' Repository.Auto.
    ''' </summary>
    Private Sub LaunchPollingApplication(ByVal pollingApp As PollingApplication)
        'If its a really short period of tiem its probably a glitch on a single click twice.
        Static lastPollingLaunchTime As DateTime
        ' A PowerPoint launch within 5 seconds of the last recorded one is dropped. The Static
        ' starts at DateTime.MinValue, so the first launch always passes. Only this mode records
        ' or checks the time.
        If pollingApp = PollingApplication.POLLING_OPTION_PP AndAlso
            (NOW - lastPollingLaunchTime).TotalSeconds < 5 Then
            Return
        End If

        If g_frmMain.IsTabContentOpen(True, True) Then
            Return
        End If
        '23070 only allow anonymous NM class is chosen for PP and SP Jan 1 2018
        Dim selectedCourse As TTCourseInfo = Nothing
        If chkAnonymous.Checked Then
            selectedCourse = Repository.Anonymous
        ElseIf lbxCourses.SelectedIndex = 0 Then
            selectedCourse = Repository.Auto
        Else
            selectedCourse = CType(lbxCourses.SelectedItem, TTCourseInfo)
        End If
        ' Each mode loads the selection with LoadCurrentlySelectedQuestionList inside Try; any
        ' exception from loading abandons the launch without a message here.
        Select Case pollingApp
            Case PollingApplication.POLLING_OPTION_PP
                Dim sFilename As String = String.Empty
                Dim allowAnonymous As Boolean = True
                Dim selfPaced As Boolean = False
                Try
                    sFilename = LoadCurrentlySelectedQuestionList(allowAnonymous, selfPaced)
                Catch ex As Exception
                    Return
                End Try
                'We only want to "Restart TP" if adding the PowerPoint Launch icon in the first time.  Thereafter this is not required.
                If g_oSettings.LanguageChanged Then
                    'Restart TP
                    TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.RestartTurningPointBeforePowerPoint, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    Exit Sub
                Else
                    'check the addins on each go
                    RegisterAddIn.RegisterTP()
                    If Not LaunchPPT(sFilename, selectedCourse) Then
                        g_frmMain.Show()
                        Exit Sub
                    End If
                End If
                ' Only a successful PowerPoint launch starts the 5-second window. A success at t=0
                ' drops clicks until t=5.
                lastPollingLaunchTime = NOW
            Case PollingApplication.POLLING_OPTION_AW
                Dim sFilename As String = String.Empty
                ' The anywhere mode cannot poll slide files, so a .pptx or .ppt selection is
                ' refused before loading.
                If IsPowerPointPresentation() Then
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.PowerPointPresentationsRequirePowerPoint, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    Exit Sub
                End If
                Dim allowAnonymous As Boolean = True
                Dim selfPaced As Boolean = False
                Try
                    sFilename = LoadCurrentlySelectedQuestionList(allowAnonymous, selfPaced)
                Catch ex As Exception
                    Exit Sub
                End Try

                ' The main window is hidden and disabled while the anywhere bar runs. Afterwards
                ' it is enabled, the post-polling step runs, the polling manager is brought back
                ' and the window is shown again.
                g_frmMain.Hide()
                g_frmMain.Enabled = False
                TurningPoint_Anywhere.TPAWShowBar.Show(sFilename, selectedCourse, g_oSettings, m_oResponseSource)
                g_frmMain.Enabled = True
                AfterPollingApplication()
                g_frmMain.ShowPollingManager()
                g_frmMain.Show()
            Case PollingApplication.POLLING_OPTION_SP
                If IsPowerPointPresentation() Then
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.PowerPointPresentationsRequirePowerPoint, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Else
                    Dim sFilename As String = String.Empty
                    ' selfPaced goes in as True and comes back False if
                    ' LoadCurrentlySelectedQuestionList rejects the file; in that case its message
                    ' has already been shown and nothing launches.
                    Dim selfPaced As Boolean = True
                    Try
                        sFilename = LoadCurrentlySelectedQuestionList(False, selfPaced)
                    Catch ex As Exception
                        Return
                    End Try
                    If selfPaced Then
                        'make sure we have devices or are using SelfPaced application
                        If (m_oResponseSource.ChannelManager.RFReceivers.Count > 0 OrElse m_oResponseSource.RWWConnected OrElse m_oResponseSource.HasSelfPacedPulseReceiver) AndAlso sFilename <> "" OrElse
                            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.MissingQuestionListOrReceiver,
                                                  MsgBoxStyle.OkCancel, My.Resources.Localization.SelfPacedPolling, Nothing, My.Resources.Localization.ContinueToSelfPaced) = DialogResult.OK Then

                            'Self Paced
                            g_frmMain.Hide()
                            TorleVia.TKShowBar.Show(sFilename, selectedCourse, g_oSettings, m_oResponseSource)
                            AfterPollingApplication()
                        End If
                        g_frmMain.Show()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' True when at least one RF receiver is attached.
    ''' </summary>
    Private Function HasValidSelfPacedDevices() As Boolean
        If m_oChannelManager.RFReceivers.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A session without versions counts as valid. With versions, it is valid only if at least one
    ''' version has a question; two empty versions give False.
    ''' </summary>
    Private Function HasValidVersions(ByVal session As TTSession) As Boolean
        If IsNothing(session) Then Return False

        If session.HasVersions Then
            For i As Integer = 0 To session.VersionCount - 1
                If session.Version(i).QuestionCount > 0 Then
                    Return True
                End If
            Next

            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rejects a session when any question has type None; an empty question set passes.
    ''' </summary>
    Private Function HasValidSelfPacedQuestions(ByVal session As TTSession) As Boolean
        If IsNothing(session) Then Return False

        For Each ques As TTQuestion In session.Questions
            If ques.TPQuestionType = TTQuestionType.None Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Applies the self-paced limits of 250 questions and 50 open questions, per version when
    ''' versions exist or to the whole session otherwise. A version with 251 questions, or 200
    ''' questions with 51 open, fails.
    ''' </summary>
    Private Function IsValidQuestionCount(ByVal session As TTSession, Optional ByVal allowAnonymousQuestions As Boolean = True) As Boolean
        If IsNothing(session) Then Return False

        If session.HasVersions Then
            For i As Integer = 0 To session.VersionCount - 1
                If session.Version(i).QuestionCount > 250 Then Return False
                If session.Version(i).QuestionCount(TTQuestionType.Open) > 50 Then Return False
            Next
        Else
            If session.QuestionCount > 250 Then Return False
            If session.QuestionCount(TTQuestionType.Open) > 50 Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows a message naming the list's LMS source when the list is read-only, so callers only
    ''' need the Boolean.
    ''' </summary>
    Private Function IsReadOnlyQuestionList(ByVal questionList As TTSession) As Boolean
        If IsNothing(questionList) Then Return False
        If questionList.IsReadOnly Then
            TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.XQuestionListsProhibited, questionList.QuestionListSource("lmsname")), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Compares the extension of the current selection with the two slide-file extensions; an empty
    ''' selection gives "" and returns False.
    ''' </summary>
    Private Function IsPowerPointPresentation() As Boolean
        Dim extension As String = System.IO.Path.GetExtension(_selectedQuestionList)
        Return extension = POWER_POINT_EXTENSION OrElse extension = POWER_POINT_EXTENSION_97_TO_2003
    End Function


    ' Called to display the receivers
    Private Sub DisplayReceivers()
        Dim cntr As Integer
        Dim height As Integer = 0
        Dim lnk As LinkLabel
        Dim labelColor As Color = Color.FromArgb(44, 44, 44)


        ' Walks backwards because disposing a control removes it from the panel's collection,
        ' which would shift forward indexes. Each child's own font is disposed too, but not the
        ' font shared with the panel.
        For iCtl As Integer = pnlChannels.Controls.Count - 1 To 0 Step -1
            Dim oldControl As Control = pnlChannels.Controls(iCtl)
            Dim oldFont As Font = oldControl.Font
            oldControl.Dispose()
            If oldFont IsNot pnlChannels.Font Then oldFont.Dispose()
        Next
        pnlChannels.Controls.Clear()

        If m_oResponseSource.HasPresentationPulseReceiver Then
            lnkJoinCode.Visible = True
            pnlChannels.Visible = False
            lnkJoinCode.Text = m_oResponseSource.PulseJoinCode
        Else
            pnlChannels.Visible = True
            lnkJoinCode.Visible = False
        End If

        ' With the join code showing and no hardware, this falls to the Else branch with nothing
        ' to add and still sets the connected image.
        If _channelManager.IRReceivers.Count = 0 AndAlso _channelManager.RFReceivers.Count = 0 AndAlso Not lnkJoinCode.Visible Then
            Dim noneLabel As New MyLinkLabel
            noneLabel.Name = "lblNoReceiver"
            noneLabel.Text = My.Resources.Localization.NoReceiver
            noneLabel.Location = New Point(0, 5)
            noneLabel.AutoSize = True
            noneLabel.Font = New Font("Segoe UI", 8, FontStyle.Underline)
            noneLabel.BackColor = Color.Transparent
            noneLabel.ForeColor = labelColor
            noneLabel.Cursor = Cursors.Hand
            noneLabel.AccessibleName = "No Receivers"
            AddHandler noneLabel.LinkClicked, AddressOf ChannelClicked

            pnlChannels.Controls.Add(noneLabel)
            'Change Receiver Image back if no longer connected
            pbReceiver.Image = My.Resources.Resources.ReceiverDisconnected
        Else
            ' Labels sit 23 px apart starting at x=4 (height stays 0). Channels 41 and 52 plus an
            ' IR receiver give "41," at 4, "52," at 27 and "IR" at 50.
            For cntr = 0 To _channelManager.RFReceivers.Count - 1
                If cntr > 9 Then
                    Exit For
                End If
                lnk = New LinkLabel
                lnk.Name = "lblReceiver" & cntr
                lnk.Text = _channelManager.RFReceivers(cntr).Channel

                ' A comma follows every channel except the last, unless an IR label comes after
                ' it.
                If cntr < _channelManager.RFReceivers.Count - 1 OrElse
                    _channelManager.IRReceivers.Count > 0 Then
                    lnk.Text &= ","
                End If

                lnk.Location = New Point(4 + height + (cntr * 23), 5)
                lnk.AutoSize = True
                lnk.Font = New Font("Segoe UI", 8, FontStyle.Underline)
                lnk.BackColor = Color.Transparent
                lnk.ForeColor = labelColor
                lnk.Cursor = Cursors.Hand
                lnk.AccessibleName = "Channel " & lnk.Text
                AddHandler lnk.LinkClicked, AddressOf ChannelClicked

                pnlChannels.Controls.Add(lnk)

            Next

            If _channelManager.IRReceivers.Count > 0 Then
                lnk = New LinkLabel
                lnk.Name = "lblReceiverIr"
                lnk.Text = My.Resources.Localization.IR
                ' cntr is the RF count after a full loop, or 10 after Exit For, so with 12 RF
                ' receivers the IR link lands at x=234.
                lnk.Location = New Point(4 + height + (cntr * 23), 7)
                lnk.AutoSize = True
                lnk.Font = New Font("Segoe UI", 8, FontStyle.Underline)
                lnk.BackColor = Color.Transparent
                lnk.ForeColor = labelColor
                lnk.Cursor = Cursors.Hand
                lnk.AccessibleName = "Channel " & lnk.Text
                AddHandler lnk.LinkClicked, AddressOf ChannelClicked

                pnlChannels.Controls.Add(lnk)
            End If
            pbReceiver.Image = My.Resources.Resources.ReceiverConnected
        End If
    End Sub

    ''' <summary>
    ''' Device changes can alter both the receiver strip and the web session state, so both are
    ''' refreshed.
    ''' </summary>
    Private Sub oChannelManager_DevicesChanged() Handles _channelManager.DevicesChanged
        DisplayReceivers()
        UpdateSessionId()
    End Sub
    ' Called when the user clicks one of the channels
    Private Sub ChannelClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        g_oSettings.DisplayConnectionInfoSettings() 'displays or brings back the window showing the device info
    End Sub

    Private Sub lblSessionId_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSessionId.LinkClicked
        m_oResponseSource.ShowResponseWareForm(Repository.FIPSEnabled)
    End Sub

    ''' <summary>
    ''' Only the classic style is drawn here; the new UI goes to DrawItem2. An e.BackColor equal to
    ''' the highlight colour is treated as selected, choosing the "b" icon variants. Up-to-date
    ''' courses, courses needing an update, categories, and other items or the plain-string Auto row
    ''' each get their own icon pair.
    ''' </summary>
    Private Sub lbxCourses_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbxCourses.DrawItem
        If e.Index < 0 Then Exit Sub

        If g_oSettings.UseNewUI Then
            lbxCourses_DrawItem2(sender, e)
        Else
            Dim sb As New SolidBrush(lbxCourses.ForeColor)
            Dim iconImage As Bitmap
            Dim sText As String

            'Get the course from the listbox. 
            'Depending on whether the course is selected or focused is what sort-of-image we want to use next to it.
            If (TypeOf (lbxCourses.Items(e.Index)) Is TTCourseInfo) Then
                Dim course As TTCourseInfo = CType(lbxCourses.Items(e.Index), TTCourseInfo)
                sText = course.Name
                Select Case course.CourseType
                    Case TTCourseInfo.TTCourseType.Course
                        If course.IsUptodate Then
                            If e.BackColor = SystemColors.Highlight Then
                                'selected and is focusable
                                iconImage = My.Resources.Resources.plist_downloadedb_16
                            Else
                                'not focusable
                                iconImage = My.Resources.Resources.plist_downloadeda_16
                            End If
                        Else
                            If e.BackColor = SystemColors.Highlight Then
                                'selected and is focusable
                                iconImage = My.Resources.Resources.plist_updateb_16
                            Else
                                'not focusable
                                iconImage = My.Resources.Resources.plist_updatea_16
                            End If
                        End If

                    Case TTCourseInfo.TTCourseType.Category
                        If e.BackColor = SystemColors.Highlight Then
                            'selected and is focusable
                            iconImage = My.Resources.Resources.plist_notdownloadedb_16
                        Else
                            'not focusable
                            iconImage = My.Resources.Resources.plist_notdownloadeda_16
                        End If

                    Case Else
                        If e.BackColor = SystemColors.Highlight Then
                            'selected and is focusable
                            iconImage = My.Resources.Resources.plist_16b
                        Else
                            'notfocusable
                            iconImage = My.Resources.Resources.plist_16
                        End If

                End Select
            Else
                'This is the anonymous course, which is just a string.
                sText = CStr(lbxCourses.Items(e.Index))
                If e.BackColor = SystemColors.Highlight Then
                    'selected and is focusable
                    iconImage = My.Resources.Resources.plist_16b
                Else
                    'notfocusable
                    iconImage = My.Resources.Resources.plist_16
                End If
            End If


            Dim sf As StringFormat = New StringFormat
            ' The text starts after the icon plus 4 px, scaled; with a 16 px icon at 1.25 it is
            ' offset 25 px. The icon's X is 2 px scaled from the control edge rather than from
            ' e.Bounds.X.
            Dim textRect As Rectangle = New Rectangle(e.Bounds.X + (iconImage.Width + 4) * ScaleFactor.Width, e.Bounds.Y + 1 * ScaleFactor.Height, e.Bounds.Width - (iconImage.Width + 4) * ScaleFactor.Width, e.Bounds.Height - 1 * ScaleFactor.Height)
            Dim iconRect As Rectangle
            iconRect = New Rectangle(2 * ScaleFactor.Width, e.Bounds.Y + 1 * ScaleFactor.Height, iconImage.Width * ScaleFactor.Width, iconImage.Height * ScaleFactor.Height)
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Center

            ' The list colours follow Enabled here, because chkAnonymous disables the list. A
            ' disabled list turns grey with grey text; an enabled one uses white with the
            ' selection colour only on the selected row.
            If lbxCourses.Enabled Then
                lbxCourses.BackColor = Color.White
                If lbxCourses.SelectedIndex = e.Index Then
                    sb.Color = (e.ForeColor)
                End If
            Else
                lbxCourses.BackColor = Color.FromArgb(223, 223, 223)
                sb.Color = Color.FromArgb(120, 120, 120)
            End If

            e.DrawBackground()

            e.Graphics.DrawImage(iconImage, iconRect)
            e.Graphics.DrawString(sText, e.Font, sb, textRect, sf)

            sb.Dispose()
            iconImage.Dispose()
            sf.Dispose()
        End If
    End Sub

    ' OwnerDraw routine for new list
    Private Sub lbxCourses_DrawItem2(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        If e.Index < 0 Then Exit Sub
        Dim SolidBrush As New SolidBrush(e.ForeColor)
        Dim rect As New Rectangle(e.Bounds.X + BORDER_INDENT * 3, e.Bounds.Y + BORDER_INDENT, e.Bounds.Width - BORDER_INDENT, e.Bounds.Height - BORDER_INDENT * 2)
        Dim bSelected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
        ' The fonts are created once, from the first row's font family at 8 pt, and reused for
        ' every later row.
        Static normalFont As Font
        Static boldFont As Font
        If boldFont Is Nothing Then
            normalFont = New Font(e.Font.FontFamily, 8, FontStyle.Regular)
            boldFont = New Font(normalFont.FontFamily, 8, FontStyle.Bold)
        End If

        ' assume text is not ellipsed, because we will be testing if it is
        Dim ellipsed As Boolean = False

        'choose a font for the panel label
        Dim chosenFont As Font = normalFont

        If bSelected Then
            'selected
            e.Graphics.FillRectangle(New SolidBrush(Branding.Primary), e.Bounds)
        ElseIf e.Index = courseHoverIndex AndAlso e.State <> DrawItemState.Selected Then
            'hover
            e.Graphics.FillRectangle(New SolidBrush(Branding.LightPrimary), e.Bounds)
        Else
            e.Graphics.FillRectangle(New SolidBrush(Color.White), e.Bounds)
        End If

        'Change to white for selected and hovered text
        If e.Index = courseHoverIndex OrElse bSelected Then
            SolidBrush = New SolidBrush(e.ForeColor)
            chosenFont = boldFont
        End If

        'Display Item
        Dim sText As String
        If (TypeOf (lbxCourses.Items(e.Index)) Is TTCourseInfo) Then
            sText = CType(lbxCourses.Items(e.Index), TTCourseInfo).Name
        Else
            'This is the anonymous course, which is just a string.
            sText = CStr(lbxCourses.Items(e.Index))
        End If

        e.Graphics.DrawString(sText, chosenFont, SolidBrush, rect, Branding.ImageButtonStringFormat)
        'checking to see if the sText is longer then the label allows
        If e.Graphics.MeasureString(sText, chosenFont, rect.Location, Branding.ImageButtonStringFormat).Width > rect.Width Then 'ellipsis
            ellipsed = True
            If e.Index = courseHoverIndex Then
                ToolTip1.Active = False
                ToolTip1.SetToolTip(lbxCourses, lbxCourses.Items(e.Index).ToString())
                ToolTip1.Active = True
            End If
        End If

        If courseEllipsed.ContainsKey(e.Index) Then   'we don't want unnecessary tooltips if not truncated
            courseEllipsed(e.Index) = ellipsed
        Else
            courseEllipsed.Add(e.Index, ellipsed)
        End If
        If lbxCourses.Focused Then
            e.DrawFocusRectangle()
        End If
    End Sub

    ''' <summary>
    ''' Only in the new UI: it repaints the previous and the new hover rows so DrawItem2 moves the
    ''' highlight. It changes the tooltip only when the row under the pointer changes. Outside any
    ''' row IndexFromPoint gives -1, which clears the tooltip.
    ''' </summary>
    Private Sub lbxCourses_MouseMove(sender As Object, e As MouseEventArgs) Handles lbxCourses.MouseMove
        If g_oSettings.UseNewUI Then
            ' Highlight hovered course item
            Dim index As Integer = lbxCourses.IndexFromPoint(e.Location)
            If index <> courseHoverIndex Then
                ' Redraw panels whose hover state is changed
                If courseHoverIndex <> -1 Then lbxCourses.Invalidate(lbxCourses.GetItemRectangle(courseHoverIndex))
                courseHoverIndex = index
                If courseHoverIndex <> -1 Then lbxCourses.Invalidate(lbxCourses.GetItemRectangle(courseHoverIndex))
            End If
            'dynamic tooltips for different items
            If lastToolTipLocation <> index Then
                If index >= 0 AndAlso index < lbxCourses.Items.Count AndAlso courseEllipsed.ContainsKey(index) Then
                    If courseEllipsed(index) Then
                        ToolTip1.Active = False
                        ToolTip1.SetToolTip(lbxCourses, lbxCourses.Items(index).ToString())
                        ToolTip1.Active = True
                    Else
                        ToolTip1.SetToolTip(lbxCourses, Nothing)
                    End If
                Else
                    ToolTip1.Active = False
                    ToolTip1.SetToolTip(lbxCourses, Nothing)
                End If
                lastToolTipLocation = index
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also handles DragLeave. It keeps the old row's rectangle before resetting the index so that
    ''' row can be repainted without the highlight.
    ''' </summary>
    Private Sub lbxCourses_MouseLeave(sender As Object, e As EventArgs) Handles lbxCourses.MouseLeave, lbxCourses.DragLeave
        If g_oSettings.UseNewUI Then
            If courseHoverIndex <> -1 Then
                Dim rect As Rectangle = lbxCourses.GetItemRectangle(courseHoverIndex)
                courseHoverIndex = -1
                lbxCourses.Invalidate(rect)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a message and returns True when the main window has a question list open for editing.
    ''' </summary>
    Private Function EditingQuestionList() As Boolean
        If g_frmMain IsNot Nothing AndAlso g_frmMain.EditingQuestionList() Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.CloseOpenQuestionLists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub mnuImportQuestionList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportQuestionList.Click
        ImportQL("Question List File|*.tpqx;*.tpq;*.tky") ' Filter to accept only specific question list files
        oTtDirectoryListing.Update()
    End Sub

    Private Sub mnuImportQuestionPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportQuestionPoint.Click
        ImportQL("QuestionPoint File|*.tqz") ' Filter to accept only specific question list files
        oTtDirectoryListing.Update()
    End Sub

    ''' <summary>
    ''' Opens a file dialog with the given filter and imports into the browsed folder. It falls back
    ''' to the default question list folder when no tree item is selected or no folder is known, and
    ''' that fallback overwrites _currentDirectory. Files other than .tpqx need a Yes to the
    ''' conversion prompt.
    ''' </summary>
    Private Sub ImportQL(ByVal sFilter As String)
        Dim bImportQL As Boolean = True

        ' Prompt the user to select a file to open.
        dlgOpenQuestionList.Filter = sFilter
        If dlgOpenQuestionList.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Not oTtDirectoryListing.tvwDirectoryListing.SelectedItem Is Nothing AndAlso Not _currentDirectory = "" Then
                'use the currentDirectory as its been set by browsing
            Else
                'show tp default
                _currentDirectory = Repository.QuestionListDirectory
            End If

            If Not dlgOpenQuestionList.FileName.EndsWith(".tpqx", System.StringComparison.CurrentCultureIgnoreCase) Then
                If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FileConversionPrompt, MsgBoxStyle.YesNo, "", Nothing, "OK") = Windows.Forms.DialogResult.No Then
                    bImportQL = False
                End If
            End If

            If bImportQL Then
                ' The listing is refreshed here only when the import returns a result; both menu
                ' handlers refresh it again anyway.
                If FileIO.ImportQuestionList(dlgOpenQuestionList.FileName, _currentDirectory, True, "", True) IsNot Nothing Then
                    oTtDirectoryListing.Update()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as EditingQuestionList, for participant lists.
    ''' </summary>
    Private Function EditingParticipantList() As Boolean
        If g_frmMain IsNot Nothing AndAlso g_frmMain.EditingParticipantList() Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.CloseOpenParticipantLists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub mnuSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSession.Click
        If g_frmMain IsNot Nothing Then
            g_frmMain.ImportSession()
            PopulateCourses()
        End If
    End Sub

    ''' <summary>
    ''' Anonymous polling empties and locks the course list; unchecking it re-enables the list on
    ''' row 0, the Auto entry, so LaunchPollingApplication again resolves a course.
    ''' </summary>
    Private Sub chkAnonymous_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnonymous.CheckedChanged
        If chkAnonymous.Checked = True Then
            lbxCourses.Enabled = False
            lbxCourses.SelectedIndex = -1
        Else
            lbxCourses.Enabled = True
            lbxCourses.SelectedIndex = 0 'default to "Auto"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list with Auto first, then every active course that is neither special nor a
    ''' category. The prior selection is restored only when the same object instance comes back from
    ''' Repository.ActiveCourses, because it is matched with Is. Otherwise row 0 is selected.
    ''' </summary>
    Sub PopulateCourses()
        Dim selectedCourse As TTCourseInfo = Nothing

        If (lbxCourses.SelectedItem IsNot Nothing) AndAlso (TypeOf lbxCourses.SelectedItem Is TTCourseInfo) Then
            selectedCourse = CType(lbxCourses.SelectedItem, TTCourseInfo)
        End If

        lbxCourses.BeginUpdate()
        lbxCourses.Items.Clear()
        lbxCourses.Items.Add(My.Resources.Localization._Auto)

        For Each offering As TTCourseInfo In Repository.ActiveCourses
            If Not offering.IsSpecialCourse AndAlso Not offering.CourseType = TTCourseInfo.TTCourseType.Category Then
                lbxCourses.Items.Add(offering)
            End If

            If Not selectedCourse Is Nothing AndAlso selectedCourse Is offering Then
                lbxCourses.SelectedItem = lbxCourses.Items(lbxCourses.Items.Count - 1)
            End If
        Next

        If lbxCourses.SelectedItem Is Nothing Then
            lbxCourses.SelectedIndex = 0
        End If

        'a vertical scroll bar appears in listboxes only when the item cannot be displayed vertically
        'A horizontal scroll bar appears in listboxes only when the item cannot be displayed horizontally
        DrawHorizontalScroll(lbxCourses)
        lbxCourses.EndUpdate()

    End Sub

    ''' <summary>
    ''' Sets the scroll width to the widest item's measured ToString width plus 30 px; a widest item
    ''' of 212.4 px rounds to 212 and gives 242.
    ''' </summary>
    Private Sub DrawHorizontalScroll(ByVal list As ListBox)
        Const hiddenWidth As Integer = 30
        Dim maxLength As Integer = 0
        Dim valueWidth As Integer = 0
        Dim graphics As Graphics = list.CreateGraphics()
        For Each item As Object In list.Items
            valueWidth = CInt(graphics.MeasureString(item.ToString, list.Font).Width)
            If valueWidth > maxLength Then
                maxLength = valueWidth
            End If
        Next
        'set the horizontal extent of the listbox width by specifing the value in pixels that the listbox can scroll horizontally
        list.HorizontalExtent = maxLength + hiddenWidth
        graphics.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the web session ID and connected image when the web response source is connected, or a
    ''' click-to-connect prompt otherwise.
    ''' </summary>
    Public Sub UpdateSessionId()
        If m_oResponseSource.RWWConnected Then
            lblSessionId.Text = m_oResponseSource.SessionID
            pbResponseWare.Image = My.Resources.Resources.ResponseWareConnected
        Else
            lblSessionId.Text = My.Resources.Localization.ClickToConnect
            pbResponseWare.Image = My.Resources.Resources.ResponseWareDisconnected
        End If
    End Sub

    ''' <summary>
    ''' Courses may have changed while another view was open, so the list is rebuilt each time this
    ''' child is shown again.
    ''' </summary>
    Public Sub ShowingAgain() Implements iTTPhoenixChild.ShowingAgain 'Piggyback on TurningPoint close
        TTLog.LogTrace(TTLog.LogEventType.Trace)
        PopulateCourses()
    End Sub

    Private Sub DefaultSaveLocationChanged()
        oTtDirectoryListing.Update()
    End Sub

    ''' <summary>
    ''' Only clicks inside the horizontal band where the start button sits launch anything. The band
    ''' is 30 px scaled from each side, 30 px high, and its top is halfway between 160 px scaled and
    ''' the PowerPoint video link's top. With scale 1, a link top of 240 and a panel 300 wide, the
    ''' band is (30,200) with size 240x30.
    ''' </summary>
    Private Sub pnlTPIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.Click
        If pnlTPIcon.RectangleToScreen(New Rectangle(30 * ScaleFactor.Width, (160 * ScaleFactor.Height + lnkPowerPointVideo.Top) / 2, pnlTPIcon.Width - 60 * ScaleFactor.Width, 30 * ScaleFactor.Height)).Contains(MousePosition) Then
            LaunchPollingApplication(PollingApplication.POLLING_OPTION_PP)
        End If
    End Sub

    Private Sub pnlTPAWIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPAWIcon.Click
        ' Uses pnlTPIcon's width and the PowerPoint link's top as well, so all three panels share
        ' one band layout.
        If pnlTPAWIcon.RectangleToScreen(New Rectangle(30 * ScaleFactor.Width, (160 * ScaleFactor.Height + lnkPowerPointVideo.Top) / 2, pnlTPIcon.Width - 60 * ScaleFactor.Width, 30 * ScaleFactor.Height)).Contains(MousePosition) Then
            LaunchPollingApplication(PollingApplication.POLLING_OPTION_AW)
        End If
    End Sub


    Private Sub pnlTKIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTKIcon.Click
        If pnlTKIcon.RectangleToScreen(New Rectangle(30 * ScaleFactor.Width, (160 * ScaleFactor.Height + lnkPowerPointVideo.Top) / 2, pnlTPIcon.Width - 60 * ScaleFactor.Width, 30 * ScaleFactor.Height)).Contains(MousePosition) Then
            LaunchPollingApplication(PollingApplication.POLLING_OPTION_SP)
        End If
    End Sub

    Private Sub lnkAnyWhereVideo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAnywhereVideo.LinkClicked
        System.Diagnostics.Process.Start(ANYWHERE_TUTORIAL_LINK)
    End Sub

    Private Sub lnkPowerPointVideo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPowerPointVideo.LinkClicked
        System.Diagnostics.Process.Start(POWER_POINT_TUTORIAL_LINK)
    End Sub

    Private Sub lnkSelfPacedVideo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSelfPacedVideo.LinkClicked
        System.Diagnostics.Process.Start(SELF_PACED_TUTORIAL_LINK)
    End Sub

    ''' <summary>
    ''' Each tick repaints all three panels; the tick that finds the end time passed stops the timer
    ''' but still repaints once.
    ''' </summary>
    Private Sub TransitionTick() Handles _transition.Tick
        If _TransitionEndTime <= NOW Then _transition.Stop()
        pnlTPIcon.Refresh()
        pnlTPAWIcon.Refresh()
        pnlTKIcon.Refresh()
    End Sub

    ''' <summary>
    ''' The end time is only 5 ms away and the first tick comes after 50 ms, so a transition
    ''' normally yields a single repaint of the panels.
    ''' </summary>
    Private Sub StartTransition()
        _TransitionEndTime = NOW.AddMilliseconds(5)
        _transition.Interval = 50
        _transition.Start()
    End Sub

    ''' <summary>
    ''' Focus on an enabled launch panel highlights it like a mouse hover does.
    ''' </summary>
    Private Sub pnlPolling_GotFocus(ByVal sender As SelectablePanel, ByVal e As System.EventArgs) Handles pnlTPIcon.GotFocus, pnlTPAWIcon.GotFocus, pnlTKIcon.GotFocus
        If sender.Enabled Then
            selectedPanel = sender
            StartTransition()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Space on a focused enabled launch panel launches its mode, the same as clicking its
    ''' button.
    ''' </summary>
    Private Sub pnlPolling_KeyDown(ByVal sender As SelectablePanel, ByVal e As KeyEventArgs) Handles pnlTPIcon.KeyDown, pnlTPAWIcon.KeyDown, pnlTKIcon.KeyDown
        If sender.Enabled AndAlso
            (e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space) Then
            If sender Is pnlTPIcon Then
                LaunchPollingApplication(PollingApplication.POLLING_OPTION_PP)
            ElseIf sender Is pnlTPAWIcon Then
                LaunchPollingApplication(PollingApplication.POLLING_OPTION_AW)
            ElseIf sender Is pnlTKIcon Then
                LaunchPollingApplication(PollingApplication.POLLING_OPTION_SP)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also bound to the panel's link and button. Moving onto a child raises MouseLeave on the
    ''' panel, so the child's MouseEnter restores the highlight.
    ''' </summary>
    Private Sub pnlTPIcon_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.MouseEnter, lnkPowerPointVideo.MouseEnter, btnStartPowerPoint.MouseEnter
        If pnlTPIcon.Enabled Then
            selectedPanel = pnlTPIcon
            StartTransition()
        End If
    End Sub

    Private Sub pnlTPAWIcon_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPAWIcon.MouseEnter, lnkAnywhereVideo.MouseEnter, btnStartAnywhere.MouseEnter
        If pnlTPAWIcon.Enabled Then
            selectedPanel = pnlTPAWIcon
            StartTransition()
        End If
    End Sub

    Private Sub pnlTKIcon_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTKIcon.MouseEnter, lnkSelfPacedVideo.MouseEnter, btnStartSelfPaced.MouseEnter
        If pnlTKIcon.Enabled Then
            selectedPanel = pnlTKIcon
            StartTransition()
        End If
    End Sub

    ''' <summary>
    ''' Clears the highlight only if this panel still holds it, so leaving one panel never clears
    ''' one that another handler has just selected.
    ''' </summary>
    Private Sub pnlTPIcon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.MouseLeave
        If selectedPanel Is pnlTPIcon Then selectedPanel = Nothing
        StartTransition()
    End Sub

    Private Sub pnlTPAWIcon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPAWIcon.MouseLeave
        If selectedPanel Is pnlTPAWIcon Then selectedPanel = Nothing
        StartTransition()
    End Sub

    Private Sub pnlTKIcon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTKIcon.MouseLeave
        If selectedPanel Is pnlTKIcon Then selectedPanel = Nothing
        StartTransition()
    End Sub

    ''' <summary>
    ''' Builds a greyscale copy: each output channel is 0.3 R + 0.59 G + 0.11 B and alpha is kept.
    ''' Pure red (255,0,0) becomes grey at about 77.
    ''' </summary>
    Private Function GreyOut(source As System.Drawing.Bitmap) As Bitmap
        Dim matrix As New ColorMatrix(New Single()() _
            {New Single() {0.3, 0.3, 0.3, 0, 0},
                New Single() {0.59, 0.59, 0.59, 0, 0},
                New Single() {0.11, 0.11, 0.11, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {0, 0, 0, 0, 1}})

        Dim grey = New Bitmap(source.Width, source.Height)
        Dim attributes As New ImageAttributes()
        attributes.SetColorMatrix(matrix)
        Dim g = Graphics.FromImage(grey)
        g.DrawImage(source, New Rectangle(0, 0, source.Width, source.Height), 0, 0, source.Width, source.Height, GraphicsUnit.Pixel, attributes)
        g.Dispose()

        Return grey
    End Function

    ''' <summary>
    ''' Paints the start button as a pill: a rounded rectangle inset 2 px with corner diameter equal
    ''' to its height. Disabled buttons get a grey outline and light text. The button in the
    ''' highlighted panel is filled with the border colour and white text, and the others get an
    ''' outline in the border colour.
    ''' </summary>
    Private Sub btnStart_Paint(ByVal sender As SelectablePanel, ByVal e As PaintEventArgs) Handles btnStartPowerPoint.Paint, btnStartAnywhere.Paint, btnStartSelfPaced.Paint
        Dim stringFormat As StringFormat = New StringFormat()
        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center

        'Text needs to be adjusted to add the ScaleFactor
        sender.Top = (160 * ScaleFactor.Height + lnkPowerPointVideo.Top) / 2

        Dim fillRect As Rectangle = Rectangle.Inflate(sender.ClientRectangle, -2, -2)
        Dim startFont As New Font(_descriptionFont, FontStyle.Bold)
        If Not sender.Enabled Then
            DrawRoundedRectangle(e.Graphics, fillRect, fillRect.Height, New Pen(System.Drawing.Color.FromArgb(-8421505), 2))
            e.Graphics.DrawString(My.Resources.Localization.StartNow, startFont, LIGHT_TEXT_BRUSH, sender.ClientRectangle, stringFormat)
        Else
            If sender.Parent Is selectedPanel Then
                FillRoundedRectangle(e.Graphics, fillRect, fillRect.Height, BORDER_PEN.Brush)
                e.Graphics.DrawString(My.Resources.Localization.StartNow, startFont, System.Drawing.Brushes.White, sender.ClientRectangle, stringFormat)
            Else
                DrawRoundedRectangle(e.Graphics, fillRect, fillRect.Height, New Pen(BORDER_PEN.Color, 2))
                e.Graphics.DrawString(My.Resources.Localization.StartNow, startFont, LIGHT_TEXT_BRUSH, sender.ClientRectangle, stringFormat)
            End If
        End If
        startFont.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a launch panel's frame, header, "Polling" line, optional ® mark and description, then
    ''' the transition overlay. Disabled panels take pnlDisabled's background and a grey frame; the
    ''' highlighted panel uses the darker background and brighter frame.
    ''' </summary>
    Private Sub DrawPanelHeader(ByVal panel As SelectablePanel, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal header As String, ByVal description As String, ByVal transitionColor As Color)
        If Not panel.Enabled Then
            panel.BackColor = pnlDisabled.BackColor
            e.Graphics.DrawRectangle(New Pen(New SolidBrush(Color.FromArgb(-8421505)), 8), New Rectangle(4, 4, panel.Width - 8, panel.Height - 8))
        Else
            If selectedPanel Is panel Then
                panel.BackColor = SELECTED_BACKGROUND_COLOR
                e.Graphics.DrawRectangle(SELECTED_BORDER_PEN, New Rectangle(4, 4, panel.Width - 8, panel.Height - 8))
            Else
                panel.BackColor = BACKGROUND_COLOR
                e.Graphics.DrawRectangle(BORDER_PEN, New Rectangle(4, 4, panel.Width - 8, panel.Height - 8))
            End If
        End If

        Dim stringFormat As StringFormat = New StringFormat()
        stringFormat.Alignment = StringAlignment.Center

        Dim trademark As Boolean = False
        ' A trailing ® is removed from the header and drawn later in the small trademark font just
        ' right of the header.
        If header.EndsWith("®") Then
            header = header.Substring(0, header.Length - 1)
            trademark = True
        End If

        Dim width As SizeF
        Dim increased As Boolean = False
        Dim font As Font = _pollingTypeFont
        ' Shrinks the header 1 pt at a time until it is narrower than the panel. Each smaller font
        ' is regular style, since only family and size are passed. Intermediate fonts are
        ' disposed, but never the shared 20 pt one.
        While Not increased
            width = e.Graphics.MeasureString(header, font)
            If width.Width < panel.Width Then
                increased = True
            Else
                Dim smaller As New Font(font.FontFamily, font.Size - 1)
                If font IsNot _pollingTypeFont Then font.Dispose()
                font = smaller
            End If
        End While

        e.Graphics.DrawString(header, font, Brushes.White, New RectangleF(0, POLLING_TYPE_HEIGHT * ScaleFactor.Height, panel.Width, POLLING_HEIGHT * ScaleFactor.Height), stringFormat)
        If font IsNot _pollingTypeFont Then font.Dispose()

        stringFormat.Alignment = StringAlignment.Far
        ' Right edge of the centred header: a 300 px panel and a 180 px header give 240. "Polling"
        ' is right-aligned to end there, and the ® starts there.
        Dim textStart As Double = panel.Width - (panel.Width - width.Width) / 2
        e.Graphics.DrawString(My.Resources.Localization.Polling, _pollingFont, Brushes.White, New RectangleF(0, POLLING_HEIGHT * ScaleFactor.Height, textStart, POLLING_HEIGHT * ScaleFactor.Height), stringFormat)

        If trademark Then
            stringFormat.Alignment = StringAlignment.Near
            e.Graphics.DrawString("®", _trademarkFont, Brushes.White, New RectangleF(textStart, POLLING_TYPE_HEIGHT * ScaleFactor.Height, textStart, panel.Width - textStart), stringFormat)
        End If
        stringFormat.Alignment = StringAlignment.Center
        e.Graphics.DrawString(description, _descriptionFont, LIGHT_TEXT_BRUSH, New RectangleF(DESCRIPTION_INDENT, DESCRIPTION_HEIGHT * ScaleFactor.Height, panel.Width - 60 * ScaleFactor.Width, 140 * ScaleFactor.Height), stringFormat)

        'transition rectangle
        If panel.Enabled Then
            ' The overlay covers only the invalidated clip area and is skipped for disabled
            ' panels.
            e.Graphics.FillRectangle(New SolidBrush(transitionColor), e.ClipRectangle)
        End If
    End Sub

    ''' <summary>
    ''' Outlines a rectangle with rounded corners of diameter d: four 90-degree arcs joined by four
    ''' straight edges, anti-aliased. The caller's smoothing mode is restored afterwards.
    ''' </summary>
    Public Sub DrawRoundedRectangle(ByVal g As System.Drawing.Graphics, ByVal r As Rectangle, ByVal d As Integer, ByVal p As System.Drawing.Pen)
        Dim sm As System.Drawing.Drawing2D.SmoothingMode

        sm = g.SmoothingMode
        g.SmoothingMode = SmoothingMode.AntiAlias

        g.DrawArc(p, r.X, r.Y, d, d, 180, 90)
        g.DrawLine(p, CInt(r.X + d / 2), r.Y, CInt(r.X + r.Width - d / 2 + 1), r.Y)
        g.DrawArc(p, r.X + r.Width - d, r.Y, d, d, 270, 90)
        g.DrawLine(p, r.X, CInt(r.Y + d / 2), r.X, CInt(r.Y + r.Height - d / 2))
        g.DrawLine(p, r.X + r.Width, CInt(r.Y + d / 2), r.X + r.Width, CInt(r.Y + r.Height - d / 2))
        g.DrawLine(p, CInt(r.X + d / 2), r.Y + r.Height, CInt(r.X + r.Width - d / 2 + 1), r.Y + r.Height)
        g.DrawArc(p, r.X, r.Y + r.Height - d, d, d, 90, 90)
        g.DrawArc(p, r.X + r.Width - d, r.Y + r.Height - d, d, d, 0, 90)

        g.SmoothingMode = sm
    End Sub

    Public Sub FillRoundedRectangle(ByVal g As System.Drawing.Graphics, ByVal r As Rectangle, ByVal d As Integer, ByVal b As System.Drawing.Brush)
        Dim sm As System.Drawing.Drawing2D.SmoothingMode

        sm = g.SmoothingMode
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' Widens the corner pies by 1 px and sweeps 91 degrees so they overlap the fill rectangles
        ' and leave no anti-aliased seams. Three rectangles fill the top strip, the middle band
        ' and the bottom strip.
        d += 1

        g.FillPie(b, r.X, r.Y, d, d, 180, 91)
        g.FillPie(b, r.X + r.Width - d, r.Y, d, d, 270, 91)
        g.FillPie(b, r.X, r.Y + r.Height - d, d, d, 90, 91)
        g.FillPie(b, r.X + r.Width - d, r.Y + r.Height - d, d, d, 0, 91)

        g.FillRectangle(b, CInt(r.X + d / 2) - 1, r.Y, r.Width - d + 2, CInt(d / 2) + 1)
        g.FillRectangle(b, r.X, CInt(r.Y + d / 2), r.Width + 2, r.Height - d + 1)
        g.FillRectangle(b, CInt(r.X + d / 2) - 1, CInt(r.Y + r.Height - d / 2), r.Width - d + 2, CInt(d / 2) + 1)

        g.SmoothingMode = sm
    End Sub

    Private Sub pnlTPIcon_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTPIcon.Paint
        MyBase.OnPaint(e)

        ' The header is passed as a literal ending in ®, so DrawPanelHeader draws the mark
        ' separately in the small font.
        DrawPanelHeader(pnlTPIcon, e, "PowerPoint®", My.Resources.Localization.TurningPointAddinDescription, tpTransitionColor)
    End Sub

    Private Sub pnlTPAWIcon_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTPAWIcon.Paint
        MyBase.OnPaint(e)

        DrawPanelHeader(pnlTPAWIcon, e, My.Resources.Localization.AnywherePolling, My.Resources.Localization.AnywhereDescription, tpawTransitionColor)
    End Sub

    Private Sub pnlTKIcon_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTKIcon.Paint
        MyBase.OnPaint(e)

        DrawPanelHeader(pnlTKIcon, e, My.Resources.Localization.SelfPaced, My.Resources.Localization.SelfPacedDescription, tkTransitionColor)
    End Sub

    Public Sub DisplayHelp() Implements iTTPhoenixChild.DisplayHelp
        TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.frmPollingManager)
    End Sub

    ''' <summary>
    ''' When the right pane is at its minimum width, each resize moves the splitter 1 px left while
    ''' the left pane stays above its minimum plus 1. It also caps the left splitter so its bottom
    ''' panel keeps its minimum height.
    ''' </summary>
    Private Sub frmPollingManager_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If mainVerticalSplitter.Width > 0 Then

            If mainVerticalSplitter.Panel2.Width = mainVerticalSplitter.Panel2MinSize AndAlso
                mainVerticalSplitter.SplitterDistance > mainVerticalSplitter.Panel1MinSize + 1 Then
                mainVerticalSplitter.SplitterDistance -= 1
            End If

            ' keep us from getting the window too small when we only have one panel (launchpad alone showing)
            ' logic doesn't work in a frame change event, only main window size change we're not in a frame change
            If leftHorizontalSplitter.SplitterDistance > leftHorizontalSplitter.Height - leftHorizontalSplitter.Panel2MinSize Then
                leftHorizontalSplitter.SplitterDistance = leftHorizontalSplitter.Height - leftHorizontalSplitter.Panel2MinSize
            End If
        End If
    End Sub

    ''' <summary>
    ''' Centres the launch pad in the pane, never above its top edge, and refreshes the embedded
    ''' browser when the local content panel is visible.
    ''' </summary>
    Private Sub Panel2_Resize(sender As Object, e As EventArgs) Handles Panel2.Resize
        pnlLaunchPad.Top = (Panel2.Height - pnlLaunchPad.Height) / 2
        If pnlLaunchPad.Top < 0 Then pnlLaunchPad.Top = 0
        pnlLaunchPad.Left = (Panel2.Width - pnlLaunchPad.Width) / 2
        'Reload cdn view when resized
        If pnlLocalContent.Visible AndAlso brwLogin IsNot Nothing Then
            brwLogin.Refresh()
        End If
    End Sub

    Private Sub lnkJoinCode_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkJoinCode.LinkClicked
        g_oSettings.DisplayConnectionInfoSettings() 'displays or brings back the window showing the device info
    End Sub

    Private Function LoadCurrentlySelectedQuestionList(ByVal allowAnonymous As Boolean, Optional ByRef selfPaced As Boolean = False) As String
        Dim session As TTSession = Nothing
        Dim sFilename As String = ""

        'Load if we have a valid file, otherwise we're going to just go with the selected one, which may be a PowerPoint
        If _selectedQuestionList <> "" AndAlso _selectedQuestionList.EndsWith(".tpqx", System.StringComparison.CurrentCultureIgnoreCase) Then
            session = Repository.LoadQuestionListFile(_selectedQuestionList, Repository.WorkingQuestionListPath, allowAnonymous)
            If session Is Nothing Then
                Repository.DisplayCorruptedFileMessage(_selectedQuestionList)
            End If
            sFilename = session.FileName
        Else
            sFilename = _selectedQuestionList
        End If

        'Make sure that if we are doing a self paced launch that the question list meets those requirements
        If selfPaced AndAlso sFilename <> "" Then
            If Not sFilename.EndsWith(".tpqx", System.StringComparison.CurrentCultureIgnoreCase) OrElse Not HasValidSelfPacedQuestions(session) Then
                ' The question list has a question type that is not valid for self paced so don't send it.
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NotValidSelfPaced, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                selfPaced = False
                sFilename = ""
            ElseIf Not System.IO.File.Exists(sFilename) Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ContentNotFound, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                selfPaced = False
                sFilename = ""
            Else
                If Not IsValidQuestionCount(session, False) Then
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ContentOverSelfPacedLimits, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    selfPaced = False
                    sFilename = ""
                ElseIf Not HasValidVersions(session) Then
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoQuestionsToPoll, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    selfPaced = False
                    sFilename = ""
                End If
            End If
        End If

        Return sFilename
    End Function

    Private Function HasQuestionListSelected() As Boolean
        Return Not String.IsNullOrEmpty(_selectedQuestionList)
    End Function

    Public ReadOnly Property HasHelpLink As Boolean Implements iTTPhoenixChild.HasHelpLink
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property HelpLink() As String Implements iTTPhoenixChild.HelpLink
        Get
            Return "http://help.example/desktop/polling/polling.htm"
        End Get
    End Property

    Public ReadOnly Property HelpLinkText() As String Implements iTTPhoenixChild.HelpLinkText
        Get
            Return My.Resources.Localization.PollingHelp
        End Get
    End Property

    ''' <summary>
    ''' Author-only users get one centred panel. Otherwise the three panels get four equal margins:
    ''' a 1000 px pad with 280 px panels gives a margin of 40, so the panels sit at 40, 360 and 680.
    ''' </summary>
    Private Sub pnlLaunchPad_Resize(sender As Object, e As EventArgs) Handles pnlLaunchPad.Resize
        'reposition the launch pad content
        If Repository.UserAccount.AuthorOnly Then
            pnlTPIcon.Left = (pnlLaunchPad.Width - pnlTPIcon.Width) / 2
        Else
            Dim margin As Integer = (pnlLaunchPad.Width - (pnlTPIcon.Width * 3)) / 4
            pnlTPIcon.Left = margin
            pnlTKIcon.Left = pnlLaunchPad.Width - pnlTKIcon.Width - margin
            pnlTPAWIcon.Left = (pnlLaunchPad.Width - pnlTPAWIcon.Width) / 2
        End If

        ' Places the disabled notice 8 px inside the PowerPoint panel's bottom-left corner.
        pnlDisabled.Left = pnlTPIcon.Left + 8
        pnlDisabled.Top = pnlTPIcon.Bottom - pnlDisabled.Height - 8

    End Sub

    ''' <summary>
    ''' Any load error code other than None switches to the local default page.
    ''' </summary>
    Private Sub brwLogin_LoadError(sender As Object, e As LoadErrorEventArgs) Handles brwLogin.LoadError
        If e.ErrorCode <> CefErrorCode.None Then
            ShowDefaultWebview()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Stops the timeout before loading the local page, so the fallback is not triggered a second
    ''' time by the timer.
    ''' </summary>
    Private Sub ShowDefaultWebview()
        tmrWebviewTimeout.Enabled = False
        brwLogin.Load(Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\") + 1) & "Resources\default.html")
    End Sub

    Private Sub tmrWebviewTimeout_Tick(sender As Object, e As EventArgs) Handles tmrWebviewTimeout.Tick
        tmrWebviewTimeout.Stop()
        ShowDefaultWebview()
    End Sub

    ''' <summary>
    ''' Once loading stops, with either result, the timeout no longer applies.
    ''' </summary>
    Private Sub brwLogin_LoadingStateChanged(sender As Object, e As LoadingStateChangedEventArgs) Handles brwLogin.LoadingStateChanged
        If Not e.IsLoading Then
            tmrWebviewTimeout.Enabled = False
        End If
    End Sub

    Private Sub AfterLoad()
        brwLogin.Dock = DockStyle.Fill
    End Sub

    Private Delegate Sub AfterLoadDelegate()
    ''' <summary>
    ''' Statuses other than 200 or 0 fall back to the local page. Otherwise a background thread
    ''' waits 500 ms, then marshals AfterLoad onto the UI thread with Invoke, since this event is
    ''' raised off the UI thread, to dock the browser over the bottom panel.
    ''' </summary>
    Private Sub brwLogin_FrameLoadEnd(sender As Object, e As FrameLoadEndEventArgs) Handles brwLogin.FrameLoadEnd
        If e.HttpStatusCode <> 200 AndAlso e.HttpStatusCode <> 0 Then
            ShowDefaultWebview()
            Exit Sub
        End If
        Dim t As New System.Threading.Thread(
            Sub()
                System.Threading.Thread.Sleep(500)
                Me.Invoke(New AfterLoadDelegate(AddressOf AfterLoad))
            End Sub
        )
        t.Start()
    End Sub

    ''' <summary>
    ''' Also runs on focus of the same three panels. Unlike the handler above, it sets selectedPanel
    ''' even for a disabled panel and starts no transition.
    ''' </summary>
    Private Sub pnlPolling_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.GotFocus, pnlTPAWIcon.GotFocus, pnlTKIcon.GotFocus
        selectedPanel = sender
    End Sub

    Private Sub btnStartSelfPaced_Click(sender As Object, e As EventArgs) Handles btnStartSelfPaced.Click
        LaunchPollingApplication(PollingApplication.POLLING_OPTION_SP)
    End Sub

    Private Sub btnStartAnywhere_Click(sender As Object, e As EventArgs) Handles btnStartAnywhere.Click
        LaunchPollingApplication(PollingApplication.POLLING_OPTION_AW)
    End Sub

    Private Sub btnStartPowerPoint_Click(sender As Object, e As EventArgs) Handles btnStartPowerPoint.Click
        LaunchPollingApplication(PollingApplication.POLLING_OPTION_PP)
    End Sub

    ''' <summary>
    ''' Focus moving to a start button highlights its parent panel, so keyboard users see the same
    ''' highlight as on hover.
    ''' </summary>
    Private Sub btnStartSelfPaced_GotFocus(sender As Object, e As EventArgs) Handles btnStartSelfPaced.GotFocus
        selectedPanel = pnlTKIcon
        StartTransition()
    End Sub

    Private Sub btnStartAnywhere_GotFocus(sender As Object, e As EventArgs) Handles btnStartAnywhere.GotFocus
        selectedPanel = pnlTPAWIcon
        StartTransition()
    End Sub

    Private Sub btnStartPowerPoint_GotFocus(sender As Object, e As EventArgs) Handles btnStartPowerPoint.GotFocus
        selectedPanel = pnlTPIcon
        StartTransition()
    End Sub

    ''' <summary>
    ''' Refreshes the embedded browser after the user finishes resizing, when the local content
    ''' panel is visible.
    ''' </summary>
    Private Sub frmPollingManager_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If pnlLocalContent.Visible AndAlso brwLogin IsNot Nothing Then
            brwLogin.Refresh()
        End If
    End Sub
End Class
End Namespace
