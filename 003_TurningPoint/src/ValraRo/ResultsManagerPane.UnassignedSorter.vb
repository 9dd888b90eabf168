' Orders DictionaryEntry pairs so that entries whose Value is Nothing sort ahead of all others.
' Within each group, entries are ordered by key using StrComp.
Imports TTReports

Namespace ValraRo
Partial Public Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

    Partial Private Class UnassignedSorter
        Implements IComparer(Of DictionaryEntry)

        Public Function Compare(ByVal x As DictionaryEntry, ByVal y As DictionaryEntry) As Integer Implements IComparer(Of DictionaryEntry).Compare
            If x.Value Is Nothing AndAlso y.Value Is Nothing Then
                Return StrComp(x.Key, y.Key)
            ElseIf x.Value Is Nothing Then
                ' x has no value but y does, so x sorts first.
                Return -1
            ElseIf y.Value Is Nothing Then
                Return 1
            End If
            Return StrComp(x.Key, y.Key)
        End Function


    End Class

End Class
End Namespace
