' Hot-spot result images: the correct areas and the answer points of a hot-spot question drawn
' over its picture (the reports and the hot-spot editor).
Imports System.Drawing

Public Class TTChartGenerator
    Public Enum TTChartEngineType
        VML_AND_MARKERS = 0
    End Enum

    Public Property UsingScale As Boolean
    Public Property correctAreas As List(Of RectangleF)
    Public Property correctPoints As List(Of PointF)
    Public Property incorrectPoints As List(Of PointF)
    Public Property otherPoints As List(Of PointF)

    Private Const MARKER As Single = 8

    ''' <summary>A transparent image of the given size with the correct areas outlined and a marker
    ''' at each point: green correct, red incorrect, blue other.</summary>
    Public Function GenerateImage(data As Object, size As Size, engineType As TTChartEngineType) As Image
        Dim bmp As New Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height))
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.Transparent)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            If correctAreas IsNot Nothing Then
                Using pen As New Pen(Color.Green, 2)
                    For Each r In correctAreas
                        g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)
                    Next
                End Using
            End If
            Mark(g, correctPoints, Color.Green)
            Mark(g, incorrectPoints, Color.Red)
            Mark(g, otherPoints, Color.Blue)
        End Using
        Return bmp
    End Function

    Private Shared Sub Mark(g As Graphics, points As List(Of PointF), colour As Color)
        If points Is Nothing Then Return
        Using b As New SolidBrush(Color.FromArgb(200, colour))
            For Each p In points
                g.FillEllipse(b, p.X - MARKER / 2, p.Y - MARKER / 2, MARKER, MARKER)
            Next
        End Using
    End Sub

    ''' <summary>A copy of the source picture with the overlay drawn over it.</summary>
    Public Function MergeImages(source As Image, overlay As Image) As Image
        Dim bmp As New Bitmap(source.Width, source.Height)
        Using g = Graphics.FromImage(bmp)
            g.DrawImage(source, 0, 0, source.Width, source.Height)
            If overlay IsNot Nothing Then g.DrawImage(overlay, 0, 0, source.Width, source.Height)
        End Using
        Return bmp
    End Function
End Class
