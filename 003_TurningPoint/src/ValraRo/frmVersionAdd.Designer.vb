Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersionAdd
    Inherits TTUI.TTForm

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
        Me.lblCode = New TTUI.TTLabel()
        Me.txtCode = New TTUI.TTNumericBox()
        Me.optNewQuestions = New System.Windows.Forms.RadioButton()
        Me.optExistingQuestions = New System.Windows.Forms.RadioButton()
        Me.pnlExisting = New System.Windows.Forms.Panel()
        Me.btnDeselectAll = New TTUI.TTButton()
        Me.btnSelectAll = New TTUI.TTButton()
        Me.lstvQuestions = New System.Windows.Forms.ListView()
        Me.chkRandomizeAnswers = New System.Windows.Forms.CheckBox()
        Me.chkRandomizeQuestions = New System.Windows.Forms.CheckBox()
        Me.lblQuestions = New TTUI.TTLabel()
        Me.pnlNewQuestions = New System.Windows.Forms.Panel()
        Me.cboDefaultType = New System.Windows.Forms.ComboBox()
        Me.txtNumber = New TTUI.TTNumericBox()
        Me.lblDefaultType = New TTUI.TTLabel()
        Me.lblNumber = New TTUI.TTLabel()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOK = New TTUI.TTButton()
        Me.lblExample = New System.Windows.Forms.Label()
        Me.pnlExisting.SuspendLayout()
        Me.pnlNewQuestions.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.ForeColor = System.Drawing.Color.Black
        Me.lblCode.Location = New System.Drawing.Point(13, 9)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(141, 21)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Text = "New Version Code"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCode
        '
        Me.txtCode.BlankAction = TTUI.TTNumericBox.RevertType.RevertToLast
        Me.txtCode.ForeColor = System.Drawing.Color.Black
        Me.txtCode.Location = New System.Drawing.Point(127, 10)
        Me.txtCode.Maximum = 999.0R
        Me.txtCode.MaxLength = 3
        Me.txtCode.Minimum = 0R
        Me.txtCode.Name = "txtCode"
        Me.txtCode.RemoveLeadingZeroes = False
        Me.txtCode.Size = New System.Drawing.Size(60, 20)
        Me.txtCode.TabIndex = 1
        Me.txtCode.UsePlaceHolder = True
        Me.txtCode.ValidateOnEnter = False
        '
        'optNewQuestions
        '
        Me.optNewQuestions.AutoSize = True
        Me.optNewQuestions.ForeColor = System.Drawing.Color.Black
        Me.optNewQuestions.Location = New System.Drawing.Point(15, 37)
        Me.optNewQuestions.Name = "optNewQuestions"
        Me.optNewQuestions.Size = New System.Drawing.Size(158, 18)
        Me.optNewQuestions.TabIndex = 2
        Me.optNewQuestions.TabStop = True
        Me.optNewQuestions.Text = "Add with New Questions"
        Me.optNewQuestions.UseVisualStyleBackColor = True
        '
        'optExistingQuestions
        '
        Me.optExistingQuestions.AutoSize = True
        Me.optExistingQuestions.ForeColor = System.Drawing.Color.Black
        Me.optExistingQuestions.Location = New System.Drawing.Point(15, 60)
        Me.optExistingQuestions.Name = "optExistingQuestions"
        Me.optExistingQuestions.Size = New System.Drawing.Size(177, 18)
        Me.optExistingQuestions.TabIndex = 3
        Me.optExistingQuestions.TabStop = True
        Me.optExistingQuestions.Text = "Add with Existing Questions"
        Me.optExistingQuestions.UseVisualStyleBackColor = True
        '
        'pnlExisting
        '
        Me.pnlExisting.BackColor = System.Drawing.Color.Transparent
        Me.pnlExisting.Controls.Add(Me.btnDeselectAll)
        Me.pnlExisting.Controls.Add(Me.btnSelectAll)
        Me.pnlExisting.Controls.Add(Me.lstvQuestions)
        Me.pnlExisting.Controls.Add(Me.chkRandomizeAnswers)
        Me.pnlExisting.Controls.Add(Me.chkRandomizeQuestions)
        Me.pnlExisting.Controls.Add(Me.lblQuestions)
        Me.pnlExisting.Location = New System.Drawing.Point(12, 87)
        Me.pnlExisting.Name = "pnlExisting"
        Me.pnlExisting.Size = New System.Drawing.Size(343, 214)
        Me.pnlExisting.TabIndex = 4
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeselectAll.AsHyperlink = False
        Me.btnDeselectAll.AutoAdjustImageColor = True
        Me.btnDeselectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnDeselectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDeselectAll.ButtonAlpha = 255
        Me.btnDeselectAll.ButtonText = "Deselect All"
        Me.btnDeselectAll.CornerRadius = 7
        Me.btnDeselectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnDeselectAll.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnDeselectAll.DrawBGColor = False
        Me.btnDeselectAll.DropDownContextMenuStrip = Nothing
        Me.btnDeselectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeselectAll.Highlight = True
        Me.btnDeselectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDeselectAll.Image = Nothing
        Me.btnDeselectAll.Location = New System.Drawing.Point(247, 5)
        Me.btnDeselectAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.Selected = False
        Me.btnDeselectAll.ShowFocus = True
        Me.btnDeselectAll.Size = New System.Drawing.Size(90, 22)
        Me.btnDeselectAll.TabIndex = 16
        Me.btnDeselectAll.Toggleable = False
        Me.btnDeselectAll.UseDarkStyle = True
        Me.btnDeselectAll.UseTPStyle = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.AsHyperlink = False
        Me.btnSelectAll.AutoAdjustImageColor = True
        Me.btnSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSelectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSelectAll.ButtonAlpha = 255
        Me.btnSelectAll.ButtonText = "Select All"
        Me.btnSelectAll.CornerRadius = 7
        Me.btnSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnSelectAll.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSelectAll.DrawBGColor = False
        Me.btnSelectAll.DropDownContextMenuStrip = Nothing
        Me.btnSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.Highlight = True
        Me.btnSelectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSelectAll.Image = Nothing
        Me.btnSelectAll.Location = New System.Drawing.Point(149, 5)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Selected = False
        Me.btnSelectAll.ShowFocus = True
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 22)
        Me.btnSelectAll.TabIndex = 15
        Me.btnSelectAll.Toggleable = False
        Me.btnSelectAll.UseDarkStyle = True
        Me.btnSelectAll.UseTPStyle = True
        '
        'lstvQuestions
        '
        Me.lstvQuestions.CheckBoxes = True
        Me.lstvQuestions.FullRowSelect = True
        Me.lstvQuestions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvQuestions.Location = New System.Drawing.Point(7, 30)
        Me.lstvQuestions.Name = "lstvQuestions"
        Me.lstvQuestions.ShowItemToolTips = True
        Me.lstvQuestions.Size = New System.Drawing.Size(330, 139)
        Me.lstvQuestions.TabIndex = 6
        Me.lstvQuestions.UseCompatibleStateImageBehavior = False
        Me.lstvQuestions.View = System.Windows.Forms.View.Details
        '
        'chkRandomizeAnswers
        '
        Me.chkRandomizeAnswers.AutoSize = True
        Me.chkRandomizeAnswers.Checked = True
        Me.chkRandomizeAnswers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRandomizeAnswers.ForeColor = System.Drawing.Color.Black
        Me.chkRandomizeAnswers.Location = New System.Drawing.Point(7, 194)
        Me.chkRandomizeAnswers.Name = "chkRandomizeAnswers"
        Me.chkRandomizeAnswers.Size = New System.Drawing.Size(135, 18)
        Me.chkRandomizeAnswers.TabIndex = 5
        Me.chkRandomizeAnswers.Text = "Randomize Answers"
        Me.chkRandomizeAnswers.UseVisualStyleBackColor = True
        '
        'chkRandomizeQuestions
        '
        Me.chkRandomizeQuestions.AutoSize = True
        Me.chkRandomizeQuestions.Checked = True
        Me.chkRandomizeQuestions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRandomizeQuestions.ForeColor = System.Drawing.Color.Black
        Me.chkRandomizeQuestions.Location = New System.Drawing.Point(7, 175)
        Me.chkRandomizeQuestions.Name = "chkRandomizeQuestions"
        Me.chkRandomizeQuestions.Size = New System.Drawing.Size(145, 18)
        Me.chkRandomizeQuestions.TabIndex = 4
        Me.chkRandomizeQuestions.Text = "Randomize Questions"
        Me.chkRandomizeQuestions.UseVisualStyleBackColor = True
        '
        'lblQuestions
        '
        Me.lblQuestions.AutoSize = True
        Me.lblQuestions.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestions.ForeColor = System.Drawing.Color.Black
        Me.lblQuestions.Location = New System.Drawing.Point(5, 7)
        Me.lblQuestions.Name = "lblQuestions"
        Me.lblQuestions.Size = New System.Drawing.Size(83, 18)
        Me.lblQuestions.TabIndex = 3
        Me.lblQuestions.Text = "Questions"
        '
        'pnlNewQuestions
        '
        Me.pnlNewQuestions.BackColor = System.Drawing.Color.Transparent
        Me.pnlNewQuestions.Controls.Add(Me.cboDefaultType)
        Me.pnlNewQuestions.Controls.Add(Me.txtNumber)
        Me.pnlNewQuestions.Controls.Add(Me.lblDefaultType)
        Me.pnlNewQuestions.Controls.Add(Me.lblNumber)
        Me.pnlNewQuestions.Location = New System.Drawing.Point(12, 308)
        Me.pnlNewQuestions.Name = "pnlNewQuestions"
        Me.pnlNewQuestions.Size = New System.Drawing.Size(343, 67)
        Me.pnlNewQuestions.TabIndex = 5
        '
        'cboDefaultType
        '
        Me.cboDefaultType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultType.FormattingEnabled = True
        Me.cboDefaultType.Location = New System.Drawing.Point(144, 36)
        Me.cboDefaultType.Name = "cboDefaultType"
        Me.cboDefaultType.Size = New System.Drawing.Size(157, 22)
        Me.cboDefaultType.TabIndex = 4
        '
        'txtNumber
        '
        Me.txtNumber.BlankAction = TTUI.TTNumericBox.RevertType.RevertToLast
        Me.txtNumber.ForeColor = System.Drawing.Color.Black
        Me.txtNumber.Location = New System.Drawing.Point(144, 7)
        Me.txtNumber.MaxLength = 3
        Me.txtNumber.Minimum = 0R
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.RemoveLeadingZeroes = True
        Me.txtNumber.Size = New System.Drawing.Size(60, 20)
        Me.txtNumber.TabIndex = 3
        Me.txtNumber.Text = "20"
        Me.txtNumber.UsePlaceHolder = True
        Me.txtNumber.ValidateOnEnter = False
        '
        'lblDefaultType
        '
        Me.lblDefaultType.ForeColor = System.Drawing.Color.Black
        Me.lblDefaultType.Location = New System.Drawing.Point(5, 39)
        Me.lblDefaultType.Name = "lblDefaultType"
        Me.lblDefaultType.Size = New System.Drawing.Size(153, 17)
        Me.lblDefaultType.TabIndex = 2
        Me.lblDefaultType.Text = "Default Question Type"
        Me.lblDefaultType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNumber
        '
        Me.lblNumber.ForeColor = System.Drawing.Color.Black
        Me.lblNumber.Location = New System.Drawing.Point(5, 9)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(153, 17)
        Me.lblNumber.TabIndex = 1
        Me.lblNumber.Text = "Number of Questions"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(265, 386)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.ButtonText = "Add Version"
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnOK.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOK.DrawBGColor = False
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Enabled = False
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Highlight = True
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Location = New System.Drawing.Point(165, 386)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = False
        Me.btnOK.ShowFocus = True
        Me.btnOK.Size = New System.Drawing.Size(90, 22)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Toggleable = False
        Me.btnOK.UseDarkStyle = True
        Me.btnOK.UseTPStyle = True
        '
        'lblExample
        '
        Me.lblExample.AutoSize = True
        Me.lblExample.ForeColor = System.Drawing.Color.Black
        Me.lblExample.Location = New System.Drawing.Point(196, 13)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.Size = New System.Drawing.Size(142, 14)
        Me.lblExample.TabIndex = 17
        Me.lblExample.Text = "( example: 2 = Version 2 )"
        '
        'frmVersionAdd
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(367, 418)
        Me.Controls.Add(Me.lblExample)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlNewQuestions)
        Me.Controls.Add(Me.pnlExisting)
        Me.Controls.Add(Me.optExistingQuestions)
        Me.Controls.Add(Me.optNewQuestions)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblCode)
        Me.DrawGlossGradient = False
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvertDrawGradientFill = True
        Me.Name = "frmVersionAdd"
        Me.Text = "Add Version"
        Me.pnlExisting.ResumeLayout(False)
        Me.pnlExisting.PerformLayout()
        Me.pnlNewQuestions.ResumeLayout(False)
        Me.pnlNewQuestions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCode As TTUI.TTLabel
    Friend WithEvents txtCode As TTUI.TTNumericBox
    Friend WithEvents optNewQuestions As System.Windows.Forms.RadioButton
    Friend WithEvents optExistingQuestions As System.Windows.Forms.RadioButton
    Friend WithEvents pnlExisting As System.Windows.Forms.Panel
    Friend WithEvents chkRandomizeAnswers As System.Windows.Forms.CheckBox
    Friend WithEvents chkRandomizeQuestions As System.Windows.Forms.CheckBox
    Friend WithEvents lblQuestions As TTUI.TTLabel
    Friend WithEvents pnlNewQuestions As System.Windows.Forms.Panel
    Friend WithEvents cboDefaultType As System.Windows.Forms.ComboBox
    Friend WithEvents txtNumber As TTUI.TTNumericBox
    Friend WithEvents lblDefaultType As TTUI.TTLabel
    Friend WithEvents lblNumber As TTUI.TTLabel
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOK As TTUI.TTButton
    Friend WithEvents lstvQuestions As System.Windows.Forms.ListView
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents btnDeselectAll As TTUI.TTButton
    Friend WithEvents btnSelectAll As TTUI.TTButton
End Class
End Namespace
