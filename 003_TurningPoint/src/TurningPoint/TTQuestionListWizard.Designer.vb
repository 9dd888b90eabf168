Namespace TurningPoint
Partial Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTQuestionListWizard))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlStepOne = New System.Windows.Forms.Panel()
        Me.lblNameQuestionList = New System.Windows.Forms.Label()
        Me.rtfStepOneNewList = New System.Windows.Forms.RichTextBox()
        Me.rtfStepOneExistQuestiExplanation = New System.Windows.Forms.RichTextBox()
        Me.lblStepOneHowBuildQuestion = New System.Windows.Forms.Label()
        Me.lblStepOneFromExistingQuestion = New System.Windows.Forms.Label()
        Me.lblStepOneNewList = New System.Windows.Forms.Label()
        Me.btnNewList = New TTUI.TTButton()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.tbDescription = New System.Windows.Forms.TextBox()
        Me.btnCreateListFromExisting = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.pnlNewList = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnBackNewList = New TTUI.TTButton()
        Me.btnSaveAsFavorite = New TTUI.TTButton()
        Me.btnCreateList = New TTUI.TTButton()
        Me.btnCancelNewList = New TTUI.TTButton()
        Me.lblDateField = New System.Windows.Forms.Label()
        Me.cboFavorites = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblFavorites = New System.Windows.Forms.Label()
        Me.gbContent = New TTUI.TTGroupBox()
        Me.tbCorrectPtVal = New TTUI.TTNumericBox()
        Me.tbNumQuestions = New TTUI.TTNumericBox()
        Me.tbIncorrectPtVal = New TTUI.TTNumericBox()
        Me.cboNumAnswers = New System.Windows.Forms.ComboBox()
        Me.cboBulletFormat = New System.Windows.Forms.ComboBox()
        Me.cboQuestionType = New System.Windows.Forms.ComboBox()
        Me.cboQuestionFont = New System.Windows.Forms.ComboBox()
        Me.cboQuestionFontSize = New System.Windows.Forms.ComboBox()
        Me.cboAnswerFont = New System.Windows.Forms.ComboBox()
        Me.cboAnswerFontSize = New System.Windows.Forms.ComboBox()
        Me.lblAnswerFontFamily = New System.Windows.Forms.Label()
        Me.lblAnswerFontSize = New System.Windows.Forms.Label()
        Me.lblQuestionFontFamily = New System.Windows.Forms.Label()
        Me.lblQuestionFontSize = New System.Windows.Forms.Label()
        Me.lblIncorrectPtVal = New System.Windows.Forms.Label()
        Me.lblCorrectPtVal = New System.Windows.Forms.Label()
        Me.lblBulletFormat = New System.Windows.Forms.Label()
        Me.lblQuestionType = New System.Windows.Forms.Label()
        Me.lblNumQuestions = New System.Windows.Forms.Label()
        Me.lblNumAnswers = New System.Windows.Forms.Label()
        Me.gbPolling = New TTUI.TTGroupBox()
        Me.tbCountdownSeconds = New TTUI.TTNumericBox()
        Me.chkUseCorrectAnswerIndicators = New System.Windows.Forms.CheckBox()
        Me.cboResponseGrid = New System.Windows.Forms.ComboBox()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.chkShowResponseGrid = New System.Windows.Forms.CheckBox()
        Me.chkUseCountdownTimers = New System.Windows.Forms.CheckBox()
        Me.lblCountdownSeconds = New System.Windows.Forms.Label()
        Me.pnlSelectQuestionList = New System.Windows.Forms.Panel()
        Me.btnBackSelectQuestionList = New TTUI.TTButton()
        Me.btnCancelSelectQuestionList = New TTUI.TTButton()
        Me.btnAddRandom = New TTUI.TTButton()
        Me.btnAddWhileView = New TTUI.TTButton()
        Me.btnAddQuestionInformation = New TTUI.TTButton()
        Me.lbltextSelectInstruction = New System.Windows.Forms.Label()
        Me.lblAvaliableContent = New System.Windows.Forms.Label()
        Me.lblContentTop = New System.Windows.Forms.Label()
        Me.tvTestList = New System.Windows.Forms.TreeView()
        Me.pnlAddWhileView = New System.Windows.Forms.Panel()
        Me.lblAddViewQuestionType = New System.Windows.Forms.Label()
        Me.lblAddWhileViewTotalQuestionNumber = New System.Windows.Forms.Label()
        Me.cmbAddViewFilter = New System.Windows.Forms.ComboBox()
        Me.dgvAddWhileView = New System.Windows.Forms.DataGridView()
        Me.dtgVCheckBox = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TitleQuestion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuestionType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtgVGUID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddWhileViewSave = New TTUI.TTButton()
        Me.btnAddWhileViewBack = New TTUI.TTButton()
        Me.btnAddWhileViewCancel = New TTUI.TTButton()
        Me.pnlAddRandom = New System.Windows.Forms.Panel()
        Me.lblAddRandomTotalQuestionNumber = New System.Windows.Forms.Label()
        Me.btnAddRandomUnselectAll = New TTUI.TTButton()
        Me.btnAddRandomSelectAll = New TTUI.TTButton()
        Me.dgvAddRandom = New System.Windows.Forms.DataGridView()
        Me.QuestionTypeRandom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AvaliableRandom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AddedRandom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvRandomQuestionTypeNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddRandomSave = New TTUI.TTButton()
        Me.btnAddRandomBack = New TTUI.TTButton()
        Me.btnAddRandomCancel = New TTUI.TTButton()
        Me.lblAddRandomAddAll = New System.Windows.Forms.Label()
        Me.lblAddRandomRandom = New System.Windows.Forms.Label()
        Me.pnlAddQuestionInformation = New System.Windows.Forms.Panel()
        Me.lblQuestionInformationOtherTotalQuestionNumber = New System.Windows.Forms.Label()
        Me.cmbQuestionInformationQuestionType = New System.Windows.Forms.ComboBox()
        Me.lblQuestionInformationQuestionType = New System.Windows.Forms.Label()
        Me.lblQuestionInformationSubTitle = New System.Windows.Forms.Label()
        Me.btnQuestionInformationOtherStandards = New TTUI.TTButton()
        Me.txtQuestionInformationOtherStandards = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationOtherStandards = New System.Windows.Forms.Label()
        Me.btnlQuestionInformationMiscellaneous = New TTUI.TTButton()
        Me.txtlQuestionInformationMiscellaneous = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationMiscellaneous = New System.Windows.Forms.Label()
        Me.btnQuestionInformationKeywords = New TTUI.TTButton()
        Me.txtQuestionInformationKeywords = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationKeywords = New System.Windows.Forms.Label()
        Me.btnQuestionInformationTopic = New TTUI.TTButton()
        Me.txtQuestionInformationTopic = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationTopic = New System.Windows.Forms.Label()
        Me.btnQuestionInformationLocationStandard = New TTUI.TTButton()
        Me.txtQuestionInformationLocationStandard = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationLocationStandard = New System.Windows.Forms.Label()
        Me.btnQuestionInformationStateStandard = New TTUI.TTButton()
        Me.txtQuestionInformationStateStandard = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationStateStandard = New System.Windows.Forms.Label()
        Me.btnQuestionInformationNationalStandard = New TTUI.TTButton()
        Me.txtQuestionInformationNationalStandard = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationNationalStandard = New System.Windows.Forms.Label()
        Me.btnQuestionInformationLearningObjetive = New TTUI.TTButton()
        Me.txtQuestionInformationLearningObjetive = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationLearningObjective = New System.Windows.Forms.Label()
        Me.btnQuestionInformationReference = New TTUI.TTButton()
        Me.txtQuestionInformationReference = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationReference = New System.Windows.Forms.Label()
        Me.btnQuestionInformationDifficulty = New TTUI.TTButton()
        Me.lblQuestionInformationTitle = New System.Windows.Forms.Label()
        Me.txtQuestionInformationDifficulty = New System.Windows.Forms.TextBox()
        Me.lblQuestionInformationDifficulty = New System.Windows.Forms.Label()
        Me.btnQuestionInformationAddWhileViewing = New TTUI.TTButton()
        Me.btnQuestionInformationAddRandom = New TTUI.TTButton()
        Me.btnQuestionInformationBack = New TTUI.TTButton()
        Me.btnQuestionInformationCancel = New TTUI.TTButton()
        Me.lblTotalQuestions = New System.Windows.Forms.Label()
        Me.pnlStepOne.SuspendLayout()
        Me.pnlNewList.SuspendLayout()
        Me.gbContent.SuspendLayout()
        Me.gbPolling.SuspendLayout()
        Me.pnlSelectQuestionList.SuspendLayout()
        Me.pnlAddWhileView.SuspendLayout()
        CType(Me.dgvAddWhileView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAddRandom.SuspendLayout()
        CType(Me.dgvAddRandom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAddQuestionInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStepOne
        '
        Me.pnlStepOne.Controls.Add(Me.lblNameQuestionList)
        Me.pnlStepOne.Controls.Add(Me.rtfStepOneNewList)
        Me.pnlStepOne.Controls.Add(Me.rtfStepOneExistQuestiExplanation)
        Me.pnlStepOne.Controls.Add(Me.lblStepOneHowBuildQuestion)
        Me.pnlStepOne.Controls.Add(Me.lblStepOneFromExistingQuestion)
        Me.pnlStepOne.Controls.Add(Me.lblStepOneNewList)
        Me.pnlStepOne.Controls.Add(Me.btnNewList)
        Me.pnlStepOne.Controls.Add(Me.tbName)
        Me.pnlStepOne.Controls.Add(Me.lblName)
        Me.pnlStepOne.Controls.Add(Me.lblDescription)
        Me.pnlStepOne.Controls.Add(Me.tbDescription)
        Me.pnlStepOne.Controls.Add(Me.btnCreateListFromExisting)
        Me.pnlStepOne.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlStepOne, "pnlStepOne")
        Me.pnlStepOne.Name = "pnlStepOne"
        '
        'lblNameQuestionList
        '
        resources.ApplyResources(Me.lblNameQuestionList, "lblNameQuestionList")
        Me.lblNameQuestionList.ForeColor = System.Drawing.Color.Black
        Me.lblNameQuestionList.Name = "lblNameQuestionList"
        '
        'rtfStepOneNewList
        '
        Me.rtfStepOneNewList.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.rtfStepOneNewList.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.rtfStepOneNewList, "rtfStepOneNewList")
        Me.rtfStepOneNewList.Name = "rtfStepOneNewList"
        Me.rtfStepOneNewList.ReadOnly = True
        '
        'rtfStepOneExistQuestiExplanation
        '
        Me.rtfStepOneExistQuestiExplanation.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.rtfStepOneExistQuestiExplanation.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.rtfStepOneExistQuestiExplanation, "rtfStepOneExistQuestiExplanation")
        Me.rtfStepOneExistQuestiExplanation.Name = "rtfStepOneExistQuestiExplanation"
        Me.rtfStepOneExistQuestiExplanation.ReadOnly = True
        '
        'lblStepOneHowBuildQuestion
        '
        resources.ApplyResources(Me.lblStepOneHowBuildQuestion, "lblStepOneHowBuildQuestion")
        Me.lblStepOneHowBuildQuestion.ForeColor = System.Drawing.Color.Black
        Me.lblStepOneHowBuildQuestion.Name = "lblStepOneHowBuildQuestion"
        '
        'lblStepOneFromExistingQuestion
        '
        resources.ApplyResources(Me.lblStepOneFromExistingQuestion, "lblStepOneFromExistingQuestion")
        Me.lblStepOneFromExistingQuestion.ForeColor = System.Drawing.Color.Black
        Me.lblStepOneFromExistingQuestion.Name = "lblStepOneFromExistingQuestion"
        '
        'lblStepOneNewList
        '
        resources.ApplyResources(Me.lblStepOneNewList, "lblStepOneNewList")
        Me.lblStepOneNewList.ForeColor = System.Drawing.Color.Black
        Me.lblStepOneNewList.Name = "lblStepOneNewList"
        '
        'btnNewList
        '
        Me.btnNewList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNewList, "btnNewList")
        Me.btnNewList.AntiAlias = False
        Me.btnNewList.AsHyperlink = False
        Me.btnNewList.AutoAdjustImageColor = True
        Me.btnNewList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnNewList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNewList.ButtonAlpha = 255
        Me.btnNewList.CornerRadius = 7
        Me.btnNewList.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnNewList.DrawBGColor = False
        Me.btnNewList.DropDownContextMenuStrip = Nothing
        Me.btnNewList.ForeColor = System.Drawing.Color.Black
        Me.btnNewList.Highlight = True
        Me.btnNewList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNewList.Image = Nothing
        Me.btnNewList.Name = "btnNewList"
        Me.btnNewList.Selected = False
        Me.btnNewList.ShowFocus = True
        Me.btnNewList.Toggleable = False
        Me.btnNewList.UseDarkStyle = False
        Me.btnNewList.UseTPStyle = True
        '
        'tbName
        '
        resources.ApplyResources(Me.tbName, "tbName")
        Me.tbName.Name = "tbName"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'tbDescription
        '
        resources.ApplyResources(Me.tbDescription, "tbDescription")
        Me.tbDescription.Name = "tbDescription"
        '
        'btnCreateListFromExisting
        '
        Me.btnCreateListFromExisting.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCreateListFromExisting, "btnCreateListFromExisting")
        Me.btnCreateListFromExisting.AntiAlias = False
        Me.btnCreateListFromExisting.AsHyperlink = False
        Me.btnCreateListFromExisting.AutoAdjustImageColor = True
        Me.btnCreateListFromExisting.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCreateListFromExisting.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCreateListFromExisting.ButtonAlpha = 255
        Me.btnCreateListFromExisting.CornerRadius = 7
        Me.btnCreateListFromExisting.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCreateListFromExisting.DrawBGColor = False
        Me.btnCreateListFromExisting.DropDownContextMenuStrip = Nothing
        Me.btnCreateListFromExisting.ForeColor = System.Drawing.Color.Black
        Me.btnCreateListFromExisting.Highlight = True
        Me.btnCreateListFromExisting.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCreateListFromExisting.Image = Nothing
        Me.btnCreateListFromExisting.Name = "btnCreateListFromExisting"
        Me.btnCreateListFromExisting.Selected = False
        Me.btnCreateListFromExisting.ShowFocus = True
        Me.btnCreateListFromExisting.Toggleable = False
        Me.btnCreateListFromExisting.UseDarkStyle = False
        Me.btnCreateListFromExisting.UseTPStyle = True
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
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
        'pnlNewList
        '
        Me.pnlNewList.Controls.Add(Me.Label6)
        Me.pnlNewList.Controls.Add(Me.btnBackNewList)
        Me.pnlNewList.Controls.Add(Me.btnSaveAsFavorite)
        Me.pnlNewList.Controls.Add(Me.btnCreateList)
        Me.pnlNewList.Controls.Add(Me.btnCancelNewList)
        Me.pnlNewList.Controls.Add(Me.lblDateField)
        Me.pnlNewList.Controls.Add(Me.cboFavorites)
        Me.pnlNewList.Controls.Add(Me.lblDate)
        Me.pnlNewList.Controls.Add(Me.lblFavorites)
        Me.pnlNewList.Controls.Add(Me.gbContent)
        Me.pnlNewList.Controls.Add(Me.gbPolling)
        resources.ApplyResources(Me.pnlNewList, "pnlNewList")
        Me.pnlNewList.Name = "pnlNewList"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'btnBackNewList
        '
        Me.btnBackNewList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnBackNewList, "btnBackNewList")
        Me.btnBackNewList.AntiAlias = False
        Me.btnBackNewList.AsHyperlink = False
        Me.btnBackNewList.AutoAdjustImageColor = True
        Me.btnBackNewList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnBackNewList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBackNewList.ButtonAlpha = 255
        Me.btnBackNewList.CornerRadius = 7
        Me.btnBackNewList.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnBackNewList.DrawBGColor = False
        Me.btnBackNewList.DropDownContextMenuStrip = Nothing
        Me.btnBackNewList.ForeColor = System.Drawing.Color.Black
        Me.btnBackNewList.Highlight = True
        Me.btnBackNewList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBackNewList.Image = Nothing
        Me.btnBackNewList.Name = "btnBackNewList"
        Me.btnBackNewList.Selected = False
        Me.btnBackNewList.ShowFocus = True
        Me.btnBackNewList.Toggleable = False
        Me.btnBackNewList.UseDarkStyle = False
        Me.btnBackNewList.UseTPStyle = True
        '
        'btnSaveAsFavorite
        '
        Me.btnSaveAsFavorite.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveAsFavorite, "btnSaveAsFavorite")
        Me.btnSaveAsFavorite.AntiAlias = False
        Me.btnSaveAsFavorite.AsHyperlink = False
        Me.btnSaveAsFavorite.AutoAdjustImageColor = True
        Me.btnSaveAsFavorite.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSaveAsFavorite.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveAsFavorite.ButtonAlpha = 255
        Me.btnSaveAsFavorite.CornerRadius = 7
        Me.btnSaveAsFavorite.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnSaveAsFavorite.DrawBGColor = False
        Me.btnSaveAsFavorite.DropDownContextMenuStrip = Nothing
        Me.btnSaveAsFavorite.ForeColor = System.Drawing.Color.Black
        Me.btnSaveAsFavorite.Highlight = True
        Me.btnSaveAsFavorite.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveAsFavorite.Image = Nothing
        Me.btnSaveAsFavorite.Name = "btnSaveAsFavorite"
        Me.btnSaveAsFavorite.Selected = False
        Me.btnSaveAsFavorite.ShowFocus = True
        Me.btnSaveAsFavorite.Toggleable = False
        Me.btnSaveAsFavorite.UseDarkStyle = False
        Me.btnSaveAsFavorite.UseTPStyle = True
        '
        'btnCreateList
        '
        Me.btnCreateList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCreateList, "btnCreateList")
        Me.btnCreateList.AntiAlias = False
        Me.btnCreateList.AsHyperlink = False
        Me.btnCreateList.AutoAdjustImageColor = True
        Me.btnCreateList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCreateList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCreateList.ButtonAlpha = 255
        Me.btnCreateList.CornerRadius = 7
        Me.btnCreateList.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCreateList.DrawBGColor = False
        Me.btnCreateList.DropDownContextMenuStrip = Nothing
        Me.btnCreateList.ForeColor = System.Drawing.Color.Black
        Me.btnCreateList.Highlight = True
        Me.btnCreateList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCreateList.Image = Nothing
        Me.btnCreateList.Name = "btnCreateList"
        Me.btnCreateList.Selected = False
        Me.btnCreateList.ShowFocus = True
        Me.btnCreateList.Toggleable = False
        Me.btnCreateList.UseDarkStyle = False
        Me.btnCreateList.UseTPStyle = True
        '
        'btnCancelNewList
        '
        Me.btnCancelNewList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancelNewList, "btnCancelNewList")
        Me.btnCancelNewList.AntiAlias = False
        Me.btnCancelNewList.AsHyperlink = False
        Me.btnCancelNewList.AutoAdjustImageColor = True
        Me.btnCancelNewList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancelNewList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancelNewList.ButtonAlpha = 255
        Me.btnCancelNewList.CornerRadius = 7
        Me.btnCancelNewList.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancelNewList.DrawBGColor = False
        Me.btnCancelNewList.DropDownContextMenuStrip = Nothing
        Me.btnCancelNewList.ForeColor = System.Drawing.Color.Black
        Me.btnCancelNewList.Highlight = True
        Me.btnCancelNewList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancelNewList.Image = Nothing
        Me.btnCancelNewList.Name = "btnCancelNewList"
        Me.btnCancelNewList.Selected = False
        Me.btnCancelNewList.ShowFocus = True
        Me.btnCancelNewList.Toggleable = False
        Me.btnCancelNewList.UseDarkStyle = False
        Me.btnCancelNewList.UseTPStyle = True
        '
        'lblDateField
        '
        resources.ApplyResources(Me.lblDateField, "lblDateField")
        Me.lblDateField.BackColor = System.Drawing.Color.Transparent
        Me.lblDateField.Name = "lblDateField"
        '
        'cboFavorites
        '
        Me.cboFavorites.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFavorites.DropDownWidth = 170
        resources.ApplyResources(Me.cboFavorites, "cboFavorites")
        Me.cboFavorites.FormattingEnabled = True
        Me.cboFavorites.Name = "cboFavorites"
        '
        'lblDate
        '
        resources.ApplyResources(Me.lblDate, "lblDate")
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Name = "lblDate"
        '
        'lblFavorites
        '
        resources.ApplyResources(Me.lblFavorites, "lblFavorites")
        Me.lblFavorites.BackColor = System.Drawing.Color.Transparent
        Me.lblFavorites.Name = "lblFavorites"
        '
        'gbContent
        '
        Me.gbContent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbContent.BorderThickness = 1
        Me.gbContent.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbContent.Controls.Add(Me.tbCorrectPtVal)
        Me.gbContent.Controls.Add(Me.tbNumQuestions)
        Me.gbContent.Controls.Add(Me.tbIncorrectPtVal)
        Me.gbContent.Controls.Add(Me.cboNumAnswers)
        Me.gbContent.Controls.Add(Me.cboBulletFormat)
        Me.gbContent.Controls.Add(Me.cboQuestionType)
        Me.gbContent.Controls.Add(Me.cboQuestionFont)
        Me.gbContent.Controls.Add(Me.cboQuestionFontSize)
        Me.gbContent.Controls.Add(Me.cboAnswerFont)
        Me.gbContent.Controls.Add(Me.cboAnswerFontSize)
        Me.gbContent.Controls.Add(Me.lblAnswerFontFamily)
        Me.gbContent.Controls.Add(Me.lblAnswerFontSize)
        Me.gbContent.Controls.Add(Me.lblQuestionFontFamily)
        Me.gbContent.Controls.Add(Me.lblQuestionFontSize)
        Me.gbContent.Controls.Add(Me.lblIncorrectPtVal)
        Me.gbContent.Controls.Add(Me.lblCorrectPtVal)
        Me.gbContent.Controls.Add(Me.lblBulletFormat)
        Me.gbContent.Controls.Add(Me.lblQuestionType)
        Me.gbContent.Controls.Add(Me.lblNumQuestions)
        Me.gbContent.Controls.Add(Me.lblNumAnswers)
        Me.gbContent.CornerRadius = 12
        Me.gbContent.DrawGradientBox = False
        resources.ApplyResources(Me.gbContent, "gbContent")
        Me.gbContent.GradientColor1 = System.Drawing.Color.Empty
        Me.gbContent.GradientColor2 = System.Drawing.Color.Empty
        Me.gbContent.Name = "gbContent"
        Me.gbContent.TabStop = False
        Me.gbContent.TextBackColor = System.Drawing.Color.White
        Me.gbContent.TitleInBorder = False
        '
        'tbCorrectPtVal
        '
        Me.tbCorrectPtVal.AllowDecimal = True
        Me.tbCorrectPtVal.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.tbCorrectPtVal, "tbCorrectPtVal")
        Me.tbCorrectPtVal.Maximum = 10000.0R
        Me.tbCorrectPtVal.Minimum = -10000.0R
        Me.tbCorrectPtVal.Name = "tbCorrectPtVal"
        Me.tbCorrectPtVal.RemoveLeadingZeroes = True
        Me.tbCorrectPtVal.UsePlaceHolder = True
        Me.tbCorrectPtVal.ValidateOnEnter = False
        '
        'tbNumQuestions
        '
        Me.tbNumQuestions.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.tbNumQuestions, "tbNumQuestions")
        Me.tbNumQuestions.Maximum = 999.0R
        Me.tbNumQuestions.Minimum = 1.0R
        Me.tbNumQuestions.Name = "tbNumQuestions"
        Me.tbNumQuestions.RemoveLeadingZeroes = True
        Me.tbNumQuestions.UsePlaceHolder = True
        Me.tbNumQuestions.ValidateOnEnter = False
        '
        'tbIncorrectPtVal
        '
        Me.tbIncorrectPtVal.AllowDecimal = True
        Me.tbIncorrectPtVal.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.tbIncorrectPtVal, "tbIncorrectPtVal")
        Me.tbIncorrectPtVal.Maximum = 10000.0R
        Me.tbIncorrectPtVal.Minimum = -10000.0R
        Me.tbIncorrectPtVal.Name = "tbIncorrectPtVal"
        Me.tbIncorrectPtVal.RemoveLeadingZeroes = True
        Me.tbIncorrectPtVal.UsePlaceHolder = True
        Me.tbIncorrectPtVal.ValidateOnEnter = False
        '
        'cboNumAnswers
        '
        Me.cboNumAnswers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumAnswers.FormattingEnabled = True
        resources.ApplyResources(Me.cboNumAnswers, "cboNumAnswers")
        Me.cboNumAnswers.Name = "cboNumAnswers"
        '
        'cboBulletFormat
        '
        Me.cboBulletFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBulletFormat.FormattingEnabled = True
        resources.ApplyResources(Me.cboBulletFormat, "cboBulletFormat")
        Me.cboBulletFormat.Name = "cboBulletFormat"
        '
        'cboQuestionType
        '
        Me.cboQuestionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionType.FormattingEnabled = True
        Me.cboQuestionType.Items.AddRange(New Object() {resources.GetString("cboQuestionType.Items"), resources.GetString("cboQuestionType.Items1"), resources.GetString("cboQuestionType.Items2"), resources.GetString("cboQuestionType.Items3"), resources.GetString("cboQuestionType.Items4"), resources.GetString("cboQuestionType.Items5"), resources.GetString("cboQuestionType.Items6"), resources.GetString("cboQuestionType.Items7")})
        resources.ApplyResources(Me.cboQuestionType, "cboQuestionType")
        Me.cboQuestionType.Name = "cboQuestionType"
        '
        'cboQuestionFont
        '
        Me.cboQuestionFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionFont.FormattingEnabled = True
        resources.ApplyResources(Me.cboQuestionFont, "cboQuestionFont")
        Me.cboQuestionFont.Name = "cboQuestionFont"
        '
        'cboQuestionFontSize
        '
        Me.cboQuestionFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionFontSize.FormattingEnabled = True
        resources.ApplyResources(Me.cboQuestionFontSize, "cboQuestionFontSize")
        Me.cboQuestionFontSize.Name = "cboQuestionFontSize"
        '
        'cboAnswerFont
        '
        Me.cboAnswerFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswerFont.FormattingEnabled = True
        resources.ApplyResources(Me.cboAnswerFont, "cboAnswerFont")
        Me.cboAnswerFont.Name = "cboAnswerFont"
        '
        'cboAnswerFontSize
        '
        Me.cboAnswerFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswerFontSize.FormattingEnabled = True
        resources.ApplyResources(Me.cboAnswerFontSize, "cboAnswerFontSize")
        Me.cboAnswerFontSize.Name = "cboAnswerFontSize"
        '
        'lblAnswerFontFamily
        '
        resources.ApplyResources(Me.lblAnswerFontFamily, "lblAnswerFontFamily")
        Me.lblAnswerFontFamily.BackColor = System.Drawing.Color.Transparent
        Me.lblAnswerFontFamily.Name = "lblAnswerFontFamily"
        '
        'lblAnswerFontSize
        '
        resources.ApplyResources(Me.lblAnswerFontSize, "lblAnswerFontSize")
        Me.lblAnswerFontSize.BackColor = System.Drawing.Color.Transparent
        Me.lblAnswerFontSize.Name = "lblAnswerFontSize"
        '
        'lblQuestionFontFamily
        '
        resources.ApplyResources(Me.lblQuestionFontFamily, "lblQuestionFontFamily")
        Me.lblQuestionFontFamily.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionFontFamily.Name = "lblQuestionFontFamily"
        '
        'lblQuestionFontSize
        '
        resources.ApplyResources(Me.lblQuestionFontSize, "lblQuestionFontSize")
        Me.lblQuestionFontSize.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionFontSize.Name = "lblQuestionFontSize"
        '
        'lblIncorrectPtVal
        '
        resources.ApplyResources(Me.lblIncorrectPtVal, "lblIncorrectPtVal")
        Me.lblIncorrectPtVal.BackColor = System.Drawing.Color.Transparent
        Me.lblIncorrectPtVal.Name = "lblIncorrectPtVal"
        '
        'lblCorrectPtVal
        '
        resources.ApplyResources(Me.lblCorrectPtVal, "lblCorrectPtVal")
        Me.lblCorrectPtVal.BackColor = System.Drawing.Color.Transparent
        Me.lblCorrectPtVal.Name = "lblCorrectPtVal"
        '
        'lblBulletFormat
        '
        resources.ApplyResources(Me.lblBulletFormat, "lblBulletFormat")
        Me.lblBulletFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblBulletFormat.Name = "lblBulletFormat"
        '
        'lblQuestionType
        '
        resources.ApplyResources(Me.lblQuestionType, "lblQuestionType")
        Me.lblQuestionType.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionType.Name = "lblQuestionType"
        '
        'lblNumQuestions
        '
        resources.ApplyResources(Me.lblNumQuestions, "lblNumQuestions")
        Me.lblNumQuestions.BackColor = System.Drawing.Color.Transparent
        Me.lblNumQuestions.Name = "lblNumQuestions"
        '
        'lblNumAnswers
        '
        resources.ApplyResources(Me.lblNumAnswers, "lblNumAnswers")
        Me.lblNumAnswers.BackColor = System.Drawing.Color.Transparent
        Me.lblNumAnswers.Name = "lblNumAnswers"
        '
        'gbPolling
        '
        Me.gbPolling.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbPolling.BorderThickness = 1
        Me.gbPolling.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbPolling.Controls.Add(Me.tbCountdownSeconds)
        Me.gbPolling.Controls.Add(Me.chkUseCorrectAnswerIndicators)
        Me.gbPolling.Controls.Add(Me.cboResponseGrid)
        Me.gbPolling.Controls.Add(Me.chkShowResults)
        Me.gbPolling.Controls.Add(Me.chkShowResponseGrid)
        Me.gbPolling.Controls.Add(Me.chkUseCountdownTimers)
        Me.gbPolling.Controls.Add(Me.lblCountdownSeconds)
        Me.gbPolling.CornerRadius = 12
        Me.gbPolling.DrawGradientBox = False
        resources.ApplyResources(Me.gbPolling, "gbPolling")
        Me.gbPolling.GradientColor1 = System.Drawing.Color.Empty
        Me.gbPolling.GradientColor2 = System.Drawing.Color.Empty
        Me.gbPolling.Name = "gbPolling"
        Me.gbPolling.TabStop = False
        Me.gbPolling.TextBackColor = System.Drawing.Color.White
        Me.gbPolling.TitleInBorder = False
        '
        'tbCountdownSeconds
        '
        Me.tbCountdownSeconds.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.tbCountdownSeconds, "tbCountdownSeconds")
        Me.tbCountdownSeconds.Maximum = 999.0R
        Me.tbCountdownSeconds.Minimum = 1.0R
        Me.tbCountdownSeconds.Name = "tbCountdownSeconds"
        Me.tbCountdownSeconds.RemoveLeadingZeroes = True
        Me.tbCountdownSeconds.UsePlaceHolder = True
        Me.tbCountdownSeconds.ValidateOnEnter = False
        '
        'chkUseCorrectAnswerIndicators
        '
        resources.ApplyResources(Me.chkUseCorrectAnswerIndicators, "chkUseCorrectAnswerIndicators")
        Me.chkUseCorrectAnswerIndicators.BackColor = System.Drawing.Color.Transparent
        Me.chkUseCorrectAnswerIndicators.Name = "chkUseCorrectAnswerIndicators"
        Me.chkUseCorrectAnswerIndicators.UseVisualStyleBackColor = False
        '
        'cboResponseGrid
        '
        Me.cboResponseGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboResponseGrid, "cboResponseGrid")
        Me.cboResponseGrid.FormattingEnabled = True
        Me.cboResponseGrid.Name = "cboResponseGrid"
        '
        'chkShowResults
        '
        resources.ApplyResources(Me.chkShowResults, "chkShowResults")
        Me.chkShowResults.BackColor = System.Drawing.Color.Transparent
        Me.chkShowResults.Checked = True
        Me.chkShowResults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowResults.Name = "chkShowResults"
        Me.chkShowResults.UseVisualStyleBackColor = False
        '
        'chkShowResponseGrid
        '
        resources.ApplyResources(Me.chkShowResponseGrid, "chkShowResponseGrid")
        Me.chkShowResponseGrid.BackColor = System.Drawing.Color.Transparent
        Me.chkShowResponseGrid.Name = "chkShowResponseGrid"
        Me.chkShowResponseGrid.UseVisualStyleBackColor = False
        '
        'chkUseCountdownTimers
        '
        resources.ApplyResources(Me.chkUseCountdownTimers, "chkUseCountdownTimers")
        Me.chkUseCountdownTimers.BackColor = System.Drawing.Color.Transparent
        Me.chkUseCountdownTimers.Name = "chkUseCountdownTimers"
        Me.chkUseCountdownTimers.UseVisualStyleBackColor = False
        '
        'lblCountdownSeconds
        '
        resources.ApplyResources(Me.lblCountdownSeconds, "lblCountdownSeconds")
        Me.lblCountdownSeconds.BackColor = System.Drawing.Color.Transparent
        Me.lblCountdownSeconds.Name = "lblCountdownSeconds"
        '
        'pnlSelectQuestionList
        '
        Me.pnlSelectQuestionList.Controls.Add(Me.btnBackSelectQuestionList)
        Me.pnlSelectQuestionList.Controls.Add(Me.btnCancelSelectQuestionList)
        Me.pnlSelectQuestionList.Controls.Add(Me.btnAddRandom)
        Me.pnlSelectQuestionList.Controls.Add(Me.btnAddWhileView)
        Me.pnlSelectQuestionList.Controls.Add(Me.btnAddQuestionInformation)
        Me.pnlSelectQuestionList.Controls.Add(Me.lbltextSelectInstruction)
        Me.pnlSelectQuestionList.Controls.Add(Me.lblTotalQuestions)
        Me.pnlSelectQuestionList.Controls.Add(Me.lblAvaliableContent)
        Me.pnlSelectQuestionList.Controls.Add(Me.lblContentTop)
        Me.pnlSelectQuestionList.Controls.Add(Me.tvTestList)
        resources.ApplyResources(Me.pnlSelectQuestionList, "pnlSelectQuestionList")
        Me.pnlSelectQuestionList.Name = "pnlSelectQuestionList"
        '
        'btnBackSelectQuestionList
        '
        Me.btnBackSelectQuestionList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnBackSelectQuestionList, "btnBackSelectQuestionList")
        Me.btnBackSelectQuestionList.AntiAlias = False
        Me.btnBackSelectQuestionList.AsHyperlink = False
        Me.btnBackSelectQuestionList.AutoAdjustImageColor = True
        Me.btnBackSelectQuestionList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnBackSelectQuestionList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBackSelectQuestionList.ButtonAlpha = 255
        Me.btnBackSelectQuestionList.CornerRadius = 7
        Me.btnBackSelectQuestionList.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnBackSelectQuestionList.DrawBGColor = False
        Me.btnBackSelectQuestionList.DropDownContextMenuStrip = Nothing
        Me.btnBackSelectQuestionList.ForeColor = System.Drawing.Color.Black
        Me.btnBackSelectQuestionList.Highlight = True
        Me.btnBackSelectQuestionList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBackSelectQuestionList.Image = Nothing
        Me.btnBackSelectQuestionList.Name = "btnBackSelectQuestionList"
        Me.btnBackSelectQuestionList.Selected = False
        Me.btnBackSelectQuestionList.ShowFocus = True
        Me.btnBackSelectQuestionList.Toggleable = False
        Me.btnBackSelectQuestionList.UseDarkStyle = False
        Me.btnBackSelectQuestionList.UseTPStyle = True
        '
        'btnCancelSelectQuestionList
        '
        Me.btnCancelSelectQuestionList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancelSelectQuestionList, "btnCancelSelectQuestionList")
        Me.btnCancelSelectQuestionList.AntiAlias = False
        Me.btnCancelSelectQuestionList.AsHyperlink = False
        Me.btnCancelSelectQuestionList.AutoAdjustImageColor = True
        Me.btnCancelSelectQuestionList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancelSelectQuestionList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancelSelectQuestionList.ButtonAlpha = 255
        Me.btnCancelSelectQuestionList.CornerRadius = 7
        Me.btnCancelSelectQuestionList.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancelSelectQuestionList.DrawBGColor = False
        Me.btnCancelSelectQuestionList.DropDownContextMenuStrip = Nothing
        Me.btnCancelSelectQuestionList.ForeColor = System.Drawing.Color.Black
        Me.btnCancelSelectQuestionList.Highlight = True
        Me.btnCancelSelectQuestionList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancelSelectQuestionList.Image = Nothing
        Me.btnCancelSelectQuestionList.Name = "btnCancelSelectQuestionList"
        Me.btnCancelSelectQuestionList.Selected = False
        Me.btnCancelSelectQuestionList.ShowFocus = True
        Me.btnCancelSelectQuestionList.Toggleable = False
        Me.btnCancelSelectQuestionList.UseDarkStyle = False
        Me.btnCancelSelectQuestionList.UseTPStyle = True
        '
        'btnAddRandom
        '
        Me.btnAddRandom.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddRandom, "btnAddRandom")
        Me.btnAddRandom.AntiAlias = False
        Me.btnAddRandom.AsHyperlink = False
        Me.btnAddRandom.AutoAdjustImageColor = True
        Me.btnAddRandom.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddRandom.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRandom.ButtonAlpha = 255
        Me.btnAddRandom.CornerRadius = 7
        Me.btnAddRandom.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddRandom.DrawBGColor = False
        Me.btnAddRandom.DropDownContextMenuStrip = Nothing
        Me.btnAddRandom.ForeColor = System.Drawing.Color.Black
        Me.btnAddRandom.Highlight = True
        Me.btnAddRandom.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddRandom.Image = Nothing
        Me.btnAddRandom.Name = "btnAddRandom"
        Me.btnAddRandom.Selected = False
        Me.btnAddRandom.ShowFocus = True
        Me.btnAddRandom.Toggleable = False
        Me.btnAddRandom.UseDarkStyle = False
        Me.btnAddRandom.UseTPStyle = True
        '
        'btnAddWhileView
        '
        Me.btnAddWhileView.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddWhileView, "btnAddWhileView")
        Me.btnAddWhileView.AntiAlias = False
        Me.btnAddWhileView.AsHyperlink = False
        Me.btnAddWhileView.AutoAdjustImageColor = True
        Me.btnAddWhileView.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddWhileView.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddWhileView.ButtonAlpha = 255
        Me.btnAddWhileView.CornerRadius = 7
        Me.btnAddWhileView.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddWhileView.DrawBGColor = False
        Me.btnAddWhileView.DropDownContextMenuStrip = Nothing
        Me.btnAddWhileView.ForeColor = System.Drawing.Color.Black
        Me.btnAddWhileView.Highlight = True
        Me.btnAddWhileView.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddWhileView.Image = Nothing
        Me.btnAddWhileView.Name = "btnAddWhileView"
        Me.btnAddWhileView.Selected = False
        Me.btnAddWhileView.ShowFocus = True
        Me.btnAddWhileView.Toggleable = False
        Me.btnAddWhileView.UseDarkStyle = False
        Me.btnAddWhileView.UseTPStyle = True
        '
        'btnAddQuestionInformation
        '
        Me.btnAddQuestionInformation.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddQuestionInformation, "btnAddQuestionInformation")
        Me.btnAddQuestionInformation.AntiAlias = False
        Me.btnAddQuestionInformation.AsHyperlink = False
        Me.btnAddQuestionInformation.AutoAdjustImageColor = True
        Me.btnAddQuestionInformation.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddQuestionInformation.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddQuestionInformation.ButtonAlpha = 255
        Me.btnAddQuestionInformation.CornerRadius = 7
        Me.btnAddQuestionInformation.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddQuestionInformation.DrawBGColor = False
        Me.btnAddQuestionInformation.DropDownContextMenuStrip = Nothing
        Me.btnAddQuestionInformation.ForeColor = System.Drawing.Color.Black
        Me.btnAddQuestionInformation.Highlight = True
        Me.btnAddQuestionInformation.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddQuestionInformation.Image = Nothing
        Me.btnAddQuestionInformation.Name = "btnAddQuestionInformation"
        Me.btnAddQuestionInformation.Selected = False
        Me.btnAddQuestionInformation.ShowFocus = True
        Me.btnAddQuestionInformation.Toggleable = False
        Me.btnAddQuestionInformation.UseDarkStyle = False
        Me.btnAddQuestionInformation.UseTPStyle = True
        '
        'lbltextSelectInstruction
        '
        resources.ApplyResources(Me.lbltextSelectInstruction, "lbltextSelectInstruction")
        Me.lbltextSelectInstruction.Name = "lbltextSelectInstruction"
        '
        'lblAvaliableContent
        '
        resources.ApplyResources(Me.lblAvaliableContent, "lblAvaliableContent")
        Me.lblAvaliableContent.Name = "lblAvaliableContent"
        '
        'lblContentTop
        '
        resources.ApplyResources(Me.lblContentTop, "lblContentTop")
        Me.lblContentTop.Name = "lblContentTop"
        '
        'tvTestList
        '
        resources.ApplyResources(Me.tvTestList, "tvTestList")
        Me.tvTestList.Name = "tvTestList"
        '
        'pnlAddWhileView
        '
        Me.pnlAddWhileView.Controls.Add(Me.lblAddViewQuestionType)
        Me.pnlAddWhileView.Controls.Add(Me.lblAddWhileViewTotalQuestionNumber)
        Me.pnlAddWhileView.Controls.Add(Me.cmbAddViewFilter)
        Me.pnlAddWhileView.Controls.Add(Me.dgvAddWhileView)
        Me.pnlAddWhileView.Controls.Add(Me.btnAddWhileViewSave)
        Me.pnlAddWhileView.Controls.Add(Me.btnAddWhileViewBack)
        Me.pnlAddWhileView.Controls.Add(Me.btnAddWhileViewCancel)
        resources.ApplyResources(Me.pnlAddWhileView, "pnlAddWhileView")
        Me.pnlAddWhileView.Name = "pnlAddWhileView"
        '
        'lblAddViewQuestionType
        '
        resources.ApplyResources(Me.lblAddViewQuestionType, "lblAddViewQuestionType")
        Me.lblAddViewQuestionType.Name = "lblAddViewQuestionType"
        '
        'lblAddWhileViewTotalQuestionNumber
        '
        resources.ApplyResources(Me.lblAddWhileViewTotalQuestionNumber, "lblAddWhileViewTotalQuestionNumber")
        Me.lblAddWhileViewTotalQuestionNumber.Name = "lblAddWhileViewTotalQuestionNumber"
        '
        'cmbAddViewFilter
        '
        Me.cmbAddViewFilter.BackColor = System.Drawing.Color.White
        Me.cmbAddViewFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAddViewFilter, "cmbAddViewFilter")
        Me.cmbAddViewFilter.FormattingEnabled = True
        Me.cmbAddViewFilter.Name = "cmbAddViewFilter"
        '
        'dgvAddWhileView
        '
        Me.dgvAddWhileView.AllowUserToAddRows = False
        Me.dgvAddWhileView.AllowUserToDeleteRows = False
        Me.dgvAddWhileView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAddWhileView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvAddWhileView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddWhileView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtgVCheckBox, Me.TitleQuestion, Me.QuestionType, Me.Source, Me.dtgVGUID})
        resources.ApplyResources(Me.dgvAddWhileView, "dgvAddWhileView")
        Me.dgvAddWhileView.Name = "dgvAddWhileView"
        Me.dgvAddWhileView.ReadOnly = True
        Me.dgvAddWhileView.RowHeadersVisible = False
        '
        'dtgVCheckBox
        '
        Me.dtgVCheckBox.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtgVCheckBox.FillWeight = 24.36548!
        resources.ApplyResources(Me.dtgVCheckBox, "dtgVCheckBox")
        Me.dtgVCheckBox.Name = "dtgVCheckBox"
        Me.dtgVCheckBox.ReadOnly = True
        Me.dtgVCheckBox.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TitleQuestion
        '
        Me.TitleQuestion.FillWeight = 125.2115!
        Me.TitleQuestion.HeaderText = My.Resources.Localization.Title
        Me.TitleQuestion.Name = "TitleQuestion"
        Me.TitleQuestion.ReadOnly = True
        Me.TitleQuestion.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TitleQuestion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'QuestionType
        '
        Me.QuestionType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.QuestionType.FillWeight = 125.2115!
        Me.QuestionType.HeaderText = My.Resources.Localization.QuestionType
        Me.QuestionType.Name = "QuestionType"
        Me.QuestionType.ReadOnly = True
        '
        'Source
        '
        Me.Source.FillWeight = 125.2115!
        Me.Source.HeaderText = My.Resources.Localization.Source
        Me.Source.Name = "Source"
        Me.Source.ReadOnly = True
        '
        'dtgVGUID
        '
        resources.ApplyResources(Me.dtgVGUID, "dtgVGUID")
        Me.dtgVGUID.Name = "dtgVGUID"
        Me.dtgVGUID.ReadOnly = True
        '
        'btnAddWhileViewSave
        '
        Me.btnAddWhileViewSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddWhileViewSave, "btnAddWhileViewSave")
        Me.btnAddWhileViewSave.AntiAlias = False
        Me.btnAddWhileViewSave.AsHyperlink = False
        Me.btnAddWhileViewSave.AutoAdjustImageColor = True
        Me.btnAddWhileViewSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddWhileViewSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddWhileViewSave.ButtonAlpha = 255
        Me.btnAddWhileViewSave.CornerRadius = 7
        Me.btnAddWhileViewSave.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddWhileViewSave.DrawBGColor = False
        Me.btnAddWhileViewSave.DropDownContextMenuStrip = Nothing
        Me.btnAddWhileViewSave.ForeColor = System.Drawing.Color.Black
        Me.btnAddWhileViewSave.Highlight = True
        Me.btnAddWhileViewSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddWhileViewSave.Image = Nothing
        Me.btnAddWhileViewSave.Name = "btnAddWhileViewSave"
        Me.btnAddWhileViewSave.Selected = False
        Me.btnAddWhileViewSave.ShowFocus = True
        Me.btnAddWhileViewSave.Toggleable = False
        Me.btnAddWhileViewSave.UseDarkStyle = False
        Me.btnAddWhileViewSave.UseTPStyle = True
        '
        'btnAddWhileViewBack
        '
        Me.btnAddWhileViewBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddWhileViewBack, "btnAddWhileViewBack")
        Me.btnAddWhileViewBack.AntiAlias = False
        Me.btnAddWhileViewBack.AsHyperlink = False
        Me.btnAddWhileViewBack.AutoAdjustImageColor = True
        Me.btnAddWhileViewBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddWhileViewBack.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddWhileViewBack.ButtonAlpha = 255
        Me.btnAddWhileViewBack.CornerRadius = 7
        Me.btnAddWhileViewBack.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddWhileViewBack.DrawBGColor = False
        Me.btnAddWhileViewBack.DropDownContextMenuStrip = Nothing
        Me.btnAddWhileViewBack.ForeColor = System.Drawing.Color.Black
        Me.btnAddWhileViewBack.Highlight = True
        Me.btnAddWhileViewBack.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddWhileViewBack.Image = Nothing
        Me.btnAddWhileViewBack.Name = "btnAddWhileViewBack"
        Me.btnAddWhileViewBack.Selected = False
        Me.btnAddWhileViewBack.ShowFocus = True
        Me.btnAddWhileViewBack.Toggleable = False
        Me.btnAddWhileViewBack.UseDarkStyle = False
        Me.btnAddWhileViewBack.UseTPStyle = True
        '
        'btnAddWhileViewCancel
        '
        Me.btnAddWhileViewCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddWhileViewCancel, "btnAddWhileViewCancel")
        Me.btnAddWhileViewCancel.AntiAlias = False
        Me.btnAddWhileViewCancel.AsHyperlink = False
        Me.btnAddWhileViewCancel.AutoAdjustImageColor = True
        Me.btnAddWhileViewCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddWhileViewCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddWhileViewCancel.ButtonAlpha = 255
        Me.btnAddWhileViewCancel.CornerRadius = 7
        Me.btnAddWhileViewCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddWhileViewCancel.DrawBGColor = False
        Me.btnAddWhileViewCancel.DropDownContextMenuStrip = Nothing
        Me.btnAddWhileViewCancel.ForeColor = System.Drawing.Color.Black
        Me.btnAddWhileViewCancel.Highlight = True
        Me.btnAddWhileViewCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddWhileViewCancel.Image = Nothing
        Me.btnAddWhileViewCancel.Name = "btnAddWhileViewCancel"
        Me.btnAddWhileViewCancel.Selected = False
        Me.btnAddWhileViewCancel.ShowFocus = True
        Me.btnAddWhileViewCancel.Toggleable = False
        Me.btnAddWhileViewCancel.UseDarkStyle = False
        Me.btnAddWhileViewCancel.UseTPStyle = True
        '
        'pnlAddRandom
        '
        Me.pnlAddRandom.Controls.Add(Me.lblAddRandomTotalQuestionNumber)
        Me.pnlAddRandom.Controls.Add(Me.btnAddRandomUnselectAll)
        Me.pnlAddRandom.Controls.Add(Me.btnAddRandomSelectAll)
        Me.pnlAddRandom.Controls.Add(Me.dgvAddRandom)
        Me.pnlAddRandom.Controls.Add(Me.btnAddRandomSave)
        Me.pnlAddRandom.Controls.Add(Me.btnAddRandomBack)
        Me.pnlAddRandom.Controls.Add(Me.btnAddRandomCancel)
        Me.pnlAddRandom.Controls.Add(Me.lblAddRandomAddAll)
        Me.pnlAddRandom.Controls.Add(Me.lblAddRandomRandom)
        resources.ApplyResources(Me.pnlAddRandom, "pnlAddRandom")
        Me.pnlAddRandom.Name = "pnlAddRandom"
        '
        'lblAddRandomTotalQuestionNumber
        '
        resources.ApplyResources(Me.lblAddRandomTotalQuestionNumber, "lblAddRandomTotalQuestionNumber")
        Me.lblAddRandomTotalQuestionNumber.Name = "lblAddRandomTotalQuestionNumber"
        '
        'btnAddRandomUnselectAll
        '
        Me.btnAddRandomUnselectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddRandomUnselectAll, "btnAddRandomUnselectAll")
        Me.btnAddRandomUnselectAll.AntiAlias = False
        Me.btnAddRandomUnselectAll.AsHyperlink = False
        Me.btnAddRandomUnselectAll.AutoAdjustImageColor = True
        Me.btnAddRandomUnselectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddRandomUnselectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRandomUnselectAll.ButtonAlpha = 255
        Me.btnAddRandomUnselectAll.CornerRadius = 7
        Me.btnAddRandomUnselectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddRandomUnselectAll.DrawBGColor = False
        Me.btnAddRandomUnselectAll.DropDownContextMenuStrip = Nothing
        Me.btnAddRandomUnselectAll.ForeColor = System.Drawing.Color.Black
        Me.btnAddRandomUnselectAll.Highlight = True
        Me.btnAddRandomUnselectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddRandomUnselectAll.Image = Nothing
        Me.btnAddRandomUnselectAll.Name = "btnAddRandomUnselectAll"
        Me.btnAddRandomUnselectAll.Selected = False
        Me.btnAddRandomUnselectAll.ShowFocus = True
        Me.btnAddRandomUnselectAll.Toggleable = False
        Me.btnAddRandomUnselectAll.UseDarkStyle = False
        Me.btnAddRandomUnselectAll.UseTPStyle = True
        '
        'btnAddRandomSelectAll
        '
        Me.btnAddRandomSelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddRandomSelectAll, "btnAddRandomSelectAll")
        Me.btnAddRandomSelectAll.AntiAlias = False
        Me.btnAddRandomSelectAll.AsHyperlink = False
        Me.btnAddRandomSelectAll.AutoAdjustImageColor = True
        Me.btnAddRandomSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddRandomSelectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRandomSelectAll.ButtonAlpha = 255
        Me.btnAddRandomSelectAll.CornerRadius = 7
        Me.btnAddRandomSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddRandomSelectAll.DrawBGColor = False
        Me.btnAddRandomSelectAll.DropDownContextMenuStrip = Nothing
        Me.btnAddRandomSelectAll.ForeColor = System.Drawing.Color.Black
        Me.btnAddRandomSelectAll.Highlight = True
        Me.btnAddRandomSelectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddRandomSelectAll.Image = Nothing
        Me.btnAddRandomSelectAll.Name = "btnAddRandomSelectAll"
        Me.btnAddRandomSelectAll.Selected = False
        Me.btnAddRandomSelectAll.ShowFocus = True
        Me.btnAddRandomSelectAll.Toggleable = False
        Me.btnAddRandomSelectAll.UseDarkStyle = False
        Me.btnAddRandomSelectAll.UseTPStyle = True
        '
        'dgvAddRandom
        '
        Me.dgvAddRandom.AllowUserToAddRows = False
        Me.dgvAddRandom.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAddRandom.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvAddRandom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddRandom.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.QuestionTypeRandom, Me.AvaliableRandom, Me.AddedRandom, Me.dgvRandomQuestionTypeNumber})
        resources.ApplyResources(Me.dgvAddRandom, "dgvAddRandom")
        Me.dgvAddRandom.Name = "dgvAddRandom"
        Me.dgvAddRandom.RowHeadersVisible = False
        '
        'QuestionTypeRandom
        '
        Me.QuestionTypeRandom.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.QuestionTypeRandom.HeaderText = My.Resources.Localization.QuestionType
        Me.QuestionTypeRandom.Name = "QuestionTypeRandom"
        Me.QuestionTypeRandom.ReadOnly = True
        '
        'AvaliableRandom
        '
        Me.AvaliableRandom.HeaderText = My.Resources.Localization.Available
        Me.AvaliableRandom.Name = "AvaliableRandom"
        Me.AvaliableRandom.ReadOnly = True
        '
        'AddedRandom
        '
        Me.AddedRandom.HeaderText = My.Resources.Localization.Added
        Me.AddedRandom.Name = "AddedRandom"
        '
        'dgvRandomQuestionTypeNumber
        '
        resources.ApplyResources(Me.dgvRandomQuestionTypeNumber, "dgvRandomQuestionTypeNumber")
        Me.dgvRandomQuestionTypeNumber.Name = "dgvRandomQuestionTypeNumber"
        '
        'btnAddRandomSave
        '
        Me.btnAddRandomSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddRandomSave, "btnAddRandomSave")
        Me.btnAddRandomSave.AntiAlias = False
        Me.btnAddRandomSave.AsHyperlink = False
        Me.btnAddRandomSave.AutoAdjustImageColor = True
        Me.btnAddRandomSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddRandomSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRandomSave.ButtonAlpha = 255
        Me.btnAddRandomSave.CornerRadius = 7
        Me.btnAddRandomSave.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddRandomSave.DrawBGColor = False
        Me.btnAddRandomSave.DropDownContextMenuStrip = Nothing
        Me.btnAddRandomSave.ForeColor = System.Drawing.Color.Black
        Me.btnAddRandomSave.Highlight = True
        Me.btnAddRandomSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddRandomSave.Image = Nothing
        Me.btnAddRandomSave.Name = "btnAddRandomSave"
        Me.btnAddRandomSave.Selected = False
        Me.btnAddRandomSave.ShowFocus = True
        Me.btnAddRandomSave.Toggleable = False
        Me.btnAddRandomSave.UseDarkStyle = False
        Me.btnAddRandomSave.UseTPStyle = True
        '
        'btnAddRandomBack
        '
        Me.btnAddRandomBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddRandomBack, "btnAddRandomBack")
        Me.btnAddRandomBack.AntiAlias = False
        Me.btnAddRandomBack.AsHyperlink = False
        Me.btnAddRandomBack.AutoAdjustImageColor = True
        Me.btnAddRandomBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddRandomBack.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRandomBack.ButtonAlpha = 255
        Me.btnAddRandomBack.CornerRadius = 7
        Me.btnAddRandomBack.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddRandomBack.DrawBGColor = False
        Me.btnAddRandomBack.DropDownContextMenuStrip = Nothing
        Me.btnAddRandomBack.ForeColor = System.Drawing.Color.Black
        Me.btnAddRandomBack.Highlight = True
        Me.btnAddRandomBack.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddRandomBack.Image = Nothing
        Me.btnAddRandomBack.Name = "btnAddRandomBack"
        Me.btnAddRandomBack.Selected = False
        Me.btnAddRandomBack.ShowFocus = True
        Me.btnAddRandomBack.Toggleable = False
        Me.btnAddRandomBack.UseDarkStyle = False
        Me.btnAddRandomBack.UseTPStyle = True
        '
        'btnAddRandomCancel
        '
        Me.btnAddRandomCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddRandomCancel, "btnAddRandomCancel")
        Me.btnAddRandomCancel.AntiAlias = False
        Me.btnAddRandomCancel.AsHyperlink = False
        Me.btnAddRandomCancel.AutoAdjustImageColor = True
        Me.btnAddRandomCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddRandomCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRandomCancel.ButtonAlpha = 255
        Me.btnAddRandomCancel.CornerRadius = 7
        Me.btnAddRandomCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAddRandomCancel.DrawBGColor = False
        Me.btnAddRandomCancel.DropDownContextMenuStrip = Nothing
        Me.btnAddRandomCancel.ForeColor = System.Drawing.Color.Black
        Me.btnAddRandomCancel.Highlight = True
        Me.btnAddRandomCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddRandomCancel.Image = Nothing
        Me.btnAddRandomCancel.Name = "btnAddRandomCancel"
        Me.btnAddRandomCancel.Selected = False
        Me.btnAddRandomCancel.ShowFocus = True
        Me.btnAddRandomCancel.Toggleable = False
        Me.btnAddRandomCancel.UseDarkStyle = False
        Me.btnAddRandomCancel.UseTPStyle = True
        '
        'lblAddRandomAddAll
        '
        resources.ApplyResources(Me.lblAddRandomAddAll, "lblAddRandomAddAll")
        Me.lblAddRandomAddAll.Name = "lblAddRandomAddAll"
        '
        'lblAddRandomRandom
        '
        resources.ApplyResources(Me.lblAddRandomRandom, "lblAddRandomRandom")
        Me.lblAddRandomRandom.Name = "lblAddRandomRandom"
        '
        'pnlAddQuestionInformation
        '
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationOtherTotalQuestionNumber)
        Me.pnlAddQuestionInformation.Controls.Add(Me.cmbQuestionInformationQuestionType)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationQuestionType)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationSubTitle)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationOtherStandards)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationOtherStandards)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationOtherStandards)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnlQuestionInformationMiscellaneous)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtlQuestionInformationMiscellaneous)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationMiscellaneous)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationKeywords)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationKeywords)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationKeywords)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationTopic)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationTopic)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationTopic)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationLocationStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationLocationStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationLocationStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationStateStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationStateStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationStateStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationNationalStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationNationalStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationNationalStandard)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationLearningObjetive)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationLearningObjetive)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationLearningObjective)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationReference)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationReference)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationReference)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationDifficulty)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationTitle)
        Me.pnlAddQuestionInformation.Controls.Add(Me.txtQuestionInformationDifficulty)
        Me.pnlAddQuestionInformation.Controls.Add(Me.lblQuestionInformationDifficulty)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationAddWhileViewing)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationAddRandom)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationBack)
        Me.pnlAddQuestionInformation.Controls.Add(Me.btnQuestionInformationCancel)
        resources.ApplyResources(Me.pnlAddQuestionInformation, "pnlAddQuestionInformation")
        Me.pnlAddQuestionInformation.Name = "pnlAddQuestionInformation"
        '
        'lblQuestionInformationOtherTotalQuestionNumber
        '
        resources.ApplyResources(Me.lblQuestionInformationOtherTotalQuestionNumber, "lblQuestionInformationOtherTotalQuestionNumber")
        Me.lblQuestionInformationOtherTotalQuestionNumber.Name = "lblQuestionInformationOtherTotalQuestionNumber"
        '
        'cmbQuestionInformationQuestionType
        '
        Me.cmbQuestionInformationQuestionType.BackColor = System.Drawing.Color.White
        Me.cmbQuestionInformationQuestionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbQuestionInformationQuestionType, "cmbQuestionInformationQuestionType")
        Me.cmbQuestionInformationQuestionType.FormattingEnabled = True
        Me.cmbQuestionInformationQuestionType.Name = "cmbQuestionInformationQuestionType"
        '
        'lblQuestionInformationQuestionType
        '
        resources.ApplyResources(Me.lblQuestionInformationQuestionType, "lblQuestionInformationQuestionType")
        Me.lblQuestionInformationQuestionType.Name = "lblQuestionInformationQuestionType"
        '
        'lblQuestionInformationSubTitle
        '
        resources.ApplyResources(Me.lblQuestionInformationSubTitle, "lblQuestionInformationSubTitle")
        Me.lblQuestionInformationSubTitle.Name = "lblQuestionInformationSubTitle"
        '
        'btnQuestionInformationOtherStandards
        '
        Me.btnQuestionInformationOtherStandards.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationOtherStandards, "btnQuestionInformationOtherStandards")
        Me.btnQuestionInformationOtherStandards.AntiAlias = False
        Me.btnQuestionInformationOtherStandards.AsHyperlink = False
        Me.btnQuestionInformationOtherStandards.AutoAdjustImageColor = True
        Me.btnQuestionInformationOtherStandards.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationOtherStandards.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationOtherStandards.ButtonAlpha = 255
        Me.btnQuestionInformationOtherStandards.CornerRadius = 7
        Me.btnQuestionInformationOtherStandards.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationOtherStandards.DrawBGColor = False
        Me.btnQuestionInformationOtherStandards.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationOtherStandards.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationOtherStandards.Highlight = True
        Me.btnQuestionInformationOtherStandards.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationOtherStandards.Image = Nothing
        Me.btnQuestionInformationOtherStandards.Name = "btnQuestionInformationOtherStandards"
        Me.btnQuestionInformationOtherStandards.Selected = False
        Me.btnQuestionInformationOtherStandards.ShowFocus = True
        Me.btnQuestionInformationOtherStandards.Tag = "otherstandard"
        Me.btnQuestionInformationOtherStandards.Toggleable = False
        Me.btnQuestionInformationOtherStandards.UseDarkStyle = False
        Me.btnQuestionInformationOtherStandards.UseTPStyle = True
        '
        'txtQuestionInformationOtherStandards
        '
        Me.txtQuestionInformationOtherStandards.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationOtherStandards, "txtQuestionInformationOtherStandards")
        Me.txtQuestionInformationOtherStandards.Name = "txtQuestionInformationOtherStandards"
        Me.txtQuestionInformationOtherStandards.ReadOnly = True
        Me.txtQuestionInformationOtherStandards.Tag = "otherstandard"
        '
        'lblQuestionInformationOtherStandards
        '
        resources.ApplyResources(Me.lblQuestionInformationOtherStandards, "lblQuestionInformationOtherStandards")
        Me.lblQuestionInformationOtherStandards.Name = "lblQuestionInformationOtherStandards"
        '
        'btnlQuestionInformationMiscellaneous
        '
        Me.btnlQuestionInformationMiscellaneous.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnlQuestionInformationMiscellaneous, "btnlQuestionInformationMiscellaneous")
        Me.btnlQuestionInformationMiscellaneous.AntiAlias = False
        Me.btnlQuestionInformationMiscellaneous.AsHyperlink = False
        Me.btnlQuestionInformationMiscellaneous.AutoAdjustImageColor = True
        Me.btnlQuestionInformationMiscellaneous.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnlQuestionInformationMiscellaneous.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnlQuestionInformationMiscellaneous.ButtonAlpha = 255
        Me.btnlQuestionInformationMiscellaneous.CornerRadius = 7
        Me.btnlQuestionInformationMiscellaneous.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnlQuestionInformationMiscellaneous.DrawBGColor = False
        Me.btnlQuestionInformationMiscellaneous.DropDownContextMenuStrip = Nothing
        Me.btnlQuestionInformationMiscellaneous.ForeColor = System.Drawing.Color.Black
        Me.btnlQuestionInformationMiscellaneous.Highlight = True
        Me.btnlQuestionInformationMiscellaneous.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnlQuestionInformationMiscellaneous.Image = Nothing
        Me.btnlQuestionInformationMiscellaneous.Name = "btnlQuestionInformationMiscellaneous"
        Me.btnlQuestionInformationMiscellaneous.Selected = False
        Me.btnlQuestionInformationMiscellaneous.ShowFocus = True
        Me.btnlQuestionInformationMiscellaneous.Tag = "miscellaneous"
        Me.btnlQuestionInformationMiscellaneous.Toggleable = False
        Me.btnlQuestionInformationMiscellaneous.UseDarkStyle = False
        Me.btnlQuestionInformationMiscellaneous.UseTPStyle = True
        '
        'txtlQuestionInformationMiscellaneous
        '
        Me.txtlQuestionInformationMiscellaneous.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtlQuestionInformationMiscellaneous, "txtlQuestionInformationMiscellaneous")
        Me.txtlQuestionInformationMiscellaneous.Name = "txtlQuestionInformationMiscellaneous"
        Me.txtlQuestionInformationMiscellaneous.ReadOnly = True
        Me.txtlQuestionInformationMiscellaneous.Tag = "miscellaneous"
        '
        'lblQuestionInformationMiscellaneous
        '
        resources.ApplyResources(Me.lblQuestionInformationMiscellaneous, "lblQuestionInformationMiscellaneous")
        Me.lblQuestionInformationMiscellaneous.Name = "lblQuestionInformationMiscellaneous"
        '
        'btnQuestionInformationKeywords
        '
        Me.btnQuestionInformationKeywords.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationKeywords, "btnQuestionInformationKeywords")
        Me.btnQuestionInformationKeywords.AntiAlias = False
        Me.btnQuestionInformationKeywords.AsHyperlink = False
        Me.btnQuestionInformationKeywords.AutoAdjustImageColor = True
        Me.btnQuestionInformationKeywords.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationKeywords.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationKeywords.ButtonAlpha = 255
        Me.btnQuestionInformationKeywords.CornerRadius = 7
        Me.btnQuestionInformationKeywords.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationKeywords.DrawBGColor = False
        Me.btnQuestionInformationKeywords.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationKeywords.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationKeywords.Highlight = True
        Me.btnQuestionInformationKeywords.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationKeywords.Image = Nothing
        Me.btnQuestionInformationKeywords.Name = "btnQuestionInformationKeywords"
        Me.btnQuestionInformationKeywords.Selected = False
        Me.btnQuestionInformationKeywords.ShowFocus = True
        Me.btnQuestionInformationKeywords.Tag = "keywords"
        Me.btnQuestionInformationKeywords.Toggleable = False
        Me.btnQuestionInformationKeywords.UseDarkStyle = False
        Me.btnQuestionInformationKeywords.UseTPStyle = True
        '
        'txtQuestionInformationKeywords
        '
        Me.txtQuestionInformationKeywords.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationKeywords, "txtQuestionInformationKeywords")
        Me.txtQuestionInformationKeywords.Name = "txtQuestionInformationKeywords"
        Me.txtQuestionInformationKeywords.ReadOnly = True
        Me.txtQuestionInformationKeywords.Tag = "keywords"
        '
        'lblQuestionInformationKeywords
        '
        resources.ApplyResources(Me.lblQuestionInformationKeywords, "lblQuestionInformationKeywords")
        Me.lblQuestionInformationKeywords.Name = "lblQuestionInformationKeywords"
        '
        'btnQuestionInformationTopic
        '
        Me.btnQuestionInformationTopic.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationTopic, "btnQuestionInformationTopic")
        Me.btnQuestionInformationTopic.AntiAlias = False
        Me.btnQuestionInformationTopic.AsHyperlink = False
        Me.btnQuestionInformationTopic.AutoAdjustImageColor = True
        Me.btnQuestionInformationTopic.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationTopic.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationTopic.ButtonAlpha = 255
        Me.btnQuestionInformationTopic.CornerRadius = 7
        Me.btnQuestionInformationTopic.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationTopic.DrawBGColor = False
        Me.btnQuestionInformationTopic.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationTopic.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationTopic.Highlight = True
        Me.btnQuestionInformationTopic.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationTopic.Image = Nothing
        Me.btnQuestionInformationTopic.Name = "btnQuestionInformationTopic"
        Me.btnQuestionInformationTopic.Selected = False
        Me.btnQuestionInformationTopic.ShowFocus = True
        Me.btnQuestionInformationTopic.Tag = "topic"
        Me.btnQuestionInformationTopic.Toggleable = False
        Me.btnQuestionInformationTopic.UseDarkStyle = False
        Me.btnQuestionInformationTopic.UseTPStyle = True
        '
        'txtQuestionInformationTopic
        '
        Me.txtQuestionInformationTopic.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationTopic, "txtQuestionInformationTopic")
        Me.txtQuestionInformationTopic.Name = "txtQuestionInformationTopic"
        Me.txtQuestionInformationTopic.ReadOnly = True
        Me.txtQuestionInformationTopic.Tag = "topic"
        '
        'lblQuestionInformationTopic
        '
        resources.ApplyResources(Me.lblQuestionInformationTopic, "lblQuestionInformationTopic")
        Me.lblQuestionInformationTopic.Name = "lblQuestionInformationTopic"
        '
        'btnQuestionInformationLocationStandard
        '
        Me.btnQuestionInformationLocationStandard.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationLocationStandard, "btnQuestionInformationLocationStandard")
        Me.btnQuestionInformationLocationStandard.AntiAlias = False
        Me.btnQuestionInformationLocationStandard.AsHyperlink = False
        Me.btnQuestionInformationLocationStandard.AutoAdjustImageColor = True
        Me.btnQuestionInformationLocationStandard.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationLocationStandard.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationLocationStandard.ButtonAlpha = 255
        Me.btnQuestionInformationLocationStandard.CornerRadius = 7
        Me.btnQuestionInformationLocationStandard.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationLocationStandard.DrawBGColor = False
        Me.btnQuestionInformationLocationStandard.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationLocationStandard.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationLocationStandard.Highlight = True
        Me.btnQuestionInformationLocationStandard.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationLocationStandard.Image = Nothing
        Me.btnQuestionInformationLocationStandard.Name = "btnQuestionInformationLocationStandard"
        Me.btnQuestionInformationLocationStandard.Selected = False
        Me.btnQuestionInformationLocationStandard.ShowFocus = True
        Me.btnQuestionInformationLocationStandard.Tag = "localstandard"
        Me.btnQuestionInformationLocationStandard.Toggleable = False
        Me.btnQuestionInformationLocationStandard.UseDarkStyle = False
        Me.btnQuestionInformationLocationStandard.UseTPStyle = True
        '
        'txtQuestionInformationLocationStandard
        '
        Me.txtQuestionInformationLocationStandard.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationLocationStandard, "txtQuestionInformationLocationStandard")
        Me.txtQuestionInformationLocationStandard.Name = "txtQuestionInformationLocationStandard"
        Me.txtQuestionInformationLocationStandard.ReadOnly = True
        Me.txtQuestionInformationLocationStandard.Tag = "localstandard"
        '
        'lblQuestionInformationLocationStandard
        '
        resources.ApplyResources(Me.lblQuestionInformationLocationStandard, "lblQuestionInformationLocationStandard")
        Me.lblQuestionInformationLocationStandard.Name = "lblQuestionInformationLocationStandard"
        '
        'btnQuestionInformationStateStandard
        '
        Me.btnQuestionInformationStateStandard.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationStateStandard, "btnQuestionInformationStateStandard")
        Me.btnQuestionInformationStateStandard.AntiAlias = False
        Me.btnQuestionInformationStateStandard.AsHyperlink = False
        Me.btnQuestionInformationStateStandard.AutoAdjustImageColor = True
        Me.btnQuestionInformationStateStandard.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationStateStandard.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationStateStandard.ButtonAlpha = 255
        Me.btnQuestionInformationStateStandard.CornerRadius = 7
        Me.btnQuestionInformationStateStandard.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationStateStandard.DrawBGColor = False
        Me.btnQuestionInformationStateStandard.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationStateStandard.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationStateStandard.Highlight = True
        Me.btnQuestionInformationStateStandard.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationStateStandard.Image = Nothing
        Me.btnQuestionInformationStateStandard.Name = "btnQuestionInformationStateStandard"
        Me.btnQuestionInformationStateStandard.Selected = False
        Me.btnQuestionInformationStateStandard.ShowFocus = True
        Me.btnQuestionInformationStateStandard.Tag = "statestandard"
        Me.btnQuestionInformationStateStandard.Toggleable = False
        Me.btnQuestionInformationStateStandard.UseDarkStyle = False
        Me.btnQuestionInformationStateStandard.UseTPStyle = True
        '
        'txtQuestionInformationStateStandard
        '
        Me.txtQuestionInformationStateStandard.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationStateStandard, "txtQuestionInformationStateStandard")
        Me.txtQuestionInformationStateStandard.Name = "txtQuestionInformationStateStandard"
        Me.txtQuestionInformationStateStandard.ReadOnly = True
        Me.txtQuestionInformationStateStandard.Tag = "statestandard"
        '
        'lblQuestionInformationStateStandard
        '
        resources.ApplyResources(Me.lblQuestionInformationStateStandard, "lblQuestionInformationStateStandard")
        Me.lblQuestionInformationStateStandard.Name = "lblQuestionInformationStateStandard"
        '
        'btnQuestionInformationNationalStandard
        '
        Me.btnQuestionInformationNationalStandard.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationNationalStandard, "btnQuestionInformationNationalStandard")
        Me.btnQuestionInformationNationalStandard.AntiAlias = False
        Me.btnQuestionInformationNationalStandard.AsHyperlink = False
        Me.btnQuestionInformationNationalStandard.AutoAdjustImageColor = True
        Me.btnQuestionInformationNationalStandard.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationNationalStandard.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationNationalStandard.ButtonAlpha = 255
        Me.btnQuestionInformationNationalStandard.CornerRadius = 7
        Me.btnQuestionInformationNationalStandard.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationNationalStandard.DrawBGColor = False
        Me.btnQuestionInformationNationalStandard.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationNationalStandard.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationNationalStandard.Highlight = True
        Me.btnQuestionInformationNationalStandard.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationNationalStandard.Image = Nothing
        Me.btnQuestionInformationNationalStandard.Name = "btnQuestionInformationNationalStandard"
        Me.btnQuestionInformationNationalStandard.Selected = False
        Me.btnQuestionInformationNationalStandard.ShowFocus = True
        Me.btnQuestionInformationNationalStandard.Tag = "nationalstandard"
        Me.btnQuestionInformationNationalStandard.Toggleable = False
        Me.btnQuestionInformationNationalStandard.UseDarkStyle = False
        Me.btnQuestionInformationNationalStandard.UseTPStyle = True
        '
        'txtQuestionInformationNationalStandard
        '
        Me.txtQuestionInformationNationalStandard.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationNationalStandard, "txtQuestionInformationNationalStandard")
        Me.txtQuestionInformationNationalStandard.Name = "txtQuestionInformationNationalStandard"
        Me.txtQuestionInformationNationalStandard.ReadOnly = True
        Me.txtQuestionInformationNationalStandard.Tag = "nationalstandard"
        '
        'lblQuestionInformationNationalStandard
        '
        resources.ApplyResources(Me.lblQuestionInformationNationalStandard, "lblQuestionInformationNationalStandard")
        Me.lblQuestionInformationNationalStandard.Name = "lblQuestionInformationNationalStandard"
        '
        'btnQuestionInformationLearningObjetive
        '
        Me.btnQuestionInformationLearningObjetive.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationLearningObjetive, "btnQuestionInformationLearningObjetive")
        Me.btnQuestionInformationLearningObjetive.AntiAlias = False
        Me.btnQuestionInformationLearningObjetive.AsHyperlink = False
        Me.btnQuestionInformationLearningObjetive.AutoAdjustImageColor = True
        Me.btnQuestionInformationLearningObjetive.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationLearningObjetive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationLearningObjetive.ButtonAlpha = 255
        Me.btnQuestionInformationLearningObjetive.CornerRadius = 7
        Me.btnQuestionInformationLearningObjetive.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationLearningObjetive.DrawBGColor = False
        Me.btnQuestionInformationLearningObjetive.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationLearningObjetive.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationLearningObjetive.Highlight = True
        Me.btnQuestionInformationLearningObjetive.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationLearningObjetive.Image = Nothing
        Me.btnQuestionInformationLearningObjetive.Name = "btnQuestionInformationLearningObjetive"
        Me.btnQuestionInformationLearningObjetive.Selected = False
        Me.btnQuestionInformationLearningObjetive.ShowFocus = True
        Me.btnQuestionInformationLearningObjetive.Tag = "learningobjective"
        Me.btnQuestionInformationLearningObjetive.Toggleable = False
        Me.btnQuestionInformationLearningObjetive.UseDarkStyle = False
        Me.btnQuestionInformationLearningObjetive.UseTPStyle = True
        '
        'txtQuestionInformationLearningObjetive
        '
        Me.txtQuestionInformationLearningObjetive.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationLearningObjetive, "txtQuestionInformationLearningObjetive")
        Me.txtQuestionInformationLearningObjetive.Name = "txtQuestionInformationLearningObjetive"
        Me.txtQuestionInformationLearningObjetive.ReadOnly = True
        Me.txtQuestionInformationLearningObjetive.Tag = "learningobjective"
        '
        'lblQuestionInformationLearningObjective
        '
        resources.ApplyResources(Me.lblQuestionInformationLearningObjective, "lblQuestionInformationLearningObjective")
        Me.lblQuestionInformationLearningObjective.Name = "lblQuestionInformationLearningObjective"
        '
        'btnQuestionInformationReference
        '
        Me.btnQuestionInformationReference.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationReference, "btnQuestionInformationReference")
        Me.btnQuestionInformationReference.AntiAlias = False
        Me.btnQuestionInformationReference.AsHyperlink = False
        Me.btnQuestionInformationReference.AutoAdjustImageColor = True
        Me.btnQuestionInformationReference.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationReference.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationReference.ButtonAlpha = 255
        Me.btnQuestionInformationReference.CornerRadius = 7
        Me.btnQuestionInformationReference.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationReference.DrawBGColor = False
        Me.btnQuestionInformationReference.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationReference.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationReference.Highlight = True
        Me.btnQuestionInformationReference.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationReference.Image = Nothing
        Me.btnQuestionInformationReference.Name = "btnQuestionInformationReference"
        Me.btnQuestionInformationReference.Selected = False
        Me.btnQuestionInformationReference.ShowFocus = True
        Me.btnQuestionInformationReference.Tag = "reference"
        Me.btnQuestionInformationReference.Toggleable = False
        Me.btnQuestionInformationReference.UseDarkStyle = False
        Me.btnQuestionInformationReference.UseTPStyle = True
        '
        'txtQuestionInformationReference
        '
        Me.txtQuestionInformationReference.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationReference, "txtQuestionInformationReference")
        Me.txtQuestionInformationReference.Name = "txtQuestionInformationReference"
        Me.txtQuestionInformationReference.ReadOnly = True
        Me.txtQuestionInformationReference.Tag = "reference"
        '
        'lblQuestionInformationReference
        '
        resources.ApplyResources(Me.lblQuestionInformationReference, "lblQuestionInformationReference")
        Me.lblQuestionInformationReference.Name = "lblQuestionInformationReference"
        '
        'btnQuestionInformationDifficulty
        '
        Me.btnQuestionInformationDifficulty.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationDifficulty, "btnQuestionInformationDifficulty")
        Me.btnQuestionInformationDifficulty.AntiAlias = False
        Me.btnQuestionInformationDifficulty.AsHyperlink = False
        Me.btnQuestionInformationDifficulty.AutoAdjustImageColor = True
        Me.btnQuestionInformationDifficulty.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationDifficulty.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationDifficulty.ButtonAlpha = 255
        Me.btnQuestionInformationDifficulty.CornerRadius = 7
        Me.btnQuestionInformationDifficulty.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationDifficulty.DrawBGColor = False
        Me.btnQuestionInformationDifficulty.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationDifficulty.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationDifficulty.Highlight = True
        Me.btnQuestionInformationDifficulty.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationDifficulty.Image = Nothing
        Me.btnQuestionInformationDifficulty.Name = "btnQuestionInformationDifficulty"
        Me.btnQuestionInformationDifficulty.Selected = False
        Me.btnQuestionInformationDifficulty.ShowFocus = True
        Me.btnQuestionInformationDifficulty.Tag = "difficulty"
        Me.btnQuestionInformationDifficulty.Toggleable = False
        Me.btnQuestionInformationDifficulty.UseDarkStyle = False
        Me.btnQuestionInformationDifficulty.UseTPStyle = True
        '
        'lblQuestionInformationTitle
        '
        resources.ApplyResources(Me.lblQuestionInformationTitle, "lblQuestionInformationTitle")
        Me.lblQuestionInformationTitle.Name = "lblQuestionInformationTitle"
        '
        'txtQuestionInformationDifficulty
        '
        Me.txtQuestionInformationDifficulty.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuestionInformationDifficulty, "txtQuestionInformationDifficulty")
        Me.txtQuestionInformationDifficulty.Name = "txtQuestionInformationDifficulty"
        Me.txtQuestionInformationDifficulty.ReadOnly = True
        Me.txtQuestionInformationDifficulty.Tag = "difficulty"
        '
        'lblQuestionInformationDifficulty
        '
        resources.ApplyResources(Me.lblQuestionInformationDifficulty, "lblQuestionInformationDifficulty")
        Me.lblQuestionInformationDifficulty.Name = "lblQuestionInformationDifficulty"
        '
        'btnQuestionInformationAddWhileViewing
        '
        Me.btnQuestionInformationAddWhileViewing.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationAddWhileViewing, "btnQuestionInformationAddWhileViewing")
        Me.btnQuestionInformationAddWhileViewing.AntiAlias = False
        Me.btnQuestionInformationAddWhileViewing.AsHyperlink = False
        Me.btnQuestionInformationAddWhileViewing.AutoAdjustImageColor = True
        Me.btnQuestionInformationAddWhileViewing.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationAddWhileViewing.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationAddWhileViewing.ButtonAlpha = 255
        Me.btnQuestionInformationAddWhileViewing.CornerRadius = 7
        Me.btnQuestionInformationAddWhileViewing.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationAddWhileViewing.DrawBGColor = False
        Me.btnQuestionInformationAddWhileViewing.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationAddWhileViewing.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationAddWhileViewing.Highlight = True
        Me.btnQuestionInformationAddWhileViewing.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationAddWhileViewing.Image = Nothing
        Me.btnQuestionInformationAddWhileViewing.Name = "btnQuestionInformationAddWhileViewing"
        Me.btnQuestionInformationAddWhileViewing.Selected = False
        Me.btnQuestionInformationAddWhileViewing.ShowFocus = True
        Me.btnQuestionInformationAddWhileViewing.Toggleable = False
        Me.btnQuestionInformationAddWhileViewing.UseDarkStyle = False
        Me.btnQuestionInformationAddWhileViewing.UseTPStyle = True
        '
        'btnQuestionInformationAddRandom
        '
        Me.btnQuestionInformationAddRandom.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationAddRandom, "btnQuestionInformationAddRandom")
        Me.btnQuestionInformationAddRandom.AntiAlias = False
        Me.btnQuestionInformationAddRandom.AsHyperlink = False
        Me.btnQuestionInformationAddRandom.AutoAdjustImageColor = True
        Me.btnQuestionInformationAddRandom.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationAddRandom.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationAddRandom.ButtonAlpha = 255
        Me.btnQuestionInformationAddRandom.CornerRadius = 7
        Me.btnQuestionInformationAddRandom.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationAddRandom.DrawBGColor = False
        Me.btnQuestionInformationAddRandom.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationAddRandom.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationAddRandom.Highlight = True
        Me.btnQuestionInformationAddRandom.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationAddRandom.Image = Nothing
        Me.btnQuestionInformationAddRandom.Name = "btnQuestionInformationAddRandom"
        Me.btnQuestionInformationAddRandom.Selected = False
        Me.btnQuestionInformationAddRandom.ShowFocus = True
        Me.btnQuestionInformationAddRandom.Toggleable = False
        Me.btnQuestionInformationAddRandom.UseDarkStyle = False
        Me.btnQuestionInformationAddRandom.UseTPStyle = True
        '
        'btnQuestionInformationBack
        '
        Me.btnQuestionInformationBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationBack, "btnQuestionInformationBack")
        Me.btnQuestionInformationBack.AntiAlias = False
        Me.btnQuestionInformationBack.AsHyperlink = False
        Me.btnQuestionInformationBack.AutoAdjustImageColor = True
        Me.btnQuestionInformationBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationBack.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationBack.ButtonAlpha = 255
        Me.btnQuestionInformationBack.CornerRadius = 7
        Me.btnQuestionInformationBack.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationBack.DrawBGColor = False
        Me.btnQuestionInformationBack.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationBack.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationBack.Highlight = True
        Me.btnQuestionInformationBack.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationBack.Image = Nothing
        Me.btnQuestionInformationBack.Name = "btnQuestionInformationBack"
        Me.btnQuestionInformationBack.Selected = False
        Me.btnQuestionInformationBack.ShowFocus = True
        Me.btnQuestionInformationBack.Toggleable = False
        Me.btnQuestionInformationBack.UseDarkStyle = False
        Me.btnQuestionInformationBack.UseTPStyle = True
        '
        'btnQuestionInformationCancel
        '
        Me.btnQuestionInformationCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnQuestionInformationCancel, "btnQuestionInformationCancel")
        Me.btnQuestionInformationCancel.AntiAlias = False
        Me.btnQuestionInformationCancel.AsHyperlink = False
        Me.btnQuestionInformationCancel.AutoAdjustImageColor = True
        Me.btnQuestionInformationCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnQuestionInformationCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuestionInformationCancel.ButtonAlpha = 255
        Me.btnQuestionInformationCancel.CornerRadius = 7
        Me.btnQuestionInformationCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnQuestionInformationCancel.DrawBGColor = False
        Me.btnQuestionInformationCancel.DropDownContextMenuStrip = Nothing
        Me.btnQuestionInformationCancel.ForeColor = System.Drawing.Color.Black
        Me.btnQuestionInformationCancel.Highlight = True
        Me.btnQuestionInformationCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnQuestionInformationCancel.Image = Nothing
        Me.btnQuestionInformationCancel.Name = "btnQuestionInformationCancel"
        Me.btnQuestionInformationCancel.Selected = False
        Me.btnQuestionInformationCancel.ShowFocus = True
        Me.btnQuestionInformationCancel.Toggleable = False
        Me.btnQuestionInformationCancel.UseDarkStyle = False
        Me.btnQuestionInformationCancel.UseTPStyle = True
        '
        'lblTotalQuestions
        '
        resources.ApplyResources(Me.lblTotalQuestions, "lblTotalQuestions")
        Me.lblTotalQuestions.Name = "lblTotalQuestions"
        '
        'TTQuestionListWizard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlAddQuestionInformation)
        Me.Controls.Add(Me.pnlAddRandom)
        Me.Controls.Add(Me.pnlSelectQuestionList)
        Me.Controls.Add(Me.pnlStepOne)
        Me.Controls.Add(Me.pnlNewList)
        Me.Controls.Add(Me.pnlAddWhileView)
        Me.Name = "TTQuestionListWizard"
        Me.pnlStepOne.ResumeLayout(False)
        Me.pnlStepOne.PerformLayout()
        Me.pnlNewList.ResumeLayout(False)
        Me.pnlNewList.PerformLayout()
        Me.gbContent.ResumeLayout(False)
        Me.gbContent.PerformLayout()
        Me.gbPolling.ResumeLayout(False)
        Me.gbPolling.PerformLayout()
        Me.pnlSelectQuestionList.ResumeLayout(False)
        Me.pnlSelectQuestionList.PerformLayout()
        Me.pnlAddWhileView.ResumeLayout(False)
        CType(Me.dgvAddWhileView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAddRandom.ResumeLayout(False)
        Me.pnlAddRandom.PerformLayout()
        CType(Me.dgvAddRandom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAddQuestionInformation.ResumeLayout(False)
        Me.pnlAddQuestionInformation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlStepOne As System.Windows.Forms.Panel
    Friend WithEvents lblStepOneHowBuildQuestion As System.Windows.Forms.Label
    Friend WithEvents lblStepOneFromExistingQuestion As System.Windows.Forms.Label
    Friend WithEvents lblStepOneNewList As System.Windows.Forms.Label
    Friend WithEvents btnNewList As TTUI.TTButton
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents tbDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateListFromExisting As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents pnlNewList As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnBackNewList As TTUI.TTButton
    Friend WithEvents btnSaveAsFavorite As TTUI.TTButton
    Friend WithEvents btnCreateList As TTUI.TTButton
    Friend WithEvents btnCancelNewList As TTUI.TTButton
    Friend WithEvents lblDateField As System.Windows.Forms.Label
    Friend WithEvents cboFavorites As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblFavorites As System.Windows.Forms.Label
    Friend WithEvents gbContent As TTUI.TTGroupBox
    Friend WithEvents tbCorrectPtVal As TTUI.TTNumericBox
    Friend WithEvents tbNumQuestions As TTUI.TTNumericBox
    Friend WithEvents tbIncorrectPtVal As TTUI.TTNumericBox
    Friend WithEvents cboNumAnswers As System.Windows.Forms.ComboBox
    Friend WithEvents cboBulletFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionType As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionFont As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnswerFont As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnswerFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnswerFontFamily As System.Windows.Forms.Label
    Friend WithEvents lblAnswerFontSize As System.Windows.Forms.Label
    Friend WithEvents lblQuestionFontFamily As System.Windows.Forms.Label
    Friend WithEvents lblQuestionFontSize As System.Windows.Forms.Label
    Friend WithEvents lblIncorrectPtVal As System.Windows.Forms.Label
    Friend WithEvents lblCorrectPtVal As System.Windows.Forms.Label
    Friend WithEvents lblBulletFormat As System.Windows.Forms.Label
    Friend WithEvents lblQuestionType As System.Windows.Forms.Label
    Friend WithEvents lblNumQuestions As System.Windows.Forms.Label
    Friend WithEvents lblNumAnswers As System.Windows.Forms.Label
    Friend WithEvents gbPolling As TTUI.TTGroupBox
    Friend WithEvents tbCountdownSeconds As TTUI.TTNumericBox
    Friend WithEvents chkUseCorrectAnswerIndicators As System.Windows.Forms.CheckBox
    Friend WithEvents cboResponseGrid As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowResults As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowResponseGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseCountdownTimers As System.Windows.Forms.CheckBox
    Friend WithEvents lblCountdownSeconds As System.Windows.Forms.Label
    Friend WithEvents btnBackSelectQuestionList As TTUI.TTButton
    Friend WithEvents btnCancelSelectQuestionList As TTUI.TTButton
    Friend WithEvents btnAddWhileView As TTUI.TTButton
    Friend WithEvents btnAddQuestionInformation As TTUI.TTButton
    Friend WithEvents lbltextSelectInstruction As System.Windows.Forms.Label
    Friend WithEvents lblAvaliableContent As System.Windows.Forms.Label
    Friend WithEvents lblContentTop As System.Windows.Forms.Label
    Friend WithEvents tvTestList As System.Windows.Forms.TreeView
End Class
End Namespace
