' Previews a question by writing its HTML to a randomly named file in the temp folder and loading
' that file into a Chromium browser control, which the constructor creates and adds to the form.
Imports Turning.TTSessionLibrary
Imports System.Text

Namespace TurningPoint
Public Class frmQuestionPreview
    Private Const OLECMDID_OPTICAL_ZOOM As Integer = 63
    Private Const OLECMDEXECOPT_DONTPROMPTUSER As Integer = 2
    Private _brwQuestionPreviewChromium As CefSharp.WinForms.ChromiumWebBrowser
    Public urlChromium As String
    Public Sub New()
        InitializeComponent()
        ' Starts on about:blank, so the control exists before any question has been set.
        _brwQuestionPreviewChromium = New CefSharp.WinForms.ChromiumWebBrowser("about:blank", Nothing)
        _brwQuestionPreviewChromium.Name = "brwChromium"
        Controls.Add(_brwQuestionPreviewChromium)
    End Sub

    Public Sub SetQuestion(question As ITTQuestion)
        ' The full temp path is kept in urlChromium, which is also the address the browser loads.
        urlChromium = System.IO.Path.GetTempPath() + randomNameHTML()
        Try

            Using file As New System.IO.StreamWriter(urlChromium)
                file.WriteLine(question.GetQuestionHTML(True))
                file.Close()
            End Using

            _brwQuestionPreviewChromium.Load(urlChromium)

        Catch ex As Exception
            ' A failure to write or load is logged with its stack trace and shown to the user, not
            ' rethrown.
            Lorvonia.Repository.TTLog.LogMessage(Lorvonia.Repository.TTLog.LogEventType.Error, "SetQuestion Exception", ex.StackTrace)
            TTUI.TTExceptionForm.Display(ex, "Unable to load question for preview.")
        End Try
    End Sub

    Private Function randomNameHTML() As String
        'Generates random name for html file.
        Dim _chars As String
        Dim _random As New Random()
        Dim result As New StringBuilder
        _chars = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        For i As Integer = 1 To 8
            ' Each of the eight loops indexes _chars; for example, index 10 appends K.
            Dim randomNumber As Integer = _random.Next(0, 35)
            result.Append(_chars.Substring(randomNumber, 1))
        Next
        Return result.ToString + ".html"
    End Function

End Class
End Namespace
