''' <summary>
''' The link to the presenter app on a tablet. No app connects here, so it never waits for an
''' authentication; EnableUI and DisableUI tell the settings page when it may be changed.
''' </summary>
Public Class TTPresenterWare
    Public Event EnableUI()
    Public Event DisableUI()

    Public ReadOnly Property WaitingForAuthentication As Boolean
        Get
            Return False
        End Get
    End Property
End Class

''' <summary>Confirms the presenter app's connection: it shows whether an app waits to be authenticated.</summary>
Public Class frmAuthentication
    Inherits Form
    Private ReadOnly _presenterWare As TTPresenterWare
    Private ReadOnly lblState As New Label With {.AutoSize = False}
    Private ReadOnly btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.OK}

    Public Sub New(ByVal oPresenterWare As TTPresenterWare)
        _presenterWare = oPresenterWare
        Text = "Authentication"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 110)
        lblState.SetBounds(12, 12, 296, 50)
        btnClose.SetBounds(220, 70, 88, 28)
        lblState.Text = If(oPresenterWare.WaitingForAuthentication, "A presenter app waits to be authenticated.", "No presenter app waits to be authenticated.")
        Controls.AddRange({lblState, btnClose})
        AcceptButton = btnClose
    End Sub
End Class
