Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports com.wiris.editor.services
Imports Turning.TTSessionLibrary

Namespace TurningPoint
''' <summary>
''' Hosts an HTML editing page in a WebBrowser control and keeps a question, its answers and its
''' matches in step between the question model and the page's scripts. SetQuestion stops the command
''' timer and navigates to the local htmlEditor.html. DocumentCompleted then pushes the placeholder
''' texts, fonts or narrative, and content into the page through InvokeScript, and starts a timer
''' that polls getCommand and turns page requests into model edits. SaveQuestionChanges reads back
''' only the parts the page flags as changed, renders equation iframes to PNG files, rewrites image
''' paths to the relative images folder, stores a tag-free text copy and drops file references the
''' HTML no longer contains. The control is also the browser's OLE client site and service provider,
''' and hands out its own internet security manager, which puts URLs under the startup TinyMCE
''' folder in zone 0 and allows their URL actions while leaving every other URL to the browser's
''' default.
''' </summary>
<ComVisible(True), Security.Permissions.PermissionSetAttribute(Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public Class TTHTMLEditor
    Inherits WebEditor
    Implements IServiceProvider
    Implements iOLEClientSite
    Implements IInternetSecurityManager

    ''' <summary>
    ''' InitializeComponent creates oBrowser, so it must come first. InitData fills the security ID
    ''' before the browser can ask for it. UpdateInterfaces then installs this control as the client
    ''' site, so the browser can reach QueryService through it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitData()

        UpdateInterfaces()

    End Sub


    Private m_Question As ITTQuestion
    ''' <summary>
    ''' SetQuestion sets this to False, and DocumentCompleted sets it to True only after a load
    ''' without exceptions, so later completions of the same page do not reload the question.
    ''' </summary>
    Private m_QuestionIsLoaded = False

    ''' <summary>
    ''' This is also the text a new model answer gets in AddAnswer, so the page and the model use
    ''' the same placeholder.
    ''' </summary>
    Private kDefaultAnswerText As String = "Enter answer text..."
    Private kDefaultMatchText As String = "Enter match text..."
    ''' <summary>
    ''' Subfolder of the session working directory that receives copied images and rendered
    ''' equations. It is also the prefix of every relative path stored in the HTML and in the file
    ''' lists.
    ''' </summary>
    Private kImagesDirectoryName As String = "images"
    ''' <summary>
    ''' InitData sets this to the ASCII bytes of "file:" followed by zero bytes, and GetSecurityID
    ''' copies it to the browser.
    ''' </summary>
    Private m_SecurityID() As Byte
    Private Const INET_E_DEFAULT_ACTION As Long = &H800C0011
    Private Const S_OK As Long = 0


    ''' <summary>
    ''' ReDim m_SecurityID(512) uses this as the upper bound, so the buffer holds 513 bytes, and
    ''' GetSecurityID copies the first 512 of them.
    ''' </summary>
    Private MAX_SIZE_SECURITY_ID As Integer = 512
    ''' <summary>
    ''' InitData sets this to 10: five bytes of "file:" plus five zero bytes.
    ''' </summary>
    Private iSecurityIDSize As Integer = 0


    ''' <summary>
    ''' Polling stops so that no commands are read while the page reloads. Loading resumes in
    ''' oBrowser_DocumentCompleted once htmlEditor.html has finished.
    ''' </summary>
    Public Overrides Sub SetQuestion(ByVal question As ITTQuestion)
        timerEventChecker.Enabled = False
        m_QuestionIsLoaded = False
        m_Question = question
        oBrowser.Navigate(Windows.Forms.Application.StartupPath & "/TinyMCE/turning/htmlEditor.html")
    End Sub

    ''' <summary>
    ''' Only the TypeOf check on the ActiveX instance can fail; the class implements iOLEClientSite,
    ''' so the second check always passes.
    ''' </summary>
    Private Sub UpdateInterfaces()
        If TypeOf (oBrowser.ActiveXInstance) Is iOLEObject Then
            Dim oleObject As iOLEObject = oBrowser.ActiveXInstance
            If TypeOf (Me) Is iOLEClientSite Then
                oleObject.SetClientSite(Me)
                oBrowser.ObjectForScripting = Me
            End If
        End If
    End Sub

    Private Sub TTHTMLEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oBrowser.AllowWebBrowserDrop = False
        oBrowser.IsWebBrowserContextMenuEnabled = False
        oBrowser.ObjectForScripting = Me
    End Sub

    ''' <summary>
    ''' The file-name check ignores completions of other documents, such as the about:blank that
    ''' Close loads. Exceptions during loading are swallowed; m_QuestionIsLoaded then stays False,
    ''' but the timer still starts and ContentLoaded is still raised.
    ''' </summary>
    Private Sub oBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles oBrowser.DocumentCompleted
        If Not m_QuestionIsLoaded AndAlso Path.GetFileName(e.Url.ToString()) = "htmlEditor.html" Then
            Try
                SetDefaultText()
                ' When _narrative is Nothing, the template fonts and then the question content are
                ' written. Otherwise LoadNarrative alone fills the page.
                If _narrative Is Nothing Then SetFonts() Else LoadNarrative()
                If _narrative Is Nothing Then WriteQuestion()
                m_QuestionIsLoaded = True
            Catch ex As Exception

            End Try
            timerEventChecker.Enabled = True
            RaiseContentLoaded()
        End If
    End Sub

    Private Sub SetDefaultText()
        oBrowser.Document.InvokeScript("setDefaultAnswerText", {kDefaultAnswerText})
        oBrowser.Document.InvokeScript("setDefaultMatchText", {kDefaultMatchText})
    End Sub

    Private Sub SetFonts()
        ' Font settings come from the parent's template: family names are lower-cased and sizes
        ' become CSS pixel strings, so a size of 24 is sent as "24px".
        oBrowser.Document.InvokeScript("setDefaultQuestionFontFamily", {m_Question.Base.Parent.Template.QuestionFont.ToLower()})
        oBrowser.Document.InvokeScript("setDefaultQuestionFontSize", {m_Question.Base.Parent.Template.QuestionFontSize.ToString() & "px"})
        oBrowser.Document.InvokeScript("setDefaultAnswerFontFamily", {m_Question.Base.Parent.Template.AnswerFont.ToLower()})
        oBrowser.Document.InvokeScript("setDefaultAnswerFontSize", {m_Question.Base.Parent.Template.AnswerFontSize.ToString() & "px"})
    End Sub

    ''' <summary>
    ''' The timer is off while a command runs, so a slow command such as the modal file dialog in
    ''' InsertImage is not re-entered by the next tick.
    ''' </summary>
    Private Sub timerEventChecker_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerEventChecker.Tick
        timerEventChecker.Enabled = False
        HandleCommand()
        timerEventChecker.Enabled = True
    End Sub

    ''' <summary>
    ''' The page returns one semicolon-separated string: the command name and then its arguments.
    ''' For example, "MoveAnswer;&lt;id&gt;;2" calls MoveAnswer(&lt;id&gt;, 2). An empty string does
    ''' nothing, and names not listed below are ignored. DisplayMessage receives only the text up to
    ''' the next semicolon.
    ''' </summary>
    Private Sub HandleCommand()
        Dim commandInfo As String = CType(oBrowser.Document.InvokeScript("getCommand"), String)

        If String.IsNullOrEmpty(commandInfo) Then
            Exit Sub
        End If


        Dim args As String() = commandInfo.Split(New Char() {";"c})
        Dim command As String = args(0)

        If String.IsNullOrEmpty(command) = False Then
            Select Case command
                Case "InsertImage"
                    ' divType 1 is an answer, 2 is a match, and anything else is the question. The
                    ' id is an answer ID for answers and a match index for matches.
                    InsertImage(CType(args(1), Integer), args(2))
                Case "AddAnswer"
                    AddAnswer()
                Case "DeleteAnswer"
                    DeleteAnswer(args(1))
                Case "MoveAnswer"
                    MoveAnswer(args(1), CInt(args(2)))
                Case "AddMatch"
                    AddMatch()
                Case "DeleteMatch"
                    DeleteMatch(CType(args(1), Integer))
                Case "SaveQuestion"
                    SaveQuestionChanges()
                Case "DisplayMessage"
                    DisplayMessage(args(1))
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Answers are written only for the four multi-choice kinds; matches are written in addition
    ''' only for Matching.
    ''' </summary>
    Private Sub WriteQuestion()
        AddQuestion()
        If m_Question.TPQuestionType = eQuestionType.MultipleChoice OrElse _
            m_Question.TPQuestionType = eQuestionType.MultiSelect OrElse _
            m_Question.TPQuestionType = eQuestionType.TrueFalse OrElse _
            m_Question.TPQuestionType = eQuestionType.Matching Then
            AddAnswerChoices(CType(m_Question, ITTMultiChoiceQuestion))
        End If
        If m_Question.TPQuestionType = eQuestionType.Matching Then
            AddMatches(CType(m_Question, ITTMultiChoiceQuestion))
        End If

        oBrowser.Invalidate()
    End Sub

    ''' <summary>
    ''' Stored HTML is preferred when it is non-empty. The second argument tells the page whether
    ''' the first one is plain text (True) or HTML (False).
    ''' </summary>
    Private Sub AddQuestion()

        Dim args() As Object = {Nothing, Nothing}

        If m_Question.HTML <> "" Then
            args(0) = m_Question.HTMLWithFullImagePaths
            args(1) = False
        Else
            args(0) = m_Question.Text
            args(1) = True
        End If

        oBrowser.Document.InvokeScript("myLoadQuestion", args)
    End Sub

    ''' <summary>
    ''' True/false questions skip the whole block, so their answers are never sent to the page and
    ''' never read back in SaveQuestionChanges.
    ''' </summary>
    Private Sub AddAnswerChoices(ByVal question As ITTMultiChoiceQuestion)
        Dim mcq As MultiChoiceQuestion = CType((CType(question, ITTQuestion)).Base, MultiChoiceQuestion)
        If Not mcq.TrueFalse Then
            Dim args(3) As Object
            oBrowser.Document.InvokeScript("setBulletStyle", {CType(mcq.BulletStyle, Object)})
            oBrowser.Document.InvokeScript("toggleDragDrop", {Not _isSessionEditor})
            Dim highestResponse As Integer = mcq.HighestResponse
            ' With numeric bullets the comparison limit drops by one, so one fewer answer is
            ' treated as already answered.
            If mcq.BulletStyle = eBulletStyle.Numeric Then
                highestResponse = highestResponse - 1
            End If
            Dim partOfWorkingAnswers As Boolean = False

            For i As Integer = 0 To question.AnswerCount - 1
                Dim answer As TTAnswer = question.Answers(i)

                args(0) = answer.ID.ToString()
                If answer.HTML <> "" Then
                    args(1) = answer.HTMLWithFullImagePaths
                    args(2) = False
                Else
                    args(1) = answer.Text
                    args(2) = True
                End If

                ' The flag is True unless the editor is a session editor and either the session
                ' has versions or i <= highestResponse. For example, in a session editor without
                ' versions and with HighestResponse 2, alphabetic answers 0 to 2 get False and
                ' answer 3 gets True. With numeric bullets the limit becomes 1, so answer 2
                ' already gets True.
                partOfWorkingAnswers = ((If((_isSessionEditor AndAlso (CType(question, ITTQuestion).Parent.BaseSession.HasVersions OrElse i <= highestResponse)), 0, 1))) <> 0
                args(3) = partOfWorkingAnswers

                oBrowser.Document.InvokeScript("myLoadAnswer", args)
            Next

            ' The empty template for adding answers is shown everywhere except in a session editor
            ' whose session has versions.
            If Not _isSessionEditor OrElse Not CType(question, ITTQuestion).Parent.BaseSession.HasVersions Then
                oBrowser.Document.InvokeScript("myAddAnswerTemplate")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Matches are identified to the page by position, not by ID, which is why DeleteMatch and
    ''' InsertImage receive a match index.
    ''' </summary>
    Private Sub AddMatches(ByVal question As ITTMultiChoiceQuestion)
        Dim matching As MatchingQuestion = CType((CType(question, ITTQuestion)).Base, MatchingQuestion)

        oBrowser.Document.InvokeScript("showMatches")

        oBrowser.Document.InvokeScript("setMatchBulletStyle", {CType(GetMatchBulletStyle(), Object)})

        Dim match As MatchingQuestion.MatchAnswer = Nothing
        Dim args(3) As Object
        Dim i As Integer

        For i = 0 To matching.MatchCount - 1
            match = matching.Match(i)

            args(0) = i
            If match.HTML <> "" Then
                args(1) = match.HTMLWithFullImagePaths
                args(2) = False
            Else
                args(1) = match.Text
                args(2) = True
            End If
            ' Matches can be edited only outside the session editor.
            args(3) = Not _isSessionEditor

            oBrowser.Document.InvokeScript("myLoadMatch", args)
        Next

        If Not _isSessionEditor Then
            oBrowser.Document.InvokeScript("myAddMatchTemplate")
        End If
    End Sub

    ''' <summary>
    ''' Maps the answers' style to a different style for matches: Asian or Italic gives Alphabetic,
    ''' Alphabetic or Numeric gives Italic, and any other style keeps the Alphabetic default.
    ''' </summary>
    Private Function GetMatchBulletStyle() As eBulletStyle
        Dim bs As eBulletStyle = eBulletStyle.Alphabetic
        Dim matching As MatchingQuestion = CType(m_Question.Base, MatchingQuestion)
        If (CType(matching, MultiChoiceQuestion)).BulletStyle = eBulletStyle.Asian OrElse (CType(matching, MultiChoiceQuestion)).BulletStyle = eBulletStyle.Italic Then
            bs = eBulletStyle.Alphabetic
        ElseIf (CType(matching, MultiChoiceQuestion)).BulletStyle = eBulletStyle.Alphabetic OrElse (CType(matching, MultiChoiceQuestion)).BulletStyle = eBulletStyle.Numeric Then
            bs = eBulletStyle.Italic
        End If
        Return bs
    End Function

    ''' <summary>
    ''' Re-sends the bullet styles to the loaded page after a style change without reloading the
    ''' content.
    ''' </summary>
    Public Overrides Sub UpdateBulletStyle()
        If m_Question.TPQuestionType = eQuestionType.MultipleChoice OrElse _
            m_Question.TPQuestionType = eQuestionType.MultiSelect OrElse _
            m_Question.TPQuestionType = eQuestionType.TrueFalse OrElse _
            m_Question.TPQuestionType = eQuestionType.Matching Then

            oBrowser.Document.InvokeScript("setBulletStyle", {CType(m_Question.Base, MultiChoiceQuestion).BulletStyle})
        End If
        If m_Question.TPQuestionType = eQuestionType.Matching Then
            oBrowser.Document.InvokeScript("setMatchBulletStyle", {GetMatchBulletStyle()})
        End If
    End Sub

    ''' <summary>
    ''' A graded question gets new answers marked Incorrect, an ungraded one gets NoValue. The new
    ''' ID is passed back so the page's new answer element refers to this model answer.
    ''' </summary>
    Private Sub AddAnswer()
        Dim mcq As MultiChoiceQuestion = CType(m_Question.Base, MultiChoiceQuestion)
        Dim value As eValueType = eValueType.NoValue

        If mcq.IsGraded Then value = eValueType.Incorrect

        Dim answer As TTAnswer = mcq.AddAnswer(kDefaultAnswerText, value)

        oBrowser.Document.InvokeScript("mySetNewAnswerId", {answer.ID.ToString()})

        RaiseAnswersChanged()
    End Sub

    ''' <summary>
    ''' Answers are found by the string form of their ID. An unknown ID removes nothing, but
    ''' AnswersChanged is still raised.
    ''' </summary>
    Private Sub DeleteAnswer(ByVal answerId As String)
        Dim mcq As MultiChoiceQuestion = CType(m_Question.Base, MultiChoiceQuestion)
        Dim answer As TTAnswer

        For Each answer In mcq.Answers
            If answer.ID.ToString() = answerId Then
                mcq.RemoveAnswer(answer)
                Exit For
            End If
        Next
        RaiseAnswersChanged()
    End Sub

    ''' <summary>
    ''' Finds the current position of the answer with the given ID and moves it from there to
    ''' newIndex, which is passed on unchanged.
    ''' </summary>
    Private Sub MoveAnswer(ByVal answerId As String, ByVal newIndex As Integer)
        Dim question As ITTMultiChoiceQuestion = CType(m_Question, ITTMultiChoiceQuestion)
        Dim i As Integer

        For i = 0 To question.AnswerCount - 1
            If question.Answers(i).ID.ToString() = answerId Then
                question.MoveAnswer(i, newIndex)
                Exit For
            End If
        Next
        RaiseAnswersChanged()
    End Sub

    Private Sub AddMatch()
        Dim matching As MatchingQuestion = CType(m_Question.Base, MatchingQuestion)
        ' After ResponseLimit is raised, the slot at MatchCount - 1 gets the default text, empty
        ' HTML and the first answer as its pair, so at least one answer must exist.
        matching.ResponseLimit += 1
        matching.SetMatch(matching.MatchCount - 1, kDefaultMatchText, "", CType(matching, MultiChoiceQuestion).Answers(0))
        RaiseAnswersChanged()
    End Sub

    Private Sub DeleteMatch(ByVal matchIndex As Integer)
        Dim matching As MatchingQuestion = CType(m_Question.Base, MatchingQuestion)
        ' An index past the last match is ignored without raising AnswersChanged.
        If matchIndex <= matching.MatchCount - 1 Then
            matching.DeleteMatch(matchIndex)
            RaiseAnswersChanged()
        End If
    End Sub

    ''' <summary>
    ''' Any failure, including the copy or a bad id, is swallowed, and nothing further is inserted.
    ''' Cancelling the dialog also does nothing.
    ''' </summary>
    Private Sub InsertImage(ByVal divType As Integer, ByVal id As String)
        Try
            Dim dlg As New OpenFileDialog()
            dlg.Filter = "(*.jpg;*bmp;*png;*.gif;*tif;*ico;*.svg)|*.jpg;*bmp;*png;*.gif;*tif;*ico;*.svg"
            dlg.Multiselect = False
            dlg.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            dlg.FilterIndex = 0
            dlg.RestoreDirectory = True
            dlg.CheckFileExists = True

            If dlg.ShowDialog() = DialogResult.OK Then

                'Create images folder if it doesn't exist
                Dim imageFolderPath As String = System.IO.Path.Combine(m_Question.Parent.BaseSession.WorkingDirectory, kImagesDirectoryName)
                If Not System.IO.Directory.Exists(imageFolderPath) Then
                    System.IO.Directory.CreateDirectory(imageFolderPath)
                End If

                'Copy file over and change to relative path
                Dim ImageFileName = System.Guid.NewGuid.ToString & System.IO.Path.GetExtension(dlg.FileName)
                Dim im = System.IO.Path.Combine(imageFolderPath, ImageFileName)
                ' Built with Path.Combine, so the relative path looks like "images\<guid>.png" and
                ' is what the model's file list records.
                Dim relativeFilePath As String = System.IO.Path.Combine(kImagesDirectoryName, ImageFileName)
                System.IO.File.Copy(dlg.FileName, im)


                ' The page shows the absolute path; ConvertImagePathsToRelative rewrites it when
                ' the HTML is saved.
                oBrowser.Document.InvokeScript("insertImage", New String() {im})

                If divType = 1 Then
                    'answer
                    Dim mcaq As MultiChoiceQuestion = CType(m_Question.Base, MultiChoiceQuestion)
                    Dim answer As TTAnswer
                    For Each answer In mcaq.Answers
                        If answer.ID.ToString() = id Then
                            answer.AddFile(relativeFilePath)
                            Exit For
                        End If
                    Next
                ElseIf divType = 2 Then
                    'it's a match
                    Dim matching As MatchingQuestion = CType(m_Question.Base, MatchingQuestion)
                    ' For matches, the id is parsed as the match index.
                    matching.Match(CType(id, Integer)).AddFile(relativeFilePath)
                Else
                    'it's the question
                    m_Question.Base.AddFile(relativeFilePath)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DisplayQuestionPreview()
        ' Saving first means the preview shows the edits still pending in the page.
        SaveQuestionChanges()
        Dim qp As New frmQuestionPreview()
        qp.SetQuestion(m_Question)
        qp.ShowDialog()
    End Sub

    'Replace image path with relative path
    Private Function ConvertImagePathsToRelative(ByVal sHTML As String) As String
        Dim imgFolderPath As String = System.IO.Path.Combine(m_Question.Parent.BaseSession.WorkingDirectory, kImagesDirectoryName & "\")
        Dim uri As Uri = New Uri(imgFolderPath)
        Dim absoluteReplacer As String = kImagesDirectoryName & "/"

        'REPLACE ABSOLUTE PATH
        sHTML = sHTML.Replace(uri.AbsolutePath.Replace("/", "\"), absoluteReplacer)
        'REPLACE LOCAL PATH
        sHTML = sHTML.Replace(uri.LocalPath, absoluteReplacer)
        'REPLACE LOCAL PATH WITH WINDOWS "\" REPLACED WITH MAC "/"
        sHTML = sHTML.Replace("file:///" & uri.LocalPath.Replace("\", "/"), absoluteReplacer)
        'REPLACE ABSOLUTE URI
        sHTML = sHTML.Replace(uri.AbsoluteUri, absoluteReplacer)

        Return sHTML
    End Function

    'Finds an equation <iframe>  and replaces it with an <img>
    Friend Overrides Function ConvertEquationsToImages(ByVal sHTML As String, ByVal obj As Object) As String
        ' The search is case-sensitive and restarts from the beginning after each pass, because
        ' every iframe found is either replaced or removed. The loop ends when an opening tag has
        ' no closing tag.
        Dim iframeIndex As Integer = sHTML.IndexOf("<IFRAME")
        Dim iframeEndIndex As Integer = -1
        Dim renderError As Boolean = False

        While iframeIndex >= 0
            iframeEndIndex = sHTML.IndexOf("</IFRAME>", iframeIndex + 1)
            If iframeEndIndex < 0 Then Exit While

            ' The math markup is searched only within the span of this iframe.
            Dim mathIndex As Integer = sHTML.IndexOf("<math", iframeIndex,
              iframeEndIndex - iframeIndex)
            Dim mathEndIndex As Integer = sHTML.IndexOf("</math>", iframeIndex,
              iframeEndIndex - iframeIndex)
            If mathIndex > 0 AndAlso mathEndIndex > 0 Then
                ' 7 is the length of "</math>", so the closing tag is included.
                Dim mathMarkup As String = sHTML.Substring(mathIndex,
                  mathEndIndex - mathIndex + 7)
                ' Removing "amp;" turns double-escaped entities such as "&amp;lt;" back into
                ' "&lt;" before rendering.
                mathMarkup = mathMarkup.Replace("amp;", "")

                Dim dir As String = Path.Combine(m_Question.Parent.BaseSession.WorkingDirectory, kImagesDirectoryName)
                If Not System.IO.Directory.Exists(dir) Then
                    System.IO.Directory.CreateDirectory(dir)
                End If

                Dim fileName As String = PublicMethods.ShowGUID(System.Guid.NewGuid()) & ".png"
                Dim filePath As Uri = New Uri(Path.Combine(dir, fileName))
                Dim relativeFilePath As String = Path.Combine(kImagesDirectoryName, fileName)

                Try
                    Dim service As PublicServices = New PublicServices()
                    ' A rendering or write failure sets renderError, and the iframe is then
                    ' removed without an image.
                    Dim PngBytess() As Byte = service.renderPng(mathMarkup, Nothing, New Dictionary(Of String, String)(), Nothing)
                    File.WriteAllBytes(filePath.LocalPath, PngBytess)
                Catch ex As Exception
                    renderError = True
                End Try
                If renderError = False Then
                    ' 9 is the length of "</IFRAME>". Replace changes every identical copy of this
                    ' iframe, so repeated equations share one image. The src is the Uri's
                    ' AbsolutePath with backslashes, for example "\C:\S\images\x.png".
                    sHTML = sHTML.Replace(sHTML.Substring(iframeIndex, iframeEndIndex - iframeIndex + 9),
                  "<img alt='equation' src=""" & filePath.AbsolutePath.Replace("/", "\") & """>")

                    ' Add the relative filepath to the question or answer model.
                    obj.AddFile(relativeFilePath)
                Else
                    sHTML = sHTML.Replace(sHTML.Substring(iframeIndex, iframeEndIndex - iframeIndex + 9), "")
                    renderError = False
                End If
            Else
                ' An iframe without math markup is removed entirely.
                sHTML = sHTML.Replace(sHTML.Substring(iframeIndex, iframeEndIndex - iframeIndex + 9), "")
            End If

            iframeIndex = sHTML.IndexOf("<IFRAME")
        End While

        Return sHTML
    End Function

    Private Function StripHTML(ByVal sData As String) As String

        ' IF THE HTML CONTAINS AN <img>, AN <a>, OR A <br>, SURROUND WITH [] AND LABEL BEGINNING OF <a> WITH "IMAGE" OR "EQUATION".  THESE ARE READ BY THE ANDROID DEVICE.

        sData = Replace(sData, "<img alt='equation'", "[EQUATION]<a", , , CompareMethod.Text)
        ' All the replacements here are case-insensitive. Each marker is followed by "<a" so that
        ' the tag regex below deletes the rest of the original tag and leaves only the marker, for
        ' example "[EQUATION]".
        sData = Replace(sData, "<img alt=equation", "[EQUATION]<a", , , CompareMethod.Text)
        sData = Replace(sData, "<img ", "[IMAGE]<a", , , CompareMethod.Text)
        ' Each line break becomes a newline, followed by the "<a" that the regex strips.
        sData = Replace(sData, "<br", vbNewLine & "<a", , , CompareMethod.Text)

        ' A Nothing result becomes an empty string.
        If sData Is Nothing Then
            Return ""
        End If
        ' The pattern removes any tag that contains no angle brackets inside it.
        sData = Regex.Replace(sData, "<[^<>]+>", "")
        sData = Replace(sData, "&lt;", "<", , , CompareMethod.Binary)
        sData = Replace(sData, "&gt;", ">", , , CompareMethod.Binary)
        sData = Replace(sData, "&apos;", "'", , , CompareMethod.Binary)
        sData = Replace(sData, "&quot;", """", , , CompareMethod.Binary)
        'TTP-20994   The converted turdown is showing wrong in student device
        sData = Replace(sData, "&nbsp;", Chr(32), , , CompareMethod.Binary)
        ' "&amp;" is decoded last, so "&amp;lt;" yields the literal "&lt;" and not "<".
        sData = Replace(sData, "&amp;", "&", , , CompareMethod.Binary)
        Return Trim(sData)
    End Function

    ''' <summary>
    ''' Each Update step reads only the parts the page reports as changed. applyHTMLChanges and
    ''' QuestionTextChanged run only if at least one part changed.
    ''' </summary>
    Public Overrides Sub SaveQuestionChanges()
        If Not IsNothing(m_Question) Then
            Dim questionModified As Boolean = False
            If UpdateQuestion() Then
                questionModified = True
            End If

            If m_Question.TPQuestionType = eQuestionType.MultiSelect OrElse _
                m_Question.TPQuestionType = eQuestionType.MultipleChoice OrElse _
                m_Question.TPQuestionType = eQuestionType.TrueFalse OrElse _
                m_Question.TPQuestionType = eQuestionType.Matching Then

                ' AndAlso keeps UpdateAnswers from running for true/false questions, whose answers
                ' were never loaded into the page.
                If Not CType(m_Question.Base, MultiChoiceQuestion).TrueFalse AndAlso UpdateAnswers() Then
                    questionModified = True
                End If

                If m_Question.TPQuestionType = eQuestionType.Matching AndAlso UpdateMatches() Then
                    questionModified = True
                End If
            End If

            If questionModified Then
                oBrowser.Document.InvokeScript("applyHTMLChanges")
                RaiseQuestionTextChanged()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters. Equations become image files first, which produces absolute img paths
    ''' that the relative rewrite then shortens. Text is stripped from the final HTML, and the image
    ''' cleanup compares against the HTML just stored.
    ''' </summary>
    Private Function UpdateQuestion() As Boolean
        Dim questionModified As Boolean = False
        If QuestionHTMLChanged() Then
            Dim sHTML As String = CType(oBrowser.Document.InvokeScript("myGetQuestion"), String)

            sHTML = ConvertEquationsToImages(sHTML, m_Question.Base)
            sHTML = ConvertImagePathsToRelative(sHTML)
            m_Question.HTML = sHTML
            m_Question.Text = StripHTML(sHTML)
            CleanUpQuestionImages()
            questionModified = True
        End If
        Return questionModified
    End Function

    Private Function UpdateAnswers() As Boolean
        Dim answersModified As Boolean = False

        Dim question As ITTMultiChoiceQuestion = CType(m_Question, ITTMultiChoiceQuestion)
        Dim sHTML As String
        Dim answer As TTAnswer = Nothing
        Dim i As Integer

        For i = 0 To question.AnswerCount - 1
            If AnswerHTMLChanged(i) Then
                answer = question.Answers(i)
                ' Page answers are read by position i, so the page and the model are expected to
                ' list the answers in the same order.
                sHTML = CType(oBrowser.Document.InvokeScript("myGetAnswerByIndex", {i}), String)
                sHTML = ConvertEquationsToImages(sHTML, answer)
                sHTML = ConvertImagePathsToRelative(sHTML)
                answer.HTML = sHTML
                answer.Text = StripHTML(sHTML)
                CleanUpAnswerImages(question.Answers(i))
                answersModified = True
            End If
        Next
        Return answersModified
    End Function

    Private Function UpdateMatches() As Boolean
        Dim matchesModified As Boolean = False
        Dim matching As MatchingQuestion = CType(m_Question.Base, MatchingQuestion)
        Dim sHTML As String
        Dim match As MatchingQuestion.MatchAnswer = Nothing
        Dim i As Integer

        For i = 0 To matching.MatchCount - 1
            If MatchHTMLChanged(i) Then
                match = matching.Match(i)
                sHTML = CType(oBrowser.Document.InvokeScript("myGetMatchByIndex", {i}), String)
                sHTML = ConvertEquationsToImages(sHTML, match)
                sHTML = ConvertImagePathsToRelative(sHTML)
                match.HTML = sHTML
                match.Text = StripHTML(sHTML)
                CleanUpMatchImages(matching.Match(i))
                matchesModified = True
            End If
        Next

        Return matchesModified
    End Function

    Private Function QuestionHTMLChanged() As Boolean
        Return CType(oBrowser.Document.InvokeScript("questionHTMLChanged"), Boolean)
    End Function

    ''' <summary>
    ''' Returns the raw script result; callers' If converts it late-bound to Boolean.
    ''' </summary>
    Private Function AnswerHTMLChanged(ByVal answerIndex As Integer) As Object
        Return oBrowser.Document.InvokeScript("answerHTMLChanged", {answerIndex})
    End Function

    Private Function MatchHTMLChanged(ByVal matchIndex As Integer) As Object
        Return oBrowser.Document.InvokeScript("matchHTMLChanged", {matchIndex})
    End Function

    ''' <summary>
    ''' Loops over a copy of Files, so DeleteFile can change the list during the loop. A file is
    ''' kept only while its path appears as a substring of the stored HTML.
    ''' </summary>
    Private Sub CleanUpQuestionImages()
        Dim files As New List(Of String)
        files.AddRange(m_Question.Base.Files)
        Dim file As String
        For Each file In files
            If m_Question.HTML.Contains(file) = False Then
                m_Question.Base.DeleteFile(file)
            End If
        Next

    End Sub

    Private Sub CleanUpAnswerImages(ByVal answer As TTAnswer)
        Dim files As New List(Of String)
        files.AddRange(answer.Files)
        Dim file As String
        For Each file In files
            If answer.HTML.Contains(file) = False Then
                answer.DeleteFile(file)
            End If
        Next
    End Sub

    Private Sub CleanUpMatchImages(ByVal match As MatchingQuestion.MatchAnswer)
        Dim files As New List(Of String)
        files.AddRange(match.Files)
        Dim file As String
        For Each file In files
            If match.HTML.Contains(file) = False Then
                match.DeleteFile(file)
            End If
        Next
    End Sub

    Public Overrides Sub Close()
        ' about:blank does not match the htmlEditor.html check in DocumentCompleted, so no reload
        ' is triggered.
        oBrowser.Navigate("about:blank")
    End Sub

    'handle Back key to hide the HTML editor.
    Private Sub oBrowser_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles oBrowser.PreviewKeyDown
        ' F5 and Ctrl+L close the editor in any case; Backspace closes it only when the page
        ' reports that the editor does not have focus, so text deletion still works.
        If e.KeyCode = Keys.F5 Then
            RaiseCloseMe()
        ElseIf e.KeyCode = Keys.Back Then
            If Not oBrowser.Document.InvokeScript("editorHasFocus") Then
                RaiseCloseMe()
            End If
        ElseIf e.KeyCode = Keys.L AndAlso (e.Modifiers = Keys.Control) Then
            'close editor windonw
            RaiseCloseMe()
        End If
    End Sub

    Private Sub DisplayMessage(ByVal message As String)
        TTUI.TTMsgBox.ShowForm(message, MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
    End Sub

    ''' <summary>
    ''' ASCII "file:" fills bytes 0 to 4 and five zero bytes follow, giving a size of 10; the rest
    ''' of the 513-byte buffer stays zero.
    ''' </summary>
    Private Sub InitData()
        ReDim m_SecurityID(MAX_SIZE_SECURITY_ID)
        Dim data As String
        data = "file:"
        System.Text.Encoding.ASCII.GetBytes(data, 0, data.Length, m_SecurityID, 0)
        m_SecurityID(data.Length) = 0
        m_SecurityID(data.Length + 1) = 0
        m_SecurityID(data.Length + 2) = 0
        m_SecurityID(data.Length + 3) = 0
        m_SecurityID(data.Length + 4) = 0
        iSecurityIDSize = data.Length + 5
    End Sub

    'IInternetSecurityManager implementation.
    Public Function GetSecurityID(ByVal pwszUrl As String, ByVal pbSecurityId As IntPtr, ByRef pcbSecurityID As UInteger, ByRef dwReserved As UInteger) As Integer Implements IInternetSecurityManager.GetSecurityID

        ' Answered only for the editor's own URLs and only when the caller's buffer holds at least
        ' 512 bytes. The reported size is iSecurityIDSize - 1, which is 9. Other URLs get
        ' INET_E_DEFAULT_ACTION, so the browser computes their ID itself.
        If IsEditorUrl(pwszUrl) AndAlso (pcbSecurityID >= MAX_SIZE_SECURITY_ID) Then
            Marshal.Copy(Me.m_SecurityID, 0, pbSecurityId, Me.MAX_SIZE_SECURITY_ID)
            pcbSecurityID = CType(Me.iSecurityIDSize - 1, UInt32)

            Return CInt(CType(S_OK, UInt32))
        Else
            Return CInt(INET_E_DEFAULT_ACTION)
        End If
    End Function

    Public Function GetSiteSecurity(ByVal pSite As System.IntPtr) As Integer Implements IInternetSecurityManager.GetSiteSecurity
        pSite = IntPtr.Zero
        ' Return INET_E_DEFAULT_ACTION to allow object to run.
        Return CInt(INET_E_DEFAULT_ACTION)
    End Function

    Public Function GetZoneMapping(ByVal dwZone As UInteger, ByVal ppenumString As System.Runtime.InteropServices.ComTypes.IEnumString, ByVal dwFlags As UInteger) As Integer Implements IInternetSecurityManager.GetZoneMapping
        ppenumString = Nothing
        Return CInt(INET_E_DEFAULT_ACTION)
    End Function

    ''' <summary>
    ''' Zone 0 is the local machine zone; any other URL is left to the browser's own mapping.
    ''' </summary>
    Public Function MapUrlToZone(ByVal pwszUrl As String, ByRef pdwZone As UInteger, ByVal dwFlags As UInteger) As Integer Implements IInternetSecurityManager.MapUrlToZone
        If Not IsEditorUrl(pwszUrl) Then Return CInt(INET_E_DEFAULT_ACTION)
        pdwZone = 0
        Return CInt(CType(S_OK, UInt32))
    End Function

    Public Function ProcessUrlAction(ByVal pwszUrl As String, ByVal dwAction As UInteger, ByVal pPolicy As System.IntPtr, ByVal cbPolicy As UInteger, ByVal pContext As System.IntPtr, ByVal cbContext As UInteger, ByVal dwFlags As UInteger, ByVal dwReserved As UInteger) As Integer Implements IInternetSecurityManager.ProcessUrlAction
        Try
            Dim Action As URLACTION = CType(dwAction, URLACTION)
            Dim ContextGUID As Guid

            ' The existing policy is read only if the buffer is at least the marshalled size of
            ' the control's Size structure; otherwise ALLOW is assumed. A context GUID is read
            ' only if the buffer fits a Guid.
            Dim bHasRequiredPolicySize As Boolean = cbPolicy >= Marshal.SizeOf(Me.Size.[GetType]())
            Dim Policy As URLPOLICY = CType(IIf(bHasRequiredPolicySize, Marshal.ReadInt32(pPolicy), URLPOLICY.ALLOW), URLPOLICY)
            Dim bHasRequiredContextSize As Boolean = cbContext >= Marshal.SizeOf(GetType(Guid))
            ContextGUID = CType(IIf(bHasRequiredContextSize, Marshal.PtrToStructure(pContext, GetType(Guid)), Guid.Empty), Guid)

            ' Allowed only for the editor's own page and no object (a context names one); any other
            ' URL or object gets the browser's default.
            If Not IsEditorUrl(pwszUrl) OrElse ContextGUID <> Guid.Empty Then Return CInt(INET_E_DEFAULT_ACTION)
            Policy = URLPOLICY.ALLOW
            ' The policy written back is ALLOW regardless of the action requested.
            Marshal.WriteInt32(pPolicy, CType(Policy, Int32))

            Return CInt(CType(S_OK, UInt32))
        Catch exc As Exception
            ' Any marshalling failure falls back to the browser's default handling.
            Return CInt(INET_E_DEFAULT_ACTION)
        End Try
    End Function

    ' The editor's page and scripts, in the program's TinyMCE folder.
    Private Function IsEditorUrl(ByVal url As String) As Boolean
        Dim oUri As Uri = Nothing
        Return Uri.TryCreate(url, UriKind.Absolute, oUri) AndAlso New Uri(Windows.Forms.Application.StartupPath & "\TinyMCE\").IsBaseOf(oUri)
    End Function

    Public Function QueryCustomPolicy(ByVal pwszUrl As String, ByRef guidKey As Guid, ByRef ppPolicy As System.IntPtr, ByRef pcbPolicy As UInteger, ByVal pContext As System.IntPtr, ByVal cbContext As UInteger, ByVal dwReserved As UInteger) As Integer Implements IInternetSecurityManager.QueryCustomPolicy
        ' Custom policies are not provided: the outputs are cleared and the browser decides.
        ppPolicy = IntPtr.Zero
        pcbPolicy = 0
        Return CInt(INET_E_DEFAULT_ACTION)
    End Function

    Public Function SetSiteSecurity(ByVal pSite As System.IntPtr) As Integer Implements IInternetSecurityManager.SetSiteSecurity
        Return CInt(INET_E_DEFAULT_ACTION)
    End Function

    Public Function SetZoneMapping(ByVal dwZone As UInteger, ByVal lpszPattern As String, ByVal dwFlags As UInteger) As Integer Implements IInternetSecurityManager.SetZoneMapping
        Return CInt(INET_E_DEFAULT_ACTION)
    End Function

    'IServiceProvider implementation.
    Function QueryService(ByRef guidService As Guid, ByRef riid As Guid, ByRef ppvObject As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer _
        Implements IServiceProvider.QueryService

        ' Every service other than the internet security manager is answered with E_NOINTERFACE
        ' and a null pointer.
        QueryService = E_NOINTERFACE
        ppvObject = IntPtr.Zero

        If guidService = GetType(IInternetSecurityManager).GUID Then
            ' return IInternetSecurityManager interface
            ppvObject = Marshal.GetComInterfaceForObject(Me, GetType(IInternetSecurityManager))
            QueryService = CType(S_OK, Int32)
        End If

    End Function

    'iOLEClientSite implementation.

    Public Function GetMoniker(ByVal dwAssign As UInteger, ByVal dwWhichMoniker As UInteger, ByRef ppmk As System.Runtime.InteropServices.ComTypes.IMoniker) As Integer Implements iOLEClientSite.GetMoniker
        ppmk = Nothing
        Return E_NOTIMPL
    End Function

    Public Function OnShowWindow(ByVal fShow As Integer) As Integer Implements iOLEClientSite.OnShowWindow
        Return E_NOTIMPL
    End Function
    Public Function RequestNewObjectLayout() As Integer Implements iOLEClientSite.RequestNewObjectLayout
        Return E_NOTIMPL
    End Function

    Public Function SaveObject() As Integer Implements iOLEClientSite.SaveObject
        Return E_NOTIMPL
    End Function

    ''' <summary>
    ''' This is the only client-site method that reports success; the others return E_NOTIMPL and
    ''' clear their outputs.
    ''' </summary>
    Public Function ShowObject() As Integer Implements iOLEClientSite.ShowObject
        Return S_OK
    End Function

    Public Function GetContainer(ByRef ppContainer As iOLEContainer) As Integer Implements iOLEClientSite.GetContainer
        ppContainer = Nothing
        Return E_NOTIMPL
    End Function
End Class
End Namespace
