Namespace ValraRo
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
        Me.lblName = New System.Windows.Forms.Label()
        Me.cboVersion = New System.Windows.Forms.ComboBox()
        Me.pnlEditor = New System.Windows.Forms.Panel()
        Me.pnlExpandedBlade = New TTUI.TTPanel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnPin = New System.Windows.Forms.Button()
        Me.pbIsGrouped = New System.Windows.Forms.PictureBox()
        Me.lblQuestionNum = New System.Windows.Forms.Label()
        Me.pbHasStandards = New System.Windows.Forms.PictureBox()
        Me.cboQuestions = New System.Windows.Forms.ComboBox()
        Me.oEditor = New ValraRo.TTHTMLEditor()
        Me.mnuQuestion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuQuestionAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuestionDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuestionDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuVersionsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersionsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersionsRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVersionsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.oQList = New ValraRo.QuestionList()
        Me.pnlVersionWarning = New System.Windows.Forms.Panel()
        Me.pnlWarning = New TTUI.TTPanel()
        Me.pbCaution = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnStandards = New TTUI.TTButton()
        Me.pnlQuestionToggle = New System.Windows.Forms.Panel()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.btnPreviousQuestion = New TTUI.TTButton()
        Me.btnNextQuestion = New TTUI.TTButton()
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
        Me.pnlVersionContainer = New System.Windows.Forms.Panel()
        Me.btnSave = New TTUI.TTButton()
        Me.btnPrint = New TTUI.TTButton()
        Me.btnVersions = New TTUI.TTButton()
        Me.btnEdit = New TTUI.TTButton()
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
        Me.pnlQuestionSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(35, 19)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(334, 23)
        Me.lblName.TabIndex = 3
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboVersion
        '
        Me.cboVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersion.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVersion.FormattingEnabled = True
        Me.cboVersion.Location = New System.Drawing.Point(8, 21)
        Me.cboVersion.Name = "cboVersion"
        Me.cboVersion.Size = New System.Drawing.Size(134, 22)
        Me.cboVersion.TabIndex = 5
        '
        'pnlEditor
        '
        Me.pnlEditor.BackColor = System.Drawing.Color.White
        Me.pnlEditor.Controls.Add(Me.pnlExpandedBlade)
        Me.pnlEditor.Controls.Add(Me.oEditor)
        Me.pnlEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditor.Location = New System.Drawing.Point(0, 0)
        Me.pnlEditor.Name = "pnlEditor"
        Me.pnlEditor.Size = New System.Drawing.Size(766, 359)
        Me.pnlEditor.TabIndex = 7
        Me.pnlEditor.Visible = False
        '
        'pnlExpandedBlade
        '
        Me.pnlExpandedBlade.BackgroundImage = My.Resources.Resources.ExpandedBladeBackground
        Me.pnlExpandedBlade.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlExpandedBlade.BorderColor = System.Drawing.Color.FromArgb(CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.pnlExpandedBlade.Controls.Add(Me.btnPreview)
        Me.pnlExpandedBlade.Controls.Add(Me.btnPin)
        Me.pnlExpandedBlade.Controls.Add(Me.pbIsGrouped)
        Me.pnlExpandedBlade.Controls.Add(Me.lblQuestionNum)
        Me.pnlExpandedBlade.Controls.Add(Me.pbHasStandards)
        Me.pnlExpandedBlade.Controls.Add(Me.cboQuestions)
        Me.pnlExpandedBlade.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExpandedBlade.DrawCustomBorder = True
        Me.pnlExpandedBlade.DrawPill = True
        Me.pnlExpandedBlade.FillArea = False
        Me.pnlExpandedBlade.Location = New System.Drawing.Point(0, 0)
        Me.pnlExpandedBlade.Name = "pnlExpandedBlade"
        Me.pnlExpandedBlade.PillFillColor = System.Drawing.Color.White
        Me.pnlExpandedBlade.PillHeight = 8
        Me.pnlExpandedBlade.PillText = Nothing
        Me.pnlExpandedBlade.Size = New System.Drawing.Size(766, 40)
        Me.pnlExpandedBlade.TabIndex = 8
        Me.pnlExpandedBlade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.BackgroundImage = My.Resources.Resources.PreviewIcon
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnPreview.Location = New System.Drawing.Point(690, 9)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(24, 22)
        Me.btnPreview.TabIndex = 8
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnPin
        '
        Me.btnPin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPin.Image = My.Resources.Resources.CloseEditQuestion
        Me.btnPin.Location = New System.Drawing.Point(720, 9)
        Me.btnPin.Name = "btnPin"
        Me.btnPin.Size = New System.Drawing.Size(24, 22)
        Me.btnPin.TabIndex = 3
        Me.btnPin.UseVisualStyleBackColor = True
        '
        'pbIsGrouped
        '
        Me.pbIsGrouped.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbIsGrouped.BackColor = System.Drawing.Color.Transparent
        Me.pbIsGrouped.Image = My.Resources.Resources.passages_16
        Me.pbIsGrouped.Location = New System.Drawing.Point(652, 13)
        Me.pbIsGrouped.Name = "pbIsGrouped"
        Me.pbIsGrouped.Size = New System.Drawing.Size(16, 16)
        Me.pbIsGrouped.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbIsGrouped.TabIndex = 6
        Me.pbIsGrouped.TabStop = False
        Me.pbIsGrouped.Visible = False
        '
        'lblQuestionNum
        '
        Me.lblQuestionNum.AutoSize = True
        Me.lblQuestionNum.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionNum.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionNum.Location = New System.Drawing.Point(13, 14)
        Me.lblQuestionNum.Name = "lblQuestionNum"
        Me.lblQuestionNum.Size = New System.Drawing.Size(19, 14)
        Me.lblQuestionNum.TabIndex = 7
        Me.lblQuestionNum.Text = "1."
        '
        'pbHasStandards
        '
        Me.pbHasStandards.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbHasStandards.BackColor = System.Drawing.Color.Transparent
        Me.pbHasStandards.Image = My.Resources.Resources.standard_16
        Me.pbHasStandards.Location = New System.Drawing.Point(634, 13)
        Me.pbHasStandards.Name = "pbHasStandards"
        Me.pbHasStandards.Size = New System.Drawing.Size(16, 16)
        Me.pbHasStandards.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbHasStandards.TabIndex = 5
        Me.pbHasStandards.TabStop = False
        Me.pbHasStandards.Visible = False
        '
        'cboQuestions
        '
        Me.cboQuestions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQuestions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQuestions.FormattingEnabled = True
        Me.cboQuestions.Location = New System.Drawing.Point(54, 10)
        Me.cboQuestions.Name = "cboQuestions"
        Me.cboQuestions.Size = New System.Drawing.Size(574, 21)
        Me.cboQuestions.TabIndex = 4
        '
        'oEditor
        '
        Me.oEditor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oEditor.BackColor = System.Drawing.Color.Transparent
        Me.oEditor.IsSessionEditor = False
        Me.oEditor.Location = New System.Drawing.Point(0, 38)
        Me.oEditor.Name = "oEditor"
        Me.oEditor.Size = New System.Drawing.Size(766, 322)
        Me.oEditor.TabIndex = 6
        '
        'mnuQuestion
        '
        Me.mnuQuestion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuQuestionAdd, Me.mnuQuestionDuplicate, Me.mnuQuestionDelete, Me.mnuImport})
        Me.mnuQuestion.Name = "mnuEdit"
        Me.mnuQuestion.Size = New System.Drawing.Size(167, 92)
        '
        'mnuQuestionAdd
        '
        Me.mnuQuestionAdd.Name = "mnuQuestionAdd"
        Me.mnuQuestionAdd.ShortcutKeyDisplayString = "Ctrl+N"
        Me.mnuQuestionAdd.Size = New System.Drawing.Size(166, 22)
        Me.mnuQuestionAdd.Text = "Add"
        '
        'mnuQuestionDelete
        '
        Me.mnuQuestionDelete.Name = "mnuQuestionDelete"
        Me.mnuQuestionDelete.ShortcutKeyDisplayString = "Del"
        Me.mnuQuestionDelete.Size = New System.Drawing.Size(166, 22)
        Me.mnuQuestionDelete.Text = "Delete"
        '
        'mnuQuestionDuplicate
        '
        Me.mnuQuestionDuplicate.Name = "mnuQuestionDuplicate"
        Me.mnuQuestionDuplicate.ShortcutKeyDisplayString = "Ctrl+D"
        Me.mnuQuestionDuplicate.Size = New System.Drawing.Size(166, 22)
        Me.mnuQuestionDuplicate.Text = "Duplicate"
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(166, 22)
        Me.mnuImport.Text = "Import"
        '
        'mnuVersions
        '
        Me.mnuVersions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVersionsAdd, Me.mnuVersionsEdit, Me.mnuVersionsRename, Me.mnuVersionsDelete})
        Me.mnuVersions.Name = "mnuVersions"
        Me.mnuVersions.Size = New System.Drawing.Size(118, 92)
        '
        'mnuVersionsAdd
        '
        Me.mnuVersionsAdd.Name = "mnuVersionsAdd"
        Me.mnuVersionsAdd.Size = New System.Drawing.Size(117, 22)
        Me.mnuVersionsAdd.Text = "Add"
        '
        'mnuVersionsEdit
        '
        Me.mnuVersionsEdit.Name = "mnuVersionsEdit"
        Me.mnuVersionsEdit.Size = New System.Drawing.Size(117, 22)
        Me.mnuVersionsEdit.Text = "Edit"
        '
        'mnuVersionsRename
        '
        Me.mnuVersionsRename.Name = "mnuVersionsRename"
        Me.mnuVersionsRename.Size = New System.Drawing.Size(117, 22)
        Me.mnuVersionsRename.Text = "Rename"
        '
        'mnuVersionsDelete
        '
        Me.mnuVersionsDelete.Name = "mnuVersionsDelete"
        Me.mnuVersionsDelete.Size = New System.Drawing.Size(117, 22)
        Me.mnuVersionsDelete.Text = "Delete"
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.pnlEditor)
        Me.pnlMain.Controls.Add(Me.ElementHost1)
        Me.pnlMain.Controls.Add(Me.pnlVersionWarning)
        Me.pnlMain.Location = New System.Drawing.Point(-1, 71)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(768, 402)
        Me.pnlMain.TabIndex = 16
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(766, 359)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.oQList
        '
        'pnlVersionWarning
        '
        Me.pnlVersionWarning.BackColor = System.Drawing.Color.Transparent
        Me.pnlVersionWarning.Controls.Add(Me.pnlWarning)
        Me.pnlVersionWarning.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlVersionWarning.Location = New System.Drawing.Point(0, 359)
        Me.pnlVersionWarning.Name = "pnlVersionWarning"
        Me.pnlVersionWarning.Size = New System.Drawing.Size(766, 41)
        Me.pnlVersionWarning.TabIndex = 7
        Me.pnlVersionWarning.Visible = False
        '
        'pnlWarning
        '
        Me.pnlWarning.BorderColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.pnlWarning.Controls.Add(Me.pbCaution)
        Me.pnlWarning.Controls.Add(Me.lblWarning)
        Me.pnlWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWarning.DrawCustomBorder = True
        Me.pnlWarning.DrawPill = True
        Me.pnlWarning.FillArea = False
        Me.pnlWarning.Location = New System.Drawing.Point(0, 0)
        Me.pnlWarning.Name = "pnlWarning"
        Me.pnlWarning.PillFillColor = System.Drawing.Color.White
        Me.pnlWarning.PillHeight = 8
        Me.pnlWarning.PillText = Nothing
        Me.pnlWarning.Size = New System.Drawing.Size(766, 41)
        Me.pnlWarning.TabIndex = 0
        Me.pnlWarning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbCaution
        '
        Me.pbCaution.Image = My.Resources.Resources.Caution_icon32
        Me.pbCaution.Location = New System.Drawing.Point(21, 5)
        Me.pbCaution.Name = "pbCaution"
        Me.pbCaution.Size = New System.Drawing.Size(45, 33)
        Me.pbCaution.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbCaution.TabIndex = 1
        Me.pbCaution.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWarning.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblWarning.Location = New System.Drawing.Point(65, 8)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(680, 29)
        Me.lblWarning.TabIndex = 0
        Me.lblWarning.Text = "Caution: Edits made may affect connected questions in all versions."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.btnStandards)
        Me.pnlBottom.Controls.Add(Me.pnlQuestionToggle)
        Me.pnlBottom.Controls.Add(Me.pnlCloseQuestion)
        Me.pnlBottom.Controls.Add(Me.pnlSaveDock)
        Me.pnlBottom.Controls.Add(Me.pnlCancelDock)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 471)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(978, 43)
        Me.pnlBottom.TabIndex = 17
        '
        'btnStandards
        '
        Me.btnStandards.AntiAlias = False
        Me.btnStandards.AsHyperlink = False
        Me.btnStandards.AutoAdjustImageColor = True
        Me.btnStandards.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnStandards.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStandards.ButtonAlpha = 255
        Me.btnStandards.ButtonText = "Standards"
        Me.btnStandards.CornerRadius = 7
        Me.btnStandards.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnStandards.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnStandards.DrawBGColor = False
        Me.btnStandards.DropDownContextMenuStrip = Nothing
        Me.btnStandards.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandards.ForeColor = System.Drawing.Color.Black
        Me.btnStandards.Highlight = True
        Me.btnStandards.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnStandards.Image = Nothing
        Me.btnStandards.Location = New System.Drawing.Point(16, 10)
        Me.btnStandards.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnStandards.Name = "btnStandards"
        Me.btnStandards.Selected = False
        Me.btnStandards.ShowFocus = True
        Me.btnStandards.Size = New System.Drawing.Size(120, 22)
        Me.btnStandards.TabIndex = 33
        Me.btnStandards.Toggleable = False
        Me.btnStandards.UseDarkStyle = False
        Me.btnStandards.UseTPStyle = True
        '
        'pnlQuestionToggle
        '
        Me.pnlQuestionToggle.Controls.Add(Me.lblQuestion)
        Me.pnlQuestionToggle.Controls.Add(Me.btnPreviousQuestion)
        Me.pnlQuestionToggle.Controls.Add(Me.btnNextQuestion)
        Me.pnlQuestionToggle.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlQuestionToggle.Location = New System.Drawing.Point(424, 0)
        Me.pnlQuestionToggle.Name = "pnlQuestionToggle"
        Me.pnlQuestionToggle.Size = New System.Drawing.Size(137, 41)
        Me.pnlQuestionToggle.TabIndex = 39
        Me.pnlQuestionToggle.Visible = False
        '
        'lblQuestion
        '
        Me.lblQuestion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQuestion.AutoSize = True
        Me.lblQuestion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestion.Location = New System.Drawing.Point(39, 15)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(57, 13)
        Me.lblQuestion.TabIndex = 38
        Me.lblQuestion.Text = "Question"
        '
        'btnPreviousQuestion
        '
        Me.btnPreviousQuestion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviousQuestion.AntiAlias = False
        Me.btnPreviousQuestion.AsHyperlink = False
        Me.btnPreviousQuestion.AutoAdjustImageColor = True
        Me.btnPreviousQuestion.BackColor = System.Drawing.Color.Transparent
        Me.btnPreviousQuestion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPreviousQuestion.ButtonAlpha = 0
        Me.btnPreviousQuestion.ButtonText = ""
        Me.btnPreviousQuestion.CornerRadius = 7
        Me.btnPreviousQuestion.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnPreviousQuestion.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnPreviousQuestion.DrawBGColor = False
        Me.btnPreviousQuestion.DropDownContextMenuStrip = Nothing
        Me.btnPreviousQuestion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviousQuestion.ForeColor = System.Drawing.Color.Black
        Me.btnPreviousQuestion.Highlight = True
        Me.btnPreviousQuestion.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPreviousQuestion.Image = My.Resources.Resources.previousQuestion
        Me.btnPreviousQuestion.Location = New System.Drawing.Point(7, 11)
        Me.btnPreviousQuestion.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPreviousQuestion.Name = "btnPreviousQuestion"
        Me.btnPreviousQuestion.Selected = False
        Me.btnPreviousQuestion.ShowBorder = False
        Me.btnPreviousQuestion.ShowFocus = True
        Me.btnPreviousQuestion.Size = New System.Drawing.Size(20, 22)
        Me.btnPreviousQuestion.TabIndex = 37
        Me.btnPreviousQuestion.Toggleable = False
        Me.btnPreviousQuestion.UseDarkStyle = False
        Me.btnPreviousQuestion.UseTPStyle = False
        '
        'btnNextQuestion
        '
        Me.btnNextQuestion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNextQuestion.AntiAlias = False
        Me.btnNextQuestion.AsHyperlink = False
        Me.btnNextQuestion.AutoAdjustImageColor = True
        Me.btnNextQuestion.BackColor = System.Drawing.Color.Transparent
        Me.btnNextQuestion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNextQuestion.ButtonAlpha = 0
        Me.btnNextQuestion.ButtonText = ""
        Me.btnNextQuestion.CornerRadius = 7
        Me.btnNextQuestion.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnNextQuestion.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnNextQuestion.DrawBGColor = False
        Me.btnNextQuestion.DropDownContextMenuStrip = Nothing
        Me.btnNextQuestion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextQuestion.ForeColor = System.Drawing.Color.Black
        Me.btnNextQuestion.Highlight = True
        Me.btnNextQuestion.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNextQuestion.Image = My.Resources.Resources.nextQuestion
        Me.btnNextQuestion.Location = New System.Drawing.Point(105, 11)
        Me.btnNextQuestion.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnNextQuestion.Name = "btnNextQuestion"
        Me.btnNextQuestion.Selected = False
        Me.btnNextQuestion.ShowBorder = False
        Me.btnNextQuestion.ShowFocus = True
        Me.btnNextQuestion.Size = New System.Drawing.Size(20, 22)
        Me.btnNextQuestion.TabIndex = 36
        Me.btnNextQuestion.Toggleable = False
        Me.btnNextQuestion.UseDarkStyle = False
        Me.btnNextQuestion.UseTPStyle = False
        '
        'pnlCloseQuestion
        '
        Me.pnlCloseQuestion.Controls.Add(Me.btnCloseQuestion)
        Me.pnlCloseQuestion.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCloseQuestion.Location = New System.Drawing.Point(561, 0)
        Me.pnlCloseQuestion.Name = "pnlCloseQuestion"
        Me.pnlCloseQuestion.Size = New System.Drawing.Size(133, 41)
        Me.pnlCloseQuestion.TabIndex = 40
        Me.pnlCloseQuestion.Visible = False
        '
        'btnCloseQuestion
        '
        Me.btnCloseQuestion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseQuestion.AntiAlias = False
        Me.btnCloseQuestion.AsHyperlink = False
        Me.btnCloseQuestion.AutoAdjustImageColor = True
        Me.btnCloseQuestion.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCloseQuestion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCloseQuestion.ButtonAlpha = 255
        Me.btnCloseQuestion.ButtonText = "Close"
        Me.btnCloseQuestion.CornerRadius = 7
        Me.btnCloseQuestion.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnCloseQuestion.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCloseQuestion.DrawBGColor = False
        Me.btnCloseQuestion.DropDownContextMenuStrip = Nothing
        Me.btnCloseQuestion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseQuestion.ForeColor = System.Drawing.Color.Black
        Me.btnCloseQuestion.Highlight = True
        Me.btnCloseQuestion.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCloseQuestion.Image = Nothing
        Me.btnCloseQuestion.Location = New System.Drawing.Point(5, 11)
        Me.btnCloseQuestion.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCloseQuestion.Name = "btnCloseQuestion"
        Me.btnCloseQuestion.Selected = False
        Me.btnCloseQuestion.ShowFocus = True
        Me.btnCloseQuestion.Size = New System.Drawing.Size(109, 22)
        Me.btnCloseQuestion.TabIndex = 35
        Me.btnCloseQuestion.Toggleable = False
        Me.btnCloseQuestion.UseDarkStyle = False
        Me.btnCloseQuestion.UseTPStyle = True
        '
        'pnlSaveDock
        '
        Me.pnlSaveDock.Controls.Add(Me.btnSaveClose)
        Me.pnlSaveDock.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSaveDock.Location = New System.Drawing.Point(694, 0)
        Me.pnlSaveDock.Name = "pnlSaveDock"
        Me.pnlSaveDock.Size = New System.Drawing.Size(149, 41)
        Me.pnlSaveDock.TabIndex = 38
        '
        'btnSaveClose
        '
        Me.btnSaveClose.AntiAlias = False
        Me.btnSaveClose.AsHyperlink = False
        Me.btnSaveClose.AutoAdjustImageColor = True
        Me.btnSaveClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSaveClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveClose.ButtonAlpha = 255
        Me.btnSaveClose.ButtonText = "Save and Close"
        Me.btnSaveClose.CornerRadius = 7
        Me.btnSaveClose.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnSaveClose.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSaveClose.DrawBGColor = False
        Me.btnSaveClose.DropDownContextMenuStrip = Nothing
        Me.btnSaveClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveClose.ForeColor = System.Drawing.Color.Black
        Me.btnSaveClose.Highlight = True
        Me.btnSaveClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveClose.Image = Nothing
        Me.btnSaveClose.Location = New System.Drawing.Point(4, 11)
        Me.btnSaveClose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Selected = False
        Me.btnSaveClose.ShowFocus = True
        Me.btnSaveClose.Size = New System.Drawing.Size(134, 22)
        Me.btnSaveClose.TabIndex = 35
        Me.btnSaveClose.Toggleable = False
        Me.btnSaveClose.UseDarkStyle = False
        Me.btnSaveClose.UseTPStyle = True
        '
        'pnlCancelDock
        '
        Me.pnlCancelDock.Controls.Add(Me.btnCancel)
        Me.pnlCancelDock.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCancelDock.Location = New System.Drawing.Point(843, 0)
        Me.pnlCancelDock.Name = "pnlCancelDock"
        Me.pnlCancelDock.Size = New System.Drawing.Size(133, 41)
        Me.pnlCancelDock.TabIndex = 36
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(5, 11)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(109, 22)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.pnlNameContainer)
        Me.pnlTop.Controls.Add(Me.btnScreenshot)
        Me.pnlTop.Controls.Add(Me.btnChart)
        Me.pnlTop.Controls.Add(Me.pnlVersionContainer)
        Me.pnlTop.Controls.Add(Me.btnSave)
        Me.pnlTop.Controls.Add(Me.btnPrint)
        Me.pnlTop.Controls.Add(Me.btnVersions)
        Me.pnlTop.Controls.Add(Me.btnEdit)
        Me.pnlTop.Location = New System.Drawing.Point(-1, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(5, 5, 0, 4)
        Me.pnlTop.Size = New System.Drawing.Size(980, 72)
        Me.pnlTop.TabIndex = 18
        '
        'pnlNameContainer
        '
        Me.pnlNameContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlNameContainer.Controls.Add(Me.pnlVerticalBar)
        Me.pnlNameContainer.Controls.Add(Me.lblName)
        Me.pnlNameContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNameContainer.Location = New System.Drawing.Point(425, 5)
        Me.pnlNameContainer.Name = "pnlNameContainer"
        Me.pnlNameContainer.Size = New System.Drawing.Size(386, 61)
        Me.pnlNameContainer.TabIndex = 17
        '
        'pnlVerticalBar
        '
        Me.pnlVerticalBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.pnlVerticalBar.Location = New System.Drawing.Point(11, 4)
        Me.pnlVerticalBar.Name = "pnlVerticalBar"
        Me.pnlVerticalBar.Size = New System.Drawing.Size(1, 53)
        Me.pnlVerticalBar.TabIndex = 8
        '
        'btnScreenshot
        '
        Me.btnScreenshot.AntiAlias = False
        Me.btnScreenshot.AsHyperlink = False
        Me.btnScreenshot.AutoAdjustImageColor = True
        Me.btnScreenshot.BackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScreenshot.ButtonAlpha = 0
        Me.btnScreenshot.ButtonText = "Screenshot"
        Me.btnScreenshot.CornerRadius = 5
        Me.btnScreenshot.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnScreenshot.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnScreenshot.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnScreenshot.DrawBGColor = False
        Me.btnScreenshot.DropDownContextMenuStrip = Nothing
        Me.btnScreenshot.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScreenshot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnScreenshot.Highlight = True
        Me.btnScreenshot.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnScreenshot.Image = My.Resources.Resources.Screenshot
        Me.btnScreenshot.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnScreenshot.Location = New System.Drawing.Point(348, 5)
        Me.btnScreenshot.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnScreenshot.Name = "btnScreenshot"
        Me.btnScreenshot.Selected = False
        Me.btnScreenshot.ShowBorder = False
        Me.btnScreenshot.ShowFocus = False
        Me.btnScreenshot.Size = New System.Drawing.Size(77, 61)
        Me.btnScreenshot.TabIndex = 19
        Me.btnScreenshot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnScreenshot.Toggleable = True
        Me.btnScreenshot.UseDarkStyle = False
        Me.btnScreenshot.UseTPStyle = False
        '
        'btnChart
        '
        Me.btnChart.AntiAlias = False
        Me.btnChart.AsHyperlink = False
        Me.btnChart.AutoAdjustImageColor = True
        Me.btnChart.BackColor = System.Drawing.Color.Transparent
        Me.btnChart.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnChart.ButtonAlpha = 0
        Me.btnChart.ButtonText = "Chart"
        Me.btnChart.CornerRadius = 5
        Me.btnChart.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnChart.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnChart.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnChart.DrawBGColor = False
        Me.btnChart.DropDownContextMenuStrip = Nothing
        Me.btnChart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnChart.Highlight = True
        Me.btnChart.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnChart.Image = My.Resources.Resources.Chart
        Me.btnChart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnChart.Location = New System.Drawing.Point(280, 5)
        Me.btnChart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnChart.Name = "btnChart"
        Me.btnChart.Selected = False
        Me.btnChart.ShowBorder = False
        Me.btnChart.ShowFocus = False
        Me.btnChart.Size = New System.Drawing.Size(68, 61)
        Me.btnChart.TabIndex = 18
        Me.btnChart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnChart.Toggleable = True
        Me.btnChart.UseDarkStyle = False
        Me.btnChart.UseTPStyle = False
        '
        'pnlVersionContainer
        '
        Me.pnlVersionContainer.Controls.Add(Me.cboVersion)
        Me.pnlVersionContainer.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlVersionContainer.Location = New System.Drawing.Point(811, 5)
        Me.pnlVersionContainer.Name = "pnlVersionContainer"
        Me.pnlVersionContainer.Size = New System.Drawing.Size(167, 61)
        Me.pnlVersionContainer.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.AntiAlias = False
        Me.btnSave.AsHyperlink = False
        Me.btnSave.AutoAdjustImageColor = True
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ButtonAlpha = 0
        Me.btnSave.ButtonText = "Save"
        Me.btnSave.CornerRadius = 5
        Me.btnSave.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnSave.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSave.DrawBGColor = False
        Me.btnSave.DropDownContextMenuStrip = Nothing
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnSave.Highlight = True
        Me.btnSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(220, 5)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Selected = False
        Me.btnSave.ShowBorder = False
        Me.btnSave.ShowFocus = False
        Me.btnSave.Size = New System.Drawing.Size(60, 61)
        Me.btnSave.TabIndex = 20
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.Toggleable = False
        Me.btnSave.UseDarkStyle = False
        Me.btnSave.UseTPStyle = False
        '
        'btnPrint
        '
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 0
        Me.btnPrint.ButtonText = "Print"
        Me.btnPrint.CornerRadius = 5
        Me.btnPrint.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnPrint.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Nothing
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnPrint.Highlight = True
        Me.btnPrint.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrint.Image = My.Resources.Resources.Print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(157, 5)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Selected = False
        Me.btnPrint.ShowBorder = False
        Me.btnPrint.ShowFocus = False
        Me.btnPrint.Size = New System.Drawing.Size(63, 61)
        Me.btnPrint.TabIndex = 21
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Toggleable = False
        Me.btnPrint.UseDarkStyle = False
        Me.btnPrint.UseTPStyle = False
        '
        'btnVersions
        '
        Me.btnVersions.AntiAlias = False
        Me.btnVersions.AsHyperlink = False
        Me.btnVersions.AutoAdjustImageColor = True
        Me.btnVersions.BackColor = System.Drawing.Color.Transparent
        Me.btnVersions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnVersions.ButtonAlpha = 0
        Me.btnVersions.ButtonText = "Version"
        Me.btnVersions.ContextMenuStrip = Me.mnuVersions
        Me.btnVersions.CornerRadius = 5
        Me.btnVersions.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnVersions.DisplayMenuArrow = TTUI.Common.MenuArrow.DownArrow
        Me.btnVersions.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnVersions.DrawBGColor = False
        Me.btnVersions.DropDownContextMenuStrip = Me.mnuVersions
        Me.btnVersions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVersions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnVersions.Highlight = True
        Me.btnVersions.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnVersions.Image = My.Resources.Resources.Version
        Me.btnVersions.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnVersions.Location = New System.Drawing.Point(81, 5)
        Me.btnVersions.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnVersions.Name = "btnVersions"
        Me.btnVersions.Selected = False
        Me.btnVersions.ShowBorder = False
        Me.btnVersions.ShowFocus = False
        Me.btnVersions.Size = New System.Drawing.Size(76, 61)
        Me.btnVersions.TabIndex = 15
        Me.btnVersions.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVersions.Toggleable = False
        Me.btnVersions.UseDarkStyle = False
        Me.btnVersions.UseTPStyle = False
        '
        'btnEdit
        '
        Me.btnEdit.AntiAlias = False
        Me.btnEdit.AsHyperlink = False
        Me.btnEdit.AutoAdjustImageColor = True
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEdit.ButtonAlpha = 0
        Me.btnEdit.ButtonText = "Question"
        Me.btnEdit.ContextMenuStrip = Me.mnuQuestion
        Me.btnEdit.CornerRadius = 5
        Me.btnEdit.DefaultImageColor = TTUI.Common.DefaultImageColor.NoColor
        Me.btnEdit.DisplayMenuArrow = TTUI.Common.MenuArrow.DownArrow
        Me.btnEdit.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnEdit.DrawBGColor = False
        Me.btnEdit.DropDownContextMenuStrip = Me.mnuQuestion
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnEdit.Highlight = True
        Me.btnEdit.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEdit.Image = My.Resources.Resources.Question
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEdit.Location = New System.Drawing.Point(5, 5)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Selected = False
        Me.btnEdit.ShowBorder = False
        Me.btnEdit.ShowFocus = False
        Me.btnEdit.Size = New System.Drawing.Size(76, 61)
        Me.btnEdit.TabIndex = 9
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.Toggleable = False
        Me.btnEdit.UseDarkStyle = False
        Me.btnEdit.UseTPStyle = False
        '
        'pnlQuestionSettings
        '
        Me.pnlQuestionSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlQuestionSettings.AutoScroll = True
        Me.pnlQuestionSettings.BackColor = System.Drawing.Color.Transparent
        Me.pnlQuestionSettings.BorderColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(142, Byte), Integer))
        Me.pnlQuestionSettings.Controls.Add(Me.ucQuestionSettings)
        Me.pnlQuestionSettings.DrawCustomBorder = False
        Me.pnlQuestionSettings.DrawPill = True
        Me.pnlQuestionSettings.FillArea = False
        Me.pnlQuestionSettings.Location = New System.Drawing.Point(767, 73)
        Me.pnlQuestionSettings.Name = "pnlQuestionSettings"
        Me.pnlQuestionSettings.PillFillColor = System.Drawing.Color.White
        Me.pnlQuestionSettings.PillHeight = 8
        Me.pnlQuestionSettings.PillText = Nothing
        Me.pnlQuestionSettings.Size = New System.Drawing.Size(212, 399)
        Me.pnlQuestionSettings.TabIndex = 19
        Me.pnlQuestionSettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ucQuestionSettings
        '
        Me.ucQuestionSettings.AutoScroll = True
        Me.ucQuestionSettings.AutoSize = True
        Me.ucQuestionSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucQuestionSettings.BackColor = System.Drawing.Color.Transparent
        Me.ucQuestionSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucQuestionSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucQuestionSettings.GroupingOptionsExpanded = True
        Me.ucQuestionSettings.InTurningPoint = False
        Me.ucQuestionSettings.IsInSessionEditor = False
        Me.ucQuestionSettings.IsOffice2007 = False
        Me.ucQuestionSettings.Location = New System.Drawing.Point(0, 0)
        Me.ucQuestionSettings.Name = "ucQuestionSettings"
        Me.ucQuestionSettings.PollingOptionsExpanded = False
        Me.ucQuestionSettings.QuestionOptionsExpanded = True
        Me.ucQuestionSettings.ScoringOptionsExpanded = False
        Me.ucQuestionSettings.Size = New System.Drawing.Size(212, 25)
        Me.ucQuestionSettings.TabIndex = 0
        '
        'frmQuestionListEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(978, 514)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlQuestionSettings)
        Me.Name = "frmQuestionListEditor"
        Me.Text = "frmQuestionListEditor"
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
        Me.pnlQuestionToggle.PerformLayout()
        Me.pnlCloseQuestion.ResumeLayout(False)
        Me.pnlSaveDock.ResumeLayout(False)
        Me.pnlCancelDock.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlNameContainer.ResumeLayout(False)
        Me.pnlVersionContainer.ResumeLayout(False)
        Me.pnlQuestionSettings.ResumeLayout(False)
        Me.pnlQuestionSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cboVersion As System.Windows.Forms.ComboBox
    Friend WithEvents pnlEditor As System.Windows.Forms.Panel
    Friend WithEvents btnPin As System.Windows.Forms.Button
    Friend WithEvents btnEdit As TTUI.TTButton
    Friend WithEvents mnuQuestion As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuQuestionAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuestionDuplicate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuestionDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ucQuestionSettings As TTUserControls.TTQuestionSettings
    Friend WithEvents btnVersions As TTUI.TTButton
    Friend WithEvents mnuVersions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuVersionsAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVersionsRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVersionsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboQuestions As System.Windows.Forms.ComboBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents oEditor As ValraRo.TTHTMLEditor
    Friend WithEvents mnuVersionsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbHasStandards As System.Windows.Forms.PictureBox
    Friend WithEvents pbIsGrouped As System.Windows.Forms.PictureBox
    Friend WithEvents lblQuestionNum As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnStandards As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSaveClose As TTUI.TTButton
    Friend WithEvents pnlVerticalBar As System.Windows.Forms.Panel
    Friend WithEvents pnlQuestionSettings As TTUI.TTPanel
    Friend oQList As ValraRo.QuestionList
    Friend WithEvents pnlVersionWarning As System.Windows.Forms.Panel
    Friend WithEvents pnlWarning As TTUI.TTPanel
    Friend WithEvents pbCaution As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pnlExpandedBlade As TTUI.TTPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents pnlNameContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlVersionContainer As System.Windows.Forms.Panel
    Friend WithEvents btnScreenshot As TTUI.TTButton
    Friend WithEvents btnChart As TTUI.TTButton
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents btnSave As TTUI.TTButton
    Friend WithEvents btnPreviousQuestion As TTUI.TTButton
    Friend WithEvents btnNextQuestion As TTUI.TTButton
    Friend WithEvents pnlQuestionToggle As System.Windows.Forms.Panel
    Friend WithEvents pnlCancelDock As System.Windows.Forms.Panel
    Friend WithEvents pnlSaveDock As System.Windows.Forms.Panel
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents pnlCloseQuestion As System.Windows.Forms.Panel
    Friend WithEvents btnCloseQuestion As TTUI.TTButton
End Class
End Namespace
