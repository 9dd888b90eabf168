Imports Lorvonia.Repository

Namespace TurningPoint
''' <summary>
''' The check at start-up: updates come from the server's update service (the updater control has
''' no server of its own). Nothing shows unless the server offers a newer version than this one that
''' the user has not skipped; then the dialog opens on it.
''' </summary>
Partial Public Class frmUpdates
    Public Shared Sub RunSilentUpdate()
        Dim update As GetUpdatesResponse.ProductUpdate = ServerUpdate()
        Common.g_oSettings.NextVersionCheck = Now.Date.AddDays(1)
        If update Is Nothing OrElse VersionOf(update).ToString = Common.g_oSettings.SkipVersion Then Return
        bSilent = True
        oForm = New frmUpdates
        oForm.lblCurrentVersion.Text = Common.DisplayString("Current version: {1}", Application.ProductVersion)
        oForm.lblNewVersion.Text = Common.DisplayString("New version: {1}", VersionOf(update).ToString)
        oForm.oDetails.DocumentText = "<p>" & Common.HTMLEncode(update.name) & "</p><p><a href=""" & Common.HTMLEncode(update.userGuideUrl) & """>" & Common.HTMLEncode(update.userGuideUrl) & "</a></p>"
        oForm.ShowAvailable()
        oForm.Show()
    End Sub

    ''' <summary>This product's entry in the server's list when it is newer than the running version, else Nothing.</summary>
    Friend Shared Function ServerUpdate() As GetUpdatesResponse.ProductUpdate
        If SettingsServer.Instance Is Nothing Then Return Nothing
        Dim update As GetUpdatesResponse.ProductUpdate = SettingsServer.Instance.GetUpdatesFor(Application.ProductName)
        If update Is Nothing OrElse update.version Is Nothing Then Return Nothing
        Return If(VersionOf(update) > New Version(Application.ProductVersion), update, Nothing)
    End Function

    Private Shared Function VersionOf(update As GetUpdatesResponse.ProductUpdate) As Version
        Return New Version(update.version.major, update.version.minor, update.version.patch)
    End Function
End Class
End Namespace
