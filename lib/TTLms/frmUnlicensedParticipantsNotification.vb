''' <summary>Lists the participants who hold no licence (their grades are not uploaded).</summary>
Public Class frmUnlicensedParticipantsNotification
    Inherits TTUI.TTForm

    Friend WithEvents lblMessage As New Label
    Friend WithEvents lstParticipants As New ListBox
    Friend WithEvents btnOk As New TurningControls.StandardButton

    ''' <param name="message">The notice's text; Nothing for the default one.</param>
    ''' <param name="gradeUpload">The notice comes before a grade upload.</param>
    Public Sub New(participants As List(Of Turning.TTSessionLibrary.TTParticipant), message As String, gradeUpload As Boolean)
        Text = "Unlicensed participants"
        DialogLayout.MakeDialog(Me, New Size(420, 320))
        lblMessage.SetBounds(12, 12, 396, 48)
        lblMessage.Text = If(message, participants.Count & " participants have no licence.") &
            If(gradeUpload, " Their grades are not uploaded.", "")
        lstParticipants.SetBounds(12, 64, 396, 200)
        For Each p In participants
            lstParticipants.Items.Add(p.DisplayName)
        Next
        btnOk.SetBounds(308, 276, 100, 30)
        btnOk.Text = "OK" : btnOk.DialogResult = DialogResult.OK
        Controls.AddRange({lblMessage, lstParticipants, btnOk})
        AcceptButton = btnOk
    End Sub
End Class
