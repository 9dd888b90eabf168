' Shows a reusable modal dialog that asks how to import a session file under a given condition,
' and returns the chosen ImportOptions value. Callers use the shared Prompt function. It builds
' one form instance on first use, then calls SetCondition to reset the form and lay out the radio
' buttons for that condition. It hides the progress window around ShowDialog and then reads
' oOption. Each radio's CheckedChanged handler writes oOption, and its setter keeps OK disabled
' while the value is Ignore or Cancel; MultiImport shows the Skip button, which changes what
' Cancel returns and where OK sits.
Namespace ValraRo
Friend Class frmSessionImport

#Region "Enums"
    <Flags()> _
    Public Enum ImportOptions
        Cancel = 0
        Ignore = 1
        ConvertReplace = 2
        ConvertKeepOriginal = 3
        MoveToRepository = 4
        LeaveAtLocation = 5
        UpdateLocation = 6
        AddAgain = 7
        CopyAndAdd = 8
    End Enum

    ''' <summary>
    ''' Situation passed to SetCondition; it picks the description text and which options are
    ''' offered.
    ''' </summary>
    Enum ImportConditions
        FilePathMatchWithGUID = 0
        FilePathMatchWithoutGUID = 1
        GUIDMatchOriginalExistsInternal = 2
        GUIDMatchOriginalExistsExternal = 3
        GUIDMatchOriginalNotFoundInternal = 4
        GUIDMatchOriginalNotFoundExternal = 5
        NewSessionInternal = 6
        NewSessionExternal = 7
        LegacySession = 8
        FileDoesNotExist = 9
        InvalidSession = 10
    End Enum
#End Region

    ''' <summary>
    ''' Single shared instance reused by Prompt and MultiImport, so settings such as Skip visibility
    ''' carry over from one prompt to the next.
    ''' </summary>
    Private Shared oForm As frmSessionImport

    ''' <summary>
    ''' Starts at Ignore, so OK stays disabled until a condition or a radio selects a real action.
    ''' </summary>
    Private _oOption As ImportOptions = ImportOptions.Ignore
    Private Property oOption As ImportOptions
        Get
            Return _oOption
        End Get
        Set(value As ImportOptions)
            ' Writing through this setter also toggles OK; code that writes _oOption directly
            ' skips that step.
            _oOption = value
            If (_oOption = ImportOptions.Ignore OrElse _oOption = ImportOptions.Cancel) Then
				btnOk.Enabled = False
			Else
                btnOk.Enabled = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shows the dialog modally for one file and returns the option picked; Ignore or Cancel mean
    ''' nothing should be imported.
    ''' </summary>
    Public Shared Function Prompt(filename As String, oCondition As ImportConditions) As ImportOptions
        If oForm Is Nothing Then
            oForm = New frmSessionImport()
        End If
        oForm.SetCondition(filename, oCondition)
        ' The progress window is hidden first so it does not sit over the modal dialog, and it is
        ' restored once ShowDialog returns.
        TTUI.frmProgress.HideProgress()
        oForm.ShowDialog()
        TTUI.frmProgress.RestoreProgress()
        Return oForm.oOption
    End Function

    ''' <summary>
    ''' Set true before a batch so the Skip button appears; that also makes Cancel return Cancel
    ''' instead of Ignore and moves OK left through btnSkip_VisibleChanged.
    ''' </summary>
    Public Shared WriteOnly Property MultiImport As Boolean
        Set(value As Boolean)
            If (oForm Is Nothing) Then
                oForm = New frmSessionImport()
            End If
            oForm.btnSkip.Visible = value
        End Set
    End Property

    Private Sub New()
        'singlton class use the static variable oForm to initialize this class
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Hides and unchecks every radio and label, restores oAddOption to AddAgain, sets oOption to
    ''' Ignore and restarts the row count, so nothing from the previous prompt carries into the
    ''' next.
    ''' </summary>
    Private Sub Reset()
        optAddAgain.Visible = False
        optLeaveAt.Visible = False
        optMoveTo.Visible = False
        optReplace.Visible = False
        optSaveAs.Visible = False
        optUpdateLocation.Visible = False
        optCopyAndAdd.Visible = False

        lblAddAgain.Visible = False
        lblConvertAndKeep.Visible = False
        lblConvertAndReplace.Visible = False
        lblLeaveAt.Visible = False
        lblMove.Visible = False
        lblUpdateLocation.Visible = False
        lblCopyAndAdd.Visible = False

        optAddAgain.Checked = False
        optLeaveAt.Checked = False
        optMoveTo.Checked = False
        optReplace.Checked = False
        optSaveAs.Checked = False
        optUpdateLocation.Checked = False
        optCopyAndAdd.Checked = False

        oAddOption = ImportOptions.AddAgain

        oOption = ImportOptions.Ignore
        iOptions = 0

    End Sub
    ''' <summary>
    ''' Number of option rows laid out so far; EnableOption uses it to stack rows 55 pixels apart.
    ''' </summary>
    Dim iOptions As Integer = 0


    ''' <summary>
    ''' Value reported when optAddAgain is checked; SetCondition may remap it to MoveToRepository or
    ''' LeaveAtLocation.
    ''' </summary>
    Private oAddOption As ImportOptions = ImportOptions.AddAgain

    ''' <summary>
    ''' Shows the radio and label for one of six options and places them below the existing rows,
    ''' growing the form to fit, so the order of calls sets the display order.
    ''' </summary>
    Private Sub EnableOption(oOption As ImportOptions)
        Dim oRadio As RadioButton = Nothing
        Dim oLabel As Label = Nothing

        Select Case oOption
            Case ImportOptions.ConvertReplace
                oRadio = optReplace
                oLabel = lblConvertAndReplace
            Case ImportOptions.ConvertKeepOriginal
                oRadio = optSaveAs
                oLabel = lblConvertAndKeep
            Case ImportOptions.MoveToRepository
                oRadio = optMoveTo
                oLabel = lblMove
            Case ImportOptions.LeaveAtLocation
                oRadio = optLeaveAt
                oLabel = lblLeaveAt
            Case ImportOptions.AddAgain
                oRadio = optAddAgain
                oLabel = lblAddAgain
            Case ImportOptions.UpdateLocation
                oRadio = optUpdateLocation
                oLabel = lblUpdateLocation
        End Select

        oRadio.Visible = True
        oLabel.Visible = True

        ' With pnlTop.Height 100, the first call puts the radio at 100 and the label at 120, and
        ' sets the form height to the label bottom plus 75; the second call places them at 155 and
        ' 175.
        oRadio.Top = pnlTop.Height + 55 * iOptions
        oLabel.Top = pnlTop.Height + 20 + 55 * iOptions
        iOptions += 1
        Me.Height = oLabel.Bottom + 75
    End Sub

    ''' <summary>
    ''' Reset must run before any EnableOption call, since it zeroes iOptions and hides the rows
    ''' left from the last prompt.
    ''' </summary>
    Friend Sub SetCondition(Filename As String, Condition As ImportConditions)
        oOption = ImportOptions.Ignore
        ' Keeps only the text after the last backslash. With no backslash, LastIndexOf gives -1
        ' and the whole string is shown; C:\Sessions\a.ses shows a.ses.
        lblFileName.Text = Filename.Substring(Filename.LastIndexOf("\") + 1)
        Me.Height = pnlTop.Height + 70
        Reset()

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        chkNoPrompt.Visible = False
        chkNoPrompt.Checked = False

        Select Case Condition
            Case ImportConditions.FilePathMatchWithGUID
                lblConditionDescription.Text = "The session file at this location already exists. Would you like to create a copy of the file and import it again?"

                ' No radio is shown here; setting oOption directly enables OK, so the user only
                ' confirms or cancels.
                oOption = ImportOptions.CopyAndAdd
            Case ImportConditions.FilePathMatchWithoutGUID, ImportConditions.GUIDMatchOriginalExistsExternal
                ' With the Prompt setting, the user chooses between move and leave and may tick
                ' chkNoPrompt to save that choice. Otherwise the saved setting preselects the
                ' action and no radios are shown.
                If (g_oSettings.DefaultImportAction = TCSettings.ImportAction.Prompt) Then
                    lblConditionDescription.Text = "A copy of this session already exists.  Please choose an option below for adding the session again."
                    EnableOption(ImportOptions.MoveToRepository)
                    EnableOption(ImportOptions.LeaveAtLocation)
                    chkNoPrompt.Visible = True
                Else
                    lblConditionDescription.Text = "A copy of this session already exists. Would you like to add the session again?"
                    ' Any setting other than Move falls to LeaveAtLocation.
                    If (g_oSettings.DefaultImportAction = TCSettings.ImportAction.Move) Then
                        oOption = ImportOptions.MoveToRepository
                    Else
                        oOption = ImportOptions.LeaveAtLocation
                    End If

                End If
            Case ImportConditions.GUIDMatchOriginalExistsInternal
                lblConditionDescription.Text = "A copy of this session already exists. Would you like to add the session again?"
                oOption = ImportOptions.AddAgain
            Case ImportConditions.GUIDMatchOriginalNotFoundExternal
                lblConditionDescription.Text = "A copy of this session already exists, but it cannot be found at the original location.  Please choose an option below for adding the session again."
                ' For Move or Leave, a single AddAgain radio stands for the saved action through
                ' oAddOption. UpdateLocation is added afterwards whichever branch ran.
                Select Case g_oSettings.DefaultImportAction
                    Case TCSettings.ImportAction.Prompt
                        EnableOption(ImportOptions.MoveToRepository)
                        EnableOption(ImportOptions.LeaveAtLocation)
                        chkNoPrompt.Visible = True
                    Case TCSettings.ImportAction.Move
                        oAddOption = ImportOptions.MoveToRepository
                        EnableOption(ImportOptions.AddAgain)
                    Case TCSettings.ImportAction.Leave
                        oAddOption = ImportOptions.LeaveAtLocation
                        EnableOption(ImportOptions.AddAgain)
                End Select
                EnableOption(ImportOptions.UpdateLocation)
            Case ImportConditions.GUIDMatchOriginalNotFoundInternal
                lblConditionDescription.Text = "A copy of this session already exists, but it cannot be found at the original location.  Please choose an option below for adding the session again."
                EnableOption(ImportOptions.AddAgain)
                EnableOption(ImportOptions.UpdateLocation)
            Case ImportConditions.LegacySession
                lblConditionDescription.Text = "The session file must be converted to the new format before being added. Please choose an option to continue."
                EnableOption(ImportOptions.ConvertReplace)
                EnableOption(ImportOptions.ConvertKeepOriginal)
            ' A new session inside the default directory enables no option, so oOption stays
            ' Ignore and OK stays disabled.
            Case ImportConditions.NewSessionInternal
            Case ImportConditions.NewSessionExternal
                lblConditionDescription.Text = "The session file exists outside of the default sessions directory.  Please choose an option for adding it."
                EnableOption(ImportOptions.MoveToRepository)
                EnableOption(ImportOptions.LeaveAtLocation)
                chkNoPrompt.Visible = True
        End Select
        Me.DialogResult = Windows.Forms.DialogResult.Cancel 'set to cancel so that we can skip the file if the window is closed unexpectedly.
    End Sub

    Private Sub optReplace_CheckedChanged(sender As Object, e As EventArgs) Handles optReplace.CheckedChanged
        If optReplace.Checked Then
            oOption = ImportOptions.ConvertReplace
        End If
    End Sub

    Private Sub optSaveAs_CheckedChanged(sender As Object, e As EventArgs) Handles optSaveAs.CheckedChanged
        If optSaveAs.Checked Then
            oOption = ImportOptions.ConvertKeepOriginal
        End If
    End Sub

    Private Sub optMoveTo_CheckedChanged(sender As Object, e As EventArgs) Handles optMoveTo.CheckedChanged
        If optMoveTo.Checked Then
            oOption = ImportOptions.MoveToRepository
        End If
    End Sub

    Private Sub optLeaveAt_CheckedChanged(sender As Object, e As EventArgs) Handles optLeaveAt.CheckedChanged
        If optLeaveAt.Checked Then
            oOption = ImportOptions.LeaveAtLocation
        End If
    End Sub

    ''' <summary>
    ''' Returns oAddOption rather than a fixed value, so the same radio can mean add again, move or
    ''' leave depending on SetCondition.
    ''' </summary>
    Private Sub optAddAgain_CheckedChanged(sender As Object, e As EventArgs) Handles optAddAgain.CheckedChanged
        If optAddAgain.Checked Then
            oOption = oAddOption
        End If
    End Sub

    Private Sub optUpdateLocation_CheckedChanged(sender As Object, e As EventArgs) Handles optUpdateLocation.CheckedChanged
        If optUpdateLocation.Checked Then
            oOption = ImportOptions.UpdateLocation
        End If
    End Sub

    Private Sub optCopyAndAdd_CheckedChanged(sender As Object, e As EventArgs) Handles optCopyAndAdd.CheckedChanged
        If (optCopyAndAdd.CheckAlign) Then
            oOption = ImportOptions.CopyAndAdd
        End If
    End Sub

    ''' <summary>
    ''' Skip always yields Ignore, letting a batch caller pass over this file and continue.
    ''' </summary>
    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click

		oOption = ImportOptions.Ignore
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Hide()

	End Sub

    ''' <summary>
    ''' Without Skip, Cancel means only this file is ignored. With Skip shown it yields Cancel, so a
    ''' batch caller can tell stopping from skipping.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If Not btnSkip.Visible Then
            oOption = ImportOptions.Ignore
        Else
            oOption = ImportOptions.Cancel
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Hide()
	End Sub

	Private Sub btnSkip_VisibleChanged(sender As Object, e As EventArgs) Handles btnSkip.VisibleChanged
		If Not btnSkip.Visible Then
			' Fixed pixel positions: OK takes the freed space when Skip is hidden.
			btnOk.Left = 307
		Else
			btnOk.Left = 205
		End If
	End Sub


	Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' chkNoPrompt only saves a default for the move and leave choices; other selections leave
        ' the setting unchanged.
        If chkNoPrompt.Checked Then
            If (optMoveTo.Checked) Then
                    g_oSettings.DefaultImportAction = TCSettings.ImportAction.Move
            ElseIf (optLeaveAt.Checked) Then
                g_oSettings.DefaultImportAction = TCSettings.ImportAction.Leave
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        'oOption is set in one of the radio checked events which matcher the radio selection
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Closing with a Cancel result after a real option was checked turns the result into Cancel,
    ''' so the caller does not act on a choice that was never confirmed. The field is written
    ''' directly, so OK's enabled state is not touched; SetCondition resets it on the next prompt.
    ''' </summary>
    Private Sub frmSessionImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		If Me.DialogResult = DialogResult.Cancel AndAlso Me._oOption <> ImportOptions.Cancel AndAlso Me._oOption <> ImportOptions.Ignore Then
            Me._oOption = ImportOptions.Cancel
        End If
    End Sub
End Class
End Namespace
