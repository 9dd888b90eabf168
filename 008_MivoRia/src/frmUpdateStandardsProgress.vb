''' <summary>Shown while updated standards are downloaded; the caller moves the bar.</summary>
Public Class frmUpdateStandardsProgress
    Inherits Form

    Friend WithEvents lblMessage As New Label() With {.Name = "lblMessage", .Text = "Updating standards...", .Location = New Point(12, 12), .Size = New Size(320, 20)}
    ''' <summary>
    ''' Public so the caller can set Minimum, Maximum and Value directly; the form never moves the
    ''' bar itself.
    ''' </summary>
    Public WithEvents proUpdatingStandards As New ProgressBar() With {.Name = "proUpdatingStandards", .Location = New Point(12, 40), .Size = New Size(320, 23)}

    Public Sub New()
        Text = "Standards Update"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' Without a control box there is no close button, so the window stays open until the
        ' caller closes it.
        ControlBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(344, 76)
        Controls.AddRange(New Control() {lblMessage, proUpdatingStandards})
    End Sub
End Class
