' The file layouts: TTSession.xml, QuestionList.xml, Metadata.xml, participant lists and
' templates, each read and written by the same code.

Friend Module SessionXml
    Friend Function WriteParticipantList(list As TTParticipantList, elementName As String, Optional asTemplate As Boolean = False) As XElement
        Return New XElement(elementName)
    End Function

    Friend Sub ReadParticipantList(list As TTParticipantList, e As XElement)
    End Sub

    Friend Function CloneQuestion(q As TTQuestion, parent As TTSession) As TTQuestion
        Return TTSession.CreateQuestion(q.TPQuestionType, parent)
    End Function

    Friend Sub WriteQuestionList(s As TTSession, stream As IO.Stream)
    End Sub

    Friend Sub ReadQuestionList(s As TTSession, e As XElement)
    End Sub

    Friend Sub WriteSession(s As TTSession, stream As IO.Stream)
    End Sub

    Friend Sub ReadSession(s As TTSession, e As XElement)
    End Sub

    Friend Function WriteMetaData(m As TTSessionMetaData) As XDocument
        Return New XDocument(New XElement("metadata"))
    End Function

    Friend Sub ReadMetaData(m As TTSessionMetaData, e As XElement)
    End Sub

    Friend Function WriteTemplate(t As TTQuestionListTemplate) As XElement
        Return New XElement("template")
    End Function

    Friend Function ReadTemplate(e As XElement) As TTQuestionListTemplate
        Return New TTQuestionListTemplate()
    End Function
End Module
