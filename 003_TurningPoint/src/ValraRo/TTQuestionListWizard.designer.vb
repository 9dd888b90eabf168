Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.cboFavorites = New System.Windows.Forms.ComboBox()
        Me.lblFavorites = New System.Windows.Forms.Label()
        Me.tbDescription = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblDateField = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.tbCountdownSeconds = New TTUI.TTNumericBox()
        Me.cboResponseGrid = New System.Windows.Forms.ComboBox()
        Me.chkShowResponseGrid = New System.Windows.Forms.CheckBox()
        Me.lblCountdownSeconds = New System.Windows.Forms.Label()
        Me.chkUseCountdownTimers = New System.Windows.Forms.CheckBox()
        Me.chkUseCorrectAnswerIndicators = New System.Windows.Forms.CheckBox()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.btnSaveAsFavorite = New TTUI.TTButton()
        Me.tbNumQuestions = New TTUI.TTNumericBox()
        Me.tbIncorrectPtVal = New TTUI.TTNumericBox()
        Me.tbCorrectPtVal = New TTUI.TTNumericBox()
        Me.cboNumAnswers = New System.Windows.Forms.ComboBox()
        Me.cboBulletFormat = New System.Windows.Forms.ComboBox()
        Me.lblBulletFormat = New System.Windows.Forms.Label()
        Me.lblNumAnswers = New System.Windows.Forms.Label()
        Me.lblNumQuestions = New System.Windows.Forms.Label()
        Me.cboAnswerFontSize = New System.Windows.Forms.ComboBox()
        Me.cboAnswerFont = New System.Windows.Forms.ComboBox()
        Me.cboQuestionFontSize = New System.Windows.Forms.ComboBox()
        Me.cboQuestionFont = New System.Windows.Forms.ComboBox()
        Me.cboQuestionType = New System.Windows.Forms.ComboBox()
        Me.lblQuestionType = New System.Windows.Forms.Label()
        Me.lblAnswerFontFamily = New System.Windows.Forms.Label()
        Me.lblQuestionFontFamily = New System.Windows.Forms.Label()
        Me.lblIncorrectPtVal = New System.Windows.Forms.Label()
        Me.lblCorrectPtVal = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblTemplateSettings = New System.Windows.Forms.Label()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnCreateList = New TTUI.TTButton()
        Me.pbToggleSettings = New System.Windows.Forms.PictureBox()
        Me.gbGeneral = New TTUI.TTGroupBox()
        Me.lblQuestionFontSize = New System.Windows.Forms.Label()
        Me.lblAnswerFontSize = New System.Windows.Forms.Label()
        Me.gbContent = New TTUI.TTGroupBox()
        Me.pnlTemplateSettings = New System.Windows.Forms.Panel()
        Me.gbPolling = New TTUI.TTGroupBox()
        CType(Me.pbToggleSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbGeneral.SuspendLayout()
        Me.gbContent.SuspendLayout()
        Me.pnlTemplateSettings.SuspendLayout()
        Me.gbPolling.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboFavorites
        '
        Me.cboFavorites.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFavorites.DropDownWidth = 170
        Me.cboFavorites.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFavorites.FormattingEnabled = True
        Me.cboFavorites.Location = New System.Drawing.Point(90, 144)
        Me.cboFavorites.Name = "cboFavorites"
        Me.cboFavorites.Size = New System.Drawing.Size(170, 21)
        Me.cboFavorites.TabIndex = 5
        '
        'lblFavorites
        '
        Me.lblFavorites.AutoSize = True
        Me.lblFavorites.BackColor = System.Drawing.Color.Transparent
        Me.lblFavorites.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFavorites.Location = New System.Drawing.Point(15, 147)
        Me.lblFavorites.Name = "lblFavorites"
        Me.lblFavorites.Size = New System.Drawing.Size(63, 13)
        Me.lblFavorites.TabIndex = 4
        Me.lblFavorites.Text = "Use Preset:"
        '
        'tbDescription
        '
        Me.tbDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDescription.Location = New System.Drawing.Point(90, 62)
        Me.tbDescription.MaxLength = 1000
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbDescription.Size = New System.Drawing.Size(436, 65)
        Me.tbDescription.TabIndex = 3
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(11, 62)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblDescription.TabIndex = 2
        Me.lblDescription.Text = "Description:"
        '
        'lblDateField
        '
        Me.lblDateField.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateField.AutoSize = True
        Me.lblDateField.BackColor = System.Drawing.Color.Transparent
        Me.lblDateField.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateField.Location = New System.Drawing.Point(446, 147)
        Me.lblDateField.Name = "lblDateField"
        Me.lblDateField.Size = New System.Drawing.Size(86, 13)
        Me.lblDateField.TabIndex = 7
        Me.lblDateField.Text = "<Today's Date>"
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(413, 147)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 13)
        Me.lblDate.TabIndex = 6
        Me.lblDate.Text = "Date:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(43, 29)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        '
        'tbName
        '
        Me.tbName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbName.Location = New System.Drawing.Point(90, 28)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(436, 21)
        Me.tbName.TabIndex = 1
        '
        'tbCountdownSeconds
        '
        Me.tbCountdownSeconds.BlankAction = TTUI.TTNumericBox.RevertType.ToMinimum
        Me.tbCountdownSeconds.Enabled = False
        Me.tbCountdownSeconds.ForeColor = System.Drawing.Color.Black
        Me.tbCountdownSeconds.Location = New System.Drawing.Point(96, 76)
        Me.tbCountdownSeconds.Maximum = 999.0R
        Me.tbCountdownSeconds.Minimum = 1.0R
        Me.tbCountdownSeconds.Name = "tbCountdownSeconds"
        Me.tbCountdownSeconds.RemoveLeadingZeroes = True
        Me.tbCountdownSeconds.Size = New System.Drawing.Size(39, 21)
        Me.tbCountdownSeconds.TabIndex = 2
        Me.tbCountdownSeconds.Text = "30"
        Me.tbCountdownSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tbCountdownSeconds.UsePlaceHolder = True
        Me.tbCountdownSeconds.ValidateOnEnter = False
        '
        'cboResponseGrid
        '
        Me.cboResponseGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseGrid.Enabled = False
        Me.cboResponseGrid.FormattingEnabled = True
        Me.cboResponseGrid.Location = New System.Drawing.Point(309, 76)
        Me.cboResponseGrid.Name = "cboResponseGrid"
        Me.cboResponseGrid.Size = New System.Drawing.Size(144, 21)
        Me.cboResponseGrid.TabIndex = 6
        '
        'chkShowResponseGrid
        '
        Me.chkShowResponseGrid.AutoSize = True
        Me.chkShowResponseGrid.BackColor = System.Drawing.Color.Transparent
        Me.chkShowResponseGrid.Location = New System.Drawing.Point(290, 49)
        Me.chkShowResponseGrid.Name = "chkShowResponseGrid"
        Me.chkShowResponseGrid.Size = New System.Drawing.Size(124, 17)
        Me.chkShowResponseGrid.TabIndex = 5
        Me.chkShowResponseGrid.Text = "Show Response Grid"
        Me.chkShowResponseGrid.UseVisualStyleBackColor = False
        '
        'lblCountdownSeconds
        '
        Me.lblCountdownSeconds.AutoSize = True
        Me.lblCountdownSeconds.BackColor = System.Drawing.Color.Transparent
        Me.lblCountdownSeconds.Location = New System.Drawing.Point(141, 79)
        Me.lblCountdownSeconds.Name = "lblCountdownSeconds"
        Me.lblCountdownSeconds.Size = New System.Drawing.Size(47, 13)
        Me.lblCountdownSeconds.TabIndex = 3
        Me.lblCountdownSeconds.Text = "Seconds"
        '
        'chkUseCountdownTimers
        '
        Me.chkUseCountdownTimers.AutoSize = True
        Me.chkUseCountdownTimers.BackColor = System.Drawing.Color.Transparent
        Me.chkUseCountdownTimers.Location = New System.Drawing.Point(77, 49)
        Me.chkUseCountdownTimers.Name = "chkUseCountdownTimers"
        Me.chkUseCountdownTimers.Size = New System.Drawing.Size(136, 17)
        Me.chkUseCountdownTimers.TabIndex = 1
        Me.chkUseCountdownTimers.Text = "Use Countdown Timers"
        Me.chkUseCountdownTimers.UseVisualStyleBackColor = False
        '
        'chkUseCorrectAnswerIndicators
        '
        Me.chkUseCorrectAnswerIndicators.AutoSize = True
        Me.chkUseCorrectAnswerIndicators.BackColor = System.Drawing.Color.Transparent
        Me.chkUseCorrectAnswerIndicators.Location = New System.Drawing.Point(290, 21)
        Me.chkUseCorrectAnswerIndicators.Name = "chkUseCorrectAnswerIndicators"
        Me.chkUseCorrectAnswerIndicators.Size = New System.Drawing.Size(173, 17)
        Me.chkUseCorrectAnswerIndicators.TabIndex = 4
        Me.chkUseCorrectAnswerIndicators.Text = "Use Correct Answer Indicators"
        Me.chkUseCorrectAnswerIndicators.UseVisualStyleBackColor = False
        '
        'chkShowResults
        '
        Me.chkShowResults.AutoSize = True
        Me.chkShowResults.BackColor = System.Drawing.Color.Transparent
        Me.chkShowResults.Checked = True
        Me.chkShowResults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowResults.Location = New System.Drawing.Point(77, 21)
        Me.chkShowResults.Name = "chkShowResults"
        Me.chkShowResults.Size = New System.Drawing.Size(90, 17)
        Me.chkShowResults.TabIndex = 0
        Me.chkShowResults.Text = "Show Results"
        Me.chkShowResults.UseVisualStyleBackColor = False
        '
        'btnSaveAsFavorite
        '
        Me.btnSaveAsFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAsFavorite.AntiAlias = False
        Me.btnSaveAsFavorite.AsHyperlink = False
        Me.btnSaveAsFavorite.AutoAdjustImageColor = True
        Me.btnSaveAsFavorite.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSaveAsFavorite.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveAsFavorite.ButtonAlpha = 255
        Me.btnSaveAsFavorite.ButtonText = "Save As Preset"
        Me.btnSaveAsFavorite.CornerRadius = 7
        Me.btnSaveAsFavorite.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnSaveAsFavorite.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSaveAsFavorite.DrawBGColor = False
        Me.btnSaveAsFavorite.DropDownContextMenuStrip = Nothing
        Me.btnSaveAsFavorite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveAsFavorite.ForeColor = System.Drawing.Color.Black
        Me.btnSaveAsFavorite.Highlight = True
        Me.btnSaveAsFavorite.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveAsFavorite.Image = Nothing
        Me.btnSaveAsFavorite.Location = New System.Drawing.Point(5, 312)
        Me.btnSaveAsFavorite.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSaveAsFavorite.Name = "btnSaveAsFavorite"
        Me.btnSaveAsFavorite.Selected = False
        Me.btnSaveAsFavorite.ShowFocus = True
        Me.btnSaveAsFavorite.Size = New System.Drawing.Size(120, 22)
        Me.btnSaveAsFavorite.TabIndex = 2
        Me.btnSaveAsFavorite.Toggleable = False
        Me.btnSaveAsFavorite.UseDarkStyle = False
        Me.btnSaveAsFavorite.UseTPStyle = True
        '
        'tbNumQuestions
        '
        Me.tbNumQuestions.BlankAction = TTUI.TTNumericBox.RevertType.ToMinimum
        Me.tbNumQuestions.ForeColor = System.Drawing.Color.Black
        Me.tbNumQuestions.Location = New System.Drawing.Point(122, 21)
        Me.tbNumQuestions.Maximum = 999.0R
        Me.tbNumQuestions.Minimum = 1.0R
        Me.tbNumQuestions.Name = "tbNumQuestions"
        Me.tbNumQuestions.RemoveLeadingZeroes = True
        Me.tbNumQuestions.Size = New System.Drawing.Size(152, 21)
        Me.tbNumQuestions.TabIndex = 1
        Me.tbNumQuestions.Text = "10"
        Me.tbNumQuestions.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tbNumQuestions.UsePlaceHolder = True
        Me.tbNumQuestions.ValidateOnEnter = False
        '
        'tbIncorrectPtVal
        '
        Me.tbIncorrectPtVal.AllowDecimal = True
        Me.tbIncorrectPtVal.BlankAction = TTUI.TTNumericBox.RevertType.ToMinimum
        Me.tbIncorrectPtVal.ForeColor = System.Drawing.Color.Black
        Me.tbIncorrectPtVal.Location = New System.Drawing.Point(426, 80)
        Me.tbIncorrectPtVal.Maximum = 10000.0R
        Me.tbIncorrectPtVal.Minimum = -10000.0R
        Me.tbIncorrectPtVal.Name = "tbIncorrectPtVal"
        Me.tbIncorrectPtVal.RemoveLeadingZeroes = True
        Me.tbIncorrectPtVal.Size = New System.Drawing.Size(72, 21)
        Me.tbIncorrectPtVal.TabIndex = 15
        Me.tbIncorrectPtVal.Text = "0"
        Me.tbIncorrectPtVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tbIncorrectPtVal.UsePlaceHolder = True
        Me.tbIncorrectPtVal.ValidateOnEnter = False
        '
        'tbCorrectPtVal
        '
        Me.tbCorrectPtVal.AllowDecimal = True
        Me.tbCorrectPtVal.BlankAction = TTUI.TTNumericBox.RevertType.ToMinimum
        Me.tbCorrectPtVal.ForeColor = System.Drawing.Color.Black
        Me.tbCorrectPtVal.Location = New System.Drawing.Point(426, 51)
        Me.tbCorrectPtVal.Maximum = 10000.0R
        Me.tbCorrectPtVal.Minimum = -10000.0R
        Me.tbCorrectPtVal.Name = "tbCorrectPtVal"
        Me.tbCorrectPtVal.RemoveLeadingZeroes = True
        Me.tbCorrectPtVal.Size = New System.Drawing.Size(72, 21)
        Me.tbCorrectPtVal.TabIndex = 13
        Me.tbCorrectPtVal.Text = "1"
        Me.tbCorrectPtVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tbCorrectPtVal.UsePlaceHolder = True
        Me.tbCorrectPtVal.ValidateOnEnter = False
        '
        'cboNumAnswers
        '
        Me.cboNumAnswers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumAnswers.FormattingEnabled = True
        Me.cboNumAnswers.Location = New System.Drawing.Point(426, 19)
        Me.cboNumAnswers.Name = "cboNumAnswers"
        Me.cboNumAnswers.Size = New System.Drawing.Size(72, 21)
        Me.cboNumAnswers.TabIndex = 11
        '
        'cboBulletFormat
        '
        Me.cboBulletFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBulletFormat.FormattingEnabled = True
        Me.cboBulletFormat.Location = New System.Drawing.Point(122, 80)
        Me.cboBulletFormat.Name = "cboBulletFormat"
        Me.cboBulletFormat.Size = New System.Drawing.Size(152, 21)
        Me.cboBulletFormat.TabIndex = 5
        '
        'lblBulletFormat
        '
        Me.lblBulletFormat.AutoSize = True
        Me.lblBulletFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblBulletFormat.Location = New System.Drawing.Point(36, 84)
        Me.lblBulletFormat.Name = "lblBulletFormat"
        Me.lblBulletFormat.Size = New System.Drawing.Size(74, 13)
        Me.lblBulletFormat.TabIndex = 4
        Me.lblBulletFormat.Text = "Bullet Format:"
        '
        'lblNumAnswers
        '
        Me.lblNumAnswers.AutoSize = True
        Me.lblNumAnswers.BackColor = System.Drawing.Color.Transparent
        Me.lblNumAnswers.Location = New System.Drawing.Point(302, 24)
        Me.lblNumAnswers.Name = "lblNumAnswers"
        Me.lblNumAnswers.Size = New System.Drawing.Size(105, 13)
        Me.lblNumAnswers.TabIndex = 10
        Me.lblNumAnswers.Text = "Number of Answers:"
        '
        'lblNumQuestions
        '
        Me.lblNumQuestions.AutoSize = True
        Me.lblNumQuestions.BackColor = System.Drawing.Color.Transparent
        Me.lblNumQuestions.Location = New System.Drawing.Point(20, 23)
        Me.lblNumQuestions.Name = "lblNumQuestions"
        Me.lblNumQuestions.Size = New System.Drawing.Size(86, 13)
        Me.lblNumQuestions.TabIndex = 0
        Me.lblNumQuestions.Text = "Total Questions:"
        '
        'cboAnswerFontSize
        '
        Me.cboAnswerFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswerFontSize.FormattingEnabled = True
        Me.cboAnswerFontSize.Location = New System.Drawing.Point(426, 141)
        Me.cboAnswerFontSize.Name = "cboAnswerFontSize"
        Me.cboAnswerFontSize.Size = New System.Drawing.Size(72, 21)
        Me.cboAnswerFontSize.TabIndex = 19
        '
        'cboAnswerFont
        '
        Me.cboAnswerFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswerFont.FormattingEnabled = True
        Me.cboAnswerFont.Location = New System.Drawing.Point(122, 142)
        Me.cboAnswerFont.Name = "cboAnswerFont"
        Me.cboAnswerFont.Size = New System.Drawing.Size(152, 21)
        Me.cboAnswerFont.TabIndex = 9
        '
        'cboQuestionFontSize
        '
        Me.cboQuestionFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionFontSize.FormattingEnabled = True
        Me.cboQuestionFontSize.Location = New System.Drawing.Point(426, 109)
        Me.cboQuestionFontSize.Name = "cboQuestionFontSize"
        Me.cboQuestionFontSize.Size = New System.Drawing.Size(72, 21)
        Me.cboQuestionFontSize.TabIndex = 17
        '
        'cboQuestionFont
        '
        Me.cboQuestionFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionFont.FormattingEnabled = True
        Me.cboQuestionFont.Location = New System.Drawing.Point(122, 111)
        Me.cboQuestionFont.Name = "cboQuestionFont"
        Me.cboQuestionFont.Size = New System.Drawing.Size(152, 21)
        Me.cboQuestionFont.TabIndex = 7
        '
        'cboQuestionType
        '
        Me.cboQuestionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionType.FormattingEnabled = True
        Me.cboQuestionType.Location = New System.Drawing.Point(122, 49)
        Me.cboQuestionType.Name = "cboQuestionType"
        Me.cboQuestionType.Size = New System.Drawing.Size(152, 21)
        Me.cboQuestionType.TabIndex = 3
        '
        'lblQuestionType
        '
        Me.lblQuestionType.AutoSize = True
        Me.lblQuestionType.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionType.Location = New System.Drawing.Point(25, 52)
        Me.lblQuestionType.Name = "lblQuestionType"
        Me.lblQuestionType.Size = New System.Drawing.Size(81, 13)
        Me.lblQuestionType.TabIndex = 2
        Me.lblQuestionType.Text = "Question Type:"
        '
        'lblAnswerFontFamily
        '
        Me.lblAnswerFontFamily.AutoSize = True
        Me.lblAnswerFontFamily.BackColor = System.Drawing.Color.Transparent
        Me.lblAnswerFontFamily.Location = New System.Drawing.Point(39, 145)
        Me.lblAnswerFontFamily.Name = "lblAnswerFontFamily"
        Me.lblAnswerFontFamily.Size = New System.Drawing.Size(72, 13)
        Me.lblAnswerFontFamily.TabIndex = 8
        Me.lblAnswerFontFamily.Text = "Answer Font:"
        '
        'lblQuestionFontFamily
        '
        Me.lblQuestionFontFamily.AutoSize = True
        Me.lblQuestionFontFamily.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionFontFamily.Location = New System.Drawing.Point(29, 115)
        Me.lblQuestionFontFamily.Name = "lblQuestionFontFamily"
        Me.lblQuestionFontFamily.Size = New System.Drawing.Size(79, 13)
        Me.lblQuestionFontFamily.TabIndex = 6
        Me.lblQuestionFontFamily.Text = "Question Font:"
        '
        'lblIncorrectPtVal
        '
        Me.lblIncorrectPtVal.AutoSize = True
        Me.lblIncorrectPtVal.BackColor = System.Drawing.Color.Transparent
        Me.lblIncorrectPtVal.Location = New System.Drawing.Point(294, 84)
        Me.lblIncorrectPtVal.Name = "lblIncorrectPtVal"
        Me.lblIncorrectPtVal.Size = New System.Drawing.Size(111, 13)
        Me.lblIncorrectPtVal.TabIndex = 14
        Me.lblIncorrectPtVal.Text = "Incorrect Point Value:"
        '
        'lblCorrectPtVal
        '
        Me.lblCorrectPtVal.AutoSize = True
        Me.lblCorrectPtVal.BackColor = System.Drawing.Color.Transparent
        Me.lblCorrectPtVal.Location = New System.Drawing.Point(303, 53)
        Me.lblCorrectPtVal.Name = "lblCorrectPtVal"
        Me.lblCorrectPtVal.Size = New System.Drawing.Size(103, 13)
        Me.lblCorrectPtVal.TabIndex = 12
        Me.lblCorrectPtVal.Text = "Correct Point Value:"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(13, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(75, 13)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Information"
        '
        'lblTemplateSettings
        '
        Me.lblTemplateSettings.AutoSize = True
        Me.lblTemplateSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemplateSettings.ForeColor = System.Drawing.Color.Black
        Me.lblTemplateSettings.Location = New System.Drawing.Point(27, 223)
        Me.lblTemplateSettings.Name = "lblTemplateSettings"
        Me.lblTemplateSettings.Size = New System.Drawing.Size(75, 13)
        Me.lblTemplateSettings.TabIndex = 2
        Me.lblTemplateSettings.Text = "Preferences"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(464, 577)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnCreateList
        '
        Me.btnCreateList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateList.AntiAlias = False
        Me.btnCreateList.AsHyperlink = False
        Me.btnCreateList.AutoAdjustImageColor = True
        Me.btnCreateList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCreateList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCreateList.ButtonAlpha = 255
        Me.btnCreateList.ButtonText = "Save"
        Me.btnCreateList.CornerRadius = 7
        Me.btnCreateList.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnCreateList.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCreateList.DrawBGColor = False
        Me.btnCreateList.DropDownContextMenuStrip = Nothing
        Me.btnCreateList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateList.ForeColor = System.Drawing.Color.Black
        Me.btnCreateList.Highlight = True
        Me.btnCreateList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCreateList.Image = Nothing
        Me.btnCreateList.Location = New System.Drawing.Point(361, 577)
        Me.btnCreateList.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCreateList.Name = "btnCreateList"
        Me.btnCreateList.Selected = False
        Me.btnCreateList.ShowFocus = True
        Me.btnCreateList.Size = New System.Drawing.Size(90, 22)
        Me.btnCreateList.TabIndex = 3
        Me.btnCreateList.Toggleable = False
        Me.btnCreateList.UseDarkStyle = False
        Me.btnCreateList.UseTPStyle = True
        '
        'pbToggleSettings
        '
        Me.pbToggleSettings.Image = My.Resources.Resources.ExpandedArrow
        Me.pbToggleSettings.Location = New System.Drawing.Point(12, 221)
        Me.pbToggleSettings.Name = "pbToggleSettings"
        Me.pbToggleSettings.Size = New System.Drawing.Size(13, 16)
        Me.pbToggleSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbToggleSettings.TabIndex = 40
        Me.pbToggleSettings.TabStop = False
        '
        'gbGeneral
        '
        Me.gbGeneral.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbGeneral.BorderThickness = 1
        Me.gbGeneral.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbGeneral.Controls.Add(Me.tbName)
        Me.gbGeneral.Controls.Add(Me.cboFavorites)
        Me.gbGeneral.Controls.Add(Me.lblName)
        Me.gbGeneral.Controls.Add(Me.lblDate)
        Me.gbGeneral.Controls.Add(Me.lblFavorites)
        Me.gbGeneral.Controls.Add(Me.lblDateField)
        Me.gbGeneral.Controls.Add(Me.lblDescription)
        Me.gbGeneral.Controls.Add(Me.tbDescription)
        Me.gbGeneral.CornerRadius = 12
        Me.gbGeneral.DrawGradientBox = False
        Me.gbGeneral.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbGeneral.GradientColor1 = System.Drawing.Color.Empty
        Me.gbGeneral.GradientColor2 = System.Drawing.Color.Empty
        Me.gbGeneral.Location = New System.Drawing.Point(14, 27)
        Me.gbGeneral.Name = "gbGeneral"
        Me.gbGeneral.Size = New System.Drawing.Size(542, 179)
        Me.gbGeneral.TabIndex = 1
        Me.gbGeneral.TabStop = False
        Me.gbGeneral.Text = "General"
        Me.gbGeneral.TextBackColor = System.Drawing.Color.White
        Me.gbGeneral.TitleInBorder = True
        '
        'lblQuestionFontSize
        '
        Me.lblQuestionFontSize.AutoSize = True
        Me.lblQuestionFontSize.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestionFontSize.Location = New System.Drawing.Point(303, 113)
        Me.lblQuestionFontSize.Name = "lblQuestionFontSize"
        Me.lblQuestionFontSize.Size = New System.Drawing.Size(101, 13)
        Me.lblQuestionFontSize.TabIndex = 16
        Me.lblQuestionFontSize.Text = "Question Font Size:"
        '
        'lblAnswerFontSize
        '
        Me.lblAnswerFontSize.AutoSize = True
        Me.lblAnswerFontSize.BackColor = System.Drawing.Color.Transparent
        Me.lblAnswerFontSize.Location = New System.Drawing.Point(313, 146)
        Me.lblAnswerFontSize.Name = "lblAnswerFontSize"
        Me.lblAnswerFontSize.Size = New System.Drawing.Size(94, 13)
        Me.lblAnswerFontSize.TabIndex = 18
        Me.lblAnswerFontSize.Text = "Answer Font Size:"
        '
        'gbContent
        '
        Me.gbContent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbContent.BorderThickness = 1
        Me.gbContent.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbContent.Controls.Add(Me.lblAnswerFontSize)
        Me.gbContent.Controls.Add(Me.lblQuestionFontSize)
        Me.gbContent.Controls.Add(Me.lblCorrectPtVal)
        Me.gbContent.Controls.Add(Me.tbNumQuestions)
        Me.gbContent.Controls.Add(Me.lblIncorrectPtVal)
        Me.gbContent.Controls.Add(Me.tbIncorrectPtVal)
        Me.gbContent.Controls.Add(Me.lblQuestionFontFamily)
        Me.gbContent.Controls.Add(Me.tbCorrectPtVal)
        Me.gbContent.Controls.Add(Me.lblAnswerFontFamily)
        Me.gbContent.Controls.Add(Me.cboNumAnswers)
        Me.gbContent.Controls.Add(Me.lblQuestionType)
        Me.gbContent.Controls.Add(Me.cboBulletFormat)
        Me.gbContent.Controls.Add(Me.cboQuestionType)
        Me.gbContent.Controls.Add(Me.lblBulletFormat)
        Me.gbContent.Controls.Add(Me.cboQuestionFont)
        Me.gbContent.Controls.Add(Me.lblNumAnswers)
        Me.gbContent.Controls.Add(Me.cboQuestionFontSize)
        Me.gbContent.Controls.Add(Me.lblNumQuestions)
        Me.gbContent.Controls.Add(Me.cboAnswerFont)
        Me.gbContent.Controls.Add(Me.cboAnswerFontSize)
        Me.gbContent.CornerRadius = 12
        Me.gbContent.DrawGradientBox = False
        Me.gbContent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbContent.GradientColor1 = System.Drawing.Color.Empty
        Me.gbContent.GradientColor2 = System.Drawing.Color.Empty
        Me.gbContent.Location = New System.Drawing.Point(4, 4)
        Me.gbContent.Name = "gbContent"
        Me.gbContent.Size = New System.Drawing.Size(542, 175)
        Me.gbContent.TabIndex = 0
        Me.gbContent.TabStop = False
        Me.gbContent.Text = "Content"
        Me.gbContent.TextBackColor = System.Drawing.Color.White
        Me.gbContent.TitleInBorder = True
        '
        'pnlTemplateSettings
        '
        Me.pnlTemplateSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.pnlTemplateSettings.Controls.Add(Me.gbPolling)
        Me.pnlTemplateSettings.Controls.Add(Me.gbContent)
        Me.pnlTemplateSettings.Controls.Add(Me.btnSaveAsFavorite)
        Me.pnlTemplateSettings.Location = New System.Drawing.Point(10, 242)
        Me.pnlTemplateSettings.Name = "pnlTemplateSettings"
        Me.pnlTemplateSettings.Size = New System.Drawing.Size(549, 335)
        Me.pnlTemplateSettings.TabIndex = 2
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
        Me.gbPolling.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPolling.GradientColor1 = System.Drawing.Color.Empty
        Me.gbPolling.GradientColor2 = System.Drawing.Color.Empty
        Me.gbPolling.Location = New System.Drawing.Point(4, 191)
        Me.gbPolling.Name = "gbPolling"
        Me.gbPolling.Size = New System.Drawing.Size(542, 107)
        Me.gbPolling.TabIndex = 1
        Me.gbPolling.TabStop = False
        Me.gbPolling.Text = "Polling"
        Me.gbPolling.TextBackColor = System.Drawing.Color.White
        Me.gbPolling.TitleInBorder = True
        '
        'TTQuestionListWizard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlTemplateSettings)
        Me.Controls.Add(Me.gbGeneral)
        Me.Controls.Add(Me.pbToggleSettings)
        Me.Controls.Add(Me.btnCreateList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblTemplateSettings)
        Me.Controls.Add(Me.lblInfo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TTQuestionListWizard"
        Me.Size = New System.Drawing.Size(568, 608)
        CType(Me.pbToggleSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbGeneral.ResumeLayout(False)
        Me.gbGeneral.PerformLayout()
        Me.gbContent.ResumeLayout(False)
        Me.gbContent.PerformLayout()
        Me.pnlTemplateSettings.ResumeLayout(False)
        Me.gbPolling.ResumeLayout(False)
        Me.gbPolling.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDateField As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents lblFavorites As System.Windows.Forms.Label
    Friend WithEvents tbDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents cboFavorites As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncorrectPtVal As System.Windows.Forms.Label
    Friend WithEvents lblCorrectPtVal As System.Windows.Forms.Label
    Friend WithEvents lblAnswerFontFamily As System.Windows.Forms.Label
    Friend WithEvents lblQuestionFontFamily As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblTemplateSettings As System.Windows.Forms.Label
    Friend WithEvents cboQuestionType As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuestionType As System.Windows.Forms.Label
    Friend WithEvents cboAnswerFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnswerFont As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestionFont As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumQuestions As System.Windows.Forms.Label
    Friend WithEvents lblNumAnswers As System.Windows.Forms.Label
    Friend WithEvents cboBulletFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblBulletFormat As System.Windows.Forms.Label
    Friend WithEvents chkUseCountdownTimers As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseCorrectAnswerIndicators As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowResults As System.Windows.Forms.CheckBox
    Friend WithEvents lblCountdownSeconds As System.Windows.Forms.Label
    Friend WithEvents chkShowResponseGrid As System.Windows.Forms.CheckBox
    Friend WithEvents cboNumAnswers As System.Windows.Forms.ComboBox
    Friend WithEvents cboResponseGrid As System.Windows.Forms.ComboBox
    Friend WithEvents tbIncorrectPtVal As TTUI.TTNumericBox
    Friend WithEvents tbCorrectPtVal As TTUI.TTNumericBox
    Friend WithEvents tbCountdownSeconds As TTUI.TTNumericBox
    Friend WithEvents tbNumQuestions As TTUI.TTNumericBox
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnCreateList As TTUI.TTButton
    Friend WithEvents btnSaveAsFavorite As TTUI.TTButton
    Friend WithEvents pbToggleSettings As System.Windows.Forms.PictureBox
    Friend WithEvents gbGeneral As TTUI.TTGroupBox
    Friend WithEvents lblQuestionFontSize As System.Windows.Forms.Label
    Friend WithEvents lblAnswerFontSize As System.Windows.Forms.Label
    Friend WithEvents gbContent As TTUI.TTGroupBox
    Friend WithEvents pnlTemplateSettings As System.Windows.Forms.Panel
    Friend WithEvents gbPolling As TTUI.TTGroupBox

End Class
End Namespace
