Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TurningPoint
Imports Xunit
Imports PT = Tests.ParticipantEditorTests
Imports W = DocumentFormat.OpenXml.Wordprocessing

' The question list editor's rules in the libraries it rests on.
<Collection("Repository")>
Public Class ContentTests
    ''' <summary>A new empty folder (with its closing separator) under the temp folder.</summary>
    Private Shared Function NewFolder() As String
        ' Format "N" gives 32 hex digits with no hyphens, so each call makes a distinct folder.
        ' The closing separator lets callers append file names with &.
        Dim folder = Path.Combine(Path.GetTempPath(), "content-" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Shared Function NewMultipleChoice(list As TTSession, text As String, ParamArray answers As String()) As MultiChoiceQuestion
        ' Every answer is added as incorrect, so tests that check correct answers see only the
        ' ones they mark.
        Dim q = DirectCast(list.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
        q.Text = text
        For Each a In answers
            q.AddAnswer(a, TTValueType.Incorrect)
        Next
        Return q
    End Function

    Private Shared Sub Click(form As Form, name As String)
        ' Find searches child controls at any depth and takes the first match. No match leaves an
        ' empty array, and indexing it throws IndexOutOfRangeException.
        CType(form.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub ARenamedListStaysInItsFolderUnderTheNewName()
        Dim folder = NewFolder()
        ' The working folder is a sub-folder. Directory.GetFiles is not recursive, so it never
        ' lists files there.
        Dim list As New TTSession(TTSessionType.QuestionList) With {.WorkingDirectory = folder & "work"}
        NewMultipleChoice(list, "What is 2+3?", "4", "5")
        Assert.True(Repository.SaveQuestionListFile(list, folder & "bravo.tpqx"))
        Using form As New frmEditQuestionList(list)
            form.Show()
            form.Controls.Find("txtName", True)(0).Text = "bravo renamed"
            ' Saving with a changed name should write under the new name and leave no file under
            ' the old one.
            Click(form, "btnSave")
        End Using
        ' The renamed file keeps the folder and the .tpqx extension.
        Assert.Equal(folder & "bravo renamed.tpqx", list.FileName)
        ' Only the renamed file is left in the folder, so bravo.tpqx has been removed or moved.
        Assert.Equal({list.FileName}, Directory.GetFiles(folder))
    End Sub

    <Fact>
    Public Sub AnEditedVersionIsInTheListOnce()
        Dim list As New TTSession(TTSessionType.QuestionList)
        NewMultipleChoice(list, "One") : NewMultipleChoice(list, "Two")
        ' Version B holds the question "One". Version C is created empty.
        list.AddVersion("B").AddQuestion(list.Question(0))
        list.AddVersion("C")
        ' A Windows Forms timer ticks on the UI thread while Display's modal dialog runs its
        ' message loop. That lets the handler find the open version editor and press its save
        ' button.
        Dim save As New Timer With {.Interval = 100}
        AddHandler save.Tick, Sub()
                                  For Each f In Application.OpenForms.OfType(Of frmVersionEdit)().ToList()
                                      ' Stopping the timer before the click keeps a later tick
                                      ' from clicking a second time.
                                      save.Stop() : Click(f, "btnSaveEdits")
                                  Next
                              End Sub
        save.Start()
        Assert.Equal(DialogResult.OK, frmVersionEdit.Display(list, "B"))
        ' Saving B's edits must not add a second version B. Both codes appear once, in their
        ' original order.
        Assert.Equal({"B", "C"}, list.Versions.Select(Function(v) v.Code))
        ' B still holds just the one question it had.
        Assert.Equal(1, list.Version("B").QuestionCount)
    End Sub

    ''' <summary>The list opened as the Content tab opens it, in the repository's own working folder.</summary>
    <Fact>
    Public Sub ASavedAndReopenedListKeepsItsHotSpotPicture()
        Dim folder = NewFolder()
        ' SetPaths points the repository's documents and data folders into the temp folder, so no
        ' user folder is touched.
        Repository.SetPaths(folder & "Documents", folder & "Data")
        Dim list As New TTSession(TTSessionType.QuestionList) With {.WorkingDirectory = folder & "work"}
        list.AddQuestion(TTQuestionType.Hotspot)
        Assert.True(Repository.SaveQuestionListFile(list, folder & "spots.tpqx"))
        ' From here on, list is the reloaded object, so the picture is saved into the list as it
        ' lives in the repository's working folder.
        list = Repository.LoadQuestionListFile(folder & "spots.tpqx", Repository.WorkingQuestionListPath, True)
        Using picture As New Drawing.Bitmap(40, 30)
            DirectCast(list.Question(0), HotSpotQuestion).SaveHotSpotImage(picture)
        End Using
        ' The list is saved again over the same file, this time with the picture.
        Assert.True(Repository.SaveQuestionListFile(list, folder & "spots.tpqx"))
        ' Loading into a separate folder means the picture read back comes from the saved file,
        ' not the earlier working copy.
        Dim back = Repository.LoadQuestionListFile(folder & "spots.tpqx", folder & "back")
        Using picture = DirectCast(back.Question(0), HotSpotQuestion).LoadHotSpotImage()
            Assert.Equal(New Drawing.Size(40, 30), picture.Size)
        End Using
    End Sub

    ''' <summary>Export/share from the Content tab of every list: each lands in its own sub-folder of the output folder.</summary>
    <Fact>
    Public Sub SharedListsKeepTheirSubFolderInTheOutputFolder()
        Dim folder = NewFolder()
        Repository.SetPaths(folder & "Documents", folder & "Data")
        ' Initialize sets up the repository with a guest account. Terminate is called before the
        ' files are checked.
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        Directory.CreateDirectory(Repository.QuestionListDirectory & "Imports")
        Directory.CreateDirectory(folder & "out")
        For Each name In {"charlie.tpqx", Path.Combine("Imports", "echo.tpqx")}
            ' Two empty lists are saved, one at the top of the Content folder and one in its
            ' Imports sub-folder.
            Assert.True(Repository.SaveQuestionListFile(New TTSession(TTSessionType.QuestionList), Repository.QuestionListDirectory & name))
        Next
        Using view As New frmQuestionListView2
            view.UpdateQuestionList(Nothing)
            ' The export dialog the menu opens gets the output folder, has every list selected,
            ' and then exports.
            ParticipantEditorTests.Drive(Sub() view.mnuExportFolder.PerformClick(), Sub(f)
                                                                                     ParticipantEditorTests.Find(Of TextBox)(f, "txtOutputDirectory").Text = folder & "out"
                                                                                     ParticipantEditorTests.Find(Of Button)(f, "btnSelectAll").PerformClick()
                                                                                     ParticipantEditorTests.Click(f, "btnExport")
                                                                                 End Sub)
        End Using
        Repository.Terminate()
        ' Sorting by descending path length puts the nested file first, since
        ' out/Imports/echo.tpqx is longer than out/charlie.tpqx. This fixes the expected order
        ' whatever order GetFiles returns.
        Assert.Equal({Path.Combine(folder & "out", "Imports", "echo.tpqx"), Path.Combine(folder & "out", "charlie.tpqx")}, Directory.GetFiles(folder & "out", "*", SearchOption.AllDirectories).OrderByDescending(Function(f) f.Length))
    End Sub

    <Fact>
    Public Sub FavouritesOpenWithTheirRenameBoxHidden()
        ' The value is nullable, so Assert.False fails if the handler never ran and the value
        ' stays Nothing.
        Dim shown As Boolean? = Nothing
        Using form As New frmQuestionListFavorites With {.QuestionListTemplate = New TTQuestionListTemplate()}
            ' ShowDialog blocks, so the handler reads the panel while the dialog is open and
            ' closes it with Cancel.
            ParticipantEditorTests.Drive(Function() form.ShowDialog(), Sub(f)
                                                                           shown = f.Controls.Find("pnlRename", True)(0).Visible
                                                                           ParticipantEditorTests.Click(f, "btnCancel")
                                                                       End Sub)
        End Using
        Assert.False(shown)
    End Sub

    <Fact>
    Public Sub JavaIsNotFoundWhereThereIsNone()
        ' PATH and JAVA_HOME are saved so the Finally can restore them for the tests that follow.
        Dim paths = Environment.GetEnvironmentVariable("PATH"), home = Environment.GetEnvironmentVariable("JAVA_HOME")
        Try
            ' PATH becomes a single empty folder, and setting JAVA_HOME to Nothing removes it,
            ' leaving nowhere for a Java install to be found.
            Environment.SetEnvironmentVariable("PATH", NewFolder())
            Environment.SetEnvironmentVariable("JAVA_HOME", Nothing)
            Assert.False(Turning.TTJavaLibrary.JavaLibrary.IsJavaInstalled())
        Finally
            Environment.SetEnvironmentVariable("PATH", paths)
            Environment.SetEnvironmentVariable("JAVA_HOME", home)
        End Try
    End Sub

    <Fact>
    Public Sub AnExamViewShortAnswerKeepsItsKey()
        Dim file = NewFolder() & "hamlet.rtf"
        ' \tab and \par separate the question number, the question, the ANS: key and the PTS:
        ' points.
        IO.File.WriteAllText(file, "{\rtf1\ansi 1.\tab Who wrote Hamlet?\par ANS:\tab Shakespeare\tab PTS:\tab 1\par}")
        ' Assert.IsType both checks the type and returns the question already cast.
        Dim q = Assert.IsType(Of ShortAnswerQuestion)(QuestionListImports.ImportRTFFile(file).Question(0))
        ' The ANS: text becomes the question's single keyword.
        Assert.Equal({"Shakespeare"}, q.Keywords)
    End Sub

    <Fact>
    Public Sub APreviewShowsTheQuestionsAnswers()
        Dim list As New TTSession(TTSessionType.QuestionList)
        Using preview As New frmQuestionPreview
            preview.SetQuestion(NewMultipleChoice(list, "What is 2+3?", "four", "five"))
            ' urlChromium names a file holding the generated preview HTML, so the test reads it
            ' directly.
            Dim html = File.ReadAllText(preview.urlChromium)
            Assert.Contains("What is 2+3?", html)
            Assert.Contains("four", html)
            Assert.Contains("five", html)
        End Using
    End Sub

    <Fact>
    Public Sub AnExportedRtfHoldsEachAnswerInItsOwnParagraph()
        Dim folder = NewFolder()
        Dim list As New TTSession(TTSessionType.QuestionList) With {.WorkingDirectory = folder, .FileName = folder & "sums.tpqx"}
        NewMultipleChoice(list, "What is 2+3?", "4", "5", "6")
        GemBoxRTFConverter.StartRTFExport(list, folder & "sums.rtf")
        ' Splitting on the RTF \par control word gives one chunk per paragraph.
        Dim paragraphs = File.ReadAllText(folder & "sums.rtf").Split({"\par"}, StringSplitOptions.None)
        ' FindIndex gives the first chunk holding each line, or -1 when no chunk holds it.
        Dim found = {"1. What is 2+3?", "A. 4", "B. 5", "C. 6"}.Select(Function(line) Array.FindIndex(paragraphs, Function(p) p.Contains(line))).ToList()
        Assert.DoesNotContain(-1, found)
        ' Four distinct indexes mean no two lines share a paragraph. If "A. 4" and "B. 5" were in
        ' one chunk, the count would be 3.
        Assert.Equal(4, found.Distinct().Count())
    End Sub

    <Fact>
    Public Sub AnExportedMatchingQuestionHasItsNumberAndAKeyByItsLabels()
        Dim folder = NewFolder()
        Dim list As New TTSession(TTSessionType.QuestionList) With {.WorkingDirectory = folder, .FileName = folder & "pairs.tpqx"}
        Dim q = DirectCast(list.AddQuestion(TTQuestionType.Matching), MatchingQuestion)
        q.Text = "Pair the capitals"
        ' AddAnswer returns the answer it adds. Rome is answer 1 and Paris is answer 2.
        Dim rome = q.AddAnswer("Rome"), paris = q.AddAnswer("Paris")
        ' France, the first match, is paired with Paris and Italy with Rome. The export labels
        ' matches a, b and keys each by the answer's number, giving "a. ANS: 2" and "b. ANS: 1".
        q.SetMatch(0, "France", "France", paris)
        q.SetMatch(1, "Italy", "Italy", rome)
        GemBoxRTFConverter.StartRTFExport(list, folder & "pairs.rtf")
        Dim rtf = File.ReadAllText(folder & "pairs.rtf")
        Assert.Contains("1. Pair the capitals", rtf)
        Assert.Contains("a. ANS: 2", rtf)
        Assert.Contains("b. ANS: 1", rtf)
    End Sub

    <Fact>
    Public Sub NumberedCorrectAnswersUpToTenMarkOnlyTheAnswersTyped()
        Dim list As New TTSession(TTSessionType.QuestionList)
        Dim q = NewMultipleChoice(list, "Pick two", "a", "b", "c", "d", "e", "f", "g", "h", "i", "j")
        q.BulletStyle = TTBulletStyle.Number
        ' The blade is made only for its CorrectText setter, which marks answers on q. With number
        ' bullets, "2, 10" must select answer 10, not answers 1 and 0.
        Dim blade As New QuestionBlade(q) With {.CorrectText = "2, 10"}
        ' Of the ten answers a to j, only the second and tenth end up correct.
        Assert.Equal({"b", "j"}, q.Answers.Cast(Of TTAnswer).Where(Function(a) a.IsCorrect).Select(Function(a) a.Text))
    End Sub
    <Fact>
    Public Sub DeletingAQuestionInAVersionKeepsItInTheList()
        Dim s As New TTSession(TTSessionType.QuestionList)
        s.AddQuestion(TTQuestionType.MultipleChoice) : s.AddQuestion(TTQuestionType.TrueFalse)
        Dim v = s.AddVersion("B")
        v.AddQuestion(s.Question(0)) : v.AddQuestion(s.Question(1))
        ' Question 0 belongs to exactly one version, B.
        Assert.Single(s.Question(0).VersionList)

        ' Removing a question from a version drops it from that version only. The list keeps both
        ' questions, and the question no longer names any version.
        v.Question(0).Remove()
        Assert.Equal(1, v.QuestionCount)
        Assert.Equal(2, s.QuestionCount)
        Assert.Empty(s.Question(0).VersionList)

        ' Remove is called through ITTQuestion on the list's own question, and that takes it out
        ' of the list.
        CType(s.Question(1), ITTQuestion).Remove()
        Assert.Equal(1, s.QuestionCount)
    End Sub

    <Fact>
    Public Sub KeywordsLoseWhatAKeypadCannotShow()
        Dim text As String = "cat;" & ChrW(9) & "café;" & ChrW(&H2603) & "dog"
        ' The text is changed in place and the count of removed characters is returned: the tab
        ' and one other character go, while é stays.
        Assert.Equal(2, TTUserControls.TTQuestionSettings.RemoveInvalidNXTCharacters(text))
        Assert.Equal("cat;café;dog", text)
    End Sub

    ''' <summary>Each question of the list with its correct answers: "text: answer, answer".</summary>
    Private Shared Function Keyed(list As TTSession) As String()
        ' Every question is cast to MultiChoiceQuestion, so a question of any other type throws. A
        ' result line reads, for example, "What is 2+3?: 5".
        Return list.Questions.Cast(Of MultiChoiceQuestion).Select(Function(q) q.Text & ": " & String.Join(", ", q.Answers.Cast(Of TTAnswer).Where(Function(a) a.IsCorrect).Select(Function(a) a.Text))).ToArray()
    End Function

    ''' <summary>
    ''' ImportFile as the program runs it: it looks for the importer at BaseDirectory &amp;
    ''' "PhoenixImport.jar", the base folder closed by a separator as .NET and the program's own
    ''' domain under Mono give it; the domain that xunit makes under Mono has none, so it is closed here.
    ''' </summary>
    Private Shared Function Import(file As String) As TTSession
        Dim setup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        Dim base = setup.ApplicationBase
        ' TrimEnd followed by one separator leaves "/app/" as it is and turns "/app" into "/app/".
        setup.ApplicationBase = base.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Try
            Return QuestionListImports.ImportFile(file)
        Finally
            ' The original base is restored even when the import throws.
            setup.ApplicationBase = base
        End Try
    End Function

    ''' <summary>A QTI 2 choice item: its prompt, choices A, B, ... and the correct one.</summary>
    Private Shared Function QtiItem(prompt As String, correct As String, ParamArray choices As String()) As String
        ' Choices get identifiers A, B, C by position, and correct names one of them. For example,
        ' "B" with Rome and Paris makes Paris correct.
        Return "<assessmentItem xmlns=""http://www.imsglobal.org/xsd/imsqti_v2p1"" identifier=""q"" title=""q"">" &
            "<responseDeclaration identifier=""RESPONSE"" cardinality=""single"" baseType=""identifier""><correctResponse><value>" & correct & "</value></correctResponse></responseDeclaration>" &
            "<itemBody><choiceInteraction responseIdentifier=""RESPONSE"" maxChoices=""1""><prompt>" & prompt & "</prompt>" &
            String.Concat(choices.Select(Function(c, i) "<simpleChoice identifier=""" & ChrW(65 + i) & """>" & c & "</simpleChoice>")) &
            "</choiceInteraction></itemBody></assessmentItem>"
    End Function

    ''' <summary>Import of a Word file (ExamView's plain layout) and of a QTI zip (a manifest and its items), through the importer program beside the program.</summary>
    <Fact>
    Public Sub ImportedWordAndQtiFilesGiveTheirQuestionsWithTheirCorrectAnswers()
        Dim folder = NewFolder()
        Repository.SetPaths(folder & "Documents", folder & "Data")
        ' The lines are numbered questions with lettered answers, each followed by an ANS: line.
        ' The second key lists two letters, so it has two correct answers.
        Dim lines = {"1. What is 2+3?", "a. 4", "b. 5", "ANS: B", "2. Which are prime?", "a. 2", "b. 4", "c. 7", "ANS: A, C"}
        Using doc = WordprocessingDocument.Create(folder & "quiz.docx", DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            ' Each line becomes its own Word paragraph with a single run of text.
            doc.AddMainDocumentPart().Document = New W.Document(New W.Body(lines.Select(Function(l) New W.Paragraph(New W.Run(New W.Text(l))))))
        End Using
        Using zip As New Ionic.Zip.ZipFile
            ' The manifest lists the two item files as QTI 2.1 item resources. Their hrefs match
            ' the entry names added below.
            zip.AddEntry("imsmanifest.xml", "<manifest xmlns=""http://www.imsglobal.org/xsd/imscp_v1p1""><resources>" &
                "<resource identifier=""r1"" type=""imsqti_item_xmlv2p1"" href=""items/capital.xml""/><resource identifier=""r2"" type=""imsqti_item_xmlv2p1"" href=""items/sum.xml""/></resources></manifest>")
            zip.AddEntry("items/capital.xml", QtiItem("Capital of France?", "B", "Rome", "Paris"))
            zip.AddEntry("items/sum.xml", QtiItem("What is 2+2?", "A", "4", "5", "6"))
            zip.Save(folder & "qti.zip")
        End Using

        ' ANS: B gives 5, and ANS: A, C gives 2 and 7.
        Assert.Equal({"What is 2+3?: 5", "Which are prime?: 2, 7"}, Keyed(Import(folder & "quiz.docx")))
        ' The questions come back in the manifest's resource order, each with the choice its
        ' correctResponse names.
        Assert.Equal({"Capital of France?: Paris", "What is 2+2?: 4"}, Keyed(Import(folder & "qti.zip")))
    End Sub

    ''' <summary>A file the importer finds no question in (a binary Word .doc) leaves no output: the caller's error message.</summary>
    <Fact>
    Public Sub AnImportedFileWithoutQuestionsGivesTheErrorMessage()
        Dim folder = NewFolder()
        Repository.SetPaths(folder & "Documents", folder & "Data")
        ' A short byte sequence is saved under a .doc name, with no questions for the importer to
        ' find.
        File.WriteAllBytes(folder & "old.doc", {&HD0, &HCF, &H11, &HE0, 0, 0, 0, 0})
        Dim seen As String = Nothing
        ' Import returns Nothing, and the message box shown meanwhile is read and closed with
        ' btn1.
        Assert.Null(PT.Drive(Function() Import(folder & "old.doc"), Sub(box)
                                                                                               seen = box.Controls.Find("lblMessage", True)(0).Text
                                                                                               PT.Click(box, "btn1")
                                                                                           End Sub))
        Assert.Equal(Global.My.Resources.Localization.ErrorOpeningFile, seen)
    End Sub

    ''' <summary>
    ''' Convert ExamView on the Content tab, against the server stand-in (the shipped config names it):
    ''' a test file comes back as a list named after it; a text file is not supported. Import question
    ''' list, of a list and a PowerPoint file from a folder of their own: the summary names the file, not
    ''' its path, and the PowerPoint file is copied into the Content folder under its name.
    ''' </summary>
    <Fact>
    Public Sub AConvertedExamViewFileIsAddedAndATextFileIsNotSupported()
        ' The shared g_oSettings is kept so the Finally can put it back after the test replaces
        ' it.
        Dim folder = NewFolder(), settings = TurningPoint.Common.g_oSettings
        Repository.SetPaths(folder & "Documents", folder & "Data")
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        TurningPoint.Common.g_oSettings = New TCSettings
        ' The configuration is loaded from the copy beside the test assembly.
        TTConfig.LoadConfig(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TurningPointCloud.config"))
        Assert.NotNull(StandIn.Server)
        File.WriteAllBytes(folder & "unit 1.tst", {1, 2, 3})
        File.WriteAllText(folder & "notes.txt", "notes")
        File.WriteAllText(folder & "deck.pptx", "slides")
        Assert.True(Repository.SaveQuestionListFile(New TTSession(TTSessionType.QuestionList), folder & "echo.tpqx"))
        Dim rows As New List(Of String)
        Try
            Using lists As New frmQuestionListView2 With {.ShowInTaskbar = False}
                lists.Show()
                For Each name In {"unit 1.tst", "notes.txt", "echo.tpqx", "deck.pptx"}
                    ' Lists and PowerPoint files go through the import menu, and the other two
                    ' through the convert menu.
                    Dim menu = If(name = "echo.tpqx" OrElse name = "deck.pptx", lists.mnuImportQList, lists.mnuConvertExamView)
                    ' The file dialog is answered with the file's full path. The summary form that
                    ' follows is read row by row and closed with OK.
                    PT.Drive(Sub() menu.PerformClick(), PT.FileDialog(folder & name), Sub(summary)
                                                                                                            ' Each row is recorded as the item text and its
                                                                                                            ' second column, for example "notes: " followed by
                                                                                                            ' the not-supported message.
                                                                                                            rows.AddRange(PT.Find(Of ListView)(summary, "lstvSummary").Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ": " & i.SubItems(1).Text))
                                                                                                            PT.Click(summary, "btnOk")
                                                                                                        End Sub)
                Next
            End Using
            ' The .tst row keeps its extension, but the text file's row shows "notes" without one.
            ' The converted file reports an empty folder name and zero questions.
            Assert.Equal({"unit 1.tst: " & TurningPoint.Common.DisplayString(Global.My.Resources.Localization.AddedToFolderX, "") & " - " & TurningPoint.Common.DisplayString(Global.My.Resources.Localization.NumQuestionsX, "0"),
                          "notes: " & Global.My.Resources.Localization.FileNotSupported, "echo.tpqx: " & TurningPoint.Common.DisplayString(Global.My.Resources.Localization.AddedToFolderX, "Content"),
                          "deck.pptx: " & TurningPoint.Common.DisplayString(Global.My.Resources.Localization.AddedToFolderX, "Content")}, rows)
            ' The PowerPoint file is copied into the Content folder with its contents unchanged.
            Assert.Equal("slides", File.ReadAllText(Path.Combine(Repository.QuestionListDirectory, "deck.pptx")))
            ' The converted list is saved as "unit 1.tst.tpqx" but named after the file without
            ' its extension.
            Assert.Equal("unit 1", Repository.LoadQuestionListObject(Repository.QuestionListDirectory & "unit 1.tst.tpqx").Name)
        Finally
            ' Terminate and the restored settings run even if an assertion fails, so later tests
            ' start from the earlier state.
            Repository.Terminate()
            TurningPoint.Common.g_oSettings = settings
        End Try
    End Sub

    ''' <summary>The new list wizard's bullet choice "1, 2, 3, 4" numbers the answers of the questions it
    ''' makes (CreateQuestionList, as Create list runs it before it saves).</summary>
    <Fact>
    Public Sub TheWizardsNumberBulletsNumberTheAnswers()
        Dim folder = NewFolder()
        Repository.SetPaths(folder & "Documents", folder & "Data")
        ' QuestionListDirectory points into the temp folder, away from the repository's own
        ' Content folder.
        Using form As New frmQuestionListWizard With {.QuestionListDirectory = folder}
            form.Show()
            Dim wizard = form.TtQuestionListWizard1
            wizard.tbName.Text = "numbered"
            wizard.cboBulletFormat.SelectedItem = "1, 2, 3, 4"
            Const Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' CreateQuestionList is private and is invoked with False. The built list is then read
            ' from the private _questionList field.
            wizard.GetType().GetMethod("CreateQuestionList", Flags).Invoke(wizard, {False})
            Dim list = CType(wizard.GetType().GetField("_questionList", Flags).GetValue(wizard), TTSession)
            Assert.NotEmpty(list.Questions)
            ' AddressOf binds GetBullet to each question in turn, so bullets 0 and 1 must read "1"
            ' and "2" for every question the wizard made.
            Assert.All(list.Questions, Sub(q) Assert.Equal({"1", "2"}, {0, 1}.Select(AddressOf DirectCast(q, MultiChoiceQuestion).GetBullet)))
        End Using
    End Sub
End Class
