Namespace TurningPoint
Partial Public Class TCSettings
    Private _settingsWindow As frmSettings

    ''' <summary>Opens the settings window on a section, or brings the open one forward on it.</summary>
    Private Sub ShowSettingsWindow(section As Integer)
        If _settingsWindow IsNot Nothing AndAlso Not _settingsWindow.IsDisposed Then
            _settingsWindow.SelectedSection = CType(section, frmSettings.SettingSection)
            _settingsWindow.Activate()
            Exit Sub
        End If
        _settingsWindow = New frmSettings With {.SelectedSection = CType(section, frmSettings.SettingSection)}
        Try
            _settingsWindow.ShowDialog()
        Finally
            _settingsWindow.Dispose()
            _settingsWindow = Nothing
        End Try
    End Sub
End Class
End Namespace
