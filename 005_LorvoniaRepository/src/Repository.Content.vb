' What the content views ask of the repository.
Partial Public Module Repository
    ''' <summary>The repository file of a session that holds its repository id as text; Nothing when the text is no GUID or no file has it.</summary>
    Public Function FindRepositoryFileByGUID(id As String) As TTRepositoryFile
        Dim g As Guid
        If String.IsNullOrEmpty(id) OrElse Not Guid.TryParse(id, g) Then Return Nothing
        Return FindRepositoryFileByGUID(g)
    End Function

    ''' <summary>Loads a question list file (unpacked in the import working folder); a file that cannot be read throws.</summary>
    Public Function LoadQuestionListObject(fileName As String) As Turning.TTSessionLibrary.TTSession
        Return TurningFileIO.LoadQuestionList(fileName, WorkingQuestionListImportPath)
    End Function
End Module
