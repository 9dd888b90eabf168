Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateQuestionListPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateQuestionListPreferences))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbControls = New System.Windows.Forms.TabControl()
        Me.tbContent = New System.Windows.Forms.TabPage()
        Me.tbPolling = New System.Windows.Forms.TabPage()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnSave = New TTUI.TTButton()
        Me.gbxContent = New TTUI.TTGroupBox()
        Me.btnApplyAllStandardsFontSize = New TTUI.TTButton()
        Me.btnApplyAllStandardsFont = New TTUI.TTButton()
        Me.cbStandardFontSize = New System.Windows.Forms.ComboBox()
        Me.cbStandardFontFamily = New System.Windows.Forms.ComboBox()
        Me.lblStandardsFontSize = New System.Windows.Forms.Label()
        Me.lblStandardsFontFamily = New System.Windows.Forms.Label()
        Me.btnApplyAllNarrativeFontSize = New TTUI.TTButton()
        Me.btnApplyAllRatioaleFontSize = New TTUI.TTButton()
        Me.btnApplyAllNarrativeFont = New TTUI.TTButton()
        Me.btnApplyAllRationaleFont = New TTUI.TTButton()
        Me.cbNarrativeFontSize = New System.Windows.Forms.ComboBox()
        Me.cbNarrativeFontFamily = New System.Windows.Forms.ComboBox()
        Me.cbRationaleFontSize = New System.Windows.Forms.ComboBox()
        Me.cbRationaleFontFamily = New System.Windows.Forms.ComboBox()
        Me.lblNarrativeFontSize = New System.Windows.Forms.Label()
        Me.lblRationaleFontSize = New System.Windows.Forms.Label()
        Me.lblRationaleFontFamily = New System.Windows.Forms.Label()
        Me.lblNarrativeFontFamily = New System.Windows.Forms.Label()
        Me.btnApplyAllAnswerFontSize = New TTUI.TTButton()
        Me.btnApplyAllQuestionFontSize = New TTUI.TTButton()
        Me.btnApplyAllAnswerFont = New TTUI.TTButton()
        Me.btnApplyAllQuestionFont = New TTUI.TTButton()
        Me.btnApplyAllIncorrectPointVal = New TTUI.TTButton()
        Me.btnApplyAllCorrectPointVal = New TTUI.TTButton()
        Me.btnApplyAllBulletFormat = New TTUI.TTButton()
        Me.txtIncorrectPointVal = New TTUI.TTNumericBox()
        Me.txtCorrectPointVal = New TTUI.TTNumericBox()
        Me.cboAnswerFontSize = New System.Windows.Forms.ComboBox()
        Me.cboAnswerFont = New System.Windows.Forms.ComboBox()
        Me.cboQuestionFontSize = New System.Windows.Forms.ComboBox()
        Me.cboQuestionFont = New System.Windows.Forms.ComboBox()
        Me.cboBulletFormat = New System.Windows.Forms.ComboBox()
        Me.txtCountdownSeconds = New TTUI.TTNumericBox()
        Me.chkUseCorrectAnswerIndicators = New System.Windows.Forms.CheckBox()
        Me.cboResponseGrid = New System.Windows.Forms.ComboBox()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.chkShowResponseGrid = New System.Windows.Forms.CheckBox()
        Me.chkUseCountdownTimers = New System.Windows.Forms.CheckBox()
        Me.lblCountdownSeconds = New System.Windows.Forms.Label()
        Me.cboAnswers = New System.Windows.Forms.ComboBox()
        Me.cboQuestionType = New System.Windows.Forms.ComboBox()
        Me.lblAnswerFontSize = New System.Windows.Forms.Label()
        Me.lblQuestionFontSize = New System.Windows.Forms.Label()
        Me.lblCorrectPointVal = New System.Windows.Forms.Label()
        Me.lblIncorrectPointVal = New System.Windows.Forms.Label()
        Me.lblQuestionFont = New System.Windows.Forms.Label()
        Me.lblAnswerFont = New System.Windows.Forms.Label()
        Me.lblQuestionType = New System.Windows.Forms.Label()
        Me.lblBulletFormat = New System.Windows.Forms.Label()
        Me.lblAnswers = New System.Windows.Forms.Label()
        Me.gbxPolling = New TTUI.TTGroupBox()
        Me.btnApplyAllCountdownSeconds = New TTUI.TTButton()
        Me.btnApplyAllResponseGrid = New TTUI.TTButton()
        Me.btnApplyAllCorrectAnswerIndicator = New TTUI.TTButton()
        Me.btnApplyAllCountdownTimer = New TTUI.TTButton()
        Me.btnApplyAllShowResults = New TTUI.TTButton()
        Me.tbControls.SuspendLayout()
        Me.tbContent.SuspendLayout()
        Me.tbPolling.SuspendLayout()
        Me.gbxContent.SuspendLayout()
        Me.gbxPolling.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbControls
        '
        Me.tbControls.Controls.Add(Me.tbContent)
        Me.tbControls.Controls.Add(Me.tbPolling)
        resources.ApplyResources(Me.tbControls, "tbControls")
        Me.tbControls.Name = "tbControls"
        Me.tbControls.SelectedIndex = 0
        '
        'tbContent
        '
        Me.tbContent.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbContent.Controls.Add(Me.gbxContent)
        resources.ApplyResources(Me.tbContent, "tbContent")
        Me.tbContent.Name = "tbContent"
        '
        'tbPolling
        '
        Me.tbPolling.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbPolling.Controls.Add(Me.gbxPolling)
        resources.ApplyResources(Me.tbPolling, "tbPolling")
        Me.tbPolling.Name = "tbPolling"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.AntiAlias = False
        Me.btnSave.AsHyperlink = False
        Me.btnSave.AutoAdjustImageColor = True
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ButtonAlpha = 255
        Me.btnSave.CornerRadius = 7
        Me.btnSave.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnSave.DrawBGColor = False
        Me.btnSave.DropDownContextMenuStrip = Nothing
        Me.btnSave.Highlight = True
        Me.btnSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSave.Image = Nothing
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Selected = False
        Me.btnSave.ShowFocus = True
        Me.btnSave.Toggleable = False
        Me.btnSave.UseDarkStyle = False
        Me.btnSave.UseTPStyle = True
        '
        'gbxContent
        '
        Me.gbxContent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxContent.BorderThickness = 1
        Me.gbxContent.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxContent.Controls.Add(Me.btnApplyAllStandardsFontSize)
        Me.gbxContent.Controls.Add(Me.btnApplyAllStandardsFont)
        Me.gbxContent.Controls.Add(Me.cbStandardFontSize)
        Me.gbxContent.Controls.Add(Me.cbStandardFontFamily)
        Me.gbxContent.Controls.Add(Me.lblStandardsFontSize)
        Me.gbxContent.Controls.Add(Me.lblStandardsFontFamily)
        Me.gbxContent.Controls.Add(Me.btnApplyAllNarrativeFontSize)
        Me.gbxContent.Controls.Add(Me.btnApplyAllRatioaleFontSize)
        Me.gbxContent.Controls.Add(Me.btnApplyAllNarrativeFont)
        Me.gbxContent.Controls.Add(Me.btnApplyAllRationaleFont)
        Me.gbxContent.Controls.Add(Me.cbNarrativeFontSize)
        Me.gbxContent.Controls.Add(Me.cbNarrativeFontFamily)
        Me.gbxContent.Controls.Add(Me.cbRationaleFontSize)
        Me.gbxContent.Controls.Add(Me.cbRationaleFontFamily)
        Me.gbxContent.Controls.Add(Me.lblNarrativeFontSize)
        Me.gbxContent.Controls.Add(Me.lblRationaleFontSize)
        Me.gbxContent.Controls.Add(Me.lblRationaleFontFamily)
        Me.gbxContent.Controls.Add(Me.lblNarrativeFontFamily)
        Me.gbxContent.Controls.Add(Me.btnApplyAllAnswerFontSize)
        Me.gbxContent.Controls.Add(Me.btnApplyAllQuestionFontSize)
        Me.gbxContent.Controls.Add(Me.btnApplyAllAnswerFont)
        Me.gbxContent.Controls.Add(Me.btnApplyAllQuestionFont)
        Me.gbxContent.Controls.Add(Me.btnApplyAllIncorrectPointVal)
        Me.gbxContent.Controls.Add(Me.btnApplyAllCorrectPointVal)
        Me.gbxContent.Controls.Add(Me.btnApplyAllBulletFormat)
        Me.gbxContent.Controls.Add(Me.txtIncorrectPointVal)
        Me.gbxContent.Controls.Add(Me.txtCorrectPointVal)
        Me.gbxContent.Controls.Add(Me.cboAnswerFontSize)
        Me.gbxContent.Controls.Add(Me.cboAnswerFont)
        Me.gbxContent.Controls.Add(Me.cboQuestionFontSize)
        Me.gbxContent.Controls.Add(Me.cboQuestionFont)
        Me.gbxContent.Controls.Add(Me.cboBulletFormat)
        Me.gbxContent.Controls.Add(Me.cboAnswers)
        Me.gbxContent.Controls.Add(Me.cboQuestionType)
        Me.gbxContent.Controls.Add(Me.lblAnswerFontSize)
        Me.gbxContent.Controls.Add(Me.lblQuestionFontSize)
        Me.gbxContent.Controls.Add(Me.lblCorrectPointVal)
        Me.gbxContent.Controls.Add(Me.lblIncorrectPointVal)
        Me.gbxContent.Controls.Add(Me.lblQuestionFont)
        Me.gbxContent.Controls.Add(Me.lblAnswerFont)
        Me.gbxContent.Controls.Add(Me.lblQuestionType)
        Me.gbxContent.Controls.Add(Me.lblBulletFormat)
        Me.gbxContent.Controls.Add(Me.lblAnswers)
        Me.gbxContent.CornerRadius = 12
        resources.ApplyResources(Me.gbxContent, "gbxContent")
        Me.gbxContent.DrawGradientBox = False
        Me.gbxContent.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxContent.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxContent.Name = "gbxContent"
        Me.gbxContent.TabStop = False
        Me.gbxContent.TextBackColor = System.Drawing.Color.White
        Me.gbxContent.TitleInBorder = False
        '
        'btnApplyAllStandardsFontSize
        '
        Me.btnApplyAllStandardsFontSize.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllStandardsFontSize, "btnApplyAllStandardsFontSize")
        Me.btnApplyAllStandardsFontSize.AntiAlias = False
        Me.btnApplyAllStandardsFontSize.AsHyperlink = False
        Me.btnApplyAllStandardsFontSize.AutoAdjustImageColor = True
        Me.btnApplyAllStandardsFontSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllStandardsFontSize.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllStandardsFontSize.ButtonAlpha = 255
        Me.btnApplyAllStandardsFontSize.ButtonText = My.Resources.Localization.ApplyAll
        Me.btnApplyAllStandardsFontSize.CornerRadius = 7
        Me.btnApplyAllStandardsFontSize.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllStandardsFontSize.DrawBGColor = False
        Me.btnApplyAllStandardsFontSize.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllStandardsFontSize.Highlight = True
        Me.btnApplyAllStandardsFontSize.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllStandardsFontSize.Image = Nothing
        Me.btnApplyAllStandardsFontSize.Name = "btnApplyAllStandardsFontSize"
        Me.btnApplyAllStandardsFontSize.Selected = False
        Me.btnApplyAllStandardsFontSize.ShowFocus = True
        Me.btnApplyAllStandardsFontSize.Toggleable = False
        Me.btnApplyAllStandardsFontSize.UseDarkStyle = False
        Me.btnApplyAllStandardsFontSize.UseTPStyle = True
        '
        'btnApplyAllStandardsFont
        '
        Me.btnApplyAllStandardsFont.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllStandardsFont, "btnApplyAllStandardsFont")
        Me.btnApplyAllStandardsFont.AntiAlias = False
        Me.btnApplyAllStandardsFont.AsHyperlink = False
        Me.btnApplyAllStandardsFont.AutoAdjustImageColor = True
        Me.btnApplyAllStandardsFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllStandardsFont.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllStandardsFont.ButtonAlpha = 255
        Me.btnApplyAllStandardsFont.CornerRadius = 7
        Me.btnApplyAllStandardsFont.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllStandardsFont.DrawBGColor = False
        Me.btnApplyAllStandardsFont.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllStandardsFont.Highlight = True
        Me.btnApplyAllStandardsFont.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllStandardsFont.Image = Nothing
        Me.btnApplyAllStandardsFont.Name = "btnApplyAllStandardsFont"
        Me.btnApplyAllStandardsFont.Selected = False
        Me.btnApplyAllStandardsFont.ShowFocus = True
        Me.btnApplyAllStandardsFont.Toggleable = False
        Me.btnApplyAllStandardsFont.UseDarkStyle = False
        Me.btnApplyAllStandardsFont.UseTPStyle = True
        '
        'cbStandardFontSize
        '
        resources.ApplyResources(Me.cbStandardFontSize, "cbStandardFontSize")
        Me.cbStandardFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStandardFontSize.FormattingEnabled = True
        Me.cbStandardFontSize.Name = "cbStandardFontSize"
        Me.ToolTip1.SetToolTip(Me.cbStandardFontSize, resources.GetString("cbStandardFontSize.ToolTip"))
        '
        'cbStandardFontFamily
        '
        resources.ApplyResources(Me.cbStandardFontFamily, "cbStandardFontFamily")
        Me.cbStandardFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStandardFontFamily.FormattingEnabled = True
        Me.cbStandardFontFamily.Name = "cbStandardFontFamily"
        Me.ToolTip1.SetToolTip(Me.cbStandardFontFamily, resources.GetString("cbStandardFontFamily.ToolTip"))
        '
        'lblStandardsFontSize
        '
        Me.lblStandardsFontSize.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStandardsFontSize, "lblStandardsFontSize")
        Me.lblStandardsFontSize.Name = "lblStandardsFontSize"
        Me.ToolTip1.SetToolTip(Me.lblStandardsFontSize, resources.GetString("lblStandardsFontSize.ToolTip"))
        '
        'lblStandardsFontFamily
        '
        Me.lblStandardsFontFamily.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStandardsFontFamily, "lblStandardsFontFamily")
        Me.lblStandardsFontFamily.Name = "lblStandardsFontFamily"
        Me.ToolTip1.SetToolTip(Me.lblStandardsFontFamily, resources.GetString("lblStandardsFontFamily.ToolTip"))
        '
        'btnApplyAllNarrativeFontSize
        '
        Me.btnApplyAllNarrativeFontSize.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllNarrativeFontSize, "btnApplyAllNarrativeFontSize")
        Me.btnApplyAllNarrativeFontSize.AntiAlias = False
        Me.btnApplyAllNarrativeFontSize.AsHyperlink = False
        Me.btnApplyAllNarrativeFontSize.AutoAdjustImageColor = True
        Me.btnApplyAllNarrativeFontSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllNarrativeFontSize.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllNarrativeFontSize.ButtonAlpha = 255
        Me.btnApplyAllNarrativeFontSize.ButtonText = My.Resources.Localization.ApplyAll
        Me.btnApplyAllNarrativeFontSize.CornerRadius = 7
        Me.btnApplyAllNarrativeFontSize.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllNarrativeFontSize.DrawBGColor = False
        Me.btnApplyAllNarrativeFontSize.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllNarrativeFontSize.Highlight = True
        Me.btnApplyAllNarrativeFontSize.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllNarrativeFontSize.Image = Nothing
        Me.btnApplyAllNarrativeFontSize.Name = "btnApplyAllNarrativeFontSize"
        Me.btnApplyAllNarrativeFontSize.Selected = False
        Me.btnApplyAllNarrativeFontSize.ShowFocus = True
        Me.btnApplyAllNarrativeFontSize.Toggleable = False
        Me.btnApplyAllNarrativeFontSize.UseDarkStyle = False
        Me.btnApplyAllNarrativeFontSize.UseTPStyle = True
        '
        'btnApplyAllRatioaleFontSize
        '
        Me.btnApplyAllRatioaleFontSize.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllRatioaleFontSize, "btnApplyAllRatioaleFontSize")
        Me.btnApplyAllRatioaleFontSize.AntiAlias = False
        Me.btnApplyAllRatioaleFontSize.AsHyperlink = False
        Me.btnApplyAllRatioaleFontSize.AutoAdjustImageColor = True
        Me.btnApplyAllRatioaleFontSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllRatioaleFontSize.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllRatioaleFontSize.ButtonAlpha = 255
        Me.btnApplyAllRatioaleFontSize.ButtonText = My.Resources.Localization.ApplyAll
        Me.btnApplyAllRatioaleFontSize.CornerRadius = 7
        Me.btnApplyAllRatioaleFontSize.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllRatioaleFontSize.DrawBGColor = False
        Me.btnApplyAllRatioaleFontSize.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllRatioaleFontSize.Highlight = True
        Me.btnApplyAllRatioaleFontSize.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllRatioaleFontSize.Image = Nothing
        Me.btnApplyAllRatioaleFontSize.Name = "btnApplyAllRatioaleFontSize"
        Me.btnApplyAllRatioaleFontSize.Selected = False
        Me.btnApplyAllRatioaleFontSize.ShowFocus = True
        Me.btnApplyAllRatioaleFontSize.Toggleable = False
        Me.btnApplyAllRatioaleFontSize.UseDarkStyle = False
        Me.btnApplyAllRatioaleFontSize.UseTPStyle = True
        '
        'btnApplyAllNarrativeFont
        '
        Me.btnApplyAllNarrativeFont.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllNarrativeFont, "btnApplyAllNarrativeFont")
        Me.btnApplyAllNarrativeFont.AntiAlias = False
        Me.btnApplyAllNarrativeFont.AsHyperlink = False
        Me.btnApplyAllNarrativeFont.AutoAdjustImageColor = True
        Me.btnApplyAllNarrativeFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllNarrativeFont.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllNarrativeFont.ButtonAlpha = 255
        Me.btnApplyAllNarrativeFont.CornerRadius = 7
        Me.btnApplyAllNarrativeFont.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllNarrativeFont.DrawBGColor = False
        Me.btnApplyAllNarrativeFont.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllNarrativeFont.Highlight = True
        Me.btnApplyAllNarrativeFont.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllNarrativeFont.Image = Nothing
        Me.btnApplyAllNarrativeFont.Name = "btnApplyAllNarrativeFont"
        Me.btnApplyAllNarrativeFont.Selected = False
        Me.btnApplyAllNarrativeFont.ShowFocus = True
        Me.btnApplyAllNarrativeFont.Toggleable = False
        Me.btnApplyAllNarrativeFont.UseDarkStyle = False
        Me.btnApplyAllNarrativeFont.UseTPStyle = True
        '
        'btnApplyAllRationaleFont
        '
        Me.btnApplyAllRationaleFont.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllRationaleFont, "btnApplyAllRationaleFont")
        Me.btnApplyAllRationaleFont.AntiAlias = False
        Me.btnApplyAllRationaleFont.AsHyperlink = False
        Me.btnApplyAllRationaleFont.AutoAdjustImageColor = True
        Me.btnApplyAllRationaleFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllRationaleFont.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllRationaleFont.ButtonAlpha = 255
        Me.btnApplyAllRationaleFont.ButtonText = My.Resources.Localization.ApplyAll
        Me.btnApplyAllRationaleFont.CornerRadius = 7
        Me.btnApplyAllRationaleFont.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllRationaleFont.DrawBGColor = False
        Me.btnApplyAllRationaleFont.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllRationaleFont.Highlight = True
        Me.btnApplyAllRationaleFont.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllRationaleFont.Image = Nothing
        Me.btnApplyAllRationaleFont.Name = "btnApplyAllRationaleFont"
        Me.btnApplyAllRationaleFont.Selected = False
        Me.btnApplyAllRationaleFont.ShowFocus = True
        Me.btnApplyAllRationaleFont.Toggleable = False
        Me.btnApplyAllRationaleFont.UseDarkStyle = False
        Me.btnApplyAllRationaleFont.UseTPStyle = True
        '
        'cbNarrativeFontSize
        '
        resources.ApplyResources(Me.cbNarrativeFontSize, "cbNarrativeFontSize")
        Me.cbNarrativeFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNarrativeFontSize.FormattingEnabled = True
        Me.cbNarrativeFontSize.Name = "cbNarrativeFontSize"
        Me.ToolTip1.SetToolTip(Me.cbNarrativeFontSize, resources.GetString("cbNarrativeFontSize.ToolTip"))
        '
        'cbNarrativeFontFamily
        '
        resources.ApplyResources(Me.cbNarrativeFontFamily, "cbNarrativeFontFamily")
        Me.cbNarrativeFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNarrativeFontFamily.FormattingEnabled = True
        Me.cbNarrativeFontFamily.Name = "cbNarrativeFontFamily"
        Me.ToolTip1.SetToolTip(Me.cbNarrativeFontFamily, resources.GetString("cbNarrativeFontFamily.ToolTip"))
        '
        'cbRationaleFontSize
        '
        resources.ApplyResources(Me.cbRationaleFontSize, "cbRationaleFontSize")
        Me.cbRationaleFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRationaleFontSize.FormattingEnabled = True
        Me.cbRationaleFontSize.Name = "cbRationaleFontSize"
        Me.ToolTip1.SetToolTip(Me.cbRationaleFontSize, resources.GetString("cbRationaleFontSize.ToolTip"))
        '
        'cbRationaleFontFamily
        '
        resources.ApplyResources(Me.cbRationaleFontFamily, "cbRationaleFontFamily")
        Me.cbRationaleFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRationaleFontFamily.FormattingEnabled = True
        Me.cbRationaleFontFamily.Name = "cbRationaleFontFamily"
        Me.ToolTip1.SetToolTip(Me.cbRationaleFontFamily, resources.GetString("cbRationaleFontFamily.ToolTip"))
        '
        'lblNarrativeFontSize
        '
        Me.lblNarrativeFontSize.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNarrativeFontSize, "lblNarrativeFontSize")
        Me.lblNarrativeFontSize.Name = "lblNarrativeFontSize"
        Me.ToolTip1.SetToolTip(Me.lblNarrativeFontSize, resources.GetString("lblNarrativeFontSize.ToolTip"))
        '
        'lblRationaleFontSize
        '
        Me.lblRationaleFontSize.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblRationaleFontSize, "lblRationaleFontSize")
        Me.lblRationaleFontSize.Name = "lblRationaleFontSize"
        Me.ToolTip1.SetToolTip(Me.lblRationaleFontSize, resources.GetString("lblRationaleFontSize.ToolTip"))
        '
        'lblRationaleFontFamily
        '
        Me.lblRationaleFontFamily.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblRationaleFontFamily, "lblRationaleFontFamily")
        Me.lblRationaleFontFamily.Name = "lblRationaleFontFamily"
        Me.ToolTip1.SetToolTip(Me.lblRationaleFontFamily, resources.GetString("lblRationaleFontFamily.ToolTip"))
        '
        'lblNarrativeFontFamily
        '
        Me.lblNarrativeFontFamily.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNarrativeFontFamily, "lblNarrativeFontFamily")
        Me.lblNarrativeFontFamily.Name = "lblNarrativeFontFamily"
        Me.ToolTip1.SetToolTip(Me.lblNarrativeFontFamily, resources.GetString("lblNarrativeFontFamily.ToolTip"))
        '
        'btnApplyAllAnswerFontSize
        '
        Me.btnApplyAllAnswerFontSize.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllAnswerFontSize, "btnApplyAllAnswerFontSize")
        Me.btnApplyAllAnswerFontSize.AntiAlias = False
        Me.btnApplyAllAnswerFontSize.AsHyperlink = False
        Me.btnApplyAllAnswerFontSize.AutoAdjustImageColor = True
        Me.btnApplyAllAnswerFontSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllAnswerFontSize.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllAnswerFontSize.ButtonAlpha = 255
        Me.btnApplyAllAnswerFontSize.ButtonText = My.Resources.Localization.ApplyAll
        Me.btnApplyAllAnswerFontSize.CornerRadius = 7
        Me.btnApplyAllAnswerFontSize.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllAnswerFontSize.DrawBGColor = False
        Me.btnApplyAllAnswerFontSize.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllAnswerFontSize.Highlight = True
        Me.btnApplyAllAnswerFontSize.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllAnswerFontSize.Image = Nothing
        Me.btnApplyAllAnswerFontSize.Name = "btnApplyAllAnswerFontSize"
        Me.btnApplyAllAnswerFontSize.Selected = False
        Me.btnApplyAllAnswerFontSize.ShowFocus = True
        Me.btnApplyAllAnswerFontSize.Toggleable = False
        Me.btnApplyAllAnswerFontSize.UseDarkStyle = False
        Me.btnApplyAllAnswerFontSize.UseTPStyle = True
        '
        'btnApplyAllQuestionFontSize
        '
        Me.btnApplyAllQuestionFontSize.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllQuestionFontSize, "btnApplyAllQuestionFontSize")
        Me.btnApplyAllQuestionFontSize.AntiAlias = False
        Me.btnApplyAllQuestionFontSize.AsHyperlink = False
        Me.btnApplyAllQuestionFontSize.AutoAdjustImageColor = True
        Me.btnApplyAllQuestionFontSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllQuestionFontSize.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllQuestionFontSize.ButtonAlpha = 255
        Me.btnApplyAllQuestionFontSize.ButtonText = My.Resources.Localization.ApplyAll
        Me.btnApplyAllQuestionFontSize.CornerRadius = 7
        Me.btnApplyAllQuestionFontSize.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllQuestionFontSize.DrawBGColor = False
        Me.btnApplyAllQuestionFontSize.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllQuestionFontSize.Highlight = True
        Me.btnApplyAllQuestionFontSize.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllQuestionFontSize.Image = Nothing
        Me.btnApplyAllQuestionFontSize.Name = "btnApplyAllQuestionFontSize"
        Me.btnApplyAllQuestionFontSize.Selected = False
        Me.btnApplyAllQuestionFontSize.ShowFocus = True
        Me.btnApplyAllQuestionFontSize.Toggleable = False
        Me.btnApplyAllQuestionFontSize.UseDarkStyle = False
        Me.btnApplyAllQuestionFontSize.UseTPStyle = True
        '
        'btnApplyAllAnswerFont
        '
        Me.btnApplyAllAnswerFont.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllAnswerFont, "btnApplyAllAnswerFont")
        Me.btnApplyAllAnswerFont.AntiAlias = False
        Me.btnApplyAllAnswerFont.AsHyperlink = False
        Me.btnApplyAllAnswerFont.AutoAdjustImageColor = True
        Me.btnApplyAllAnswerFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllAnswerFont.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllAnswerFont.ButtonAlpha = 255
        Me.btnApplyAllAnswerFont.CornerRadius = 7
        Me.btnApplyAllAnswerFont.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllAnswerFont.DrawBGColor = False
        Me.btnApplyAllAnswerFont.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllAnswerFont.Highlight = True
        Me.btnApplyAllAnswerFont.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllAnswerFont.Image = Nothing
        Me.btnApplyAllAnswerFont.Name = "btnApplyAllAnswerFont"
        Me.btnApplyAllAnswerFont.Selected = False
        Me.btnApplyAllAnswerFont.ShowFocus = True
        Me.btnApplyAllAnswerFont.Toggleable = False
        Me.btnApplyAllAnswerFont.UseDarkStyle = False
        Me.btnApplyAllAnswerFont.UseTPStyle = True
        '
        'btnApplyAllQuestionFont
        '
        Me.btnApplyAllQuestionFont.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllQuestionFont, "btnApplyAllQuestionFont")
        Me.btnApplyAllQuestionFont.AntiAlias = False
        Me.btnApplyAllQuestionFont.AsHyperlink = False
        Me.btnApplyAllQuestionFont.AutoAdjustImageColor = True
        Me.btnApplyAllQuestionFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllQuestionFont.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllQuestionFont.ButtonAlpha = 255
        Me.btnApplyAllQuestionFont.ButtonText = My.Resources.Localization.ApplyAll
        Me.btnApplyAllQuestionFont.CornerRadius = 7
        Me.btnApplyAllQuestionFont.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllQuestionFont.DrawBGColor = False
        Me.btnApplyAllQuestionFont.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllQuestionFont.Highlight = True
        Me.btnApplyAllQuestionFont.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllQuestionFont.Image = Nothing
        Me.btnApplyAllQuestionFont.Name = "btnApplyAllQuestionFont"
        Me.btnApplyAllQuestionFont.Selected = False
        Me.btnApplyAllQuestionFont.ShowFocus = True
        Me.btnApplyAllQuestionFont.Toggleable = False
        Me.btnApplyAllQuestionFont.UseDarkStyle = False
        Me.btnApplyAllQuestionFont.UseTPStyle = True
        '
        'btnApplyAllIncorrectPointVal
        '
        Me.btnApplyAllIncorrectPointVal.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllIncorrectPointVal, "btnApplyAllIncorrectPointVal")
        Me.btnApplyAllIncorrectPointVal.AntiAlias = False
        Me.btnApplyAllIncorrectPointVal.AsHyperlink = False
        Me.btnApplyAllIncorrectPointVal.AutoAdjustImageColor = True
        Me.btnApplyAllIncorrectPointVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllIncorrectPointVal.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllIncorrectPointVal.ButtonAlpha = 255
        Me.btnApplyAllIncorrectPointVal.CornerRadius = 7
        Me.btnApplyAllIncorrectPointVal.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllIncorrectPointVal.DrawBGColor = False
        Me.btnApplyAllIncorrectPointVal.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllIncorrectPointVal.Highlight = True
        Me.btnApplyAllIncorrectPointVal.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllIncorrectPointVal.Image = Nothing
        Me.btnApplyAllIncorrectPointVal.Name = "btnApplyAllIncorrectPointVal"
        Me.btnApplyAllIncorrectPointVal.Selected = False
        Me.btnApplyAllIncorrectPointVal.ShowFocus = True
        Me.btnApplyAllIncorrectPointVal.Toggleable = False
        Me.btnApplyAllIncorrectPointVal.UseDarkStyle = False
        Me.btnApplyAllIncorrectPointVal.UseTPStyle = True
        '
        'btnApplyAllCorrectPointVal
        '
        Me.btnApplyAllCorrectPointVal.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllCorrectPointVal, "btnApplyAllCorrectPointVal")
        Me.btnApplyAllCorrectPointVal.AntiAlias = False
        Me.btnApplyAllCorrectPointVal.AsHyperlink = False
        Me.btnApplyAllCorrectPointVal.AutoAdjustImageColor = True
        Me.btnApplyAllCorrectPointVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllCorrectPointVal.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllCorrectPointVal.ButtonAlpha = 255
        Me.btnApplyAllCorrectPointVal.CornerRadius = 7
        Me.btnApplyAllCorrectPointVal.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllCorrectPointVal.DrawBGColor = False
        Me.btnApplyAllCorrectPointVal.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllCorrectPointVal.Highlight = True
        Me.btnApplyAllCorrectPointVal.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllCorrectPointVal.Image = Nothing
        Me.btnApplyAllCorrectPointVal.Name = "btnApplyAllCorrectPointVal"
        Me.btnApplyAllCorrectPointVal.Selected = False
        Me.btnApplyAllCorrectPointVal.ShowFocus = True
        Me.btnApplyAllCorrectPointVal.Toggleable = False
        Me.btnApplyAllCorrectPointVal.UseDarkStyle = False
        Me.btnApplyAllCorrectPointVal.UseTPStyle = True
        '
        'btnApplyAllBulletFormat
        '
        Me.btnApplyAllBulletFormat.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllBulletFormat, "btnApplyAllBulletFormat")
        Me.btnApplyAllBulletFormat.AntiAlias = False
        Me.btnApplyAllBulletFormat.AsHyperlink = False
        Me.btnApplyAllBulletFormat.AutoAdjustImageColor = True
        Me.btnApplyAllBulletFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllBulletFormat.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllBulletFormat.ButtonAlpha = 255
        Me.btnApplyAllBulletFormat.CornerRadius = 7
        Me.btnApplyAllBulletFormat.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllBulletFormat.DrawBGColor = False
        Me.btnApplyAllBulletFormat.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllBulletFormat.Highlight = True
        Me.btnApplyAllBulletFormat.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllBulletFormat.Image = Nothing
        Me.btnApplyAllBulletFormat.Name = "btnApplyAllBulletFormat"
        Me.btnApplyAllBulletFormat.Selected = False
        Me.btnApplyAllBulletFormat.ShowFocus = True
        Me.btnApplyAllBulletFormat.Toggleable = False
        Me.btnApplyAllBulletFormat.UseDarkStyle = False
        Me.btnApplyAllBulletFormat.UseTPStyle = True
        '
        'txtIncorrectPointVal
        '
        Me.txtIncorrectPointVal.AllowDecimal = True
        resources.ApplyResources(Me.txtIncorrectPointVal, "txtIncorrectPointVal")
        Me.txtIncorrectPointVal.ForeColor = System.Drawing.Color.Black
        Me.txtIncorrectPointVal.Maximum = 10000.0R
        Me.txtIncorrectPointVal.Minimum = -10000.0R
        Me.txtIncorrectPointVal.Name = "txtIncorrectPointVal"
        Me.txtIncorrectPointVal.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtIncorrectPointVal, resources.GetString("txtIncorrectPointVal.ToolTip"))
        Me.txtIncorrectPointVal.UsePlaceHolder = True
        Me.txtIncorrectPointVal.ValidateOnEnter = False
        '
        'txtCorrectPointVal
        '
        Me.txtCorrectPointVal.AllowDecimal = True
        resources.ApplyResources(Me.txtCorrectPointVal, "txtCorrectPointVal")
        Me.txtCorrectPointVal.ForeColor = System.Drawing.Color.Black
        Me.txtCorrectPointVal.Maximum = 10000.0R
        Me.txtCorrectPointVal.Minimum = -10000.0R
        Me.txtCorrectPointVal.Name = "txtCorrectPointVal"
        Me.txtCorrectPointVal.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtCorrectPointVal, resources.GetString("txtCorrectPointVal.ToolTip"))
        Me.txtCorrectPointVal.UsePlaceHolder = True
        Me.txtCorrectPointVal.ValidateOnEnter = False
        '
        'cboAnswerFontSize
        '
        resources.ApplyResources(Me.cboAnswerFontSize, "cboAnswerFontSize")
        Me.cboAnswerFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswerFontSize.FormattingEnabled = True
        Me.cboAnswerFontSize.Name = "cboAnswerFontSize"
        Me.ToolTip1.SetToolTip(Me.cboAnswerFontSize, resources.GetString("cboAnswerFontSize.ToolTip"))
        '
        'cboAnswerFont
        '
        resources.ApplyResources(Me.cboAnswerFont, "cboAnswerFont")
        Me.cboAnswerFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswerFont.FormattingEnabled = True
        Me.cboAnswerFont.Name = "cboAnswerFont"
        Me.ToolTip1.SetToolTip(Me.cboAnswerFont, resources.GetString("cboAnswerFont.ToolTip"))
        '
        'cboQuestionFontSize
        '
        resources.ApplyResources(Me.cboQuestionFontSize, "cboQuestionFontSize")
        Me.cboQuestionFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionFontSize.FormattingEnabled = True
        Me.cboQuestionFontSize.Name = "cboQuestionFontSize"
        Me.ToolTip1.SetToolTip(Me.cboQuestionFontSize, resources.GetString("cboQuestionFontSize.ToolTip"))
        '
        'cboQuestionFont
        '
        resources.ApplyResources(Me.cboQuestionFont, "cboQuestionFont")
        Me.cboQuestionFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionFont.FormattingEnabled = True
        Me.cboQuestionFont.Name = "cboQuestionFont"
        Me.ToolTip1.SetToolTip(Me.cboQuestionFont, resources.GetString("cboQuestionFont.ToolTip"))
        '
        'cboBulletFormat
        '
        resources.ApplyResources(Me.cboBulletFormat, "cboBulletFormat")
        Me.cboBulletFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBulletFormat.FormattingEnabled = True
        Me.cboBulletFormat.Items.AddRange(New Object() {resources.GetString("cboBulletFormat.Items"), resources.GetString("cboBulletFormat.Items1"), resources.GetString("cboBulletFormat.Items2"), resources.GetString("cboBulletFormat.Items3")})
        Me.cboBulletFormat.Name = "cboBulletFormat"
        Me.ToolTip1.SetToolTip(Me.cboBulletFormat, resources.GetString("cboBulletFormat.ToolTip"))
        '
        'txtCountdownSeconds
        '
        Me.txtCountdownSeconds.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCountdownSeconds, "txtCountdownSeconds")
        Me.txtCountdownSeconds.Maximum = 999.0R
        Me.txtCountdownSeconds.Minimum = 1.0R
        Me.txtCountdownSeconds.Name = "txtCountdownSeconds"
        Me.txtCountdownSeconds.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtCountdownSeconds, resources.GetString("txtCountdownSeconds.ToolTip"))
        Me.txtCountdownSeconds.UsePlaceHolder = True
        Me.txtCountdownSeconds.ValidateOnEnter = False
        '
        'chkUseCorrectAnswerIndicators
        '
        resources.ApplyResources(Me.chkUseCorrectAnswerIndicators, "chkUseCorrectAnswerIndicators")
        Me.chkUseCorrectAnswerIndicators.BackColor = System.Drawing.Color.Transparent
        Me.chkUseCorrectAnswerIndicators.Name = "chkUseCorrectAnswerIndicators"
        Me.ToolTip1.SetToolTip(Me.chkUseCorrectAnswerIndicators, resources.GetString("chkUseCorrectAnswerIndicators.ToolTip"))
        Me.chkUseCorrectAnswerIndicators.UseVisualStyleBackColor = False
        '
        'cboResponseGrid
        '
        Me.cboResponseGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboResponseGrid, "cboResponseGrid")
        Me.cboResponseGrid.FormattingEnabled = True
        Me.cboResponseGrid.Items.AddRange(New Object() {resources.GetString("cboResponseGrid.Items"), resources.GetString("cboResponseGrid.Items1"), resources.GetString("cboResponseGrid.Items2")})
        Me.cboResponseGrid.Name = "cboResponseGrid"
        Me.ToolTip1.SetToolTip(Me.cboResponseGrid, resources.GetString("cboResponseGrid.ToolTip"))
        '
        'chkShowResults
        '
        resources.ApplyResources(Me.chkShowResults, "chkShowResults")
        Me.chkShowResults.BackColor = System.Drawing.Color.Transparent
        Me.chkShowResults.Name = "chkShowResults"
        Me.ToolTip1.SetToolTip(Me.chkShowResults, resources.GetString("chkShowResults.ToolTip"))
        Me.chkShowResults.UseVisualStyleBackColor = False
        '
        'chkShowResponseGrid
        '
        resources.ApplyResources(Me.chkShowResponseGrid, "chkShowResponseGrid")
        Me.chkShowResponseGrid.BackColor = System.Drawing.Color.Transparent
        Me.chkShowResponseGrid.Name = "chkShowResponseGrid"
        Me.ToolTip1.SetToolTip(Me.chkShowResponseGrid, resources.GetString("chkShowResponseGrid.ToolTip"))
        Me.chkShowResponseGrid.UseVisualStyleBackColor = False
        '
        'chkUseCountdownTimers
        '
        resources.ApplyResources(Me.chkUseCountdownTimers, "chkUseCountdownTimers")
        Me.chkUseCountdownTimers.BackColor = System.Drawing.Color.Transparent
        Me.chkUseCountdownTimers.Name = "chkUseCountdownTimers"
        Me.ToolTip1.SetToolTip(Me.chkUseCountdownTimers, resources.GetString("chkUseCountdownTimers.ToolTip"))
        Me.chkUseCountdownTimers.UseVisualStyleBackColor = False
        '
        'lblCountdownSeconds
        '
        resources.ApplyResources(Me.lblCountdownSeconds, "lblCountdownSeconds")
        Me.lblCountdownSeconds.BackColor = System.Drawing.Color.Transparent
        Me.lblCountdownSeconds.Name = "lblCountdownSeconds"
        Me.ToolTip1.SetToolTip(Me.lblCountdownSeconds, resources.GetString("lblCountdownSeconds.ToolTip"))
        '
        'cboAnswers
        '
        resources.ApplyResources(Me.cboAnswers, "cboAnswers")
        Me.cboAnswers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswers.FormattingEnabled = True
        Me.cboAnswers.Items.AddRange(New Object() {resources.GetString("cboAnswers.Items"), resources.GetString("cboAnswers.Items1"), resources.GetString("cboAnswers.Items2"), resources.GetString("cboAnswers.Items3"), resources.GetString("cboAnswers.Items4"), resources.GetString("cboAnswers.Items5"), resources.GetString("cboAnswers.Items6"), resources.GetString("cboAnswers.Items7"), resources.GetString("cboAnswers.Items8"), resources.GetString("cboAnswers.Items9")})
        Me.cboAnswers.Name = "cboAnswers"
        Me.ToolTip1.SetToolTip(Me.cboAnswers, resources.GetString("cboAnswers.ToolTip"))
        '
        'cboQuestionType
        '
        resources.ApplyResources(Me.cboQuestionType, "cboQuestionType")
        Me.cboQuestionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionType.FormattingEnabled = True
        Me.cboQuestionType.Items.AddRange(New Object() {resources.GetString("cboQuestionType.Items"), resources.GetString("cboQuestionType.Items1"), resources.GetString("cboQuestionType.Items2"), resources.GetString("cboQuestionType.Items3"), resources.GetString("cboQuestionType.Items4"), resources.GetString("cboQuestionType.Items5"), resources.GetString("cboQuestionType.Items6"), resources.GetString("cboQuestionType.Items7")})
        Me.cboQuestionType.Name = "cboQuestionType"
        Me.ToolTip1.SetToolTip(Me.cboQuestionType, resources.GetString("cboQuestionType.ToolTip"))
        '
        'lblAnswerFontSize
        '
        Me.lblAnswerFontSize.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblAnswerFontSize, "lblAnswerFontSize")
        Me.lblAnswerFontSize.Name = "lblAnswerFontSize"
        Me.ToolTip1.SetToolTip(Me.lblAnswerFontSize, resources.GetString("lblAnswerFontSize.ToolTip"))
        '
        'lblQuestionFontSize
        '
        Me.lblQuestionFontSize.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblQuestionFontSize, "lblQuestionFontSize")
        Me.lblQuestionFontSize.Name = "lblQuestionFontSize"
        Me.ToolTip1.SetToolTip(Me.lblQuestionFontSize, resources.GetString("lblQuestionFontSize.ToolTip"))
        '
        'lblCorrectPointVal
        '
        Me.lblCorrectPointVal.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblCorrectPointVal, "lblCorrectPointVal")
        Me.lblCorrectPointVal.Name = "lblCorrectPointVal"
        Me.ToolTip1.SetToolTip(Me.lblCorrectPointVal, resources.GetString("lblCorrectPointVal.ToolTip"))
        '
        'lblIncorrectPointVal
        '
        Me.lblIncorrectPointVal.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblIncorrectPointVal, "lblIncorrectPointVal")
        Me.lblIncorrectPointVal.Name = "lblIncorrectPointVal"
        Me.ToolTip1.SetToolTip(Me.lblIncorrectPointVal, resources.GetString("lblIncorrectPointVal.ToolTip"))
        '
        'lblQuestionFont
        '
        Me.lblQuestionFont.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblQuestionFont, "lblQuestionFont")
        Me.lblQuestionFont.Name = "lblQuestionFont"
        Me.ToolTip1.SetToolTip(Me.lblQuestionFont, resources.GetString("lblQuestionFont.ToolTip"))
        '
        'lblAnswerFont
        '
        Me.lblAnswerFont.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblAnswerFont, "lblAnswerFont")
        Me.lblAnswerFont.Name = "lblAnswerFont"
        Me.ToolTip1.SetToolTip(Me.lblAnswerFont, resources.GetString("lblAnswerFont.ToolTip"))
        '
        'lblQuestionType
        '
        Me.lblQuestionType.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblQuestionType, "lblQuestionType")
        Me.lblQuestionType.Name = "lblQuestionType"
        Me.ToolTip1.SetToolTip(Me.lblQuestionType, resources.GetString("lblQuestionType.ToolTip"))
        '
        'lblBulletFormat
        '
        Me.lblBulletFormat.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblBulletFormat, "lblBulletFormat")
        Me.lblBulletFormat.Name = "lblBulletFormat"
        Me.ToolTip1.SetToolTip(Me.lblBulletFormat, resources.GetString("lblBulletFormat.ToolTip"))
        '
        'lblAnswers
        '
        Me.lblAnswers.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblAnswers, "lblAnswers")
        Me.lblAnswers.Name = "lblAnswers"
        Me.ToolTip1.SetToolTip(Me.lblAnswers, resources.GetString("lblAnswers.ToolTip"))
        '
        'gbxPolling
        '
        Me.gbxPolling.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPolling.BorderThickness = 1
        Me.gbxPolling.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxPolling.Controls.Add(Me.btnApplyAllCountdownSeconds)
        Me.gbxPolling.Controls.Add(Me.btnApplyAllResponseGrid)
        Me.gbxPolling.Controls.Add(Me.btnApplyAllCorrectAnswerIndicator)
        Me.gbxPolling.Controls.Add(Me.btnApplyAllCountdownTimer)
        Me.gbxPolling.Controls.Add(Me.btnApplyAllShowResults)
        Me.gbxPolling.Controls.Add(Me.txtCountdownSeconds)
        Me.gbxPolling.Controls.Add(Me.chkUseCorrectAnswerIndicators)
        Me.gbxPolling.Controls.Add(Me.cboResponseGrid)
        Me.gbxPolling.Controls.Add(Me.chkShowResults)
        Me.gbxPolling.Controls.Add(Me.chkShowResponseGrid)
        Me.gbxPolling.Controls.Add(Me.chkUseCountdownTimers)
        Me.gbxPolling.Controls.Add(Me.lblCountdownSeconds)
        Me.gbxPolling.CornerRadius = 12
        resources.ApplyResources(Me.gbxPolling, "gbxPolling")
        Me.gbxPolling.DrawGradientBox = False
        Me.gbxPolling.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxPolling.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxPolling.Name = "gbxPolling"
        Me.gbxPolling.TabStop = False
        Me.gbxPolling.TextBackColor = System.Drawing.Color.White
        Me.gbxPolling.TitleInBorder = False
        '
        'btnApplyAllCountdownSeconds
        '
        Me.btnApplyAllCountdownSeconds.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllCountdownSeconds, "btnApplyAllCountdownSeconds")
        Me.btnApplyAllCountdownSeconds.AntiAlias = False
        Me.btnApplyAllCountdownSeconds.AsHyperlink = False
        Me.btnApplyAllCountdownSeconds.AutoAdjustImageColor = True
        Me.btnApplyAllCountdownSeconds.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllCountdownSeconds.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllCountdownSeconds.ButtonAlpha = 255
        Me.btnApplyAllCountdownSeconds.CornerRadius = 7
        Me.btnApplyAllCountdownSeconds.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllCountdownSeconds.DrawBGColor = False
        Me.btnApplyAllCountdownSeconds.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllCountdownSeconds.Highlight = True
        Me.btnApplyAllCountdownSeconds.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllCountdownSeconds.Image = Nothing
        Me.btnApplyAllCountdownSeconds.Name = "btnApplyAllCountdownSeconds"
        Me.btnApplyAllCountdownSeconds.Selected = False
        Me.btnApplyAllCountdownSeconds.ShowFocus = True
        Me.btnApplyAllCountdownSeconds.Toggleable = False
        Me.btnApplyAllCountdownSeconds.UseDarkStyle = False
        Me.btnApplyAllCountdownSeconds.UseTPStyle = True
        '
        'btnApplyAllResponseGrid
        '
        Me.btnApplyAllResponseGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllResponseGrid, "btnApplyAllResponseGrid")
        Me.btnApplyAllResponseGrid.AntiAlias = False
        Me.btnApplyAllResponseGrid.AsHyperlink = False
        Me.btnApplyAllResponseGrid.AutoAdjustImageColor = True
        Me.btnApplyAllResponseGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllResponseGrid.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllResponseGrid.ButtonAlpha = 255
        Me.btnApplyAllResponseGrid.CornerRadius = 7
        Me.btnApplyAllResponseGrid.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllResponseGrid.DrawBGColor = False
        Me.btnApplyAllResponseGrid.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllResponseGrid.Highlight = True
        Me.btnApplyAllResponseGrid.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllResponseGrid.Image = Nothing
        Me.btnApplyAllResponseGrid.Name = "btnApplyAllResponseGrid"
        Me.btnApplyAllResponseGrid.Selected = False
        Me.btnApplyAllResponseGrid.ShowFocus = True
        Me.btnApplyAllResponseGrid.Toggleable = False
        Me.btnApplyAllResponseGrid.UseDarkStyle = False
        Me.btnApplyAllResponseGrid.UseTPStyle = True
        '
        'btnApplyAllCorrectAnswerIndicator
        '
        Me.btnApplyAllCorrectAnswerIndicator.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllCorrectAnswerIndicator, "btnApplyAllCorrectAnswerIndicator")
        Me.btnApplyAllCorrectAnswerIndicator.AntiAlias = False
        Me.btnApplyAllCorrectAnswerIndicator.AsHyperlink = False
        Me.btnApplyAllCorrectAnswerIndicator.AutoAdjustImageColor = True
        Me.btnApplyAllCorrectAnswerIndicator.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllCorrectAnswerIndicator.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllCorrectAnswerIndicator.ButtonAlpha = 255
        Me.btnApplyAllCorrectAnswerIndicator.CornerRadius = 7
        Me.btnApplyAllCorrectAnswerIndicator.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllCorrectAnswerIndicator.DrawBGColor = False
        Me.btnApplyAllCorrectAnswerIndicator.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllCorrectAnswerIndicator.Highlight = True
        Me.btnApplyAllCorrectAnswerIndicator.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllCorrectAnswerIndicator.Image = Nothing
        Me.btnApplyAllCorrectAnswerIndicator.Name = "btnApplyAllCorrectAnswerIndicator"
        Me.btnApplyAllCorrectAnswerIndicator.Selected = False
        Me.btnApplyAllCorrectAnswerIndicator.ShowFocus = True
        Me.btnApplyAllCorrectAnswerIndicator.Toggleable = False
        Me.btnApplyAllCorrectAnswerIndicator.UseDarkStyle = False
        Me.btnApplyAllCorrectAnswerIndicator.UseTPStyle = True
        '
        'btnApplyAllCountdownTimer
        '
        Me.btnApplyAllCountdownTimer.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllCountdownTimer, "btnApplyAllCountdownTimer")
        Me.btnApplyAllCountdownTimer.AntiAlias = False
        Me.btnApplyAllCountdownTimer.AsHyperlink = False
        Me.btnApplyAllCountdownTimer.AutoAdjustImageColor = True
        Me.btnApplyAllCountdownTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllCountdownTimer.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllCountdownTimer.ButtonAlpha = 255
        Me.btnApplyAllCountdownTimer.CornerRadius = 7
        Me.btnApplyAllCountdownTimer.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllCountdownTimer.DrawBGColor = False
        Me.btnApplyAllCountdownTimer.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllCountdownTimer.Highlight = True
        Me.btnApplyAllCountdownTimer.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllCountdownTimer.Image = Nothing
        Me.btnApplyAllCountdownTimer.Name = "btnApplyAllCountdownTimer"
        Me.btnApplyAllCountdownTimer.Selected = False
        Me.btnApplyAllCountdownTimer.ShowFocus = True
        Me.btnApplyAllCountdownTimer.Toggleable = False
        Me.btnApplyAllCountdownTimer.UseDarkStyle = False
        Me.btnApplyAllCountdownTimer.UseTPStyle = True
        '
        'btnApplyAllShowResults
        '
        Me.btnApplyAllShowResults.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAllShowResults, "btnApplyAllShowResults")
        Me.btnApplyAllShowResults.AntiAlias = False
        Me.btnApplyAllShowResults.AsHyperlink = False
        Me.btnApplyAllShowResults.AutoAdjustImageColor = True
        Me.btnApplyAllShowResults.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAllShowResults.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAllShowResults.ButtonAlpha = 255
        Me.btnApplyAllShowResults.CornerRadius = 7
        Me.btnApplyAllShowResults.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnApplyAllShowResults.DrawBGColor = False
        Me.btnApplyAllShowResults.DropDownContextMenuStrip = Nothing
        Me.btnApplyAllShowResults.Highlight = True
        Me.btnApplyAllShowResults.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAllShowResults.Image = Nothing
        Me.btnApplyAllShowResults.Name = "btnApplyAllShowResults"
        Me.btnApplyAllShowResults.Selected = False
        Me.btnApplyAllShowResults.ShowFocus = True
        Me.btnApplyAllShowResults.Toggleable = False
        Me.btnApplyAllShowResults.UseDarkStyle = False
        Me.btnApplyAllShowResults.UseTPStyle = True
        '
        'frmUpdateQuestionListPreferences
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tbControls)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateQuestionListPreferences"
        Me.ShowIcon = False
        Me.tbControls.ResumeLayout(False)
        Me.tbContent.ResumeLayout(False)
        Me.tbPolling.ResumeLayout(False)
        Me.gbxContent.ResumeLayout(False)
        Me.gbxContent.PerformLayout()
        Me.gbxPolling.ResumeLayout(False)
        Me.gbxPolling.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnSave As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbControls As System.Windows.Forms.TabControl
    Friend WithEvents tbContent As System.Windows.Forms.TabPage
    Friend WithEvents gbxContent As TTUI.TTGroupBox
    Friend WithEvents btnApplyAllAnswerFontSize As TTUI.TTButton
    Friend WithEvents btnApplyAllQuestionFontSize As TTUI.TTButton
    Friend WithEvents btnApplyAllAnswerFont As TTUI.TTButton
    Friend WithEvents btnApplyAllQuestionFont As TTUI.TTButton
    Friend WithEvents btnApplyAllIncorrectPointVal As TTUI.TTButton
    Friend WithEvents btnApplyAllCorrectPointVal As TTUI.TTButton
    Friend WithEvents btnApplyAllBulletFormat As TTUI.TTButton
    Friend WithEvents txtIncorrectPointVal As TTUI.TTNumericBox
    Friend WithEvents txtCorrectPointVal As TTUI.TTNumericBox
    Friend WithEvents cboAnswerFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnswerFont As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionFont As System.Windows.Forms.ComboBox
    Friend WithEvents cboBulletFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnswers As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionType As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnswerFontSize As System.Windows.Forms.Label
    Friend WithEvents lblQuestionFontSize As System.Windows.Forms.Label
    Friend WithEvents lblCorrectPointVal As System.Windows.Forms.Label
    Friend WithEvents lblIncorrectPointVal As System.Windows.Forms.Label
    Friend WithEvents lblQuestionFont As System.Windows.Forms.Label
    Friend WithEvents lblAnswerFont As System.Windows.Forms.Label
    Friend WithEvents lblQuestionType As System.Windows.Forms.Label
    Friend WithEvents lblBulletFormat As System.Windows.Forms.Label
    Friend WithEvents lblAnswers As System.Windows.Forms.Label
    Friend WithEvents tbPolling As System.Windows.Forms.TabPage
    Friend WithEvents gbxPolling As TTUI.TTGroupBox
    Friend WithEvents btnApplyAllCountdownSeconds As TTUI.TTButton
    Friend WithEvents btnApplyAllResponseGrid As TTUI.TTButton
    Friend WithEvents btnApplyAllCorrectAnswerIndicator As TTUI.TTButton
    Friend WithEvents btnApplyAllCountdownTimer As TTUI.TTButton
    Friend WithEvents btnApplyAllShowResults As TTUI.TTButton
    Friend WithEvents txtCountdownSeconds As TTUI.TTNumericBox
    Friend WithEvents chkUseCorrectAnswerIndicators As System.Windows.Forms.CheckBox
    Friend WithEvents cboResponseGrid As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowResults As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowResponseGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseCountdownTimers As System.Windows.Forms.CheckBox
    Friend WithEvents lblCountdownSeconds As System.Windows.Forms.Label
    Friend WithEvents btnApplyAllNarrativeFontSize As TTUI.TTButton
    Friend WithEvents btnApplyAllRatioaleFontSize As TTUI.TTButton
    Friend WithEvents btnApplyAllNarrativeFont As TTUI.TTButton
    Friend WithEvents btnApplyAllRationaleFont As TTUI.TTButton
    Friend WithEvents cbNarrativeFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cbNarrativeFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents cbRationaleFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cbRationaleFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents lblNarrativeFontSize As System.Windows.Forms.Label
    Friend WithEvents lblRationaleFontSize As System.Windows.Forms.Label
    Friend WithEvents lblRationaleFontFamily As System.Windows.Forms.Label
    Friend WithEvents lblNarrativeFontFamily As System.Windows.Forms.Label
    Friend WithEvents btnApplyAllStandardsFontSize As TTUI.TTButton
    Friend WithEvents btnApplyAllStandardsFont As TTUI.TTButton
    Friend WithEvents cbStandardFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cbStandardFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents lblStandardsFontSize As System.Windows.Forms.Label
    Friend WithEvents lblStandardsFontFamily As System.Windows.Forms.Label
End Class
End Namespace
