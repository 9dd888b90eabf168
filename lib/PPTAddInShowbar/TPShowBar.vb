Imports Lorvonia.TTNamedPipe
Imports Lorvonia.Repository

''' <summary>
''' The bar shown while PowerPoint polls through the add-in: it names the question list and course,
''' passes ApplyAll requests to the add-in and closes when the add-in leaves the pipe.
''' </summary>
Public Module TPShowBar
    Private _questionList As String
    Private _course As TTCourseInfo
    Private _progress As Form
    Private WithEvents _pipe As TTPipeServer
    Private WithEvents _settings As iTTTPSettings
    Private _bar As Form

    ''' <summary>The question list and course the add-in is to poll with.</summary>
    Public Sub SetInformation(questionList As String, course As TTCourseInfo)
        _questionList = questionList
        _course = course
    End Sub

    ''' <summary>A small window with Text that stays up until Show opens the bar, or 30 seconds if PowerPoint never connects.</summary>
    Public Sub DisplayProgressForm(text As String)
        CloseProgress()
        _progress = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(360, 90), .TopMost = True, .ShowInTaskbar = False, .ControlBox = False}
        _progress.Controls.Add(New Label With {.Text = text, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        Dim shown = _progress
        Dim timeout As New Timer With {.Interval = 30000}
        AddHandler timeout.Tick, Sub()
                                     timeout.Dispose()
                                     If _progress Is shown Then CloseProgress()
                                 End Sub
        timeout.Start()
        _progress.Show()
    End Sub

    Private Sub CloseProgress()
        If _progress IsNot Nothing AndAlso Not _progress.IsDisposed Then _progress.Close()
        _progress = Nothing
    End Sub

    ''' <summary>Shows the bar and returns once the add-in has gone or the user closed the bar.</summary>
    Public Sub Show(pipe As TTPipeServer, settings As iTTTPSettings, responseSource As Turning.TTResponseSources.TTResponseSource)
        CloseProgress()
        _pipe = pipe
        _settings = settings
        _bar = New Form With {.Text = "PowerPoint", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .TopMost = True, .Size = New Size(420, If(settings IsNot Nothing AndAlso settings.CollapseShowbar, 60, 110))}
        Dim info As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft,
            .Text = If(_questionList Is Nothing, "", IO.Path.GetFileNameWithoutExtension(_questionList)) & If(_course Is Nothing, "", " - " & _course.Name)}
        _bar.Controls.Add(info)
        Try
            _bar.ShowDialog()
        Finally
            _bar.Dispose()
            _bar = Nothing
            _settings = Nothing
            _pipe = Nothing
        End Try
    End Sub

    Private Sub OnApplyAll(Message As String, Data As String) Handles _settings.ApplyAll
        If _pipe Is Nothing OrElse Not _pipe.IsConnected Then Exit Sub
        Dim msg = _pipe.CreateMessage(ServerMessages.ApplySetting)
        msg("Setting") = Message
        msg("Value") = Data
        _pipe.SendMessage(msg)
    End Sub

    Private Sub OnLostClient() Handles _pipe.LostClient
        If _bar IsNot Nothing Then _bar.BeginInvoke(New MethodInvoker(AddressOf _bar.Close))
    End Sub
End Module
