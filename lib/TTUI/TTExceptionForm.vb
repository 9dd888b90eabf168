''' <summary>Shows an error: a message, and the exception's text in a details box.</summary>
Public NotInheritable Class TTExceptionForm
    Private Sub New()
    End Sub

    ''' <summary>Shows the message with the exception's details.</summary>
    Public Shared Sub Display(ex As Exception, Optional message As String = Nothing)
        DisplayError(ex, message, Nothing)
    End Sub

    ''' <summary>Shows the message (the exception's own when none) under Title, with the details.</summary>
    Public Shared Sub DisplayError(ex As Exception, message As String, title As String)
        Show(If(String.IsNullOrEmpty(message), If(ex IsNot Nothing, ex.Message, ""), message), title, If(ex IsNot Nothing, RecursiveExceptionText(ex, 5), ""))
    End Sub

    ''' <summary>Shows the error that stops the program, with its details; the caller then ends.</summary>
    Public Shared Sub DisplayExitError(message As String, details As String)
        Show(message, Nothing, details)
    End Sub

    Private Shared Sub Show(message As String, title As String, details As String)
        Using dlg As New MessageDialog(title, message, SystemIcons.Error)
            If Not String.IsNullOrEmpty(details) Then dlg.AddDetails(details)
            dlg.AddButton("OK", True)
            dlg.AddButton("Copy", Nothing)
            dlg.CancelTag = True
            ' Copy puts the message and the details on the clipboard and leaves the dialog open.
            AddHandler dlg.Buttons(1).Click, Sub()
                                                 Clipboard.SetText(message & vbCrLf & details)
                                                 dlg.DialogResult = DialogResult.None
                                             End Sub
            dlg.Run(Nothing)
        End Using
    End Sub

    ''' <summary>
    ''' The exception's message, HResult, data and stack trace, followed ("Caused by") by those of
    ''' its inner exceptions, levels deep in all.
    ''' </summary>
    Public Shared Function RecursiveExceptionText(ex As Exception, levels As Integer) As String
        If ex Is Nothing OrElse levels <= 0 Then Return ""
        Dim sb As New Text.StringBuilder()
        sb.AppendLine(ex.GetType().FullName & ": " & ex.Message)
        If ex.HResult <> 0 Then sb.AppendLine("HResult = " & Hex(ex.HResult))
        If ex.Data IsNot Nothing Then
            For Each de As DictionaryEntry In ex.Data
                sb.AppendLine(de.Key & " = " & de.Value)
            Next
        End If
        sb.AppendLine("Occurred at:")
        sb.Append(ex.StackTrace)
        If ex.InnerException IsNot Nothing AndAlso levels > 1 Then
            sb.AppendLine().AppendLine("Caused by").Append(RecursiveExceptionText(ex.InnerException, levels - 1))
        End If
        Return sb.ToString()
    End Function
End Class
