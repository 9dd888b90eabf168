Imports Lorvonia.Repository

Namespace TurningPoint
''' <summary>
''' Reminds the user, when a course's results are opened, to bring the course up to date, and lets
''' them choose when to be reminded again (Never stops it). OK keeps the choice and today's date in
''' the course, which decides when the reminder next shows.
''' </summary>
Public Class frmUpdateReminder
    Inherits Form

    Private ReadOnly _course As TTCourse
    Private ReadOnly cboWindow As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private WithEvents btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private Shared ReadOnly Windows As TTReminderWindow() = {TTReminderWindow.Default, TTReminderWindow.OneDay, TTReminderWindow.TwoDays,
        TTReminderWindow.OneWeek, TTReminderWindow.TwoWeeks, TTReminderWindow.ThirtyDays}

    Public Sub New(ByVal course As TTCourse)
        _course = course
        Text = Application.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 130)
        Dim lblMessage As New Label With {.AutoSize = False, .Text = "Remember to update the course """ & course.Name & """."}
        Dim lblWindow As New Label With {.AutoSize = False, .Text = "Remind me again:"}
        lblMessage.SetBounds(12, 12, 336, 40)
        lblWindow.SetBounds(12, 62, 120, 22) : cboWindow.SetBounds(136, 58, 212, 22)
        btnOk.SetBounds(268, 94, 80, 26)
        cboWindow.Items.AddRange({My.Resources.Localization.ReminderNever, My.Resources.Localization.ReminderOneDay, My.Resources.Localization.ReminderTwoDay,
                                  My.Resources.Localization.ReminderOneWeek, My.Resources.Localization.ReminderTwoWeek, My.Resources.Localization.ReminderOneMonth})
        cboWindow.SelectedIndex = Math.Max(0, Array.IndexOf(Windows, course.ReminderWindow))
        Controls.AddRange({lblMessage, lblWindow, cboWindow, btnOk})
        AcceptButton = btnOk
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        _course.ReminderWindow = Windows(cboWindow.SelectedIndex)
        _course.LastReminder = Date.Today
        _course.SaveFile()
    End Sub
End Class
End Namespace
