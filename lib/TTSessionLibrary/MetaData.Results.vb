Partial Public Class TTSessionMetaData
    Public Sub MakeDirty()
        IsDirty = True
    End Sub

    ''' <summary>Takes the counts and grades of the session again (after its file changed, e.g. by a merge).</summary>
    Public Sub Update(session As TTSession)
        Calculate(session)
    End Sub
End Class
