' About dialog that fills its labels through localized format strings, using the product name,
' version, current UI culture, current year and configured region. Clicks either start an update
' check or open the vendor web page.
Imports Lorvonia.Repository
Imports System.Windows.Forms
Imports System.Threading

Namespace TurningPoint
Public Class frmAbout
    Private Const ALVATRA_URL As String = "http://www.alvatra.com"

    Public Sub New()
        InitializeComponent()

        Me.Text = Common.DisplayString(My.Resources.Localization.AboutX, My.Application.Info.ProductName)

        ' Beta builds cannot check for updates, because the button is disabled when the
        ' configuration is flagged as beta.
        btnCheckForUpdates.Enabled = Not TTConfig.isBeta

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TTLog.LogTrace(TTLog.LogEventType.UI)

        Me.lblVersion.Text = Common.DisplayString(My.Resources.Localization.VersionX, Me.ProductVersion)

        Me.lblLanguage.Text = Common.DisplayString(My.Resources.Localization.LanguageX, Thread.CurrentThread.CurrentUICulture.NativeName)

        ' The year is read from the system clock at each load, so it is never fixed.
        Me.lblCopyright.Text = Common.DisplayString(My.Resources.Localization.CopyrightNotice, "©", CStr(Now.Year), "AlvaTra, LLC")

        lblRegion.Text = Common.DisplayString(My.Resources.Localization.RegionX, TTConfig.DisplayName)

    End Sub

    Private Sub btnCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckForUpdates.Click
        frmUpdates.CheckForUpdates()
    End Sub

    Private Sub llAlvaTra_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAlvaTra.LinkClicked
        Try
            ' Any exception from launching the page is swallowed, so the dialog stays open with no
            ' error shown.
            Process.Start(ALVATRA_URL)
        Catch
        End Try
    End Sub
End Class
End Namespace
