' Drives the wyDay AutomaticUpdater through a single shared form that shows either a message panel
' or an update-available panel. CheckForUpdates opens it as a visible modal dialog, and
' ShowSilentUpdate opens it minimized. Either way the new instance is stored in oForm, and updater
' events then switch the panels through ShowMessage or ShowAvailable. Closing takes two steps:
' FormClosing cancels the updater and refuses to close until IsCanceled is set, either by tmrClose
' after the Cancelled event or by UpToDate. The user's skip, later and auto-update choices are
' written to Common.g_oSettings.
Imports wyDay.Controls

Namespace TurningPoint
Public Class frmUpdates

    ''' <summary>
    ''' Shared across instances and set by whichever entry point ran last; the result handlers read
    ''' it to decide whether to hide the form.
    ''' </summary>
    Private Shared bSilent As Boolean = False

    ''' <summary>
    ''' Once a cancel is under way the passed text is ignored, so late status messages cannot
    ''' overwrite "Closing..." or "Cancelling...". The client area is resized to the shown panel so
    ''' only one panel is visible at a time.
    ''' </summary>
    Sub ShowMessage(ByVal Message As String)
        If Not IsCanceling Then
            lblMessage.Text = Message
        ElseIf IsClosing = True Then
            lblMessage.Text = "Closing..."
        Else
            lblMessage.Text = "Cancelling..."
        End If
        pnlCheckingUpdate.Visible = True
        pnlHasUpdate.Visible = False
        pnlCheckingUpdate.Top = 0
        pnlCheckingUpdate.Left = 0
        Me.ClientSize = pnlCheckingUpdate.Size
    End Sub

    ''' <summary>
    ''' Restores Normal state in case the instance was minimized.
    ''' </summary>
    Public Sub ShowAvailable()
        pnlCheckingUpdate.Visible = False
        pnlHasUpdate.Visible = True
        pnlHasUpdate.Top = 0
        pnlHasUpdate.Left = 0
        Me.ClientSize = pnlHasUpdate.Size
        bHasChecked = True

        WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' The one live instance; both entry points replace it and CloseAll tears it down.
    ''' </summary>
    Shared oForm As frmUpdates
    ''' <summary>
    ''' While False, FormClosing turns every close request into an updater Cancel.
    ''' </summary>
    Dim IsCanceled As Boolean = False
    Dim HasUpdate As Boolean = False
    ''' <summary>
    ''' Set by the Cancelled event; it makes ShowMessage show the cancel text instead of the message
    ''' passed in.
    ''' </summary>
    Dim IsCanceling As Boolean = False
    ''' <summary>
    ''' Chooses "Closing.." over "Cancelling..." once a cancel is in progress.
    ''' </summary>
    Dim IsClosing As Boolean = False
    ''' <summary>
    ''' Lets FormClosing pass untouched when the updater asks the application to exit.
    ''' </summary>
    Private IsExiting As Boolean = False
    ''' <summary>
    ''' Set on every link in the change notes so that clicking one opens a new window instead of
    ''' replacing the notes.
    ''' </summary>
    Const kLinkTargetAttribute As String = "target"
    Const kLinkTargetAttributeValue As String = "_blank"

    Private bHasChecked As Boolean = False

    ''' <summary>
    ''' The updater is disposed before Close, so FormClosing's IsDisposed check lets the close
    ''' through even when IsCanceled is still False.
    ''' </summary>
    Public Shared Sub CloseAll()
        If Not oForm Is Nothing Then
            If Not oForm.IsDisposed Then
                oForm.AutomaticUpdater1.Cancel()
                oForm.AutomaticUpdater1.Dispose()
                oForm.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only checks that the file exists in the executable's directory, not what it contains.
    ''' </summary>
    Public Shared Function HasFile() As Boolean
        Dim Path As String = Application.ExecutablePath
        Path = System.IO.Path.GetDirectoryName(Path)
        Path &= "\client.wyc"
        Return System.IO.File.Exists(Path)
    End Function

    ''' <summary>
    ''' Shown non-modally and minimized; a failure or up-to-date result then hides it, and an
    ''' available update hands off to CheckForUpdates.
    ''' </summary>
    Public Shared Sub ShowSilentUpdate()
        bSilent = True
        oForm = New frmUpdates
        oForm.ShowMessage("Checking for updates...")
        oForm.WindowState = FormWindowState.Minimized
        oForm.Show()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Progress percentages from ProgressChanged replace this message as the download runs.
        AutomaticUpdater1.InstallNow()
        ShowMessage("Downloading update...")
    End Sub

    Public Shared Sub CheckForUpdates()
        ' Waits at most one second for the previous form to finish cancelling, then closes and replaces it
        ' whether or not it has.
        If Not oForm Is Nothing Then 'the update thread hasn't closed from previous aborting, wait for it to close
            Dim tWaitTo As Date = Now.AddMilliseconds(1000)
            Do Until oForm.IsCanceled = True OrElse Now() >= tWaitTo
                ' Pumps messages so updater events and tmrClose can still set IsCanceled while
                ' this loop holds the UI thread.
                Application.DoEvents()
            Loop
            CloseAll()
        End If

        oForm = New frmUpdates
        ' Cleared so this instance's handlers show results instead of hiding.
        bSilent = False

        oForm.btnCancel.Text = "Cancel"
        oForm.IsCanceled = False
        oForm.WindowState = FormWindowState.Normal
        ' The check starts before ShowDialog, which blocks this call until the form closes.
        oForm.AutomaticUpdater1.ForceCheckForUpdate(True)
        oForm.ShowMessage("Checking for updates...")

        oForm.ShowDialog()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Forms designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ShowMessage("Checking for updates...")

    End Sub
    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        ' Stored so later silent checks compare against it and stay quiet for this version.
        Common.g_oSettings.SkipVersion = AutomaticUpdater1.Version
        IsClosing = True
        Me.Close()
    End Sub

    Private Sub btnLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLater.Click
        ' The next check moves to midnight of the following day, so a click at 15:00 on any day
        ' gives 00:00 the next day.
        Common.g_oSettings.NextVersionCheck = Now.Date.AddDays(1)
        IsClosing = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The text reads "Close" only after a failure or an up-to-date result; Cancel still runs
        ' so the Cancelled event drives the close.
        If btnCancel.Text = "Close" Then
            IsClosing = True
        End If
        AutomaticUpdater1.Cancel()
    End Sub

    ''' <summary>
    ''' The close is left to the tmrClose tick instead of happening inside the updater's event.
    ''' </summary>
    Private Sub AutomaticUpdater1_Cancelled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticUpdater1.Cancelled
        IsCanceling = True
        ShowMessage("Cancelling...")
        tmrClose.Enabled = True
    End Sub

    Private Sub AutomaticUpdater1_CheckingFailed(ByVal sender As System.Object, ByVal e As wyDay.Controls.FailArgs) Handles AutomaticUpdater1.CheckingFailed
        ' A silent check hides the form on failure instead of showing the error.
        If bSilent Then
            Me.Hide()
        End If
        ShowMessage("Unable to communicate to update server.")
        btnCancel.Text = "Close"
    End Sub

    Private Sub AutomaticUpdater1_DownloadingOrExtractingFailed(ByVal sender As System.Object, ByVal e As wyDay.Controls.FailArgs) Handles AutomaticUpdater1.DownloadingOrExtractingFailed
        If bSilent Then
            Me.Hide()
        End If
        ShowMessage("Update failed to download")
        btnCancel.Text = "Close"
    End Sub

    Private Sub AutomaticUpdater1_UpdateFailed(ByVal sender As System.Object, ByVal e As wyDay.Controls.FailArgs) Handles AutomaticUpdater1.UpdateFailed
        If bSilent Then
            Me.Hide()
        End If
        ShowMessage("Update failed")
        btnCancel.Text = "Close"
    End Sub

    Private Sub AutomaticUpdater1_ReadyToBeInstalled(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutomaticUpdater1.ReadyToBeInstalled
        AutomaticUpdater1.Arguments = " /about"
        ' Installs as soon as the update is ready, without another click.
        AutomaticUpdater1.InstallNow()
    End Sub

    Private Sub AutomaticUpdater1_UpdateSuccessful(ByVal sender As System.Object, ByVal e As wyDay.Controls.SuccessArgs) Handles AutomaticUpdater1.UpdateSuccessful
    End Sub

    Private Sub AutomaticUpdater1_ProgressChanged(ByVal sender As Object, ByVal progress As Integer) Handles AutomaticUpdater1.ProgressChanged
        Select Case AutomaticUpdater1.UpdateStepOn
            Case UpdateStepOn.DownloadingUpdate
                lblMessage.Text = "Downloading update... " & progress & "%"

            Case UpdateStepOn.ExtractingUpdate
                lblMessage.Text = "Extracting update... " & progress & "%"

            Case UpdateStepOn.UpdateReadyToInstall
                ' Unlike the other steps, this text has no "%" after the number.
                lblMessage.Text = "Download update... " & progress

            Case UpdateStepOn.Checking
                lblMessage.Text = "Checking update... " & progress & "%"

        End Select
    End Sub

    Private Sub AutomaticUpdater1_UpdateAvailable(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticUpdater1.UpdateAvailable
        ' A silent check hides this form; for a version the user has not skipped it opens the
        ' update dialog.
        If bSilent Then
            If Not AutomaticUpdater1.Version Is Nothing Then
                If AutomaticUpdater1.Version <> Common.g_oSettings.SkipVersion Then 'notify user of an update
                    ' BeginInvoke queues the visible check on the main form, so it runs after this
                    ' handler returns; CheckForUpdates then closes this silent instance.
                    Common.g_frmMain.BeginInvoke(New MethodInvoker(AddressOf CheckForUpdates))
                End If
            End If
            oForm.Hide()
        Else
            ' With no version, the panel stays on its checking message.
            If AutomaticUpdater1.Version Is Nothing Then
            Else
                HasUpdate = True
                lblCurrentVersion.Text = Common.DisplayString("Current version: {1}", Application.ProductVersion)
                lblNewVersion.Text = Common.DisplayString("New version: {1}", AutomaticUpdater1.Version)
                ' Loading the HTML raises DocumentCompleted, which retargets its links.
                oDetails.DocumentText = AutomaticUpdater1.Changes
                ShowAvailable()
            End If
        End If
    End Sub

    Private Sub AutomaticUpdater1_UpToDate(ByVal sender As System.Object, ByVal e As wyDay.Controls.SuccessArgs) Handles AutomaticUpdater1.UpToDate
        If bSilent Then
            Me.Hide()
        End If
        ShowMessage("No updates.")
        btnCancel.Text = "Close"

        ' Lets a later close go through without another cancel round.
        IsCanceled = True


        ' Clears any skipped version and schedules the next check for tomorrow.
        Common.g_oSettings.SkipVersion = ""
        Common.g_oSettings.NextVersionCheck = Now.Date.AddDays(1)
    End Sub

    Private Sub AutomaticUpdater1_CloseAppNow(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutomaticUpdater1.CloseAppNow
        IsExiting = True

        Application.Exit()
    End Sub


    Private Sub frmUpdates_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        chkAutomaticUpdates1.Checked = Common.g_oSettings.AutoUpdate
        chkAutomaticUpdates2.Checked = Common.g_oSettings.AutoUpdate
    End Sub

    ''' <summary>
    ''' Unless the application is exiting or the updater is gone, the first close only cancels the
    ''' updater; the real close comes later from tmrClose or from a form already marked canceled.
    ''' </summary>
    Private Sub frmUpdates_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not (IsExiting) Then
            If Not AutomaticUpdater1 Is Nothing Then
                If AutomaticUpdater1.IsDisposed = False Then
                    If Me.IsCanceled = False Then
                        AutomaticUpdater1.Cancel()
                        e.Cancel = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        ' Disabled first so the timer fires once; IsCanceled is set before Close so FormClosing
        ' allows it.
        tmrClose.Enabled = False
        IsCanceled = True
        Me.Close()
    End Sub

    Private Sub chkAutomaticUpdates1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutomaticUpdates1.CheckedChanged
        ' Setting the other box to the same value raises no further CheckedChanged, so the two
        ' handlers do not loop.
        chkAutomaticUpdates2.Checked = chkAutomaticUpdates1.Checked
        Common.g_oSettings.AutoUpdate = chkAutomaticUpdates1.Checked
    End Sub

    Private Sub chkAutomaticUpdates2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutomaticUpdates2.CheckedChanged
        chkAutomaticUpdates1.Checked = chkAutomaticUpdates2.Checked
        Common.g_oSettings.AutoUpdate = chkAutomaticUpdates1.Checked
    End Sub

    Private Sub oDetails_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles oDetails.DocumentCompleted
        ' The document or its link collection may be missing, and then there is nothing to
        ' retarget.
        If (IsNothing(oDetails.Document) = False) Then
            If (IsNothing(oDetails.Document.Links)) Then
                Return
            End If

            For Each link As HtmlElement In oDetails.Document.Links
                link.SetAttribute(kLinkTargetAttribute, kLinkTargetAttributeValue)
            Next
        End If

    End Sub


End Class
End Namespace
