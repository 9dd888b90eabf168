' Drives the options panel for a session log report, where three checkboxes each toggle a category
' of events. Every handler writes its box's state into the shared settings in Common.g_oSettings
' and then, unless loading, rebuilds the report from the browser's current document text.
' InitializeOptions restores the saved values under _isLoading so those restorations do not
' render. The handlers set no properties on the report itself.
Option Explicit On
Option Strict On

Imports Turning.TTSessionLibrary

Public Class SessionLogOptions
    Inherits BaseReportOptions

    Private _report As TTSessionLogReport
    Private _browser As WebBrowser
    Private _isLoading As Boolean = False


    Public Sub New(ByVal report As TTSessionLogReport, ByVal browser As WebBrowser)
        InitializeComponent()

        _report = report
        _browser = browser
        ' Runs after the fields are set, since restoring a checkbox can fire a handler that uses
        ' _report and _browser.
        InitializeOptions()
    End Sub

    Private Sub InitializeOptions()
        ' Suppresses the renders the three restorations below would otherwise cause.
        _isLoading = True

        Me.chkSessionEvents.Checked = Common.g_oSettings.ShowSessionEvents
        Me.chkMessaging.Checked = Common.g_oSettings.ShowMessaging
        Me.chkParticipants.Checked = Common.g_oSettings.ShowParticipantEvents

        _isLoading = False
    End Sub

    Private Sub chkSessionEvents_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSessionEvents.CheckedChanged
        Common.g_oSettings.ShowSessionEvents = Me.chkSessionEvents.Checked
        ' The setting is stored before this check, so it is saved even during loading.
        If _isLoading Then Exit Sub
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub chkMessaging_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMessaging.CheckedChanged
        Common.g_oSettings.ShowMessaging = Me.chkMessaging.Checked
        If _isLoading Then Exit Sub
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub chkParticipants_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkParticipants.CheckedChanged
        Common.g_oSettings.ShowParticipantEvents = Me.chkParticipants.Checked
        If _isLoading Then Exit Sub
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

End Class
