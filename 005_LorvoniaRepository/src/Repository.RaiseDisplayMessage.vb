Partial Public Module Repository
    ''' <summary>Shows a message through the program's DisplayMessage handler; the user's answer.</summary>
    Public Function RaiseDisplayMessage(message As String, style As MsgBoxStyle, title As String) As MsgBoxResult
        Return ShowMessage(message, style, title)
    End Function
End Module
