Imports Turning.TTSessionLibrary

''' <summary>A window with the results chart of one question.</summary>
Public Class frmResults
    Inherits Form

    Private ReadOnly _settings As iTTTPAWSettings
    Private _chart As TTChart.TTChart

    ''' <summary>True when opened from the session editor: the chart may then be edited.</summary>
    Public Property IsSessionEditor As Boolean

    Public Sub New(settings As iTTTPAWSettings, question As TTQuestion)
        _settings = settings
        Size = New Size(640, 480)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        UpdateData(question, Nothing, False)
    End Sub

    ''' <summary>Draws the question's results anew; linked is the question compared with it, if any.</summary>
    Public Sub UpdateData(question As TTQuestion, linked As TTQuestion, refresh As Boolean)
        If question Is Nothing Then Exit Sub
        Text = HTMLUtilities.PlainText(question.QuestionText)
        Dim chart As New TTChart.TTChart(question) With {.Dock = DockStyle.Fill, .CanEdit = IsSessionEditor, .LinkedQuestion = linked}
        If _settings IsNot Nothing AndAlso _settings.DisplayFont IsNot Nothing Then chart.Font = _settings.DisplayFont
        SuspendLayout()
        If _chart IsNot Nothing Then
            Controls.Remove(_chart)
            _chart.Dispose()
        End If
        _chart = chart
        Controls.Add(_chart)
        ResumeLayout()
        If refresh Then _chart.Invalidate()
    End Sub
End Class
