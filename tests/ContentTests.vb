Imports Turning.TTSessionLibrary
Imports Xunit

' The question list editor's rules in the libraries it rests on.
Public Class ContentTests
    <Fact>
    Public Sub DeletingAQuestionInAVersionKeepsItInTheList()
        Dim s As New TTSession(TTSessionType.QuestionList)
        s.AddQuestion(TTQuestionType.MultipleChoice) : s.AddQuestion(TTQuestionType.TrueFalse)
        Dim v = s.AddVersion("B")
        v.AddQuestion(s.Question(0)) : v.AddQuestion(s.Question(1))
        Assert.Single(s.Question(0).VersionList)

        v.Question(0).Remove()
        Assert.Equal(1, v.QuestionCount)
        Assert.Equal(2, s.QuestionCount)
        Assert.Empty(s.Question(0).VersionList)

        CType(s.Question(1), ITTQuestion).Remove()
        Assert.Equal(1, s.QuestionCount)
    End Sub

    <Fact>
    Public Sub KeywordsLoseWhatAKeypadCannotShow()
        Dim text As String = "cat;" & ChrW(9) & "café;" & ChrW(&H2603) & "dog"
        Assert.Equal(2, TTUserControls.TTQuestionSettings.RemoveInvalidNXTCharacters(text))
        Assert.Equal("cat;café;dog", text)
    End Sub
End Class
