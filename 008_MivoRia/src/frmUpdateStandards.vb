''' <summary>
''' Asks whether the downloaded standards that have a newer version are updated now. Result is Yes
''' (update), No (don't) or Cancel (window closed: ask again next time).
''' </summary>
Public Class frmUpdateStandards
    Inherits Form

    ''' <summary>
    ''' The wording in this label is shared by every call; only the list below changes with the
    ''' caller's standards.
    ''' </summary>
    Friend WithEvents lblMessage As New Label() With {.Name = "lblMessage", .Text = "Newer versions of these standards are available. Update them now?", .Location = New Point(12, 12), .Size = New Size(320, 32)}
    Friend WithEvents lstStates As New ListBox() With {.Name = "lstStates", .Location = New Point(12, 48), .Size = New Size(320, 96)}
    ''' <summary>
    ''' Nothing in this class reads Checked; its state stays on the control for the code that showed
    ''' the dialog to read after ShowDialog returns.
    ''' </summary>
    Friend WithEvents cbDontAskAgain As New CheckBox() With {.Name = "cbDontAskAgain", .Text = "Don't ask again", .Location = New Point(12, 152), .Size = New Size(160, 24)}
    ''' <summary>
    ''' A button with a DialogResult closes the modal dialog with that value when clicked, so
    ''' neither button needs a Click handler.
    ''' </summary>
    Friend WithEvents btnYes As New Button() With {.Name = "btnYes", .Text = "Yes", .DialogResult = DialogResult.Yes, .Location = New Point(176, 184), .Size = New Size(75, 26)}
    Friend WithEvents btnNo As New Button() With {.Name = "btnNo", .Text = "No", .DialogResult = DialogResult.No, .Location = New Point(257, 184), .Size = New Size(75, 26)}

    Public Sub New(ByVal stateNames As List(Of String))
        Text = "Standards Update"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(344, 222)
        ' stateNames must not be Nothing, since ToArray is called on it. An empty list leaves the
        ' box blank but still shows the question.
        lstStates.Items.AddRange(stateNames.ToArray())
        Controls.AddRange(New Control() {lblMessage, lstStates, cbDontAskAgain, btnYes, btnNo})
        AcceptButton = btnYes
    End Sub

    Public ReadOnly Property Result As DialogResult
        Get
            ' Closing with the title-bar close button leaves the form's DialogResult at Cancel,
            ' which is how Result can be Cancel.
            Return DialogResult
        End Get
    End Property
End Class
