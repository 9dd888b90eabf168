' Shows a modal choice of how to import one session file, given a condition code worked out by the
' caller, and returns the chosen ImportOptions value. Prompt reuses one shared form. SetCondition
' clears the form, writes the description, shows and stacks the radio buttons that fit the
' condition, and may preselect an option from the saved default import action. ShowDialog then
' runs until a button ends it. Each radio handler writes the oOption property, whose setter keeps
' OK disabled while the value is Ignore or Cancel. On OK the choice may be saved as the new
' default action, while a close without OK turns a chosen option into Cancel.
Imports TTUI

Namespace TurningPoint
Friend Class frmSessionImport

    ' TP 8787
    ' Modal dialog form generating the options for handling import of different file types

#Region "Public Enums"

    ''' <summary>
    ''' Cancel and Abort are both zero, so callers cannot tell them apart; the oOption setter treats
    ''' zero and Ignore alike as no choice and disables OK for both.
    ''' </summary>
    <Flags()>
    Public Enum ImportOptions
        Cancel = 0 : Abort = 0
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
    ''' SetCondition acts on seven of these conditions; any other value leaves every option hidden,
    ''' the result at Ignore and OK disabled, and the description label keeps whatever text it
    ''' already had.
    ''' </summary>
    Public Enum ImportConditions
        FilePathMatchWithGUID = 0
        FilePathMatchWithoutGUID = 1
        GUIDMatchOriginalExistsInternal = 2
        GUIDMatchOriginalExistsExternal = 3
        GUIDMatchOriginalNotFoundInternal = 4
        GUIDMatchOriginalNotFoundExternal = 5
        NewSessionInternal = 6
        NewSessionExternal = 7
        LegacySession = 8
        DecryptFailed = 9
        UserNotAllowed = 10
        FileDoesNotExist = 11
        InvalidSession = 12
        InvalidFileType = 13
    End Enum

#End Region

#Region "Private Members"
    ''' <summary>
    ''' Created on first use by Prompt or MultiImport and kept afterwards, so state set through
    ''' MultiImport carries over to every later Prompt.
    ''' </summary>
    Private Shared oForm As frmSessionImport

    ''' <summary>
    ''' Backing value of the result; FormClosing writes here directly, which skips the setter's
    ''' update of the OK button.
    ''' </summary>
    Private _Option As ImportOptions = ImportOptions.Ignore

    ''' <summary>
    ''' Active condition action option selection, sets Button OK enabled state
    ''' </summary>
    Private Property oOption() As ImportOptions
        Get
            Return _Option
        End Get
        Set(ByVal value As ImportOptions)
            _Option = value

            ' Zero and Ignore count as no choice; every other value, including a preselected one
            ' with no radio shown, enables OK.
            If _Option = ImportOptions.Ignore Or _Option = ImportOptions.Cancel Then
                btnOk.Enabled = False
            Else
                btnOk.Enabled = True
            End If

        End Set
    End Property

    Private iOptions As Integer = 0             ' count of import options to display
    ''' <summary>
    ''' _AddOption is the value the Add again radio reports; SetCondition may point it at
    ''' MoveToRepository or LeaveAtLocation from the saved default action, and Reset restores
    ''' AddAgain.
    ''' </summary>
    Private _AddOption As ImportOptions = ImportOptions.AddAgain
    ''' <summary>
    ''' Holds the last factor passed to ScaleControl and multiplies every fixed pixel offset in the
    ''' layout code; it stays at 1,1 until the form is scaled.
    ''' </summary>
    Private _scaleFactor As New SizeF(1, 1)

#End Region

#Region "Public Interface"

    ''' <summary>
    ''' Manage modal invoke using shared instance for Prompt
    ''' </summary>
    Public Shared Function Prompt(ByVal filename As String, ByVal oCondition As ImportConditions) As frmSessionImport.ImportOptions
        If oForm Is Nothing Then
            oForm = New frmSessionImport
        End If
        oForm.SetCondition(filename, oCondition)
        ' The progress window is hidden for the duration of the modal call and restored
        ' afterwards, whichever button ended it.
        frmProgress.HideProgress()
        oForm.ShowDialog()
        frmProgress.RestoreProgress()
        ' Returns the property, not DialogResult; FormClosing may already have turned a chosen
        ' option into Cancel, and after Skip the value is Ignore.
        Return oForm.oOption
    End Function

    ''' <summary>
    ''' Enable Skip button to be visible based on number of files selected
    ''' </summary>
    Public Shared WriteOnly Property MultiImport As Boolean
        Set(ByVal value As Boolean)
            If oForm Is Nothing Then
                oForm = New frmSessionImport
            End If
            ' Changing the Skip button's visibility raises VisibleChanged, which moves OK through
            ' SetOkPosition; multi-file callers set this before Prompt.
            oForm.btnSkip.Visible = value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Private, so the only instance is the shared one created by Prompt or MultiImport.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Used to scale the form, not for TurningPoint UI scaling factors
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        ' Remembers the factor before the base scaling so the Top, Height and Left values computed
        ' later by hand match the scaled controls.
        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

    ''' <summary>
    ''' Reset form to clear all visible buttons, radio buttons, labels etc.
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
        _AddOption = ImportOptions.AddAgain

        ' Setting the result through the property also disables OK, and iOptions at zero makes the
        ' next EnableOption start directly under the header panel.
        oOption = ImportOptions.Ignore
        iOptions = 0

    End Sub

    ''' <summary>
    ''' Given valid option value, enable and move radio button, descriptive label to display below the 
    ''' form header description, below any existing active option.
    ''' </summary>
    Private Sub EnableOption(ByVal oOption As ImportOptions)
        Dim optButton As RadioButton = Nothing
        Dim label As Label = Nothing

        ' The parameter shadows the oOption property here, so this Select reads the argument and
        ' leaves the dialog result untouched.
        Select Case oOption
            Case ImportOptions.ConvertReplace
                optButton = optReplace
                label = lblConvertAndReplace
            Case ImportOptions.ConvertKeepOriginal
                optButton = optSaveAs
                label = lblConvertAndKeep
            Case ImportOptions.MoveToRepository
                optButton = optMoveTo
                label = lblMove
            Case ImportOptions.LeaveAtLocation
                optButton = optLeaveAt
                label = lblLeaveAt
            Case ImportOptions.AddAgain
                optButton = optAddAgain
                label = lblAddAgain
            Case ImportOptions.UpdateLocation
                optButton = optUpdateLocation
                label = lblUpdateLocation
        End Select

        optButton.Visible = True
        label.Visible = True

        ' Each option takes a 55-pixel row under pnlTop, with its label 20 pixels below its radio,
        ' all scaled; with pnlTop 60 high and scale 1, the second option (iOptions 1) puts its
        ' radio at 115 and its label at 135.
        optButton.Top = (pnlTop.Height + 55 * iOptions * _scaleFactor.Height)
        label.Top = pnlTop.Height + (20 + 55 * iOptions) * _scaleFactor.Height

        iOptions += 1 ' increment option count to stagger positions
        ' The form bottom sits 75 scaled pixels under the newest label, so each call grows the
        ' form to fit.
        Me.Height = label.Bottom + 75 * _scaleFactor.Height

    End Sub

    ''' <summary>
    ''' Set the form condition based on condition description, radio enabling etc.
    ''' Pre-select options based on settings, path etc.
    ''' </summary>
    Friend Sub SetCondition(ByVal Filename As String, ByVal Condition As ImportConditions)

        oOption = ImportOptions.Ignore
        lblFileName.Text = IO.Path.GetFileName(Filename)
        ' This initial height fits the header with no options; EnableOption calls below enlarge
        ' it.
        Me.Height = (pnlTop.Height + 70 * _scaleFactor.Height)    ' set initial form height
        ' Reset clears every radio and then sets the result to Ignore, so any CheckedChanged
        ' raised while clearing does not survive.
        Reset() ' clears all buttons, labels etc.

        DialogResult = System.Windows.Forms.DialogResult.Cancel ' cancel / close 
        ' chkNoPrompt starts hidden and unchecked; only the branches that offer Move or Leave show
        ' it.
        chkNoPrompt.Visible = False
        chkNoPrompt.Checked = False

        Select Case Condition
            Case ImportConditions.FilePathMatchWithGUID
                lblConditionDescription.Text = My.Resources.Localization.CopyandImportPrompt
                ' Preselects CopyAndAdd with no radio shown, so OK is enabled at once and is the
                ' only way to accept.
                oOption = ImportOptions.CopyAndAdd
            Case ImportConditions.GUIDMatchOriginalExistsExternal
                ' With PROMPT as the default, the user picks Move or Leave and may tick
                ' chkNoPrompt to store it; otherwise no radios appear and the stored action is
                ' preselected, MOVE giving MoveToRepository and any other value LeaveAtLocation.
                If Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.PROMPT Then
                    lblConditionDescription.Text = My.Resources.Localization.CopyandAddPrompt
                    EnableOption(frmSessionImport.ImportOptions.MoveToRepository)
                    EnableOption(frmSessionImport.ImportOptions.LeaveAtLocation)
                    chkNoPrompt.Visible = True
                Else
                    lblConditionDescription.Text = My.Resources.Localization.AddSessionPrompt
                    If Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.MOVE Then
                        oOption = frmSessionImport.ImportOptions.MoveToRepository
                    Else
                        oOption = frmSessionImport.ImportOptions.LeaveAtLocation
                    End If
                End If

            Case ImportConditions.GUIDMatchOriginalExistsInternal
                lblConditionDescription.Text = My.Resources.Localization.AddSessionPrompt
                oOption = ImportOptions.AddAgain
            Case ImportConditions.GUIDMatchOriginalNotFoundExternal
                lblConditionDescription.Text = My.Resources.Localization.SessionNotFound
                ' PROMPT shows Move and Leave, while MOVE or LEAVE shows a single Add again radio
                ' that reports the stored action through _AddOption; for example, with default
                ' MOVE, picking Add again returns MoveToRepository. Update location is added after
                ' the Select whatever the setting.
                Select Case Common.g_oSettings.DefaultImportAction
                    Case TCSettings.ImportAction.PROMPT
                        EnableOption(frmSessionImport.ImportOptions.MoveToRepository)
                        EnableOption(frmSessionImport.ImportOptions.LeaveAtLocation)
                        chkNoPrompt.Visible = True
                    Case TCSettings.ImportAction.MOVE
                        _AddOption = frmSessionImport.ImportOptions.MoveToRepository
                        EnableOption(frmSessionImport.ImportOptions.AddAgain)
                    Case TCSettings.ImportAction.LEAVE
                        _AddOption = frmSessionImport.ImportOptions.LeaveAtLocation
                        EnableOption(frmSessionImport.ImportOptions.AddAgain)
                End Select
                EnableOption(frmSessionImport.ImportOptions.UpdateLocation)
            ' Here _AddOption keeps the value Reset gave it, so Add again reports AddAgain.
            Case ImportConditions.GUIDMatchOriginalNotFoundInternal
                lblConditionDescription.Text = My.Resources.Localization.SessionNotFound
                EnableOption(frmSessionImport.ImportOptions.AddAgain)
                EnableOption(frmSessionImport.ImportOptions.UpdateLocation)
            Case ImportConditions.LegacySession
                lblConditionDescription.Text = My.Resources.Localization.SessionConvertPrompt
                EnableOption(frmSessionImport.ImportOptions.ConvertReplace)
                EnableOption(frmSessionImport.ImportOptions.ConvertKeepOriginal)
            ' Offers the same Move or Leave choice as the PROMPT branches, whatever the saved
            ' default action is.
            Case ImportConditions.NewSessionExternal

                lblConditionDescription.Text = My.Resources.Localization.SessionExistsOutside
                EnableOption(frmSessionImport.ImportOptions.MoveToRepository)
                EnableOption(frmSessionImport.ImportOptions.LeaveAtLocation)
                chkNoPrompt.Visible = True

        End Select

        ' adjust OK button position based on available options
        SetOkPosition()

        ' Set to Cancel again after the layout, so that only btnOk_Click produces an OK result.
        DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

#Region "Radio event handlers"

#Region "Common Radio_Checked action methods"

    Private Sub optReplace_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optReplace.CheckedChanged
        If optReplace.Checked Then
            oOption = ImportOptions.ConvertReplace
        End If
    End Sub

    Private Sub optSaveAs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSaveAs.CheckedChanged
        If optSaveAs.Checked Then
            oOption = ImportOptions.ConvertKeepOriginal
        End If
    End Sub

    Private Sub optMoveTo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optMoveTo.CheckedChanged
        If optMoveTo.Checked Then
            oOption = ImportOptions.MoveToRepository
        End If
    End Sub

    Private Sub optLeaveAt_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optLeaveAt.CheckedChanged
        If optLeaveAt.Checked Then
            oOption = ImportOptions.LeaveAtLocation
        End If
    End Sub

    Private Sub optAddAgain_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAddAgain.CheckedChanged
        ' which option does AddAgain use?
        If optAddAgain.Checked Then
            ' Reports _AddOption, which SetCondition may have mapped to MoveToRepository or
            ' LeaveAtLocation rather than AddAgain.
            oOption = _AddOption
        End If
    End Sub

    Private Sub optUpdateLocation_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optUpdateLocation.CheckedChanged
        If optUpdateLocation.Checked Then
            oOption = ImportOptions.UpdateLocation
        End If
    End Sub

    Private Sub optCopyAndAdd_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optCopyAndAdd.CheckedChanged
        If optCopyAndAdd.CheckAlign Then
            oOption = ImportOptions.CopyAndAdd
        End If
    End Sub

#End Region

#End Region

#Region "Button handlers"

    ''' <summary>
    ''' For multiple file imports additional Skip option is set visible
    ''' If visible Skip hide dialog and return Ignore for modal dialog fo.ShowDialog result
    ''' </summary>
    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSkip.Click
        ' Skip returns Ignore, which FormClosing leaves unchanged, letting a multi-file caller
        ' pass over just this file.
        oOption = ImportOptions.Ignore
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Invoke Cancel of form - close and return Cancel modal for fo.ShowDialog
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' With Skip showing, Cancel returns zero (Cancel), so the caller can tell it apart from
        ' Skip's Ignore; with a single file it returns Ignore.
        If btnSkip.Visible Then
            oOption = ImportOptions.Cancel
        Else
            oOption = ImportOptions.Ignore
        End If
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Change "OK" button position if "Skip" visibility changes, Skip presence changes width of button bar
    ''' </summary>
    Private Sub btnSkip_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnSkip.VisibleChanged
        SetOkPosition()
    End Sub

    ''' <summary>
    ''' Invoked via VisibleChanged also manually by SetCondition
    ''' </summary>
    Private Sub SetOkPosition()
        ' When Skip is shown it takes room in the button bar, so OK moves to 205 scaled pixels;
        ' without Skip, OK sits at 307.
        If btnSkip.Visible Then
            btnOk.Left = 205 * _scaleFactor.Width
        Else
            btnOk.Left = 307 * _scaleFactor.Width
        End If
    End Sub

    ''' <summary>
    ''' Close dialog and return active option value as modal result for fo.ShowDialog
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click

        ' chkNoPrompt is visible only in the Move or Leave branches, so the checked radio among
        ' those two becomes the stored default action; with neither checked the setting is left
        ' alone.
        If chkNoPrompt.Checked Then
            ' for condition GUIDMatchExternalOriginalNotFound, TCSettings.DefaultImportAction is configured to MOVE or LEAVE
            If optMoveTo.Checked Then
                Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.MOVE
            ElseIf optLeaveAt.Checked Then
                Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.LEAVE
            End If
        End If

        ' The result returned by Prompt stays whatever the radio or the preselect put in oOption.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Handle case of DialogResult Cancel with a selected oOption set
    ''' </summary>
    Private Sub frmSessionImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any close that is not OK, such as the window's close box, turns a selected option into
        ' Cancel, while Skip's Ignore and the Cancel button's values pass through. The field is
        ' written directly, so the OK button state is not updated.
        If (Me.DialogResult = System.Windows.Forms.DialogResult.Cancel) AndAlso (Me._Option <> ImportOptions.Cancel) AndAlso (Me._Option <> ImportOptions.Ignore) Then
            Me._Option = ImportOptions.Cancel
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
