' Sets up a settings panel: the constructor fills each option menu after the designer layout,
' ScaleControl keeps the current scale factor to size the results drop-down, and Load sets the
' multi-response layout, fills the controls from the global settings, then marks the panel ready.
Namespace TurningPoint
Partial Friend Class TTTPSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

    ''' <summary>
    ''' Stays False until Load has applied the saved settings, and is set True only as Load's last
    ''' step.
    ''' </summary>
    Private _ready As Boolean = False
    ''' <summary>
    ''' Starts at 1,1, so sizes derived from it stay unscaled until ScaleControl first runs.
    ''' </summary>
    Private _scaleFactor As New SizeF(1, 1)

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeChartLabelsMenu()
        InitializeChartValueMenu()
        InitializeDefaultChartTypeMenu()
        InitializeResponseDivisorMenu()
        InitializeDisplayResultsMenu()
        InitializeBulletFormatMenu()
        InitializeCountdownTimerMenu()
        InitializeResponseGridTypeMenu()
        InitializeResponseGridTextMenu()
        InitializeRotationIntervalMenu()
        InitializeResponseGridFontSizeMenu()
        InitializeNumResponsesMenu()
        InitializePromptMenu()
        InitializeParticipantInfoMenus()
        InitializeParticipantCountMenus()
        InitializeScoreCalculationMenus()
        InitializeTeamDisplayCountMenu()
        ToolTip1.SetToolTip(chkSelectAddinTab, Common.DisplayString(My.Resources.Localization.chkSelectTurningPointTabToolTip, Application.ProductName))
    End Sub

    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)

        ' The 270-pixel base width is multiplied by the horizontal factor; at 150% scaling (1.5)
        ' the drop-down becomes 405 wide.
        cboResultsDisplay.DropDownWidth = CInt(270 * _scaleFactor.Width)
    End Sub

    Private Sub TTTPSettings_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' A click on the panel's empty area moves focus to the panel itself.
        Me.Focus()
    End Sub

    Private Sub TTTPSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The multi-response layout is set before LoadSettings writes values into the controls.
        ToggleMultiResponseSettings(g_oSettings.MultipleResponses)
        LoadSettings(g_oSettings)

        _ready = True
    End Sub
End Class
End Namespace
