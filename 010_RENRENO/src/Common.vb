''' <summary>Message formatting and the prompt shown when no PDF viewer can be made.</summary>
Friend Module Common
    ''' <summary>Replaces "{1}" in the message with param1.</summary>
    Public Function DisplayString(ByVal message As String, ByVal param1 As String) As String
        Return message.Replace("{1}", param1)
    End Function

    Public Sub DisplayPDFErrorMessage(ByVal owner As IWin32Window)
        Using prompt As New RENRENOErrorPrompt()
            prompt.ShowDialog(owner)
        End Using
    End Sub
End Module
