Imports System.Collections.Generic
Imports System
Imports System.Drawing

Namespace TTChart
Public Class TTChartData
    ''' <summary>The offset of the given chart image</summary>
    Friend _chartOffset As Point = New Point(0, 0)
#Region "Properties"
    Public Property DesiredSize As Size = New Size(640, 480)
    Public Property ChartType As ITTChartSettings.TTChartType = ITTChartSettings.TTChartType.CHART_3D
    ''' <summary>Used to apply a slightly 3D effect to the cahrt</summary>
    Public Property ThreeDimensional As Boolean = False
    Public Property DataSet As List(Of List(Of Turning.TTSessionLibrary.TTResults))
#End Region
#Region "TTChartOptions Properties"
    Public Property Colors As Color() = New Color() {Color.Red, Color.Blue, Color.Yellow, Color.Green, Color.Purple}
    Public Property CorrectColoring As Boolean = False
    Public Property UsingScale As Boolean = False
    ''' <summary>
    ''' Read-only outside; set through the Friend field within the assembly.
    ''' </summary>
    Public ReadOnly Property ChartOffSet As Point
        Get
            Return _chartOffset
        End Get
    End Property
    Public Property DataValueFormat As ITTChartSettings.DataValueFormat = ITTChartSettings.DataValueFormat.COUNT
#End Region
#Region "Shared Public Functions"
    ''' <summary>
    ''' Extends the base color array out to the selected color total. 
    ''' It attempts to increase adjacent color contrast
    ''' </summary>
    Public Shared Function GenerateColors(baseColors() As Color, totalColors As Integer) As Color()
        Dim colors(totalColors - 1) As Color
        ' -50% means 'half the intensity
        Dim scalesInt() As Integer
        ' An empty base palette overflows CInt here; totalColors of 0 returns an empty array.
        Dim scalesTotal As Integer = CInt(Math.Ceiling(totalColors / baseColors.Length))
        ' Capping at 4 means at most four shades per base colour; later passes reuse them.
        If scalesTotal > 4 Then scalesTotal = 4

        ReDim scalesInt(scalesTotal - 1)
        Select Case scalesTotal
            Case 1
                ReDim scalesInt(0)
            Case 2
                scalesInt = New Integer() {-33, 33} ' darker half and then a lighter version of same
            Case 3
                scalesInt = New Integer() {-50, 0, 50} ' darker half and then a lighter version of same
            Case 4
                scalesInt = New Integer() {-60, -20, 20, 60} ' darker half and then a lighter version of same
            Case 5
                scalesInt = New Integer() {-66, -33, 0, 33, 66} ' darker half and then a lighter version of same
        End Select

        For count As Integer = 0 To totalColors - 1
            colors(count) = baseColors(count Mod baseColors.Length)
            ' Each pass through the base palette uses the next scale, wrapping with Mod past four
            ' passes. With 5 base colours and 12 wanted, scales are {-50,0,50} and index 11 is
            ' Blue lightened 50%.
            Dim colorIndex As Integer = CInt(Math.Floor(count / baseColors.Length) Mod scalesInt.Length)
            Dim scalePercent As Integer = scalesInt(colorIndex)
            If scalePercent > 0 Then
                colors(count) = LightenColor(colors(count), scalePercent)
            ElseIf scalePercent < 0 Then
                colors(count) = DarkenColor(colors(count), Math.Abs(scalePercent))
            End If
        Next
        Return colors
    End Function
    Public Shared Function DarkenColor(colorIn As Color, percent As Integer) As Color
        If percent < 0 OrElse percent > 100 Then Throw New ArgumentOutOfRangeException("percent")
        ' Alpha is kept unchanged.
        Dim alfa As Byte = colorIn.A
        ' Removes a percentage of each channel, so results stay within 0..255; 200 at 33% gives
        ' 134. CInt rounds halves to even.
        Dim red As Integer = colorIn.R - CInt(colorIn.R / 100.0 * percent)
        Dim green As Integer = colorIn.G - CInt(colorIn.G / 100.0 * percent)
        Dim blue As Integer = colorIn.B - CInt(colorIn.B / 100.0 * percent)
        Return Color.FromArgb(alfa, red, green, blue)
    End Function
    Public Shared Function LightenColor(colorIn As Color, percent As Integer) As Color
        If percent < 0 OrElse percent > 100 Then Throw New ArgumentOutOfRangeException("percent")
        Dim alfa As Byte = colorIn.A
        ' Moves each channel that fraction of the way toward 255; 0 at 50% gives 128.
        Dim red As Integer = colorIn.R + CInt((255 - colorIn.R) / 100.0 * percent)
        Dim green As Integer = colorIn.G + CInt((255 - colorIn.G) / 100.0 * percent)
        Dim blue As Integer = colorIn.B + CInt((255 - colorIn.B) / 100.0 * percent)
        Return Color.FromArgb(alfa, red, green, blue)
    End Function
#End Region
End Class
End Namespace
