' A test form that loads one of three generated result sets into a single shared chart settings
' object and draws the result into the picture box. Each data button runs SetChartData and then
' ShowChart. The checkbox handlers change only their own setting on that same object and redraw,
' so settings carry over between data loads.
Imports Turning.TTSessionLibrary
Imports System.Drawing

Namespace TTChart
Public Class TestForm

    Private chartData_admin As New TTChartData
    Private chartGeneratorAdmin As New TTChartGenerator

    Private Sub SetChartData(data As List(Of List(Of TTResults)))
        chartData_admin.DataSet = data
        ' The size is captured only when data is loaded, so a later resize of the picture box
        ' takes effect only on the next data button click.
        chartData_admin.DesiredSize = PictureBox1.Size
        If chkUsePercenages.Checked Then
            chartData_admin.DataValueFormat = ITTChartSettings.DataValueFormat.PERCENT_2
        Else
            chartData_admin.DataValueFormat = ITTChartSettings.DataValueFormat.COUNT
        End If
        chartData_admin.ThreeDimensional = chkUse3D.Checked
        chartData_admin.UsingScale = True

        Dim colors As New List(Of Color)
        colors.Add(TTChartData.LightenColor(Color.Blue, 20))
        colors.Add(TTChartData.LightenColor(Color.Red, 20))
        colors.Add(TTChartData.LightenColor(Color.Green, 20))
        colors.Add(TTChartData.LightenColor(Color.Purple, 20))
        colors.Add(TTChartData.LightenColor(Color.Cyan, 20))
        colors.Add(TTChartData.LightenColor(Color.Orange, 20))

        ' One color is generated per result cell, sized from the first inner list; for example, 3
        ' lists of 4 results give 12 colors. An empty outer list makes data(0) throw.
        chartData_admin.Colors = TTChartData.GenerateColors(colors.ToArray, data.Count * data(0).Count)


    End Sub

    Private Sub btnData1_Click(sender As Object, e As EventArgs) Handles btnData1.Click
        SetChartData(TTChartGenerator.GenerateFakeData())

        ShowChart()
    End Sub

    Private Sub btnData2_Click(sender As Object, e As EventArgs) Handles btnData2.Click
        SetChartData(TTChartGenerator.GenerateFakeData2())

        ShowChart()
    End Sub

    Private Sub btnRandom_Click(sender As Object, e As EventArgs) Handles btnRandom.Click
        SetChartData(TTChartGenerator.GenerateFakeDataRandom())

        ShowChart()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub chkUsePercenages_CheckedChanged(sender As Object, e As EventArgs) Handles chkUsePercenages.CheckedChanged
        If chkUsePercenages.Checked Then
            chartData_admin.DataValueFormat = ITTChartSettings.DataValueFormat.PERCENT_2
        Else
            chartData_admin.DataValueFormat = ITTChartSettings.DataValueFormat.COUNT
        End If
        ShowChart()
    End Sub

    Private Sub chkUse3D_CheckedChanged(sender As Object, e As EventArgs) Handles chkUse3D.CheckedChanged
        chartData_admin.ThreeDimensional = chkUse3D.Checked
        ShowChart()
    End Sub

    Private Sub ShowChart()
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = chartGeneratorAdmin.GenerateImage(chartData_admin)
        ' The old image is disposed only after the replacement is assigned, and only if the
        ' generator returned a different object, so an image still on display is never disposed.
        If oldImage IsNot Nothing AndAlso oldImage IsNot PictureBox1.Image Then oldImage.Dispose()
    End Sub
End Class
End Namespace
