Imports System.Drawing.Imaging

''' <summary>Image helpers for the controls and the program's owner-drawn lists.</summary>
Public Module DrawingCommon
    ''' <summary>A copy of the image with every pixel moved halfway to white (alpha kept), for selected rows.</summary>
    Public Function LightenImage(img As Image) As Image
        If img Is Nothing Then Return Nothing
        Dim bmp As New Bitmap(img.Width, img.Height, PixelFormat.Format32bppArgb)
        Dim m As New ColorMatrix(New Single()() {
            New Single() {0.5F, 0, 0, 0, 0}, New Single() {0, 0.5F, 0, 0, 0}, New Single() {0, 0, 0.5F, 0, 0},
            New Single() {0, 0, 0, 1, 0}, New Single() {0.5F, 0.5F, 0.5F, 0, 1}})
        Using ia As New ImageAttributes, g As Graphics = Graphics.FromImage(bmp)
            ia.SetColorMatrix(m)
            g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
        End Using
        Return bmp
    End Function

    ''' <summary>A copy of the image scaled by the factor (the DPI scale of a form).</summary>
    Public Function ScaleImage(img As Image, factor As SizeF) As Image
        If img Is Nothing Then Return Nothing
        Dim w As Integer = Math.Max(1, CInt(Math.Round(img.Width * factor.Width)))
        Dim h As Integer = Math.Max(1, CInt(Math.Round(img.Height * factor.Height)))
        Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(img, 0, 0, w, h)
        End Using
        Return bmp
    End Function
End Module
