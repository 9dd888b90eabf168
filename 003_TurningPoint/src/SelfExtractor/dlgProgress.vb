Namespace SelfExtractor
''' <summary>
''' The progress window of a /passive run: a marquee bar under the program's name while frmMain
''' extracts.
''' </summary>
Public Class dlgProgress
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim prgUnzip As New ProgressBar With {.Style = ProgressBarStyle.Marquee, .MarqueeAnimationSpeed = 100,
                                              .Location = New Point(17, 12), .Size = New Size(290, 23)}
        Me.Controls.Add(prgUnzip)
        Me.ClientSize = New Size(324, 47)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = My.Application.Info.ProductName
    End Sub
End Class
End Namespace
