' Importers of the older file kinds: sessions (.tpz TPSession.xml, .tkz), question lists (.tpq,
' .tqz, Datawise .xml), answer keys (.tky) and ExamView .rtf exports. The XML documents are read in
' the session and question-list layouts of Turning.TTSessionLibrary.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Turning.TTSessionLibrary

Friend Module ImportXml
    Private Function ToStream(doc As XmlDocument) As MemoryStream
        Dim ms As New MemoryStream()
        doc.Save(ms)
        ms.Position = 0
        Return ms
    End Function

    ''' <summary>A whole session from a document whose root is "session"; Nothing for any other document.</summary>
    Function ReadSession(doc As XmlDocument, participantList As TTParticipantList) As TTSession
        If doc Is Nothing OrElse doc.DocumentElement Is Nothing OrElse doc.DocumentElement.Name <> "session" Then Return Nothing
        Dim s As New TTSession(TTSessionType.Session)
        Using ms = ToStream(doc)
            s.Load(ms)
        End Using
        If participantList IsNot Nothing Then s.ParticipantList = participantList
        Return s
    End Function

    ''' <summary>The question list of a "questionlist" document, or of a "session" document without its responses.</summary>
    Function ReadQuestionList(doc As XmlDocument) As TTSession
        If doc Is Nothing OrElse doc.DocumentElement Is Nothing Then Return Nothing
        If doc.DocumentElement.Name = "session" Then Return ReadSession(doc, Nothing).ExtractQuestionList("")
        If doc.DocumentElement.Name <> "questionlist" Then Return Nothing
        Dim s As New TTSession(TTSessionType.QuestionList)
        Using ms = ToStream(doc)
            s.LoadQuestionList(ms, Nothing, True)
        End Using
        Return s
    End Function
End Module

Partial Public Class TTImportTPZ
    ''' <summary>Raised when a loaded session's participant list held devices registered twice (they are removed).</summary>
    Public Shared Event RemovedDuplicates(removed As SortedList(Of String, List(Of TTParticipant)))

    Public Function LoadSessionXML(doc As XmlDocument, participantList As TTParticipantList) As TTSession
        Dim s = ImportXml.ReadSession(doc, participantList)
        If s IsNot Nothing AndAlso s.ParticipantList IsNot Nothing Then
            Dim removed = s.ParticipantList.RemoveDuplicateDeviceRegistrations()
            If removed.Count > 0 Then RaiseEvent RemovedDuplicates(removed)
        End If
        Return s
    End Function
End Class

Public Class TTImportTKZ
    ''' <summary>The file's date; the session takes it as its creation date.</summary>
    Public Property ModifiedDate As DateTime = DateTime.MinValue

    Public Function LoadSessionXML(doc As XmlDocument, participantList As TTParticipantList) As TTSession
        Dim s = ImportXml.ReadSession(doc, participantList)
        If s IsNot Nothing AndAlso ModifiedDate <> DateTime.MinValue Then s.CreationDate = ModifiedDate
        Return s
    End Function
End Class

Public Class TTImportTPQ
    Public Function LoadQuestionListXML(doc As XmlDocument) As TTSession
        Return ImportXml.ReadQuestionList(doc)
    End Function

    Public Function LoadQuestionListXMLFromSession(doc As XmlDocument) As TTSession
        Dim s = ImportXml.ReadSession(doc, Nothing)
        Return If(s Is Nothing, Nothing, s.ExtractQuestionList(""))
    End Function
End Class

Public Class TTImportTQZ
    ''' <summary>The question file inside a securefile element: its text is the document in Base64.</summary>
    Public Function DecryptSecureFile(text As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(text.Trim()))
    End Function

    Public Function LoadQuestionListXML(doc As XmlDocument) As TTSession
        Return ImportXml.ReadQuestionList(doc)
    End Function
End Class

Public Class TTImportXML
    ''' <summary>Why the last document gave no question list (Nothing after a good load).</summary>
    Public Property ErrorMessage As String

    Public Function LoadQuestionListXML(doc As XmlDocument) As TTSession
        ErrorMessage = Nothing
        Dim s = ImportXml.ReadQuestionList(doc)
        If s Is Nothing Then ErrorMessage = If(doc Is Nothing, "The file is not a readable XML document.", "The file holds no question list of a supported version.")
        Return s
    End Function
End Class

Public Class TTImportTKY
    ''' <summary>An answer key: its questions with their correct answers, as a question list.</summary>
    Public Function LoadAnswerKeyXML(doc As XmlDocument, participantList As TTParticipantList) As TTSession
        Dim s = ImportXml.ReadQuestionList(doc)
        If s Is Nothing Then Return Nothing
        s.SessionType = TTSessionType.AnswerKey
        If participantList IsNot Nothing Then s.ParticipantList = participantList
        Return s
    End Function
End Class

''' <summary>
''' Reads an ExamView test exported as RTF: numbered questions ("1. text"), lettered answers
''' ("a. text", several may share a line) and "ANS:" lines naming the correct letters or T/F.
''' </summary>
Public Class TTImportRTF
    Public Function LoadExamviewRTF(fileName As String, participantList As TTParticipantList) As TTSession
        Dim lines = RtfText(File.ReadAllText(fileName)).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim items As New List(Of (Text As String, Answers As List(Of String), Key As String))
        Dim cur As (Text As String, Answers As List(Of String), Key As String) = Nothing
        For Each raw In lines
            Dim line = raw.Trim()
            Dim m = Regex.Match(line, "^(\d+)\.\s+(.*)$")
            If m.Success Then
                cur = (m.Groups(2).Value, New List(Of String), "")
                items.Add(cur)
                Continue For
            End If
            If items.Count = 0 Then Continue For
            cur = items(items.Count - 1)
            Dim ans = Regex.Match(line, "^ANS:\s*(\S[^\t]*)")
            If ans.Success Then
                items(items.Count - 1) = (cur.Text, cur.Answers, ans.Groups(1).Value.Trim())
                Continue For
            End If
            Dim opts = Regex.Matches(line, "(?:^|\t)\s*([a-h])\.\s+([^\t]*)")
            If opts.Count > 0 AndAlso line.StartsWith(opts(0).Groups(1).Value & ".") Then
                ' Answers laid out in columns ("a. x  c. y" over "b. z  d. w") are kept by their letter.
                For Each o As Match In opts
                    cur.Answers.Add(o.Groups(1).Value & vbTab & o.Groups(2).Value.Trim())
                Next
                cur.Answers.Sort(StringComparer.Ordinal)
            ElseIf cur.Answers.Count = 0 AndAlso cur.Key = "" AndAlso Not line.Contains(":") Then
                items(items.Count - 1) = (cur.Text & " " & line, cur.Answers, cur.Key)
            End If
        Next
        If items.Count = 0 Then Return Nothing

        Dim s As New TTSession(TTSessionType.NewQuestionList) With {.Name = Path.GetFileNameWithoutExtension(fileName)}
        If participantList IsNot Nothing Then s.ParticipantList = participantList
        For Each it In items
            Dim key = it.Key.ToUpperInvariant()
            If it.Answers.Count = 0 AndAlso (key = "T" OrElse key = "F" OrElse key = "TRUE" OrElse key = "FALSE") Then
                Dim tf = DirectCast(s.AddQuestion(TTQuestionType.TrueFalse), MultiChoiceQuestion)
                tf.Text = it.Text
                tf.Answers(If(key.StartsWith("T"), 0, 1)).ValueType = TTValueType.Correct
            ElseIf it.Answers.Count > 0 Then
                Dim letters = Regex.Matches(key, "\b[A-H]\b").Cast(Of Match).Select(Function(x) Asc(x.Value) - Asc("A"c)).ToList()
                Dim mc = DirectCast(s.AddQuestion(If(letters.Count > 1, TTQuestionType.MultipleResponse, TTQuestionType.MultipleChoice)), MultiChoiceQuestion)
                mc.Text = it.Text
                For i = 0 To it.Answers.Count - 1
                    mc.AddAnswer(it.Answers(i).Substring(2), If(letters.Contains(i), TTValueType.Correct, TTValueType.Incorrect))
                Next
            Else
                Dim sa = DirectCast(s.AddQuestion(TTQuestionType.ShortAnswer), ShortAnswerQuestion)
                sa.Text = it.Text
                sa.SetKeywords({it.Key})
            End If
        Next
        Return s
    End Function

    ''' <summary>The plain text of an RTF document: paragraphs and line breaks as new lines, tabs kept, groups of fonts, colours, pictures and other destinations left out.</summary>
    Friend Shared Function RtfText(rtf As String) As String
        Dim sb As New StringBuilder()
        Dim skipDepth As New Stack(Of Boolean)
        Dim skipping = False
        Dim i = 0
        While i < rtf.Length
            Dim c = rtf(i)
            If c = "{"c Then
                skipDepth.Push(skipping) : i += 1
            ElseIf c = "}"c Then
                skipping = If(skipDepth.Count > 0, skipDepth.Pop(), False) : i += 1
            ElseIf c = "\"c Then
                Dim m = Regex.Match(rtf.Substring(i, Math.Min(40, rtf.Length - i)), "^\\([a-z]+)(-?\d+)? ?|^\\'([0-9a-fA-F]{2})|^\\(.)")
                i += Math.Max(m.Length, 1)
                If skipping Then Continue While
                If m.Groups(3).Success Then
                    sb.Append(Encoding.Default.GetString({Convert.ToByte(m.Groups(3).Value, 16)}))
                ElseIf m.Groups(4).Success Then
                    If m.Groups(4).Value = "*" Then skipping = True Else sb.Append(m.Groups(4).Value)
                Else
                    Select Case m.Groups(1).Value
                        Case "par", "line", "row" : sb.AppendLine()
                        Case "tab", "cell" : sb.Append(vbTab)
                        Case "fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer", "listtable", "listoverridetable", "object"
                            skipping = True
                    End Select
                End If
            Else
                If Not skipping AndAlso c <> vbCr AndAlso c <> vbLf Then sb.Append(c)
                i += 1
            End If
        End While
        Return sb.ToString()
    End Function
End Class
