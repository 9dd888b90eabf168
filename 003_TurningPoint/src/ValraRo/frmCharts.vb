' Renders one question's chart into the picture box. Assigning Question redraws it at the box's
' current size, and finishing a resize redraws it again.
Imports TTUI
Imports Turning.TTSessionLibrary

Namespace ValraRo
Partial Public Class frmCharts
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private m_Question As ITTQuestion = Nothing

    Public Property Question() As ITTQuestion
        Set(ByVal Value As ITTQuestion)
            m_Question = Value
            ' Redraws as soon as a value is assigned, so assigning Nothing clears the image.
            UpdateChart()
        End Set
        Get
            Return m_Question
        End Get
    End Property

    Private Sub UpdateChart()
        ' When the question is Nothing, the window title keeps whatever text it already had.
        If Not IsNothing(m_Question) Then
            Me.Text = "Chart for """ & m_Question.Text & """"
        End If
        If IsNothing(m_Question) Then
            pbChart.Image = Nothing

        Else
            Dim chart As New TTChart
            Dim fnt As New Font("Tahoma", 12)
            chart.DisplayFont = fnt
            chart.ShowAxisLabels = True
            chart.AngleAxisLabels = True
            Dim bm As Bitmap = chart.GetChartBitmap(m_Question, pbChart.Width, pbChart.Height, Nothing)
            fnt.Dispose()
            ' Swap in the new bitmap before disposing the old one, so the picture box never holds
            ' a disposed image.
            Dim oldImage As Image = pbChart.Image
            pbChart.Image = bm
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If
    End Sub

    Private Sub frmCharts_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' Runs once the user finishes dragging, not on every size step, and redraws at the box's
        ' new size.
        UpdateChart()
    End Sub

    Private Sub frmCharts_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Hide()
    End Sub
End Class
End Namespace 'ValraRo
