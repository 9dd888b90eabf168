' Stand-in for PhoenixImport.jar, the Java program that the question list editor's Import runs
' for Word and QTI files (QuestionListImports.ImportFile): PhoenixImport "<input>" "<output.xml>".
' A Word .docx in the plain layout of an ExamView test (numbered questions, lettered answers,
' "ANS:" lines) goes to TTImport's ExamView reader; a QTI file (imsmanifest.xml and the item files
' it lists, or questionDB.xml) gives its choice items: QTI 2 choiceInteraction or QTI 1.2
' response_lid, with their prompt, choices and correct response. The questions found are written
' through the session library as a question list; a file with none (a binary .doc, a QTI file
' without a choice item) leaves no output file.
Imports System.IO
Imports System.Text
Imports System.Xml.Linq
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports Turning.TTSessionLibrary

Module Program
    Function Main(args As String()) As Integer
        ' The caller builds its paths with backslashes; here they are the platform's.
        Dim input = args(0).Replace("\"c, Path.DirectorySeparatorChar)
        Dim output = args(1).Replace("\"c, Path.DirectorySeparatorChar)
        Dim list As TTSession = Nothing
        Try
            list = If(Path.GetExtension(input).ToLowerInvariant() = ".xml", ReadQti(input), ReadWord(input))
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        End Try
        If list Is Nothing OrElse list.QuestionCount = 0 Then Return 1
        Using fs = File.Create(output)
            list.SaveQuestionList(fs)
        End Using
        Return 0
    End Function

    ''' <summary>The document's paragraphs (tabs and breaks kept) as a plain RTF file, read by the ExamView importer.</summary>
    Private Function ReadWord(input As String) As TTSession
        Dim rtf As New StringBuilder("{\rtf1 ")
        Using doc = WordprocessingDocument.Open(input, False)
            For Each p In doc.MainDocumentPart.Document.Body.Descendants(Of W.Paragraph)()
                For Each e In p.Descendants()
                    If TypeOf e Is W.Text Then rtf.Append(e.InnerText.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}"))
                    If TypeOf e Is W.TabChar Then rtf.Append("\tab ")
                    If TypeOf e Is W.Break Then rtf.Append("\line ")
                Next
                rtf.Append("\par" & vbLf)
            Next
        End Using
        Dim folder = Path.Combine(Path.GetTempPath(), "PhoenixImport-" & Guid.NewGuid().ToString("N"))
        Dim file = Path.Combine(folder, Path.GetFileNameWithoutExtension(input) & ".rtf")
        Directory.CreateDirectory(folder)
        Try
            IO.File.WriteAllText(file, rtf.Append("}").ToString())
            Return New Turning.TTCore.TTImport.TTImportRTF().LoadExamviewRTF(file, Nothing)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Function

    Private Function Named(x As XContainer, name As String) As IEnumerable(Of XElement)
        Return x.Descendants().Where(Function(e) e.Name.LocalName = name)
    End Function

    Private Function Load(file As String) As XDocument
        Using fs = IO.File.OpenRead(file)
            Return XDocument.Load(fs)
        End Using
    End Function

    ''' <summary>The choice items of the file, or of the item files a manifest lists (beside it).</summary>
    Private Function ReadQti(input As String) As TTSession
        Dim docs As New List(Of XDocument) From {Load(input)}
        For Each href In Named(docs(0), "resource").Select(Function(r) CStr(r.Attribute("href"))).Where(Function(h) h IsNot Nothing)
            Dim file = Path.Combine(Path.GetDirectoryName(input), Uri.UnescapeDataString(href).Replace("/"c, Path.DirectorySeparatorChar))
            If IO.File.Exists(file) AndAlso file.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then docs.Add(Load(file))
        Next
        Dim list As New TTSession(TTSessionType.NewQuestionList) With {.Name = Path.GetFileNameWithoutExtension(input)}
        For Each doc In docs
            ' QTI 2: assessmentItem > itemBody > choiceInteraction (prompt, simpleChoice), the correct
            ' choices in the responseDeclaration that the interaction names.
            For Each item In Named(doc, "assessmentItem")
                Dim ci = Named(item, "choiceInteraction").FirstOrDefault()
                If ci Is Nothing Then Continue For
                Dim prompt = Named(ci, "prompt").FirstOrDefault()
                Dim text = If(prompt IsNot Nothing, prompt.Value, String.Join(" ", ci.ElementsBeforeSelf().Select(Function(e) e.Value)))
                Dim decl = Named(item, "responseDeclaration").FirstOrDefault(Function(d) CStr(d.Attribute("identifier")) = CStr(ci.Attribute("responseIdentifier")))
                Dim correct = If(decl Is Nothing, New List(Of String), Named(decl, "value").Select(Function(v) v.Value.Trim()).ToList())
                Add(list, text, Named(ci, "simpleChoice").Select(Function(c) (CStr(c.Attribute("identifier")), c.Value)), correct, CStr(ci.Attribute("maxChoices")) <> "1")
            Next
            ' QTI 1.2: item > presentation (material, response_lid > response_label), the correct
            ' labels in the resprocessing conditions that give a score.
            For Each item In Named(doc, "item")
                Dim lid = Named(item, "response_lid").FirstOrDefault()
                If lid Is Nothing Then Continue For
                Dim text = String.Join(" ", Named(item, "mattext").Where(Function(m) Not m.Ancestors().Contains(lid)).Select(Function(m) m.Value))
                Dim correct = Named(item, "respcondition").Where(Function(c) Named(c, "setvar").Any(Function(s) Val(s.Value) > 0)).SelectMany(Function(c) Named(c, "varequal")).Select(Function(v) v.Value.Trim()).ToList()
                Add(list, text, Named(lid, "response_label").Select(Function(c) (CStr(c.Attribute("ident")), c.Value)), correct, CStr(lid.Attribute("rcardinality")) = "Multiple")
            Next
        Next
        Return list
    End Function

    Private Sub Add(list As TTSession, text As String, choices As IEnumerable(Of (Id As String, Text As String)), correct As List(Of String), multiple As Boolean)
        Dim q = DirectCast(list.AddQuestion(If(multiple, TTQuestionType.MultipleResponse, TTQuestionType.MultipleChoice)), MultiChoiceQuestion)
        q.Text = text.Trim()
        For Each c In choices
            q.AddAnswer(c.Text.Trim(), If(correct.Contains(c.Id), TTValueType.Correct, TTValueType.Incorrect))
        Next
    End Sub
End Module
