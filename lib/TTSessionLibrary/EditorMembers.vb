' What the question list editor and the content views ask of the session model.

Partial Public Class TTQuestion

    ''' <summary>The question on a page of its own, as the content view previews it: its text, then its answers with their bullets.</summary>
    Public Function GetPresentationHTML(Optional fullImagePaths As Boolean = False) As String
        Dim sb As New Text.StringBuilder("<html><head><meta charset=""utf-8""></head><body><div>")
        Dim html As String = If(fullImagePaths, HTMLWithFullImagePaths, Me.HTML)
        sb.Append(If(String.IsNullOrEmpty(html), Net.WebUtility.HtmlEncode(Text), html)).Append("</div>")
        Dim mc As MultiChoiceQuestion = TryCast(Me, MultiChoiceQuestion)
        If mc IsNot Nothing Then
            sb.Append("<table>")
            For i As Integer = 0 To mc.Answers.Count - 1
                Dim a As TTAnswer = mc.Answers(i)
                Dim answerHtml As String = If(fullImagePaths, a.HTMLWithFullImagePaths, a.HTML)
                sb.Append("<tr><td>").Append(Net.WebUtility.HtmlEncode(mc.GetBullet(i))).Append("</td><td>")
                sb.Append(If(String.IsNullOrEmpty(answerHtml), Net.WebUtility.HtmlEncode(a.Text), answerHtml)).Append("</td></tr>")
            Next
            sb.Append("</table>")
        End If
        Return sb.Append("</body></html>").ToString()
    End Function

    ''' <summary>A screenshot was taken for the question: Screenshots\&lt;GUID&gt;.jpg in the list's working directory.</summary>
    Public ReadOnly Property HasScreenshot As Boolean
        Get
            If Parent Is Nothing OrElse String.IsNullOrEmpty(Parent.WorkingDirectory) Then Return False
            Return IO.File.Exists(IO.Path.Combine(Parent.WorkingDirectory, "Screenshots", PublicMethods.ShowGUID(GUID) & ".jpg"))
        End Get
    End Property

    ''' <summary>The versions of the list that hold this question.</summary>
    Public ReadOnly Property VersionList As List(Of TTVersion)
        Get
            If Parent Is Nothing Then Return New List(Of TTVersion)
            Return Parent.Versions.Where(Function(v) v.IndexOf(Me) >= 0).ToList()
        End Get
    End Property

    Private Sub RemoveFromList() Implements ITTQuestion.Remove
        Remove()
    End Sub
End Class

Partial Public Class TTVersionedQuestion

    ''' <summary>Takes the question out of its version only; the list keeps it.</summary>
    Public Sub Remove() Implements ITTQuestion.Remove
        If Version IsNot Nothing Then Version.RemoveBase(Base)
    End Sub
End Class

Partial Public Class TTSession
    Public ReadOnly Property NarrativeCount As Integer
        Get
            Return Narratives.Count
        End Get
    End Property
End Class

Partial Public Class TTNarrative
    ''' <summary>A copy with the same GUID, title and text, belonging to the session given.</summary>
    Public Function Copy(session As TTSession) As TTNarrative
        Return New TTNarrative(session) With {.GUID = GUID, .title = title, .html = html}
    End Function
End Class
