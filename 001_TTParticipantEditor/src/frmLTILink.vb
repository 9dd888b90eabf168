' Builds a modal picker with one button per LMS entry in the repository's user account. Clicking a
' button opens LMS authentication for that entry's url. If that returns OK, a course sync runs and
' its result becomes the dialog result. Display creates, shows and disposes the form.
Imports Lorvonia.Repository

Public Class frmLTILink

    Public Shared Function Display() As MsgBoxResult
        Using frm As New frmLTILink
            Return frm.ShowDialog()
        End Using
    End Function

    Public Sub New()
        InitializeComponent()
        SuspendLayout()

        ' The designer's button is taken out so only the generated buttons fill the table.
        TableLayoutPanel1.Controls.Remove(btn)

        ' One row per LMS entry, so with no entries no buttons are added.
        TableLayoutPanel1.RowCount = Repository.UserAccount.LMSInformation.Count

        'If we have more Users (or User i.e. 0) than rows, add rows
        While (TableLayoutPanel1.RowStyles.Count) < TableLayoutPanel1.RowCount
            TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        End While

        ' Row index for each button, e.g. the third entry lands in row 2.
        Dim i As Integer = 0
        For Each lms As TurningAccountLib.LmsInfo In Repository.UserAccount.LMSInformation
            Dim btn As New TurningControls.StandardButton
            btn.Anchor = AnchorStyles.None     'Applies to PER BUTTON and is only initial layout for text, can effect Centering
            btn.Text = lms.name
            ' The LmsInfo rides in Tag so the click handler can read its url and userid.
            btn.Tag = lms

            If TTUI.TTStyle.IsNewUI Then
                btn.ButtonStyle = TurningControls.TurningButtonStyle.Tertiary
            End If

            btn.AutoSizeMode = AutoSizeMode.GrowAndShrink
            btn.AutoSize = True

            btn.Dock = DockStyle.Fill
            btn.MinimumSize = New System.Drawing.Size(100, 0)
            TableLayoutPanel1.Controls.Add(btn, 0, i)

            AddHandler btn.Click, AddressOf ButtonClick  'Add the method to be called when the button is clicked
            i += 1
        Next lms

        ResumeLayout()
    End Sub

    Private Sub ButtonClick(sender As Object, e As EventArgs)
        Me.DialogResult = frmLMSAuthentication.DisplayLMS(sender.tag.url)
        If Me.DialogResult = DialogResult.OK Then
            sender.tag.userid = "something"
            ' The sync result overwrites the OK from authentication, so Display returns the sync
            ' outcome.
            DialogResult = frmSyncCourses.TrySyncCourses(True)
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        ' Set before Close so Display returns Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
