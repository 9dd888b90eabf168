Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuestionListEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuestionListEditor))
        Me.lblName = New System.Windows.Forms.Label()
        Me.cboVersion = New System.Windows.Forms.ComboBox()
        Me.pnlEditor = New System.Windows.Forms.Panel()
        Me.pnlWebEditor = New System.Windows.Forms.Panel()
        Me.pnlExpandedBlade = New TTUI.TTPanel()
        Me.lblNarrativeBlade = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnPin = New System.Windows.Forms.Button()
        Me.pbIsGrouped = New System.Windows.Forms.PictureBox()
        Me.lblQuestionNum = New System.Windows.Forms.Label()
        Me.pbHasStandards = New System.Windows.Forms.PictureBox()
        Me.cboQuestions = New System.Windows.Forms.ComboBox()
        Me.mnuQuestion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuQuestionAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuestionDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuestionDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuestionListWizard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdateQuestionListPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuVersionsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersionsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersionsRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersionsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.oQList = New QuestionListControl()
        Me.lblVersionWarning = New TurningControls.AlertLabel()
        Me.pnlVersionWarning = New System.Windows.Forms.Panel()
        Me.pnlWarning = New TTUI.TTPanel()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbCaution = New System.Windows.Forms.PictureBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnNarratives = New TTUI.TTButton()
        Me.btnStandards = New TTUI.TTButton()
        Me.pnlQuestionToggle = New System.Windows.Forms.Panel()
        Me.btnPreviousQuestion = New TTUI.TTButton()
        Me.btnNextQuestion = New TTUI.TTButton()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.pnlCloseQuestion = New System.Windows.Forms.Panel()
        Me.btnCloseQuestion = New TTUI.TTButton()
        Me.pnlSaveDock = New System.Windows.Forms.Panel()
        Me.btnSaveClose = New TTUI.TTButton()
        Me.pnlCancelDock = New System.Windows.Forms.Panel()
        Me.btnCancel = New TTUI.TTButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlNameContainer = New System.Windows.Forms.Panel()
        Me.pnlVerticalBar = New System.Windows.Forms.Panel()
        Me.btnScreenshot = New TTUI.TTButton()
        Me.btnChart = New TTUI.TTButton()
        Me.btnSave = New TTUI.TTButton()
        Me.btnPrint = New TTUI.TTButton()
        Me.btnVersions = New TTUI.TTButton()
        Me.btnEdit = New TTUI.TTButton()
        Me.pnlVersionContainer = New System.Windows.Forms.Panel()
        Me.pnlBaseTop = New System.Windows.Forms.Panel()
        Me.pnlNewTop = New System.Windows.Forms.Panel()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnEdit2 = New TurningControls.StandardButton()
        Me.btnVersions2 = New TurningControls.StandardButton()
        Me.btnPrint2 = New TurningControls.StandardButton()
        Me.btnChart2 = New TurningControls.ToggleButton()
        Me.btnScreenshot2 = New TurningControls.ToggleButton()
        Me.lblName2 = New System.Windows.Forms.Label()
        Me.pnlQuestionSettings = New TTUI.TTPanel()
        Me.ucQuestionSettings = New TTUserControls.TTQuestionSettings()
        Me.pnlEditor.SuspendLayout()
        Me.pnlExpandedBlade.SuspendLayout()
        CType(Me.pbIsGrouped, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHasStandards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuQuestion.SuspendLayout()
        Me.mnuVersions.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlVersionWarning.SuspendLayout()
        Me.pnlWarning.SuspendLayout()
        CType(Me.pbCaution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlQuestionToggle.SuspendLayout()
        Me.pnlCloseQuestion.SuspendLayout()
        Me.pnlSaveDock.SuspendLayout()
        Me.pnlCancelDock.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlNameContainer.SuspendLayout()
        Me.pnlVersionContainer.SuspendLayout()
        Me.pnlBaseTop.SuspendLayout()
        Me.pnlNewTop.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlQuestionSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Name = "lblName"
        Me.lblName.UseMnemonic = False
        '
        'cboVersion
        '
        Me.cboVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboVersion, "cboVersion")
        Me.cboVersion.FormattingEnabled = True
        Me.cboVersion.Name = "cboVersion"
        '
        'pnlEditor
        '
        Me.pnlEditor.BackColor = System.Drawing.Color.White
        Me.pnlEditor.Controls.Add(Me.pnlWebEditor)
        Me.pnlEditor.Controls.Add(Me.pnlExpandedBlade)
        resources.ApplyResources(Me.pnlEditor, "pnlEditor")
        Me.pnlEditor.Name = "pnlEditor"
        '
        'pnlWebEditor
        '
        resources.ApplyResources(Me.pnlWebEditor, "pnlWebEditor")
        Me.pnlWebEditor.Name = "pnlWebEditor"
        '
        'pnlExpandedBlade
        '
        Me.pnlExpandedBlade.BackgroundImage = My.Resources.Resources.QuestionEditorBackground
        resources.ApplyResources(Me.pnlExpandedBlade, "pnlExpandedBlade")
        Me.pnlExpandedBlade.BorderColor = System.Drawing.Color.FromArgb(CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.pnlExpandedBlade.Controls.Add(Me.lblNarrativeBlade)
        Me.pnlExpandedBlade.Controls.Add(Me.btnPreview)
        Me.pnlExpandedBlade.Controls.Add(Me.btnPin)
        Me.pnlExpandedBlade.Controls.Add(Me.pbIsGrouped)
        Me.pnlExpandedBlade.Controls.Add(Me.lblQuestionNum)
        Me.pnlExpandedBlade.Controls.Add(Me.pbHasStandards)
        Me.pnlExpandedBlade.Controls.Add(Me.cboQuestions)
        Me.pnlExpandedBlade.DrawCustomBorder = True
        Me.pnlExpandedBlade.DrawPill = True
        Me.pnlExpandedBlade.FillArea = False
        Me.pnlExpandedBlade.Name = "pnlExpandedBlade"
        Me.pnlExpandedBlade.PillFillColor = System.Drawing.Color.White
        Me.pnlExpandedBlade.PillHeight = 8
        Me.pnlExpandedBlade.PillText = Nothing
        Me.pnlExpandedBlade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNarrativeBlade
        '
        resources.ApplyResources(Me.lblNarrativeBlade, "lblNarrativeBlade")
        Me.lblNarrativeBlade.BackColor = System.Drawing.Color.Transparent
        Me.lblNarrativeBlade.Name = "lblNarrativeBlade"
        '
        'btnPreview
        '
        resources.ApplyResources(Me.btnPreview, "btnPreview")
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.BackgroundImage = My.Resources.Resources.PreviewIcon
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnPin
        '
        resources.ApplyResources(Me.btnPin, "btnPin")
        Me.btnPin.Image = My.Resources.Resources.CloseEditQuestion
        Me.btnPin.Name = "btnPin"
        Me.btnPin.UseVisualStyleBackColor = True
        '
        'pbIsGrouped
        '
        resources.ApplyResources(Me.pbIsGrouped, "pbIsGrouped")
        Me.pbIsGrouped.BackColor = System.Drawing.Color.Transparent
        Me.pbIsGrouped.Image = My.Resources.Resources.passages_16
        Me.pbIsGrouped.Name = "pbIsGrouped"
        Me.pbIsGrouped.TabStop = False
        '
        'lblQuestionNum
        '
        resources.ApplyResources(Me.lblQuestionNum, "lblQuestionNum")
        Me.lblQuestionNum.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionNum.Name = "lblQuestionNum"
        '
        'pbHasStandards
        '
        resources.ApplyResources(Me.pbHasStandards, "pbHasStandards")
        Me.pbHasStandards.BackColor = System.Drawing.Color.Transparent
        Me.pbHasStandards.Image = My.Resources.Resources.standard_16
        Me.pbHasStandards.Name = "pbHasStandards"
        Me.pbHasStandards.TabStop = False
        '
        'cboQuestions
        '
        resources.ApplyResources(Me.cboQuestions, "cboQuestions")
        Me.cboQuestions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestions.FormattingEnabled = True
        Me.cboQuestions.Name = "cboQuestions"
        '
        'mnuQuestion
        '
        Me.mnuQuestion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuQuestionAdd, Me.mnuQuestionDuplicate, Me.mnuQuestionDelete, Me.mnuImport, Me.mnuQuestionListWizard, Me.mnuUpdateQuestionListPreferences})
        Me.mnuQuestion.Name = "mnuEdit"
        resources.ApplyResources(Me.mnuQuestion, "mnuQuestion")
        '
        'mnuQuestionAdd
        '
        Me.mnuQuestionAdd.Name = "mnuQuestionAdd"
        resources.ApplyResources(Me.mnuQuestionAdd, "mnuQuestionAdd")
        '
        'mnuQuestionDuplicate
        '
        Me.mnuQuestionDuplicate.Name = "mnuQuestionDuplicate"
        resources.ApplyResources(Me.mnuQuestionDuplicate, "mnuQuestionDuplicate")
        '
        'mnuQuestionDelete
        '
        Me.mnuQuestionDelete.Name = "mnuQuestionDelete"
        resources.ApplyResources(Me.mnuQuestionDelete, "mnuQuestionDelete")
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        resources.ApplyResources(Me.mnuImport, "mnuImport")
        '
        'mnuQuestionListWizard
        '
        Me.mnuQuestionListWizard.Name = "mnuQuestionListWizard"
        resources.ApplyResources(Me.mnuQuestionListWizard, "mnuQuestionListWizard")
        '
        'mnuUpdateQuestionListPreferences
        '
        Me.mnuUpdateQuestionListPreferences.Name = "mnuUpdateQuestionListPreferences"
        resources.ApplyResources(Me.mnuUpdateQuestionListPreferences, "mnuUpdateQuestionListPreferences")
        '
        'mnuVersions
        '
        Me.mnuVersions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVersionsAdd, Me.mnuVersionsEdit, Me.mnuVersionsRename, Me.mnuVersionsDelete})
        Me.mnuVersions.Name = "mnuVersions"
        resources.ApplyResources(Me.mnuVersions, "mnuVersions")
        '
        'mnuVersionsAdd
        '
        Me.mnuVersionsAdd.Name = "mnuVersionsAdd"
        resources.ApplyResources(Me.mnuVersionsAdd, "mnuVersionsAdd")
        '
        'mnuVersionsEdit
        '
        Me.mnuVersionsEdit.Name = "mnuVersionsEdit"
        resources.ApplyResources(Me.mnuVersionsEdit, "mnuVersionsEdit")
        '
        'mnuVersionsRename
        '
        Me.mnuVersionsRename.Name = "mnuVersionsRename"
        resources.ApplyResources(Me.mnuVersionsRename, "mnuVersionsRename")
        '
        'mnuVersionsDelete
        '
        Me.mnuVersionsDelete.Name = "mnuVersionsDelete"
        resources.ApplyResources(Me.mnuVersionsDelete, "mnuVersionsDelete")
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.pnlEditor)
        Me.pnlMain.Controls.Add(Me.ElementHost1)
        Me.pnlMain.Controls.Add(Me.lblVersionWarning)
        Me.pnlMain.Controls.Add(Me.pnlVersionWarning)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        '
        'ElementHost1
        '
        resources.ApplyResources(Me.ElementHost1, "ElementHost1")
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Child = Me.oQList
        '
        'lblVersionWarning
        '
        Me.lblVersionWarning.AlertStyle = TurningControls.TurningAlertStyle.Alert
        Me.lblVersionWarning.CustomBorderColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblVersionWarning, "lblVersionWarning")
        Me.lblVersionWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblVersionWarning.Icon = TurningControls.TurningIcon.TurningIconEnum.Alert
        Me.lblVersionWarning.Name = "lblVersionWarning"
        '
        'pnlVersionWarning
        '
        Me.pnlVersionWarning.BackColor = System.Drawing.Color.Transparent
        Me.pnlVersionWarning.Controls.Add(Me.pnlWarning)
        resources.ApplyResources(Me.pnlVersionWarning, "pnlVersionWarning")
        Me.pnlVersionWarning.Name = "pnlVersionWarning"
        '
        'pnlWarning
        '
        Me.pnlWarning.BorderColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.pnlWarning.Controls.Add(Me.lblWarning)
        Me.pnlWarning.Controls.Add(Me.pbCaution)
        resources.ApplyResources(Me.pnlWarning, "pnlWarning")
        Me.pnlWarning.DrawCustomBorder = True
        Me.pnlWarning.DrawPill = True
        Me.pnlWarning.FillArea = False
        Me.pnlWarning.Name = "pnlWarning"
        Me.pnlWarning.PillFillColor = System.Drawing.Color.White
        Me.pnlWarning.PillHeight = 8
        Me.pnlWarning.PillText = Nothing
        Me.pnlWarning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWarning
        '
        resources.ApplyResources(Me.lblWarning, "lblWarning")
        Me.lblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblWarning.Name = "lblWarning"
        '
        'pbCaution
        '
        Me.pbCaution.Image = My.Resources.Resources.Caution_icon32
        resources.ApplyResources(Me.pbCaution, "pbCaution")
        Me.pbCaution.Name = "pbCaution"
        Me.pbCaution.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.btnNarratives)
        Me.pnlBottom.Controls.Add(Me.btnStandards)
        Me.pnlBottom.Controls.Add(Me.pnlQuestionToggle)
        Me.pnlBottom.Controls.Add(Me.pnlCloseQuestion)
        Me.pnlBottom.Controls.Add(Me.pnlSaveDock)
        Me.pnlBottom.Controls.Add(Me.pnlCancelDock)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.TabStop = True
        '
        'btnNarratives
        '
        Me.btnNarratives.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNarratives.AntiAlias = False
        Me.btnNarratives.AsHyperlink = False
        Me.btnNarratives.AutoAdjustImageColor = True
        Me.btnNarratives.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnNarratives.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNarratives.ButtonAlpha = 255
        resources.ApplyResources(Me.btnNarratives, "btnNarratives")
        Me.btnNarratives.CornerRadius = 7
        Me.btnNarratives.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnNarratives.DrawBGColor = False
        Me.btnNarratives.DropDownContextMenuStrip = Nothing
        Me.btnNarratives.ForeColor = System.Drawing.Color.Black
        Me.btnNarratives.Highlight = True
        Me.btnNarratives.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNarratives.Image = Nothing
        Me.btnNarratives.Name = "btnNarratives"
        Me.btnNarratives.Selected = False
        Me.btnNarratives.ShowFocus = True
        Me.btnNarratives.Toggleable = False
        Me.btnNarratives.UseDarkStyle = False
        Me.btnNarratives.UseTPStyle = True
        '
        'btnStandards
        '
        Me.btnStandards.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStandards.AntiAlias = False
        Me.btnStandards.AsHyperlink = False
        Me.btnStandards.AutoAdjustImageColor = True
        Me.btnStandards.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnStandards.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStandards.ButtonAlpha = 255
        resources.ApplyResources(Me.btnStandards, "btnStandards")
        Me.btnStandards.CornerRadius = 7
        Me.btnStandards.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnStandards.DrawBGColor = False
        Me.btnStandards.DropDownContextMenuStrip = Nothing
        Me.btnStandards.ForeColor = System.Drawing.Color.Black
        Me.btnStandards.Highlight = True
        Me.btnStandards.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnStandards.Image = Nothing
        Me.btnStandards.Name = "btnStandards"
        Me.btnStandards.Selected = False
        Me.btnStandards.ShowFocus = True
        Me.btnStandards.Toggleable = False
        Me.btnStandards.UseDarkStyle = False
        Me.btnStandards.UseTPStyle = True
        '
        'pnlQuestionToggle
        '
        Me.pnlQuestionToggle.Controls.Add(Me.btnPreviousQuestion)
        Me.pnlQuestionToggle.Controls.Add(Me.btnNextQuestion)
        Me.pnlQuestionToggle.Controls.Add(Me.lblQuestion)
        resources.ApplyResources(Me.pnlQuestionToggle, "pnlQuestionToggle")
        Me.pnlQuestionToggle.Name = "pnlQuestionToggle"
        '
        'btnPreviousQuestion
        '
        Me.btnPreviousQuestion.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnPreviousQuestion, "btnPreviousQuestion")
        Me.btnPreviousQuestion.AntiAlias = False
        Me.btnPreviousQuestion.AsHyperlink = False
        Me.btnPreviousQuestion.AutoAdjustImageColor = True
        Me.btnPreviousQuestion.BackColor = System.Drawing.Color.Transparent
        Me.btnPreviousQuestion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPreviousQuestion.ButtonAlpha = 0
        Me.btnPreviousQuestion.CornerRadius = 7
        Me.btnPreviousQuestion.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnPreviousQuestion.DrawBGColor = False
        Me.btnPreviousQuestion.DropDownContextMenuStrip = Nothing
        Me.btnPreviousQuestion.ForeColor = System.Drawing.Color.Black
        Me.btnPreviousQuestion.Highlight = True
        Me.btnPreviousQuestion.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPreviousQuestion.Image = My.Resources.Resources.previousQuestion
        Me.btnPreviousQuestion.Name = "btnPreviousQuestion"
        Me.btnPreviousQuestion.Selected = False
        Me.btnPreviousQuestion.ShowBorder = False
        Me.btnPreviousQuestion.ShowFocus = True
        Me.btnPreviousQuestion.Toggleable = False
        Me.btnPreviousQuestion.UseDarkStyle = False
        Me.btnPreviousQuestion.UseTPStyle = False
        '
        'btnNextQuestion
        '
        Me.btnNextQuestion.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNextQuestion, "btnNextQuestion")
        Me.btnNextQuestion.AntiAlias = False
        Me.btnNextQuestion.AsHyperlink = False
        Me.btnNextQuestion.AutoAdjustImageColor = True
        Me.btnNextQuestion.BackColor = System.Drawing.Color.Transparent
        Me.btnNextQuestion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNextQuestion.ButtonAlpha = 0
        Me.btnNextQuestion.CornerRadius = 7
        Me.btnNextQuestion.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnNextQuestion.DrawBGColor = False
        Me.btnNextQuestion.DropDownContextMenuStrip = Nothing
        Me.btnNextQuestion.ForeColor = System.Drawing.Color.Black
        Me.btnNextQuestion.Highlight = True
        Me.btnNextQuestion.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNextQuestion.Image = My.Resources.Resources.nextQuestion
        Me.btnNextQuestion.Name = "btnNextQuestion"
        Me.btnNextQuestion.Selected = False
        Me.btnNextQuestion.ShowBorder = False
        Me.btnNextQuestion.ShowFocus = True
        Me.btnNextQuestion.Toggleable = False
        Me.btnNextQuestion.UseDarkStyle = False
        Me.btnNextQuestion.UseTPStyle = False
        '
        'lblQuestion
        '
        resources.ApplyResources(Me.lblQuestion, "lblQuestion")
        Me.lblQuestion.Name = "lblQuestion"
        '
        'pnlCloseQuestion
        '
        Me.pnlCloseQuestion.Controls.Add(Me.btnCloseQuestion)
        resources.ApplyResources(Me.pnlCloseQuestion, "pnlCloseQuestion")
        Me.pnlCloseQuestion.Name = "pnlCloseQuestion"
        '
        'btnCloseQuestion
        '
        Me.btnCloseQuestion.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCloseQuestion, "btnCloseQuestion")
        Me.btnCloseQuestion.AntiAlias = False
        Me.btnCloseQuestion.AsHyperlink = False
        Me.btnCloseQuestion.AutoAdjustImageColor = True
        Me.btnCloseQuestion.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCloseQuestion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCloseQuestion.ButtonAlpha = 255
        Me.btnCloseQuestion.CornerRadius = 7
        Me.btnCloseQuestion.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnCloseQuestion.DrawBGColor = False
        Me.btnCloseQuestion.DropDownContextMenuStrip = Nothing
        Me.btnCloseQuestion.ForeColor = System.Drawing.Color.Black
        Me.btnCloseQuestion.Highlight = True
        Me.btnCloseQuestion.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCloseQuestion.Image = Nothing
        Me.btnCloseQuestion.Name = "btnCloseQuestion"
        Me.btnCloseQuestion.Selected = False
        Me.btnCloseQuestion.ShowFocus = True
        Me.btnCloseQuestion.Toggleable = False
        Me.btnCloseQuestion.UseDarkStyle = False
        Me.btnCloseQuestion.UseTPStyle = True
        '
        'pnlSaveDock
        '
        Me.pnlSaveDock.Controls.Add(Me.btnSaveClose)
        resources.ApplyResources(Me.pnlSaveDock, "pnlSaveDock")
        Me.pnlSaveDock.Name = "pnlSaveDock"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveClose, "btnSaveClose")
        Me.btnSaveClose.AntiAlias = False
        Me.btnSaveClose.AsHyperlink = False
        Me.btnSaveClose.AutoAdjustImageColor = True
        Me.btnSaveClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSaveClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveClose.ButtonAlpha = 255
        Me.btnSaveClose.CornerRadius = 7
        Me.btnSaveClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnSaveClose.DrawBGColor = False
        Me.btnSaveClose.DropDownContextMenuStrip = Nothing
        Me.btnSaveClose.ForeColor = System.Drawing.Color.Black
        Me.btnSaveClose.Highlight = True
        Me.btnSaveClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveClose.Image = Nothing
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Selected = False
        Me.btnSaveClose.ShowFocus = True
        Me.btnSaveClose.Toggleable = False
        Me.btnSaveClose.UseDarkStyle = False
        Me.btnSaveClose.UseTPStyle = True
        '
        'pnlCancelDock
        '
        Me.pnlCancelDock.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlCancelDock, "pnlCancelDock")
        Me.pnlCancelDock.Name = "pnlCancelDock"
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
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
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.pnlNameContainer)
        Me.pnlTop.Controls.Add(Me.btnScreenshot)
        Me.pnlTop.Controls.Add(Me.btnChart)
        Me.pnlTop.Controls.Add(Me.btnSave)
        Me.pnlTop.Controls.Add(Me.btnPrint)
        Me.pnlTop.Controls.Add(Me.btnVersions)
        Me.pnlTop.Controls.Add(Me.btnEdit)
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'pnlNameContainer
        '
        Me.pnlNameContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlNameContainer.Controls.Add(Me.pnlVerticalBar)
        Me.pnlNameContainer.Controls.Add(Me.lblName)
        resources.ApplyResources(Me.pnlNameContainer, "pnlNameContainer")
        Me.pnlNameContainer.Name = "pnlNameContainer"
        '
        'pnlVerticalBar
        '
        Me.pnlVerticalBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        resources.ApplyResources(Me.pnlVerticalBar, "pnlVerticalBar")
        Me.pnlVerticalBar.Name = "pnlVerticalBar"
        '
        'btnScreenshot
        '
        Me.btnScreenshot.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.btnScreenshot.AntiAlias = False
        Me.btnScreenshot.AsHyperlink = False
        Me.btnScreenshot.AutoAdjustImageColor = True
        Me.btnScreenshot.BackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScreenshot.ButtonAlpha = 0
        resources.ApplyResources(Me.btnScreenshot, "btnScreenshot")
        Me.btnScreenshot.CornerRadius = 5
        Me.btnScreenshot.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnScreenshot.DrawBGColor = False
        Me.btnScreenshot.DropDownContextMenuStrip = Nothing
        Me.btnScreenshot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnScreenshot.Highlight = True
        Me.btnScreenshot.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnScreenshot.Image = My.Resources.Resources.Screenshot
        Me.btnScreenshot.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnScreenshot.Name = "btnScreenshot"
        Me.btnScreenshot.Selected = False
        Me.btnScreenshot.ShowBorder = False
        Me.btnScreenshot.ShowFocus = True
        Me.btnScreenshot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnScreenshot.Toggleable = True
        Me.btnScreenshot.UseDarkStyle = False
        Me.btnScreenshot.UseTPStyle = False
        '
        'btnChart
        '
        Me.btnChart.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.btnChart.AntiAlias = False
        Me.btnChart.AsHyperlink = False
        Me.btnChart.AutoAdjustImageColor = True
        Me.btnChart.BackColor = System.Drawing.Color.Transparent
        Me.btnChart.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnChart.ButtonAlpha = 0
        resources.ApplyResources(Me.btnChart, "btnChart")
        Me.btnChart.CornerRadius = 5
        Me.btnChart.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnChart.DrawBGColor = False
        Me.btnChart.DropDownContextMenuStrip = Nothing
        Me.btnChart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnChart.Highlight = True
        Me.btnChart.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnChart.Image = My.Resources.Resources.Chart
        Me.btnChart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnChart.Name = "btnChart"
        Me.btnChart.Selected = False
        Me.btnChart.ShowBorder = False
        Me.btnChart.ShowFocus = True
        Me.btnChart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnChart.Toggleable = True
        Me.btnChart.UseDarkStyle = False
        Me.btnChart.UseTPStyle = False
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.AntiAlias = False
        Me.btnSave.AsHyperlink = False
        Me.btnSave.AutoAdjustImageColor = True
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ButtonAlpha = 0
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.CornerRadius = 5
        Me.btnSave.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnSave.DrawBGColor = False
        Me.btnSave.DropDownContextMenuStrip = Nothing
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnSave.Highlight = True
        Me.btnSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Selected = False
        Me.btnSave.ShowBorder = False
        Me.btnSave.ShowFocus = True
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.Toggleable = False
        Me.btnSave.UseDarkStyle = False
        Me.btnSave.UseTPStyle = False
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 0
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.CornerRadius = 5
        Me.btnPrint.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Nothing
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnPrint.Highlight = True
        Me.btnPrint.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrint.Image = My.Resources.Resources.Print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Selected = False
        Me.btnPrint.ShowBorder = False
        Me.btnPrint.ShowFocus = True
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Toggleable = False
        Me.btnPrint.UseDarkStyle = False
        Me.btnPrint.UseTPStyle = False
        '
        'btnVersions
        '
        Me.btnVersions.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnVersions.AntiAlias = False
        Me.btnVersions.AsHyperlink = False
        Me.btnVersions.AutoAdjustImageColor = True
        Me.btnVersions.BackColor = System.Drawing.Color.Transparent
        Me.btnVersions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnVersions.ButtonAlpha = 0
        resources.ApplyResources(Me.btnVersions, "btnVersions")
        Me.btnVersions.ContextMenuStrip = Me.mnuVersions
        Me.btnVersions.CornerRadius = 5
        Me.btnVersions.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnVersions.DisplayMenuArrow = TTUI.Common.MenuArrow.Dropdown
        Me.btnVersions.DrawBGColor = False
        Me.btnVersions.DropDownContextMenuStrip = Me.mnuVersions
        Me.btnVersions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnVersions.Highlight = True
        Me.btnVersions.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnVersions.Image = My.Resources.Resources.Version
        Me.btnVersions.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnVersions.Name = "btnVersions"
        Me.btnVersions.Selected = False
        Me.btnVersions.ShowBorder = False
        Me.btnVersions.ShowFocus = True
        Me.btnVersions.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVersions.Toggleable = False
        Me.btnVersions.UseDarkStyle = False
        Me.btnVersions.UseTPStyle = False
        '
        'btnEdit
        '
        Me.btnEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnEdit.AntiAlias = False
        Me.btnEdit.AsHyperlink = False
        Me.btnEdit.AutoAdjustImageColor = True
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEdit.ButtonAlpha = 0
        resources.ApplyResources(Me.btnEdit, "btnEdit")
        Me.btnEdit.ContextMenuStrip = Me.mnuQuestion
        Me.btnEdit.CornerRadius = 5
        Me.btnEdit.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnEdit.DisplayMenuArrow = TTUI.Common.MenuArrow.Dropdown
        Me.btnEdit.DrawBGColor = False
        Me.btnEdit.DropDownContextMenuStrip = Me.mnuQuestion
        Me.btnEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnEdit.Highlight = True
        Me.btnEdit.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEdit.Image = My.Resources.Resources.Question
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Selected = False
        Me.btnEdit.ShowBorder = False
        Me.btnEdit.ShowFocus = True
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.Toggleable = False
        Me.btnEdit.UseDarkStyle = False
        Me.btnEdit.UseTPStyle = False
        '
        'pnlVersionContainer
        '
        Me.pnlVersionContainer.Controls.Add(Me.cboVersion)
        resources.ApplyResources(Me.pnlVersionContainer, "pnlVersionContainer")
        Me.pnlVersionContainer.Name = "pnlVersionContainer"
        '
        'pnlBaseTop
        '
        Me.pnlBaseTop.Controls.Add(Me.pnlVersionContainer)
        Me.pnlBaseTop.Controls.Add(Me.pnlTop)
        Me.pnlBaseTop.Controls.Add(Me.pnlNewTop)
        resources.ApplyResources(Me.pnlBaseTop, "pnlBaseTop")
        Me.pnlBaseTop.Name = "pnlBaseTop"
        '
        'pnlNewTop
        '
        Me.pnlNewTop.Controls.Add(Me.pnlButtons)
        Me.pnlNewTop.Controls.Add(Me.lblName2)
        resources.ApplyResources(Me.pnlNewTop, "pnlNewTop")
        Me.pnlNewTop.Name = "pnlNewTop"
        '
        'pnlButtons
        '
        resources.ApplyResources(Me.pnlButtons, "pnlButtons")
        Me.pnlButtons.Controls.Add(Me.btnEdit2)
        Me.pnlButtons.Controls.Add(Me.btnVersions2)
        Me.pnlButtons.Controls.Add(Me.btnPrint2)
        Me.pnlButtons.Controls.Add(Me.btnChart2)
        Me.pnlButtons.Controls.Add(Me.btnScreenshot2)
        Me.pnlButtons.Name = "pnlButtons"
        '
        'btnEdit2
        '
        resources.ApplyResources(Me.btnEdit2, "btnEdit2")
        Me.btnEdit2.ButtonStyle = TurningControls.TurningButtonStyle.NewAppButtonStyle
        Me.btnEdit2.ContextMenuStrip = Me.mnuQuestion
        Me.btnEdit2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnEdit2.Icon = TurningControls.TurningIcon.TurningIconEnum.Edit
        Me.btnEdit2.Name = "btnEdit2"
        Me.btnEdit2.UseVisualStyleBackColor = True
        '
        'btnVersions2
        '
        resources.ApplyResources(Me.btnVersions2, "btnVersions2")
        Me.btnVersions2.ButtonStyle = TurningControls.TurningButtonStyle.NewAppButtonStyle
        Me.btnVersions2.ContextMenuStrip = Me.mnuVersions
        Me.btnVersions2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnVersions2.Icon = TurningControls.TurningIcon.TurningIconEnum.Versions
        Me.btnVersions2.Name = "btnVersions2"
        Me.btnVersions2.UseVisualStyleBackColor = True
        '
        'btnPrint2
        '
        resources.ApplyResources(Me.btnPrint2, "btnPrint2")
        Me.btnPrint2.ButtonStyle = TurningControls.TurningButtonStyle.NewAppButtonStyle
        Me.btnPrint2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrint2.Icon = TurningControls.TurningIcon.TurningIconEnum.Print
        Me.btnPrint2.Name = "btnPrint2"
        Me.btnPrint2.UseVisualStyleBackColor = True
        '
        'btnChart2
        '
        resources.ApplyResources(Me.btnChart2, "btnChart2")
        Me.btnChart2.ButtonStyle = TurningControls.TurningButtonStyle.NewAppButtonStyle
        Me.btnChart2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnChart2.Icon = TurningControls.TurningIcon.TurningIconEnum.Chart
        Me.btnChart2.Name = "btnChart2"
        Me.btnChart2.UseVisualStyleBackColor = True
        '
        'btnScreenshot2
        '
        resources.ApplyResources(Me.btnScreenshot2, "btnScreenshot2")
        Me.btnScreenshot2.ButtonStyle = TurningControls.TurningButtonStyle.NewAppButtonStyle
        Me.btnScreenshot2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnScreenshot2.Icon = TurningControls.TurningIcon.TurningIconEnum.Screenshot
        Me.btnScreenshot2.Name = "btnScreenshot2"
        Me.btnScreenshot2.UseVisualStyleBackColor = True
        '
        'lblName2
        '
        resources.ApplyResources(Me.lblName2, "lblName2")
        Me.lblName2.AutoEllipsis = True
        Me.lblName2.Name = "lblName2"
        '
        'pnlQuestionSettings
        '
        resources.ApplyResources(Me.pnlQuestionSettings, "pnlQuestionSettings")
        Me.pnlQuestionSettings.BackColor = System.Drawing.Color.Transparent
        Me.pnlQuestionSettings.BorderColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(142, Byte), Integer))
        Me.pnlQuestionSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQuestionSettings.Controls.Add(Me.ucQuestionSettings)
        Me.pnlQuestionSettings.DrawCustomBorder = False
        Me.pnlQuestionSettings.DrawPill = True
        Me.pnlQuestionSettings.FillArea = False
        Me.pnlQuestionSettings.Name = "pnlQuestionSettings"
        Me.pnlQuestionSettings.PillFillColor = System.Drawing.Color.White
        Me.pnlQuestionSettings.PillHeight = 8
        Me.pnlQuestionSettings.PillText = Nothing
        Me.pnlQuestionSettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ucQuestionSettings
        '
        resources.ApplyResources(Me.ucQuestionSettings, "ucQuestionSettings")
        Me.ucQuestionSettings.BackColor = System.Drawing.Color.Transparent
        Me.ucQuestionSettings.GroupingOptionsExpanded = True
        Me.ucQuestionSettings.HasTransition = True
        Me.ucQuestionSettings.InTurningPoint = False
        Me.ucQuestionSettings.IsInSessionEditor = False
        Me.ucQuestionSettings.IsOffice2007 = False
        Me.ucQuestionSettings.Name = "ucQuestionSettings"
        Me.ucQuestionSettings.Narratives = Nothing
        Me.ucQuestionSettings.PollingOptionsExpanded = False
        Me.ucQuestionSettings.QuestionOptionsExpanded = True
        Me.ucQuestionSettings.ScoringOptionsExpanded = False
        '
        'frmQuestionListEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlQuestionSettings)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlBaseTop)
        Me.KeyPreview = True
        Me.Name = "frmQuestionListEditor"
        Me.pnlEditor.ResumeLayout(False)
        Me.pnlExpandedBlade.ResumeLayout(False)
        Me.pnlExpandedBlade.PerformLayout()
        CType(Me.pbIsGrouped, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHasStandards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuQuestion.ResumeLayout(False)
        Me.mnuVersions.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlVersionWarning.ResumeLayout(False)
        Me.pnlWarning.ResumeLayout(False)
        CType(Me.pbCaution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlQuestionToggle.ResumeLayout(False)
        Me.pnlCloseQuestion.ResumeLayout(False)
        Me.pnlSaveDock.ResumeLayout(False)
        Me.pnlCancelDock.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlNameContainer.ResumeLayout(False)
        Me.pnlVersionContainer.ResumeLayout(False)
        Me.pnlBaseTop.ResumeLayout(False)
        Me.pnlNewTop.ResumeLayout(False)
        Me.pnlNewTop.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.pnlQuestionSettings.ResumeLayout(False)
        Me.pnlQuestionSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ElementHost1 As Integration.ElementHost
    Friend WithEvents lblName As Label
    Friend WithEvents cboVersion As ComboBox
    Friend WithEvents pnlEditor As Panel
    Friend WithEvents btnPin As Button
    Friend WithEvents btnEdit As TTUI.TTButton
    Friend WithEvents mnuQuestion As ContextMenuStrip
    Friend WithEvents mnuQuestionAdd As ToolStripMenuItem
    Friend WithEvents mnuQuestionDuplicate As ToolStripMenuItem
    Friend WithEvents mnuQuestionDelete As ToolStripMenuItem
    Friend WithEvents ucQuestionSettings As TTUserControls.TTQuestionSettings
    Friend WithEvents btnVersions As TTUI.TTButton
    Friend WithEvents mnuVersions As ContextMenuStrip
    Friend WithEvents mnuVersionsAdd As ToolStripMenuItem
    Friend WithEvents mnuVersionsRename As ToolStripMenuItem
    Friend WithEvents mnuVersionsDelete As ToolStripMenuItem
    Friend WithEvents cboQuestions As ComboBox
    Friend WithEvents pnlMain As Panel
    Friend WithEvents mnuVersionsEdit As ToolStripMenuItem
    Friend WithEvents pbHasStandards As PictureBox
    Friend WithEvents pbIsGrouped As PictureBox
    Friend WithEvents lblQuestionNum As Label
    Friend WithEvents pnlBottom As Panel
    Friend WithEvents pnlTop As Panel
    Friend WithEvents btnStandards As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSaveClose As TTUI.TTButton
    Friend WithEvents pnlVerticalBar As Panel
    Friend WithEvents pnlQuestionSettings As TTUI.TTPanel
    Friend oQList As QuestionListControl
    Friend WithEvents pnlVersionWarning As Panel
    Friend WithEvents pnlWarning As TTUI.TTPanel
    Friend WithEvents pbCaution As PictureBox
    Friend WithEvents lblWarning As Label
    Friend WithEvents pnlExpandedBlade As TTUI.TTPanel
    Friend WithEvents btnPreview As Button
    Friend WithEvents pnlNameContainer As Panel
    Friend WithEvents pnlVersionContainer As Panel
    Friend WithEvents btnScreenshot As TTUI.TTButton
    Friend WithEvents btnChart As TTUI.TTButton
    Friend WithEvents mnuImport As ToolStripMenuItem
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents btnSave As TTUI.TTButton
    Friend WithEvents btnPreviousQuestion As TTUI.TTButton
    Friend WithEvents btnNextQuestion As TTUI.TTButton
    Friend WithEvents pnlQuestionToggle As Panel
    Friend WithEvents pnlCancelDock As Panel
    Friend WithEvents pnlSaveDock As Panel
    Friend WithEvents lblQuestion As Label
    Friend WithEvents pnlCloseQuestion As Panel
    Friend WithEvents btnCloseQuestion As TTUI.TTButton
    Friend WithEvents mnuUpdateQuestionListPreferences As ToolStripMenuItem
    Friend WithEvents pnlBaseTop As Panel
    Friend WithEvents pnlNewTop As Panel
    Friend WithEvents pnlButtons As Panel
    Friend WithEvents btnScreenshot2 As TurningControls.ToggleButton
    Friend WithEvents btnChart2 As TurningControls.ToggleButton
    Friend WithEvents btnPrint2 As TurningControls.StandardButton
    Friend WithEvents btnVersions2 As TurningControls.StandardButton
    Friend WithEvents btnEdit2 As TurningControls.StandardButton
    Friend WithEvents lblName2 As Label
    Friend WithEvents lblVersionWarning As TurningControls.AlertLabel
    Friend WithEvents btnNarratives As TTUI.TTButton
    Friend WithEvents lblNarrativeBlade As Label
    Friend WithEvents pnlWebEditor As Panel
    Friend WithEvents mnuQuestionListWizard As ToolStripMenuItem
End Class
End Namespace
