''' <summary>
''' The licence agreement, read from EULA.rtf (or EULA.txt) beside the program. Asking for
''' acceptance, it returns OK for Accept and Cancel for Decline; otherwise it only shows the text.
''' </summary>
Public Class frmEULA
    Inherits TTForm

    ''' <summary>
    ''' The text box fills whatever space the bottom bar leaves, and it is read-only, so the licence
    ''' can be scrolled and selected but not edited.
    ''' </summary>
    Friend WithEvents rtbEULA As New RichTextBox() With {.Name = "rtbEULA", .ReadOnly = True, .Dock = DockStyle.Fill, .BackColor = Color.White}
    Friend WithEvents btnAccept As New Button() With {.Name = "btnAccept", .Text = "Accept", .DialogResult = DialogResult.OK, .Size = New Size(90, 26)}
    Friend WithEvents btnDecline As New Button() With {.Name = "btnDecline", .Text = "Decline", .DialogResult = DialogResult.Cancel, .Size = New Size(90, 26)}

    ''' <summary>
    ''' askAcceptance picks the mode: True gives Accept (OK) and Decline (Cancel); False gives one
    ''' Close button, which still returns Cancel.
    ''' </summary>
    Public Sub New(Optional askAcceptance As Boolean = True)
        Text = "License Agreement"
        ClientSize = New Size(560, 420)
        StartPosition = FormStartPosition.CenterScreen
        MinimizeBox = False
        Dim bar As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 38, .Padding = New Padding(4)}
        If askAcceptance Then
            ' In a right-to-left flow the first control added sits at the right edge, so Decline
            ' is rightmost and Accept is to its left.
            bar.Controls.AddRange(New Control() {btnDecline, btnAccept})
            AcceptButton = btnAccept
        Else
            btnDecline.Text = "Close"
            bar.Controls.Add(btnDecline)
        End If
        CancelButton = btnDecline
        ' The fill box is added before the bar so docking places the bar at the bottom first and
        ' the text takes only the space above it.
        Controls.Add(rtbEULA)
        Controls.Add(bar)
        ' Both files are looked for beside the program; RTF wins when both exist, and with neither
        ' the box stays empty.
        Dim rtf As String = IO.Path.Combine(Application.StartupPath, "EULA.rtf"), txt As String = IO.Path.Combine(Application.StartupPath, "EULA.txt")
        If IO.File.Exists(rtf) Then
            rtbEULA.LoadFile(rtf, RichTextBoxStreamType.RichText)
        ElseIf IO.File.Exists(txt) Then
            rtbEULA.Text = IO.File.ReadAllText(txt)
        End If
    End Sub
End Class
