Imports Turning.TTSessionLibrary
Imports Turning.TTResponseSources
Imports Lorvonia.Repository

''' <summary>
''' Anywhere polling: a bar over the other windows to poll the questions of a question list one
''' after another, see each question's chart, and keep the session in the course when it closes.
''' </summary>
Public Module TPAWShowBar
    ''' <summary>Returns when the bar closes; a session with responses is then saved into the course.</summary>
    Public Sub Show(questionListFile As String, course As TTCourseInfo, settings As iTTTPAWSettings, responseSource As TTResponseSource)
        Dim session As TTSession = Nothing
        If Not String.IsNullOrEmpty(questionListFile) Then session = Repository.LoadQuestionListFile(questionListFile, Repository.WorkingSessionPath, True)
        If session Is Nothing OrElse session.Questions.Count = 0 Then Exit Sub
        Using bar As New AnywhereBar(session, settings, responseSource)
            bar.ShowDialog()
            If Not bar.HasResponses Then Exit Sub
        End Using
        If session.MetaData Is Nothing Then session.MetaData = session.UpdateMetaData()
        session.FileName = TTDirectory.FreeFileName(Repository.SessionDirectory & "Session " & Format(Now, "yyyy-MM-dd HHmm") & ".tpzx")
        If Repository.SaveSessionFile(session, session.MetaData, session.FileName, True) Then Repository.UpdateSession(session, course)
    End Sub

    Private Class AnywhereBar
        Inherits Form
        Implements iTTPollingObject

        Private ReadOnly _session As TTSession
        Private ReadOnly _settings As iTTTPAWSettings
        Private ReadOnly _source As TTResponseSource
        Private ReadOnly _questions As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 300}
        Private ReadOnly _poll As New Button With {.Text = "Start", .AutoSize = True}
        Private ReadOnly _chart As New Button With {.Text = "Chart", .AutoSize = True}
        Private ReadOnly _count As New Label With {.AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}
        Private _polling As Boolean
        Private _results As frmResults
        Public Property HasResponses As Boolean

        Public Sub New(session As TTSession, settings As iTTTPAWSettings, source As TTResponseSource)
            _session = session
            _settings = settings
            _source = source
            Text = session.PlainFileName
            TopMost = True
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            StartPosition = FormStartPosition.Manual
            Location = New Point(0, 0)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            For Each q In session.Questions
                _questions.Items.Add((_questions.Items.Count + 1) & ". " & HTMLUtilities.PlainText(q.QuestionText))
            Next
            _questions.SelectedIndex = 0
            Dim row As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
            row.Controls.AddRange({_questions, _poll, _chart, _count})
            Controls.Add(row)
            AddHandler _poll.Click, Sub() If _polling Then StopPoll() Else StartPoll()
            AddHandler _chart.Click, Sub() ShowChart()
            AddHandler _questions.SelectedIndexChanged, Sub()
                                                             StopPoll()
                                                             ShowCount()
                                                         End Sub
            ShowCount()
        End Sub

        Private ReadOnly Property Current As TTQuestion
            Get
                Return _session.Questions(_questions.SelectedIndex)
            End Get
        End Property

        Private Sub StartPoll()
            _source.SetPollingObject(Me)
            _source.StartTestPolling(False)
            _polling = True
            _poll.Text = "Stop"
        End Sub

        Private Sub StopPoll()
            If Not _polling Then Exit Sub
            _source.EndPolling()
            _source.SetPollingObject(Nothing)
            _polling = False
            _poll.Text = "Start"
            If _settings Is Nothing OrElse _settings.AWShowResults Then ShowChart()
        End Sub

        Private Sub ShowCount()
            _count.Text = Current.GetResults().Responders.ToString()
        End Sub

        Private Sub ShowChart()
            If _results Is Nothing OrElse _results.IsDisposed Then _results = New frmResults(_settings, Current)
            _results.UpdateData(Current, Nothing, True)
            If Not _results.Visible Then _results.Show(Me)
        End Sub

        ''' <summary>A response arrives from the receivers while the current question is open.</summary>
        Public Sub AddResponse(deviceID As String, response As String) Implements iTTPollingObject.AddResponse
            If InvokeRequired Then
                BeginInvoke(New Action(Of String, String)(AddressOf AddResponse), deviceID, response)
                Exit Sub
            End If
            If Not _polling Then Exit Sub
            Current.AddResponse(deviceID, response, Now)
            HasResponses = True
            ShowCount()
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            StopPoll()
            MyBase.OnFormClosing(e)
        End Sub
    End Class
End Module
