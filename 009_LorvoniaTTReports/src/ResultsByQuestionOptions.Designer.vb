<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ResultsByQuestionOptions
    Inherits Lorvonia.TTReports.BaseReportOptions

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsByQuestionOptions))
        Me.chkQuestionStatistics = New System.Windows.Forms.CheckBox()
        Me.chkOverallStandards = New System.Windows.Forms.CheckBox()
        Me.chkDifficultyDiscrimination = New System.Windows.Forms.CheckBox()
        Me.chkScreenshots = New System.Windows.Forms.CheckBox()
        Me.btnNext = New TTUI.TTButton()
        Me.btnPrevious = New TTUI.TTButton()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.lblShortAnsNumResp = New System.Windows.Forms.Label()
        Me.cboShortNumericAmount = New System.Windows.Forms.ComboBox()
        Me.chkShowEssay = New System.Windows.Forms.CheckBox()
        Me.chkShowCloud = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkQuestionStatistics
        '
        resources.ApplyResources(Me.chkQuestionStatistics, "chkQuestionStatistics")
        Me.chkQuestionStatistics.AutoEllipsis = True
        Me.chkQuestionStatistics.Name = "chkQuestionStatistics"
        Me.chkQuestionStatistics.UseVisualStyleBackColor = True
        '
        'chkOverallStandards
        '
        resources.ApplyResources(Me.chkOverallStandards, "chkOverallStandards")
        Me.chkOverallStandards.AutoEllipsis = True
        Me.chkOverallStandards.Name = "chkOverallStandards"
        Me.chkOverallStandards.UseVisualStyleBackColor = True
        '
        'chkDifficultyDiscrimination
        '
        resources.ApplyResources(Me.chkDifficultyDiscrimination, "chkDifficultyDiscrimination")
        Me.chkDifficultyDiscrimination.AutoEllipsis = True
        Me.chkDifficultyDiscrimination.Name = "chkDifficultyDiscrimination"
        Me.chkDifficultyDiscrimination.UseVisualStyleBackColor = True
        '
        'chkScreenshots
        '
        resources.ApplyResources(Me.chkScreenshots, "chkScreenshots")
        Me.chkScreenshots.AutoEllipsis = True
        Me.chkScreenshots.Name = "chkScreenshots"
        Me.chkScreenshots.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.AntiAlias = False
        Me.btnNext.AsHyperlink = False
        Me.btnNext.AutoAdjustImageColor = True
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNext.ButtonAlpha = 0
        Me.btnNext.CornerRadius = 5
        Me.btnNext.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnNext.DrawBGColor = False
        Me.btnNext.DropDownContextMenuStrip = Nothing
        Me.btnNext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnNext.Highlight = True
        Me.btnNext.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNext.Image = Global.Lorvonia.TTReports.My.Resources.Resources.arrowright
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Selected = False
        Me.btnNext.ShowBorder = False
        Me.btnNext.ShowFocus = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNext.Toggleable = False
        Me.btnNext.UseDarkStyle = False
        Me.btnNext.UseTPStyle = False
        '
        'btnPrevious
        '
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.AntiAlias = False
        Me.btnPrevious.AsHyperlink = False
        Me.btnPrevious.AutoAdjustImageColor = True
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrevious.ButtonAlpha = 0
        Me.btnPrevious.CornerRadius = 5
        Me.btnPrevious.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnPrevious.DrawBGColor = False
        Me.btnPrevious.DropDownContextMenuStrip = Nothing
        Me.btnPrevious.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnPrevious.Highlight = True
        Me.btnPrevious.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrevious.Image = Global.Lorvonia.TTReports.My.Resources.Resources.arrowleft
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Selected = False
        Me.btnPrevious.ShowBorder = False
        Me.btnPrevious.ShowFocus = False
        Me.btnPrevious.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrevious.Toggleable = False
        Me.btnPrevious.UseDarkStyle = False
        Me.btnPrevious.UseTPStyle = False
        '
        'lblQuestion
        '
        resources.ApplyResources(Me.lblQuestion, "lblQuestion")
        Me.lblQuestion.AutoEllipsis = True
        Me.lblQuestion.Name = "lblQuestion"
        '
        'lblShortAnsNumResp
        '
        resources.ApplyResources(Me.lblShortAnsNumResp, "lblShortAnsNumResp")
        Me.lblShortAnsNumResp.AutoEllipsis = True
        Me.lblShortAnsNumResp.Name = "lblShortAnsNumResp"
        '
        'cboShortNumericAmount
        '
        resources.ApplyResources(Me.cboShortNumericAmount, "cboShortNumericAmount")
        Me.cboShortNumericAmount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShortNumericAmount.FormattingEnabled = True
        Me.cboShortNumericAmount.Items.AddRange(New Object() {resources.GetString("cboShortNumericAmount.Items"), resources.GetString("cboShortNumericAmount.Items1")})
        Me.cboShortNumericAmount.Name = "cboShortNumericAmount"
        '
        'chkShowEssay
        '
        resources.ApplyResources(Me.chkShowEssay, "chkShowEssay")
        Me.chkShowEssay.AutoEllipsis = True
        Me.chkShowEssay.Name = "chkShowEssay"
        Me.chkShowEssay.UseVisualStyleBackColor = True
        '
        'chkShowCloud
        '
        resources.ApplyResources(Me.chkShowCloud, "chkShowCloud")
        Me.chkShowCloud.AutoEllipsis = True
        Me.chkShowCloud.Name = "chkShowCloud"
        Me.chkShowCloud.UseVisualStyleBackColor = True
        '
        'ResultsByQuestionOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkShowCloud)
        Me.Controls.Add(Me.chkShowEssay)
        Me.Controls.Add(Me.cboShortNumericAmount)
        Me.Controls.Add(Me.lblShortAnsNumResp)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.chkScreenshots)
        Me.Controls.Add(Me.chkQuestionStatistics)
        Me.Controls.Add(Me.chkOverallStandards)
        Me.Controls.Add(Me.chkDifficultyDiscrimination)
        Me.Name = "ResultsByQuestionOptions"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkQuestionStatistics As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverallStandards As System.Windows.Forms.CheckBox
    Friend WithEvents chkDifficultyDiscrimination As System.Windows.Forms.CheckBox
    Friend WithEvents chkScreenshots As CheckBox
    Friend WithEvents btnNext As TTUI.TTButton
    Friend WithEvents btnPrevious As TTUI.TTButton
    Friend WithEvents lblQuestion As Label
    Friend WithEvents lblShortAnsNumResp As Label
    Friend WithEvents cboShortNumericAmount As ComboBox
    Friend WithEvents chkShowEssay As CheckBox
    Friend WithEvents chkShowCloud As CheckBox
End Class
