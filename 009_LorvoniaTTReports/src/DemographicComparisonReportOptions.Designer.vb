<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemographicComparisonReportOptions
    Inherits BaseReportOptions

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemographicComparisonReportOptions))
        Me.lblPercentageCount = New System.Windows.Forms.Label()
        Me.cboResponseDisplayType = New System.Windows.Forms.ComboBox()
        Me.chkCharts = New System.Windows.Forms.CheckBox()
        Me.chkTotals = New System.Windows.Forms.CheckBox()
        Me.lblDemographicGroups = New System.Windows.Forms.Label()
        Me.chklstDemographicGroups = New System.Windows.Forms.CheckedListBox()
        Me.lblSlice = New System.Windows.Forms.Label()
        Me.cboSlice = New System.Windows.Forms.ComboBox()
        Me.btnNext = New TTUI.TTButton()
        Me.btnPrevious = New TTUI.TTButton()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPercentageCount
        '
        resources.ApplyResources(Me.lblPercentageCount, "lblPercentageCount")
        Me.lblPercentageCount.AutoEllipsis = True
        Me.lblPercentageCount.Name = "lblPercentageCount"
        '
        'cboResponseDisplayType
        '
        resources.ApplyResources(Me.cboResponseDisplayType, "cboResponseDisplayType")
        Me.cboResponseDisplayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseDisplayType.FormattingEnabled = True
        Me.cboResponseDisplayType.Items.AddRange(New Object() {resources.GetString("cboResponseDisplayType.Items"), resources.GetString("cboResponseDisplayType.Items1")})
        Me.cboResponseDisplayType.Name = "cboResponseDisplayType"
        '
        'chkCharts
        '
        resources.ApplyResources(Me.chkCharts, "chkCharts")
        Me.chkCharts.AutoEllipsis = True
        Me.chkCharts.Name = "chkCharts"
        Me.chkCharts.UseVisualStyleBackColor = True
        '
        'chkTotals
        '
        resources.ApplyResources(Me.chkTotals, "chkTotals")
        Me.chkTotals.AutoEllipsis = True
        Me.chkTotals.Name = "chkTotals"
        Me.chkTotals.UseVisualStyleBackColor = True
        '
        'lblDemographicGroups
        '
        resources.ApplyResources(Me.lblDemographicGroups, "lblDemographicGroups")
        Me.lblDemographicGroups.AutoEllipsis = True
        Me.lblDemographicGroups.Name = "lblDemographicGroups"
        '
        'chklstDemographicGroups
        '
        resources.ApplyResources(Me.chklstDemographicGroups, "chklstDemographicGroups")
        Me.chklstDemographicGroups.CheckOnClick = True
        Me.chklstDemographicGroups.FormattingEnabled = True
        Me.chklstDemographicGroups.Name = "chklstDemographicGroups"
        '
        'lblSlice
        '
        resources.ApplyResources(Me.lblSlice, "lblSlice")
        Me.lblSlice.AutoEllipsis = True
        Me.lblSlice.Name = "lblSlice"
        '
        'cboSlice
        '
        resources.ApplyResources(Me.cboSlice, "cboSlice")
        Me.cboSlice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlice.FormattingEnabled = True
        Me.cboSlice.Name = "cboSlice"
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
        Me.btnNext.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnNext.DrawBGColor = False
        Me.btnNext.DropDownContextMenuStrip = Nothing
        Me.btnNext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnNext.Highlight = True
        Me.btnNext.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNext.Image = My.Resources.Resources.arrowright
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
        Me.btnPrevious.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnPrevious.DrawBGColor = False
        Me.btnPrevious.DropDownContextMenuStrip = Nothing
        Me.btnPrevious.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnPrevious.Highlight = True
        Me.btnPrevious.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrevious.Image = My.Resources.Resources.arrowleft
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
        'pnlContainer
        '
        resources.ApplyResources(Me.pnlContainer, "pnlContainer")
        Me.pnlContainer.Controls.Add(Me.chklstDemographicGroups)
        Me.pnlContainer.Name = "pnlContainer"
        '
        'DemographicComparisonReportOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.cboSlice)
        Me.Controls.Add(Me.lblSlice)
        Me.Controls.Add(Me.lblDemographicGroups)
        Me.Controls.Add(Me.chkTotals)
        Me.Controls.Add(Me.chkCharts)
        Me.Controls.Add(Me.cboResponseDisplayType)
        Me.Controls.Add(Me.lblPercentageCount)
        Me.Name = "DemographicComparisonReportOptions"
        Me.pnlContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPercentageCount As Label
    Friend WithEvents cboResponseDisplayType As ComboBox
    Friend WithEvents chkCharts As CheckBox
    Friend WithEvents chkTotals As CheckBox
    Friend WithEvents lblDemographicGroups As Label
    Friend WithEvents chklstDemographicGroups As CheckedListBox
    Friend WithEvents lblSlice As Label
    Friend WithEvents cboSlice As ComboBox
    Friend WithEvents btnNext As TTUI.TTButton
    Friend WithEvents btnPrevious As TTUI.TTButton
    Friend WithEvents lblQuestion As Label
    Friend WithEvents pnlContainer As Panel
End Class
