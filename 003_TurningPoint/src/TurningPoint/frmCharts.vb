Imports Turning.TTSessionLibrary
Namespace TurningPoint
Public Class frmCharts
    Private _question As ITTQuestion = Nothing

    Public Property Question As ITTQuestion
        Get
            Return _question
        End Get
        Set(value As ITTQuestion)
            _question = value
            ' Setting the question redraws at once; Nothing clears the chart image.
            UpdateChart()
        End Set
    End Property

    Private Sub UpdateChart()
        If Not IsNothing(_question) Then
            Me.Text = Common.DisplayString(My.Resources.Localization.ChartForX, _question.Text)
        End If

        If IsNothing(_question) Then
            pbChart.Image = Nothing
            Return
        End If

        Dim chart As New TTUI.TTChart()
        chart.DisplayFont = New Font("Segoe UI", 12)
        chart.ShowAxisLabels = True
        chart.AngleAxisLabels = True

        ' The bitmap is drawn at the picture box's current size, so it must be rebuilt whenever
        ' that size changes.
        Dim bm As Bitmap = chart.GetChartBitmap(_question, pbChart.Width, pbChart.Height)

        pbChart.Image = bm
    End Sub

    ''' <summary>
    ''' Redraws once when resizing ends rather than on every intermediate size.
    ''' </summary>
    Private Sub frmCharts_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        UpdateChart()
    End Sub

    Private Sub frmCharts_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
    End Sub
End Class
End Namespace
