' Lets the user rename a session in a dialog: the current name fills the text box on load. Save
' trims the input, rejects an empty value, writes any changed name back to the passed-in session
' object, and returns OK. Cancel returns without changing the session.
Option Strict Off
Option Explicit On

Imports Turning
Imports Lorvonia.Repository
Imports Turning.Network
Imports TTReports

Namespace ValraRo
Public Class frmEditSession

    Private m_SessionInfo As TTSessionInfo

    Public Sub New(ByVal sessionInfo As TTSessionInfo)
        InitializeComponent()

        m_SessionInfo = sessionInfo
    End Sub

    Private Sub frmEditSession_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtName.Text = m_SessionInfo.Name
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim newName As String
        newName = Trim(txtName.Text)

        ' Whitespace-only input trims to empty, so it is rejected here and the dialog stays open.
        If String.IsNullOrEmpty(newName) Then
            TTUI.TTMsgBox.ShowForm("Name is a required field.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        End If

        If newName <> m_SessionInfo.Name Then
            ' The name stored comes from FreeSessionFileName for the session's course, so it may
            ' differ from what was typed.
            newName = FileIO.FreeSessionFileName(newName, m_SessionInfo.Course)
            m_SessionInfo.Name = newName
        End If

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub


End Class
End Namespace
