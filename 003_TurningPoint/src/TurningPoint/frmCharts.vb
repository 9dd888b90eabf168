' Form that shows a chart of the assigned question, rendered as a bitmap sized to the picture box.
' Setting Question redraws the chart at once. After that, the chart is redrawn when a resize drag
' ends or when the window state changes. Every redraw swaps in a new bitmap and disposes the
' previous one, so the picture box holds one live image at a time.
Imports Turning.TTSessionLibrary
Namespace TurningPoint
Public Class frmCharts
    Private _question As ITTQuestion = Nothing
    Private _lastWindowState As FormWindowState = FormWindowState.Normal

    Public Property Question As ITTQuestion
        Get
            Return _question
        End Get
        Set(value As ITTQuestion)
            _question = value
            UpdateChart()
        End Set
    End Property

    Private Sub UpdateChart()
        If Not IsNothing(_question) Then
            Me.Text = Common.DisplayString(My.Resources.Localization.ChartForX, _question.Text)
        End If

        ' With no question, the old image is cleared and disposed and no chart is drawn.
        If IsNothing(_question) Then
            Dim previousImage As Image = pbChart.Image
            pbChart.Image = Nothing
            If previousImage IsNot Nothing Then previousImage.Dispose()
            Return
        End If

        Dim chart As New TTUI.TTChart()
        Dim chartFont As New Font("Segoe UI", 12)
        chart.DisplayFont = chartFont
        chart.ShowAxisLabels = True
        chart.AngleAxisLabels = True

        Dim bm As Bitmap = chart.GetChartBitmap(_question, pbChart.Width, pbChart.Height)
        chartFont.Dispose()

        ' The old image is captured first so it is disposed only after the picture box stops
        ' referencing it.
        Dim oldImage As Image = pbChart.Image
        pbChart.Image = bm
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    Private Sub frmCharts_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        UpdateChart()
    End Sub

    Private Sub frmCharts_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize fires on every tick of a drag, which ResizeEnd already covers, so this redraws
        ' only on a state change such as maximize. Minimizing records the state without drawing,
        ' so restoring still counts as a change and redraws.
        If Me.WindowState <> _lastWindowState Then
            _lastWindowState = Me.WindowState
            If Me.WindowState <> FormWindowState.Minimized Then UpdateChart()
        End If
    End Sub

    Private Sub frmCharts_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
    End Sub
End Class
End Namespace
