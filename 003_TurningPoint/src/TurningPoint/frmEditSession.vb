' Lets the user rename the session held by the TTSessionInfo given to the constructor. Load shows
' its name, and Save rejects a trimmed blank name. A changed name is passed through
' FreeSessionName for the session's course, assigned, and then ForceSave runs. Cancel returns with
' no change.
Imports Lorvonia.Repository
Imports System.ComponentModel

Namespace TurningPoint
Public Class frmEditSession
    Sub New(ByVal sessionInfo As TTSessionInfo)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _sessionInfo = sessionInfo
    End Sub

    Private _sessionInfo As TTSessionInfo

    Private Sub frmEditSession_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtName.Text = _sessionInfo.Name
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim name As String = Trim(txtName.Text)

        If String.IsNullOrEmpty(name) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NameRequired,
                                             MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Exit Sub
        End If


        ' An unchanged name skips FreeSessionName and ForceSave and simply returns OK.
        If name <> _sessionInfo.Name Then
            name = FreeSessionName(name, _sessionInfo.Course)

            _sessionInfo.Name = name
            ForceSave()
        End If

        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
