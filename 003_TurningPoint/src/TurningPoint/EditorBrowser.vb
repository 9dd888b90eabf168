' Hosts a TinyMCE editor page inside a CefSharp browser and moves question or narrative content
' between the model and that page. SetQuestion or SetNarrative loads the editor page, and
' PageLoaded then sets up the page and pushes localized text, fonts and content to it through
' ExecuteScriptAsync. PageLoaded also starts a timer that polls the page for queued commands,
' which are applied to the model on the UI thread. Saving reads the edited HTML back on a
' background task, renders equation iframes to PNG files, stores relative image paths and deletes
' files no longer referenced. Option Strict Off permits late-bound calls such as obj.AddFile on an
' Object parameter.
Option Strict Off

Imports System.IO
Imports CefSharp
Imports CefSharp.WinForms
Imports com.wiris.editor.services
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary


Namespace TurningPoint
Public Class EditorBrowser
    Inherits WebEditor


    ''' <summary>
    ''' Created in the constructor and kept for the editor's lifetime; every script call and page
    ''' load goes through it.
    ''' </summary>
    Private oBrowser As ChromiumWebBrowser
    ''' <summary>
    ''' False until PageLoaded has filled the editor page for the current question or narrative.
    ''' SetQuestion and SetNarrative reset it so the next load of the editor page is set up again.
    ''' </summary>
    Private _contentLoaded = False
    Const OLECMDID_OPTICAL_ZOOM As Integer = 63
    Const OLECMDEXECOPT_DONTPROMPTUSER As Integer = 2
    Private initialPageLoad As Boolean = False
    Private _scaleFactor As New SizeF(1, 1)   'default 1x1
    ''' <summary>
    ''' Delegates are built once and reused with BeginInvoke, so work triggered on browser or pool
    ''' threads runs on the control's UI thread.
    ''' </summary>
    Private Delegate Sub HandleCommandDelegate(command As String)
    Private TabPressedHandler As New TabPressedDelegate(AddressOf TabPressed)
    Private Delegate Sub TabPressedDelegate()
    Private FocusHandler As New FocusBrowserDelegate(AddressOf FocusBrowser)
    Private Delegate Sub FocusBrowserDelegate()
    Private UpdateQuestionDelegate = New UpdateQuestionDelegateType(AddressOf HandleUpdateQuestion)
    Private Delegate Sub UpdateQuestionDelegateType(question As ITTQuestion, strings As List(Of String))

    ''' <summary>
    ''' Creating the browser with a minimal page here starts browser creation during construction,
    ''' before the first real page is requested.
    ''' </summary>
    Sub New()
        InitializeComponent()

        'I don't want to form load up and THEN my browser
        'Initalizing emptypage is about 50ms faster
        oBrowser = New ChromiumWebBrowser("<html></html>")

        oBrowser.Dock = DockStyle.Fill
        Controls.Add(oBrowser)
        oBrowser.BringToFront()

        ' The two-letter UI language is passed to the request handler; PageLoaded reads it again
        ' to pick the editor language.
        Dim culture = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        oBrowser.LifeSpanHandler = New myLifeSpanHandler
        oBrowser.RequestHandler = New myRequestHandler(culture)
        Dim oHandler As New myLoadHandler
        Dim oTab As New myTabKeyboardHandler
        oBrowser.KeyboardHandler = oTab
        AddHandler oTab.TabPressed, AddressOf BrowserTabPressed

        AddHandler oHandler.PageLoaded, AddressOf PageLoaded

        AddHandler oBrowser.ConsoleMessage, AddressOf ConsoleMessage
        oBrowser.LoadHandler = oHandler

        AddHandler oBrowser.LostFocus, AddressOf BrowserLostFocus
        AddHandler oBrowser.GotFocus, AddressOf BrowserGotFocus

        oBrowser.TabStop = True
        oBrowser.TabIndex = 0
        ' Focus is requested now, and BrowserInitialized requests it again once the browser is
        ' ready.
        oBrowser.Focus()
        oBrowser.Select()

        AddHandler oBrowser.IsBrowserInitializedChanged, AddressOf BrowserInitialized
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through TabPressedHandler and sends Shift+Tab to the focused window.
    ''' </summary>
    Private Sub TabPressed()
        SendKeys.SendWait("+{TAB}")
    End Sub

    ''' <summary>
    ''' Raised by the keyboard handler, possibly off the UI thread, so the key send is queued with
    ''' BeginInvoke instead of run directly.
    ''' </summary>
    Private Sub BrowserTabPressed()
        BeginInvoke(TabPressedHandler)
    End Sub

    Private Sub FocusBrowser()
        oBrowser.Focus()
    End Sub


    ''' <summary>
    ''' Focus is applied only once IsBrowserInitialized is true, and is queued onto the UI thread.
    ''' </summary>
    Private Sub BrowserInitialized(sender As Object, e As EventArgs)
        If oBrowser.IsBrowserInitialized Then BeginInvoke(FocusHandler)
    End Sub

    Private Sub BrowserGotFocus(sender As Object, e As EventArgs)
    End Sub

    Private Sub BrowserLostFocus(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Every browser console message is logged as a warning under the "Script Error" title,
    ''' whatever its actual level.
    ''' </summary>
    Private Sub ConsoleMessage(sender As Object, e As ConsoleMessageEventArgs)
        TTLog.LogMessage(TTLog.LogEventType.Warning, "Script Error", e.Message)
    End Sub

    ''' <summary>
    ''' Polling stops and the content flag is cleared before the load, so no command is read from
    ''' the old page; PageLoaded fills in the new question when the editor page finishes loading.
    ''' </summary>
    Public Overrides Sub SetQuestion(question As ITTQuestion)

        timerEventChecker.Enabled = False
        _contentLoaded = False
        _question = question
        oBrowser.Load(New Uri(Application.StartupPath).ToString & "/TinyMCE/turning/htmlEditor.html")


    End Sub

    ''' <summary>
    ''' Called by the load handler with the URL of the page that finished loading. The editor page
    ''' is set up once per SetQuestion or SetNarrative; any other page, except about:blank, is
    ''' redirected back to the editor page; about:blank (used by Close) stops command polling.
    ''' </summary>
    Private Sub PageLoaded(newPage As String)
        initialPageLoad = True
        tmrRefreshCatch.Stop()

        If Not (_contentLoaded) AndAlso (System.IO.Path.GetFileName(newPage) = "htmlEditor.html") Then
            Try
                ' The flag is set before the scripts run, so a failure inside the Try does not
                ' cause setup to repeat on the next load.
                _contentLoaded = True
                Dim culture = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
                Dim french As Boolean = False

                ' Languages outside the list fall back to English; for example "pt" becomes "en",
                ' while "fr" keeps "fr" and also sets the French flag passed to initTinyMCE.
                Select Case culture
                    Case "en", "fr", "de", "es", "ar", "it", "fi", "sv", "ru", "cs", "ja", "nl", "zh", "da"
                        If culture = "fr" Then french = "true"
                    Case Else
                        culture = "en"
                End Select

                oBrowser.ExecuteScriptAsync("initTinyMCE", culture, french)
                ' Which content is written depends only on whether a narrative is set; default
                ' texts and fonts are sent first in both cases, before the content.
                If _narrative Is Nothing Then
                    SetDefaultText()
                    SetFonts()
                    WriteQuestion()
                Else
                    SetDefaultText()
                    SetFonts()
                    WriteNarrative()
                End If
            Catch ex As Exception

            End Try

            ' Command polling starts only after setup, so getCommand is not called on a page that
            ' is still being initialised.
            timerEventChecker.Enabled = True
            RaiseContentLoaded()


        ElseIf Not _contentLoaded AndAlso newPage <> "about:blank" Then
            oBrowser.Load(New Uri(Application.StartupPath).ToString & "/TinyMCE/turning/htmlEditor.html")
        Else
            timerEventChecker.Enabled = False
        End If
        Zoom()

    End Sub


    Private Sub Zoom()

    End Sub

    ''' <summary>
    ''' Sends the localized placeholder and button texts to the page. The page needs them before
    ''' WriteQuestion or WriteNarrative adds answers and matches.
    ''' </summary>
    Private Sub SetDefaultText()
        With oBrowser
            .ExecuteScriptAsync("setDefaultAnswerText", My.Resources.Localization.DefaultAnswerText)
            .ExecuteScriptAsync("setDefaultMatchText", My.Resources.Localization.DefaultMatchText)
            .ExecuteScriptAsync("setDefaultRationaleText", My.Resources.Localization.DefaultRationaleText)
            .ExecuteScriptAsync("setAddNewAnswerText", My.Resources.Localization.AddNewAnswerText)
            .ExecuteScriptAsync("setAddNewMatchText", My.Resources.Localization.AddNewMatchText)
            .ExecuteScriptAsync("setDefaultTopRationale", My.Resources.Localization.Rationale)
            .ExecuteScriptAsync("setDefaultBotRationale", My.Resources.Localization.AddRationale)

        End With
    End Sub

    ''' <summary>
    ''' Question font settings come from the template of the question's parent; narrative settings
    ''' come from the template of questionList, which SetNarrative stores. Font family names are
    ''' lowercased before they are sent.
    ''' </summary>
    Private Sub SetFonts()
        With oBrowser
            If _narrative Is Nothing Then
                .ExecuteScriptAsync("setDefaultQuestionFontFamily", _question.Base.Parent.Template.QuestionFont.ToLower)
                .ExecuteScriptAsync("setDefaultQuestionFontSize", _question.Base.Parent.Template.QuestionFontSize.ToString)

                .ExecuteScriptAsync("setDefaultAnswerFontFamily", _question.Base.Parent.Template.AnswerFont.ToLower)
                .ExecuteScriptAsync("setDefaultAnswerFontSize", _question.Base.Parent.Template.AnswerFontSize.ToString)

                .ExecuteScriptAsync("setDefaultRationaleFontFamily", _question.Base.Parent.Template.RationaleFont.ToLower)
                .ExecuteScriptAsync("setDefaultRationalFontSize", _question.Base.Parent.Template.RationaleFontSize.ToString)
            Else
                .ExecuteScriptAsync("setDefaultNarrativeFontFamily", questionList.Template.NarrativeFont.ToLower)
                .ExecuteScriptAsync("setDefaultNarrativeFontSize", questionList.Template.NarrativeFontSize.ToString)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The timer is paused while the poll is started on the thread pool, then re-enabled. The poll
    ''' itself runs on its own, and CheckForCommand turns the timer off if reading the command
    ''' fails.
    ''' </summary>
    Private Sub timerEventChecker_Tick(sender As System.Object, e As System.EventArgs) Handles timerEventChecker.Tick

        timerEventChecker.Enabled = False
        Task.Run(AddressOf CheckForCommand)
        timerEventChecker.Enabled = True
    End Sub

    ''' <summary>
    ''' Commands arrive as a name followed by semicolon-separated arguments. For example
    ''' "MoveAnswer;&lt;answer id&gt;;2" calls MoveAnswer with that id and index 2. Unknown names
    ''' are ignored. This runs on the UI thread because CheckForCommand posts it with BeginInvoke.
    ''' </summary>
    Private Sub HandleCommand(Command As String)
        Dim args() As String = Command.Split(";")

        Select Case args(0)
            Case "InsertImage"
                InsertImage(CInt(args(1)), args(2))
            Case "AddAnswer"
                AddAnswer()
            Case "DeleteAnswer"
                DeleteAnswer(args(1))
            Case "MoveAnswer"
                MoveAnswer(args(1), CInt(args(2)))
            Case "AddMatch"
                AddMatch()
            Case "DeleteMatch"
                DeleteMatch(CInt(args(1)))
            Case "SaveQuestion"
                SaveQuestionChanges()
            Case "DisplayMessage"
                DisplayMessage(args(1))
            Case "DisplayEquationEditor"
                ' When the user confirms, the settings are changed and the main form resets its
                ' editor; answering No leaves everything as it is.
                If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.EquationEditorSwitchMessage, MsgBoxStyle.YesNo, Nothing, Nothing, "OK") = DialogResult.Yes Then
                    Common.g_oSettings.UseOriginalEditor = True
                    My.Forms.frmMain.ResetEditor()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Stored narrative HTML is sent with full image paths and the flag False. When there is no
    ''' HTML, the title is sent as plain text with the flag True.
    ''' </summary>
    Private Sub AddNarrative()


        Dim args(1) As Object

        If _narrative.html IsNot Nothing AndAlso Not _narrative.html Is String.Empty Then
            args(0) = MakeEditFriendly(_narrative.HTMLNarrativeWithFullImagePaths(Repository.WorkingQuestionListPath))
            args(1) = False
        Else
            args(0) = _narrative.title
            args(1) = True
        End If

        oBrowser.ExecuteScriptAsync("myLoadNarrative", args)

    End Sub

    Private Sub WriteNarrative()

        AddNarrative()
        oBrowser.Invalidate()

    End Sub

    ''' <summary>
    ''' The question body is written first, then answer choices for the four choice-based types,
    ''' then matches for Matching only, then the rationale.
    ''' </summary>
    Private Sub WriteQuestion()

        AddQuestion()

        If _question.TPQuestionType = TTQuestionType.MultipleChoice OrElse _question.TPQuestionType = TTQuestionType.MultipleResponse OrElse _question.TPQuestionType = TTQuestionType.RankOrder OrElse _question.TPQuestionType = TTQuestionType.Matching Then
            AddAnswerChoices(_question)
        End If

        If _question.TPQuestionType = TTQuestionType.Matching Then
            AddMatches(_question)
        End If

        AddRationale()

        oBrowser.Invalidate()

    End Sub


    ''' <summary>
    ''' The same flag convention as AddNarrative applies. Plain text is wrapped in single quotes
    ''' before it is sent.
    ''' </summary>
    Private Sub AddQuestion()
        Dim args(1) As Object

        If _question.HTML <> "" Then
            args(0) = MakeEditFriendly(_question.HTMLWithFullImagePaths)
            args(1) = False
        Else
            args(0) = "'" & _question.Text & "'"
            args(1) = True
        End If

        oBrowser.ExecuteScriptAsync("myLoadQuestion", args)
    End Sub


    ''' <summary>
    ''' A rationale with no HTML loads as an empty string with the plain-text flag set.
    ''' </summary>
    Private Sub AddRationale()
        Dim args(1) As Object
        If Not _question.HTMLRationale Is String.Empty AndAlso _question.HTMLRationale IsNot Nothing Then
            args(0) = MakeEditFriendly(_question.HTMLRationaleWithFullImagePaths)
            args(1) = False
        Else
            args(0) = ""
            args(1) = True
        End If

        oBrowser.ExecuteScriptAsync("myLoadRationale", args)


    End Sub

    ''' <summary>
    ''' True/false questions send nothing. Drag and drop is enabled only outside the session editor.
    ''' </summary>
    Private Sub AddAnswerChoices(question As ITTMultiChoiceQuestion)
        Dim oAnswer As TTAnswer
        Dim q As MultiChoiceQuestion = DirectCast(question.Base, MultiChoiceQuestion)
        If q.TrueFalse Then
            Exit Sub
        End If

        oBrowser.ExecuteScriptAsync("setBulletStyle", q.BulletStyle)
        oBrowser.ExecuteScriptAsync("toggleDragDrop", Not _isSessionEditor)

        Dim args(3) As Object
        ' With AlphaNumeric bullets the limit is one lower. For example, with HighestResponse 4,
        ' AlphaNumeric gives highestIndex 3, so answers at index 4 and up are greyed; any other
        ' style greys from index 5.
        Dim highestIndex As Integer = If(q.BulletStyle = TTBulletStyle.AlphaNumeric, q.HighestResponse - 1, q.HighestResponse)
        Dim bGreyOut As Boolean = False
        For i As Integer = 0 To question.AnswerCount - 1
            oAnswer = question.Answers(i)
            args(0) = oAnswer.ID.ToString

            If oAnswer.HTML <> "" Then
                args(1) = MakeEditFriendly(oAnswer.HTMLWithFullImagePaths)
                args(2) = False
            Else
                args(1) = oAnswer.Text
                args(2) = True
            End If
            ' Greying applies only in the session editor and only when the session has no
            ' versions.
            bGreyOut = If(_isSessionEditor AndAlso Not question.Parent.BaseSession.HasVersions AndAlso i > highestIndex, True, False)
            args(3) = bGreyOut

            oBrowser.ExecuteScriptAsync("myLoadAnswer", args)
        Next

        ' The template row for adding an answer is left out only in the session editor when the
        ' session has versions.
        If _isSessionEditor AndAlso question.Parent.BaseSession.HasVersions Then
        Else
            oBrowser.ExecuteScriptAsync("myAddAnswerTemplate()")
        End If
    End Sub

    ''' <summary>
    ''' Joins the elements with ", ", so {"a","b","c"} becomes "a, b, c". At least one element is
    ''' needed because args(0) is read directly.
    ''' </summary>
    Private Function ArgsToString(args As Array) As String
        Dim arg As String = args(0)
        For i As Integer = 1 To args.Length - 1
            arg &= ", " & args(i)
        Next
        Return arg
    End Function

    ''' <summary>
    ''' Each match is sent with its zero-based index, its content and whether it is editable, which
    ''' is true outside the session editor.
    ''' </summary>
    Private Sub AddMatches(question As ITTMultiChoiceQuestion)
        Dim q As MatchingQuestion = DirectCast(question.Base, MatchingQuestion)

        Dim oMatch As MatchingQuestion.MatchAnswer = Nothing, args(3) As Object

        oBrowser.ExecuteScriptAsync("showMatches()")
        oBrowser.ExecuteScriptAsync("setMatchBulletStyle", GetMatchBulletStyle)

        For i As Integer = 0 To q.MatchCount - 1
            oMatch = q.Match(i)
            args(0) = i

            If oMatch.HTML <> "" Then
                args(1) = MakeEditFriendly(oMatch.HTMLWithFullImagePaths)
                args(2) = False
            Else
                args(1) = oMatch.Text
                args(2) = True
            End If
            args(3) = Not _isSessionEditor
            oBrowser.ExecuteScriptAsync("myLoadMatch", args)
        Next

        If Not _isSessionEditor Then oBrowser.ExecuteScriptAsync("myAddMatchTemplate()")

    End Sub

    ''' <summary>
    ''' Matches use the opposite kind of bullet from the answers. Alpha or AlphaNumeric answers give
    ''' Numeric matches; AlphaOrNumeric, Numeric and any other style give Alpha.
    ''' </summary>
    Private Function GetMatchBulletStyle() As TTBulletStyle
        Dim ms As TTBulletStyle = TTBulletStyle.Alpha
        Dim question As MatchingQuestion = DirectCast(_question.Base, MatchingQuestion)
        If question.BulletStyle = TTBulletStyle.AlphaOrNumeric OrElse question.BulletStyle = TTBulletStyle.Numeric Then
            ms = TTBulletStyle.Alpha
        ElseIf question.BulletStyle = TTBulletStyle.Alpha OrElse question.BulletStyle = TTBulletStyle.AlphaNumeric Then
            ms = TTBulletStyle.Numeric
        End If

        Return ms

    End Function

    ''' <summary>
    ''' Sends the current bullet styles to the page again after they change in the model, using the
    ''' same type rules as WriteQuestion.
    ''' </summary>
    Public Overrides Sub UpdateBulletStyle()
        If _question.TPQuestionType = TTQuestionType.MultipleChoice OrElse _question.TPQuestionType = TTQuestionType.MultipleResponse OrElse _question.TPQuestionType = TTQuestionType.RankOrder OrElse _question.TPQuestionType = TTQuestionType.Matching Then
            oBrowser.ExecuteScriptAsync("setBulletStyle", CType(_question.Base, MultiChoiceQuestion).BulletStyle)
        End If

        If _question.TPQuestionType = TTQuestionType.Matching Then

            oBrowser.ExecuteScriptAsync("setMatchBulletStyle", GetMatchBulletStyle())

        End If

    End Sub


    ''' <summary>
    ''' When HasCorrectAnswer(-1) is true, the new answer is created as correct; otherwise it has no
    ''' value type. Its ID is sent back to the page so the new answer element carries the ID that
    ''' DeleteAnswer, MoveAnswer and InsertImage look up later.
    ''' </summary>
    Private Sub AddAnswer()
        Dim q As MultiChoiceQuestion = DirectCast(_question.Base, MultiChoiceQuestion)

        Dim valueType As TTValueType = TTValueType.CT_None
        If q.HasCorrectAnswer(-1) Then valueType = TTValueType.CT_Correct
        Dim ans As TTAnswer = q.AddAnswer(My.Resources.Localization.DefaultAnswerText, valueType)
        oBrowser.ExecuteScriptAsync("mySetNewAnswerId", ans.ID.ToString)

        RaiseAnswersChanged()

    End Sub

    ''' <summary>
    ''' Answers are matched by the string form of their ID. An unknown ID removes nothing, but the
    ''' change event is still raised.
    ''' </summary>
    Private Sub DeleteAnswer(answerId As String)
        Dim q As MultiChoiceQuestion = DirectCast(_question.Base, MultiChoiceQuestion)
        For Each ans As TTAnswer In q.Answers
            If ans.ID.ToString = answerId Then
                q.RemoveAnswer(ans)
                Exit For
            End If
        Next

        RaiseAnswersChanged()

    End Sub


    ''' <summary>
    ''' The current position is found by ID and passed to the model with the page's new index.
    ''' </summary>
    Private Sub MoveAnswer(answerId As String, newIndex As Integer)
        Dim q As ITTMultiChoiceQuestion = CType(_question, ITTMultiChoiceQuestion)

        For i As Integer = 0 To q.AnswerCount - 1
            If q.Answers(i).ID.ToString = answerId Then
                q.MoveAnswer(i, newIndex)
                Exit For
            End If
        Next

        RaiseAnswersChanged()
    End Sub

    ''' <summary>
    ''' Raising ResponseLimit is followed by writing the default match text into the last match
    ''' slot, paired with the first answer. At least one answer must exist for Answers(0).
    ''' </summary>
    Private Sub AddMatch()
        Dim q As MatchingQuestion = DirectCast(_question.Base, MatchingQuestion)
        q.ResponseLimit += 1
        q.SetMatch(q.MatchCount - 1, My.Resources.Localization.DefaultMatchText, "", q.Answers(0))
        RaiseAnswersChanged()

    End Sub

    ''' <summary>
    ''' Indexes past the last match are ignored and raise no change event.
    ''' </summary>
    Private Sub DeleteMatch(matchIndex As Integer)
        Dim q As MatchingQuestion = DirectCast(_question.Base, MatchingQuestion)

        If matchIndex <= q.MatchCount - 1 Then
            q.DeleteMatch(matchIndex)
            RaiseAnswersChanged()
        End If
    End Sub


    ''' <summary>
    ''' divType picks where the file is recorded: 1 is the answer with this ID, 2 is the match at
    ''' index id, 3 is the rationale, and any other value is the question body. The page receives
    ''' the absolute path and the model receives the path relative to the working directory. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub InsertImage(divType As Integer, id As String)
        Try
            Dim openFileDialog As New OpenFileDialog()
            openFileDialog.Filter = "(*.jpg;*bmp;*png;*.gif;*tif;*ico;*.svg)|*.jpg;*bmp;*png;*.gif;*tif;*ico;*.svg"
            openFileDialog.Multiselect = False
            openFileDialog.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            openFileDialog.FilterIndex = 0
            openFileDialog.RestoreDirectory = True
            openFileDialog.CheckFileExists = True
            Dim dialogResult As DialogResult = openFileDialog.ShowDialog()
            If dialogResult = DialogResult.OK Then
                Dim imagesDir As String
                If _question IsNot Nothing Then
                    imagesDir = System.IO.Path.Combine(_question.Parent.BaseSession.WorkingDirectory, IMAGES_DIRECTORY_NAME)
                Else
                    imagesDir = System.IO.Path.Combine(questionList.WorkingDirectory, IMAGES_DIRECTORY_NAME)
                End If
                If Not System.IO.Directory.Exists(imagesDir) Then
                    System.IO.Directory.CreateDirectory(imagesDir)
                End If
                ' A new GUID name keeps the original extension, so "photo.png" becomes
                ' "<guid>.png" and repeated inserts of the same file never collide.
                Dim imageName As String = Guid.NewGuid.ToString & Path.GetExtension(openFileDialog.FileName)
                Dim imageDest As String = Path.Combine(imagesDir, imageName)
                Dim relativePath As String = Path.Combine(IMAGES_DIRECTORY_NAME, imageName)

                System.IO.File.Copy(openFileDialog.FileName, imageDest)
                oBrowser.ExecuteScriptAsync("insertImage", imageDest)

                If divType = 1 Then
                    Dim q As MultiChoiceQuestion = DirectCast(_question.Base, MultiChoiceQuestion)
                    For Each ans As TTAnswer In q.Answers
                        If ans.ID.ToString = id Then
                            ans.AddFile(relativePath)
                            Exit For
                        End If
                    Next
                ElseIf divType = 2 Then
                    Dim q As MatchingQuestion = DirectCast(_question.Base, MatchingQuestion)
                    Dim answer As MatchingQuestion.MatchAnswer = q.Match(CInt(id))
                    answer.AddFile(relativePath)
                ElseIf divType = 3 Then
                    _question.Base.AddRationaleFile(relativePath)
                Else
                    _question.Base.AddFile(relativePath)
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Scans every iframe in the HTML. An iframe holding MathML is replaced by an img tag pointing
    ''' to a PNG rendered from that MathML, and the image's relative path is added to obj. Iframes
    ''' without MathML, and equations that fail to render, are removed. The search restarts from the
    ''' start after each replacement; this ends because each pass removes the iframe it found. An
    ''' iframe with no closing tag stops the scan and is left in place.
    ''' </summary>
    Friend Overrides Function ConvertEquationsToImages(html As String, obj As Object) As String
        Dim iframeStart As Integer = html.IndexOf("<IFRAME", StringComparison.CurrentCultureIgnoreCase)
        Dim iframeEnd As Integer = -1
        Dim mathStart As Integer
        Dim mathEnd As Integer
        Dim breakOut As Boolean = False

        While iframeStart >= 0
            'twiddle through all the iframes. Find all the iframes that are actually equations.
            'The equation iframe should be something like:
            '<iframe data-mce-selected="1" type="text/xmlrender" converted="false" onload="" class="Wirisformula" width="0" height="0" src="//www.wiris.net/demo/editor/render.png?&mml=N%2EN" data-mathml="<math xmlns="http://www.w3.org/1998/Math/MathML"><mstyle mathsize="1.4em"><mn>2.45</mn></mstyle></math>" data-custom-editor="wiris"></iframe>"
            'Note the lack of a title, tooltip or whatever attribute that tips the browser off that this is NOT an iframe
            'All other iframes would be expected to have tooltip attributes etc.
            iframeEnd = html.IndexOf("</IFRAME>", iframeStart + 1, StringComparison.CurrentCultureIgnoreCase)
            If iframeEnd < 0 Then Exit While

            ' The MathML search stays inside the current iframe and is case-sensitive, unlike the
            ' iframe search.
            mathStart = html.IndexOf("<math", iframeStart, iframeEnd - iframeStart)
            mathEnd = html.IndexOf("</math>", iframeStart, iframeEnd - iframeStart)

            If mathStart > 0 AndAlso mathEnd > 0 Then
                ' Adding 7 includes the "</math>" closing tag, which is 7 characters long.
                Dim formula As String = html.Substring(mathStart, mathEnd - mathStart + 7)
                ' The MathML comes from an HTML attribute, so entities appear as "&amp;...".
                ' Dropping "amp;" turns "&amp;lt;" back into "&lt;" before rendering.
                formula = formula.Replace("amp;", "")
                'found an equations. Get the image and store it.
                Dim imagesDir As String = System.IO.Path.Combine(If(obj Is _narrative, questionList.WorkingDirectory, _question.Parent.BaseSession.WorkingDirectory), IMAGES_DIRECTORY_NAME)
                If Not System.IO.Directory.Exists(imagesDir) Then
                    System.IO.Directory.CreateDirectory(imagesDir)
                End If
                ' Each equation gets a new GUID-based PNG name, so equal formulas still produce
                ' separate files.
                Dim imageName As String = PublicMethods.ShowGUID(Guid.NewGuid) & ".png"
                Dim imageDest As Uri = New Uri(System.IO.Path.Combine(imagesDir, imageName))
                Dim relativePath As String = System.IO.Path.Combine(IMAGES_DIRECTORY_NAME, imageName)
                Try
                    ' Renders mathml string into a png image
                    Dim service As PublicServices = New PublicServices()
                    Dim image As Byte() = service.renderPng(formula, Nothing, New Dictionary(Of String, String)(), Nothing)
                    File.WriteAllBytes(imageDest.LocalPath, image)

                Catch ex As Exception
                    ' A render or write failure is recorded and handled below by dropping the
                    ' iframe; the flag is cleared so the next iframe is treated on its own.
                    breakOut = True
                End Try

                If Not breakOut Then
                    ' Adding 9 includes the nine-character "</IFRAME>" tag. Replace swaps every
                    ' identical copy of this iframe text, so duplicates share one image and one
                    ' AddFile call.
                    html = html.Replace(html.Substring(iframeStart, iframeEnd - iframeStart + 9), "<img alt='equation' src=""" & imageDest.ToString & """/>")
                    obj.AddFile(relativePath)
                Else
                    html = html.Replace(html.Substring(iframeStart, iframeEnd - iframeStart + 9), "")
                    breakOut = False
                End If

            Else
                html = html.Replace(html.Substring(iframeStart, iframeEnd - iframeStart + 9), "")
            End If

            iframeStart = html.IndexOf("<IFRAME", StringComparison.CurrentCultureIgnoreCase)
        End While

        Return html
    End Function


    ''' <summary>
    ''' The work runs on the thread pool and is waited for, because the script helpers await without
    ''' leaving the UI thread; blocking on their Result on the UI thread would stall their
    ''' continuations. Results posted with BeginInvoke, including the question update and the
    ''' text-changed event, are queued, so when this is called on the UI thread they run only after
    ''' this method returns. Wait wraps failures in an AggregateException, so GetBaseException gives
    ''' the inner message that is shown.
    ''' </summary>
    Public Overrides Sub SaveQuestionChanges()
        If IsNothing(_question) Then Exit Sub

        Try
            Task.Run(Sub()

                         Dim textChanged As Boolean = False


                         'update the question if the HTML has changed
                         If UpdateQuestion() Then
                             textChanged = True
                         End If

                         If _question.TPQuestionType = TTQuestionType.MultipleResponse OrElse _question.TPQuestionType = TTQuestionType.MultipleChoice OrElse _question.TPQuestionType = TTQuestionType.RankOrder OrElse _question.TPQuestionType = TTQuestionType.Matching Then

                             ' Answers of true/false questions are never read back, matching
                             ' AddAnswerChoices, which never writes them.
                             If Not CType(_question.Base, MultiChoiceQuestion).TrueFalse AndAlso UpdateAnswers() Then textChanged = True

                             If _question.TPQuestionType = TTQuestionType.Matching Then
                                 If UpdateMatches() Then textChanged = True
                             End If
                         End If
                         If textChanged Then
                             oBrowser.ExecuteScriptAsync("applyHTMLChanges()")
                             BeginInvoke(RaiseQuestionTextChangedDelegate)
                         End If
                     End Sub).Wait()

        Catch ex As Exception
            DisplayMessage(ex.GetBaseException().Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. strings(0) is the question HTML and strings(1) is the rationale HTML,
    ''' in the order UpdateQuestion adds them. Image cleanup must come last because it checks the
    ''' new HTML.
    ''' </summary>
    Private Sub HandleUpdateQuestion(question As ITTQuestion, strings As List(Of String))
        question.HTML = MakeSaveFriendly(strings(0))
        question.Text = StripHTML(question.HTML)

        question.HTMLRationale = MakeSaveFriendly(strings(1))

        CleanUpQuestionImages()
    End Sub

    ''' <summary>
    ''' Both scripts are started before waiting, so the question and the rationale are read at the
    ''' same time. Each text is converted to use equation images and sent back to the page with
    ''' absolute paths, then changed to relative paths for storage. The model is updated on the UI
    ''' thread through BeginInvoke.
    ''' </summary>
    Private Function UpdateQuestion() As Boolean
        Dim result As Boolean = False
        If QuestionHTMLChanged() Then
            Dim strings As New List(Of String)
            Dim qTask As Task(Of String) = EvaluateJavaScriptCommand("myGetQuestion()")
            Dim rTask As Task(Of String) = EvaluateJavaScriptCommand("myGetRationale()")
            Task.WaitAll(qTask, rTask)
            Dim qText As String = qTask.Result
            If qText Is Nothing Then qText = ""
            qText = FixOuterParagraphNode(qText)
            qText = ConvertEquationsToImages(qText, _question.Base)
            oBrowser.ExecuteScriptAsync("myUpdateQuestion", qText, False)
            qText = ConvertImagePathsToRelative(qText)
            strings.Add(qText)

            Dim rText As String = rTask.Result
            If rText Is Nothing Then rText = ""
            rText = FixOuterParagraphNode(rText)
            rText = ConvertEquationsToImages(rText, _question.Base)
            oBrowser.ExecuteScriptAsync("myUpdateRationale", rText, False)
            rText = ConvertImagePathsToRelative(rText)
            strings.Add(rText)

            BeginInvoke(UpdateQuestionDelegate, _question, strings)

            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Only answers that the page reports as changed are read back. The getter uses the zero-based
    ''' index, while myUpdateAnswer is given i + 1. Files no longer referenced by the new HTML are
    ''' deleted.
    ''' </summary>
    Private Function UpdateAnswers() As Boolean
        Dim result As Boolean = False
        Dim iq As ITTMultiChoiceQuestion = CType(_question, ITTMultiChoiceQuestion)
        Dim sText As String
        Dim oAnswer As TTAnswer = Nothing
        For i As Integer = 0 To iq.AnswerCount - 1
            If CBool(AnswerHTMLChanged(i)) Then
                oAnswer = iq.Answers(i)
                Dim answerTask As Task(Of String) = EvaluateJavaScriptCommand("myGetAnswerByIndex(" & i & ")")
                answerTask.Wait()
                sText = answerTask.Result
                sText = FixOuterParagraphNode(sText)
                sText = ConvertEquationsToImages(sText, oAnswer)
                Dim args(2) As Object
                args(0) = i + 1
                args(1) = sText
                args(2) = False
                oBrowser.ExecuteScriptAsync("myUpdateAnswer", args)
                sText = ConvertImagePathsToRelative(sText)
                oAnswer.HTML = MakeSaveFriendly(sText)
                oAnswer.Text = StripHTML(oAnswer.HTML)
                CleanUpAnswerImages(iq.Answers(i))
                result = True
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' A single outer paragraph becomes a div: "&lt;p&gt;abc&lt;/p&gt;" (10 characters) gives
    ''' Substring(3, 3) = "abc", so the result is "&lt;div&gt;abc&lt;/div&gt;". Nothing becomes an
    ''' empty string, and other HTML is returned unchanged.
    ''' </summary>
    Private Function FixOuterParagraphNode(html As String) As String
        If html Is Nothing Then
            html = String.Empty
        Else
            If html.StartsWith("<p>", StringComparison.OrdinalIgnoreCase) AndAlso
            html.EndsWith("</p>", StringComparison.OrdinalIgnoreCase) Then
                html = "<div>" & html.Substring(3, html.Length - 7) & "</div>"
            End If
        End If
        Return html
    End Function

    ''' <summary>
    ''' Same flow as UpdateAnswers, with the zero-based getter, the one-based myUpdateMatch index
    ''' and match image cleanup.
    ''' </summary>
    Private Function UpdateMatches() As Boolean
        Dim result As Boolean = False
        Dim q As MatchingQuestion = CType(_question.Base, MatchingQuestion)
        Dim sText As String
        Dim oMatch As MatchingQuestion.MatchAnswer = Nothing
        For i As Integer = 0 To q.MatchCount - 1
            If CBool(MatchHTMLChanged(i)) Then
                oMatch = q.Match(i)
                Dim matchTask As Task(Of String) = EvaluateJavaScriptCommand("myGetMatchByIndex(" & i & ")")
                matchTask.Wait()
                sText = matchTask.Result
                sText = FixOuterParagraphNode(sText)
                sText = ConvertEquationsToImages(sText, oMatch)
                Dim args(2) As Object
                args(0) = i + 1
                args(1) = sText
                args(2) = False
                oBrowser.ExecuteScriptAsync("myUpdateMatch", args)
                sText = ConvertImagePathsToRelative(sText)
                oMatch.HTML = MakeSaveFriendly(sText)
                oMatch.Text = StripHTML(oMatch.HTML)
                CleanUpMatchImages(q.Match(i))
                result = True
            End If
        Next

        Return result

    End Function


    ''' <summary>
    ''' Blocks on Result, so it must run off the UI thread, as it does inside SaveQuestionChanges.
    ''' The page's string reply is converted with CBool.
    ''' </summary>
    Private Function QuestionHTMLChanged() As Boolean
        Dim questionChangedTask As Task(Of String) = EvaluateJavaScriptCommand("questionHTMLChanged()")
        Return CBool(questionChangedTask.Result)
    End Function

    ''' <summary>
    ''' Returns the raw string reply; callers convert it with CBool.
    ''' </summary>
    Private Function AnswerHTMLChanged(answerIndex As Integer)
        Dim answerChangedTask As Task(Of String) = EvaluateJavaScriptCommand("answerHTMLChanged(" & answerIndex & ")")
        Return answerChangedTask.Result
    End Function


    Private Function MatchHTMLChanged(matchIndex As Integer)
        Dim matchChangedTask As Task(Of String) = EvaluateJavaScriptCommand("matchHTMLChanged(" & matchIndex & ")")
        Return matchChangedTask.Result
    End Function

    ''' <summary>
    ''' Each file list is copied first because deleting files changes the collection being looped
    ''' over. A file is kept only while its name appears somewhere in the matching HTML text.
    ''' </summary>
    Private Sub CleanUpQuestionImages()
        Dim files As New List(Of String)
        files.AddRange(_question.Base.Files)

        For Each filename As String In files
            If Not _question.HTML.Contains(filename) Then
                _question.Base.DeleteFile(filename)
            End If
        Next

        Dim rFiles As New List(Of String)
        rFiles.AddRange(_question.Base.FilesRational)

        For Each filename As String In rFiles
            If Not _question.HTMLRationale.Contains(filename) Then
                _question.Base.DeleteRationaleFile(filename)
            End If
        Next

    End Sub

    Private Sub CleanUpAnswerImages(answer As TTAnswer)

        Dim files As New List(Of String)
        files.AddRange(answer.Files)

        For Each filename As String In files
            If Not answer.HTML.Contains(filename) Then
                answer.DeleteFile(filename)
            End If
        Next

    End Sub


    Private Sub CleanUpMatchImages(match As MatchingQuestion.MatchAnswer)
        Dim files As New List(Of String)
        files.AddRange(match.Files)

        For Each filename As String In files
            If Not match.HTML.Contains(filename) Then
                match.DeleteFile(filename)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loading about:blank makes PageLoaded turn command polling off.
    ''' </summary>
    Public Overrides Sub Close()
        oBrowser.Load("about:blank")
    End Sub

    Private Sub DisplayMessage(message As String)
        TTUI.TTMsgBox.ShowForm(message, MsgBoxStyle.OkOnly, "", Nothing, "OK")
    End Sub


    Private Sub tmrRefreshCatch_Tick(sender As System.Object, e As System.EventArgs) Handles tmrRefreshCatch.Tick
    End Sub


    ''' <summary>
    ''' Reads the narrative on the thread pool for the same threading reason as SaveQuestionChanges.
    ''' Wait(250) returns after at most 250 ms, but Result then blocks until the script finishes.
    ''' The narrative is rebuilt in order: equations to images, then relative paths, then
    ''' save-friendly HTML, then stripped text. Any failure returns Nothing.
    ''' </summary>
    Public Overrides Function SaveNarrativeChanges() As TTNarrative
        If IsNothing(_narrative) Then Return Nothing
        Try
            Dim narrativeSaveTask As Task(Of TTNarrative) = Task.Run(Function()

                                                                         Dim narrativeTask As Task(Of String) = EvaluateJavaScriptCommand("myGetNarrative()")
                                                                         narrativeTask.Wait(250)
                                                                         Dim htmlText As String = narrativeTask.Result

                                                                         htmlText = FixOuterParagraphNode(htmlText)

                                                                         _narrative.html = MakeSaveFriendly(ConvertImagePathsToRelative(ConvertEquationsToImages(htmlText, _narrative)))
                                                                         _narrative.text = StripHTML(_narrative.html)
                                                                         Return _narrative
                                                                     End Function)
            narrativeSaveTask.Wait()
            Return narrativeSaveTask.Result
        Catch

        End Try
        Return Nothing

    End Function


    ''' <summary>
    ''' Stores the narrative and its parent session, which SetFonts, InsertImage and
    ''' ConvertEquationsToImages use. Clearing the content flag and reloading the page makes
    ''' PageLoaded write the narrative.
    ''' </summary>
    Public Overrides Sub SetNarrative(narrative As TTNarrative, questionList As TTSession)
        _narrative = narrative

        ' this is the narrative's parent
        Me.questionList = questionList

        _contentLoaded = False

        oBrowser.Load(New Uri(Application.StartupPath).ToString & "/TinyMCE/turning/htmlEditor.html")
    End Sub

    ''' <summary>
    ''' Runs on the thread pool from the timer. An empty reply means no command is queued. A command
    ''' is handed to the UI thread, and any evaluation error turns polling off.
    ''' </summary>
    Private Async Sub CheckForCommand()
        Dim commandJS As String = Nothing


        Try
            commandJS = Await EvaluateJavaScripCommandAsync("getCommand();")

            If String.IsNullOrEmpty(commandJS) Then Exit Sub

            BeginInvoke(New HandleCommandDelegate(AddressOf HandleCommand), commandJS)

        Catch
            timerEventChecker.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' The TimeSpan of 2,500,000 ticks is 250 ms. If the page does not answer within that time, the
    ''' returned task fails instead of waiting indefinitely.
    ''' </summary>
    Private Async Function EvaluateJavaScripCommandAsync(command As String) As Task(Of String)
        Dim myTask As JavascriptResponse = Await oBrowser.EvaluateScriptAsync(command, New TimeSpan(2500000), False)
        Return CStr(myTask.Result)

    End Function

    ''' <summary>
    ''' Same 250 ms evaluation as the method above. The script result is returned with CStr, so
    ''' true/false results come back as strings for callers to convert with CBool.
    ''' </summary>
    Private Async Function EvaluateJavaScriptCommand(command As String) As Task(Of String)
        Dim myTask As JavascriptResponse = Await oBrowser.EvaluateScriptAsync(command, New TimeSpan(2500000), False)
        Return CStr(myTask.Result)

    End Function


End Class
End Namespace
