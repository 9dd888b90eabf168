Imports Turning.TTSessionLibrary

Namespace TurningPoint
    ' The narrative side of WebEditor for the older (WebBrowser) editor; the same editor page as
    ' the question, loaded with the narrative instead.
    Partial Public Class TTHTMLEditor
        Public Overrides Sub SetNarrative(narrative As TTNarrative, questionList As TTSession)
            _narrative = narrative
            Me.questionList = questionList
            timerEventChecker.Enabled = False
            m_QuestionIsLoaded = False
            oBrowser.Navigate(Windows.Forms.Application.StartupPath & "/TinyMCE/turning/htmlEditor.html")
        End Sub

        Private Sub LoadNarrative()
            oBrowser.Document.InvokeScript("setDefaultNarrativeFontFamily", {questionList.Template.NarrativeFont.ToLower()})
            oBrowser.Document.InvokeScript("setDefaultNarrativeFontSize", {questionList.Template.NarrativeFontSize.ToString()})
            ' HTML goes in with False, plain text (the title of a new narrative) with True.
            If Not String.IsNullOrEmpty(_narrative.html) Then
                oBrowser.Document.InvokeScript("myLoadNarrative", {MakeEditFriendly(_narrative.HTMLNarrativeWithFullImagePaths(questionList.WorkingDirectory)), False})
            Else
                oBrowser.Document.InvokeScript("myLoadNarrative", {_narrative.title, True})
            End If
        End Sub

        Public Overrides Function SaveNarrativeChanges() As TTNarrative
            If _narrative Is Nothing OrElse oBrowser.Document Is Nothing Then Return Nothing
            Dim html As String = CStr(oBrowser.Document.InvokeScript("myGetNarrative"))
            If html Is Nothing Then Return Nothing
            _narrative.html = MakeSaveFriendly(MyBase.ConvertImagePathsToRelative(ConvertEquationsToImages(html, _narrative)))
            _narrative.text = WebEditor.StripHTML(_narrative.html)
            Return _narrative
        End Function
    End Class
End Namespace
