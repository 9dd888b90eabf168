Namespace TurningPoint.ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChart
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
        Me.cmsRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetAsCorrectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsToggle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PercentageNoDecimalPlacesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PercentageOneDecimalPlaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PercentageTwoDecimalPlacesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbsoluteCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.oChart = New TTChart.TTChart()
        Me.pnlM2M = New System.Windows.Forms.Panel()
        Me.oM2MChart = New TTChart.TTM2MChart()
        Me.cboLink = New System.Windows.Forms.ComboBox()
        Me.lblEssayQuestion = New System.Windows.Forms.Label()
        Me.pnlFIB = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlLeaderBoard = New System.Windows.Forms.TableLayoutPanel()
        Me.cmsChangeDisplay = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTeamLeaderboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPartLeaderBoard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFastestResponders = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnChangeDisplay = New TTUI.TTButton()
        Me.lblComparative = New TTUI.TTLabel()
        Me.lblChartToggle = New TTUI.TTLabel()
        Me.btnEditMode = New TTUI.TTButton()
        Me.btnToggle = New TTUI.TTButton()
        Me.cmsRightClick.SuspendLayout()
        Me.cmsToggle.SuspendLayout()
        Me.pnlM2M.SuspendLayout()
        Me.cmsChangeDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsRightClick
        '
        Me.cmsRightClick.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetAsCorrectToolStripMenuItem})
        Me.cmsRightClick.Name = "cmsRightClick"
        Me.cmsRightClick.Size = New System.Drawing.Size(177, 30)
        '
        'SetAsCorrectToolStripMenuItem
        '
        Me.SetAsCorrectToolStripMenuItem.Name = "SetAsCorrectToolStripMenuItem"
        Me.SetAsCorrectToolStripMenuItem.Size = New System.Drawing.Size(176, 26)
        Me.SetAsCorrectToolStripMenuItem.Text = "Set as Correct"
        '
        'cmsToggle
        '
        Me.cmsToggle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PercentageNoDecimalPlacesToolStripMenuItem, Me.PercentageOneDecimalPlaceToolStripMenuItem, Me.PercentageTwoDecimalPlacesToolStripMenuItem, Me.AbsoluteCountToolStripMenuItem})
        Me.cmsToggle.Name = "cmsToggle"
        Me.cmsToggle.Size = New System.Drawing.Size(287, 92)
        '
        'PercentageNoDecimalPlacesToolStripMenuItem
        '
        Me.PercentageNoDecimalPlacesToolStripMenuItem.Name = "PercentageNoDecimalPlacesToolStripMenuItem"
        Me.PercentageNoDecimalPlacesToolStripMenuItem.Size = New System.Drawing.Size(286, 22)
        Me.PercentageNoDecimalPlacesToolStripMenuItem.Text = "0%    (Percentage: No Decimal Places)"
        '
        'PercentageOneDecimalPlaceToolStripMenuItem
        '
        Me.PercentageOneDecimalPlaceToolStripMenuItem.Name = "PercentageOneDecimalPlaceToolStripMenuItem"
        Me.PercentageOneDecimalPlaceToolStripMenuItem.Size = New System.Drawing.Size(286, 22)
        Me.PercentageOneDecimalPlaceToolStripMenuItem.Text = "0.0%  (Percentage: One Decimal Place)"
        '
        'PercentageTwoDecimalPlacesToolStripMenuItem
        '
        Me.PercentageTwoDecimalPlacesToolStripMenuItem.Name = "PercentageTwoDecimalPlacesToolStripMenuItem"
        Me.PercentageTwoDecimalPlacesToolStripMenuItem.Size = New System.Drawing.Size(286, 22)
        Me.PercentageTwoDecimalPlacesToolStripMenuItem.Text = "0.00% (Percentage: Two Decimal Places)"
        '
        'AbsoluteCountToolStripMenuItem
        '
        Me.AbsoluteCountToolStripMenuItem.Name = "AbsoluteCountToolStripMenuItem"
        Me.AbsoluteCountToolStripMenuItem.Size = New System.Drawing.Size(286, 22)
        Me.AbsoluteCountToolStripMenuItem.Text = "0     (Absolute Count)"
        '
        'oChart
        '
        Me.oChart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.oChart.BackColor = System.Drawing.Color.Transparent
        Me.oChart.Location = New System.Drawing.Point(0, 0)
        Me.oChart.Name = "oChart"
        Me.oChart.Size = New System.Drawing.Size(1177, 755)
        Me.oChart.TabIndex = 3
        '
        'pnlM2M
        '
        Me.pnlM2M.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlM2M.Controls.Add(Me.oM2MChart)
        Me.pnlM2M.Location = New System.Drawing.Point(0, 0)
        Me.pnlM2M.Name = "pnlM2M"
        Me.pnlM2M.Size = New System.Drawing.Size(1177, 755)
        Me.pnlM2M.TabIndex = 11
        Me.pnlM2M.Visible = False
        '
        'oM2MChart
        '
        Me.oM2MChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oM2MChart.IsPolling = False
        Me.oM2MChart.Location = New System.Drawing.Point(0, 0)
        Me.oM2MChart.Name = "oM2MChart"
        Me.oM2MChart.Size = New System.Drawing.Size(1177, 755)
        Me.oM2MChart.TabIndex = 1
        '
        'cboLink
        '
        Me.cboLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLink.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLink.Enabled = False
        Me.cboLink.FormattingEnabled = True
        Me.cboLink.Location = New System.Drawing.Point(799, 790)
        Me.cboLink.Name = "cboLink"
        Me.cboLink.Size = New System.Drawing.Size(366, 21)
        Me.cboLink.TabIndex = 5
        '
        'lblEssayQuestion
        '
        Me.lblEssayQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblEssayQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEssayQuestion.Location = New System.Drawing.Point(12, 9)
        Me.lblEssayQuestion.Name = "lblEssayQuestion"
        Me.lblEssayQuestion.Size = New System.Drawing.Size(1153, 759)
        Me.lblEssayQuestion.TabIndex = 5
        Me.lblEssayQuestion.Text = "No results to display"
        Me.lblEssayQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblEssayQuestion.Visible = False
        '
        'pnlFIB
        '
        Me.pnlFIB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlFIB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlFIB.BackColor = System.Drawing.Color.Gray
        Me.pnlFIB.ColumnCount = 6
        Me.pnlFIB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.pnlFIB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.pnlFIB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.pnlFIB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.pnlFIB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.pnlFIB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.pnlFIB.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.pnlFIB.Location = New System.Drawing.Point(0, 0)
        Me.pnlFIB.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFIB.Name = "pnlFIB"
        Me.pnlFIB.RowCount = 5
        Me.pnlFIB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.pnlFIB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.pnlFIB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.pnlFIB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.pnlFIB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.pnlFIB.Size = New System.Drawing.Size(1177, 755)
        Me.pnlFIB.TabIndex = 6
        Me.pnlFIB.Visible = False
        '
        'pnlLeaderBoard
        '
        Me.pnlLeaderBoard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlLeaderBoard.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlLeaderBoard.BackColor = System.Drawing.Color.Gray
        Me.pnlLeaderBoard.ColumnCount = 6
        Me.pnlLeaderBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.pnlLeaderBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.5!))
        Me.pnlLeaderBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 0.5!))
        Me.pnlLeaderBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 0.5!))
        Me.pnlLeaderBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.pnlLeaderBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.5!))
        Me.pnlLeaderBoard.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.pnlLeaderBoard.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeaderBoard.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLeaderBoard.Name = "pnlLeaderBoard"
        Me.pnlLeaderBoard.RowCount = 10
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlLeaderBoard.Size = New System.Drawing.Size(1177, 755)
        Me.pnlLeaderBoard.TabIndex = 8
        Me.pnlLeaderBoard.Visible = False
        '
        'cmsChangeDisplay
        '
        Me.cmsChangeDisplay.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNone, Me.mnuTeamLeaderboard, Me.mnuPartLeaderBoard, Me.mnuFastestResponders})
        Me.cmsChangeDisplay.Name = "cmsChangeDisplay"
        Me.cmsChangeDisplay.Size = New System.Drawing.Size(201, 92)
        '
        'mnuNone
        '
        Me.mnuNone.Name = "mnuNone"
        Me.mnuNone.Size = New System.Drawing.Size(200, 22)
        Me.mnuNone.Text = "[None]"
        '
        'mnuTeamLeaderboard
        '
        Me.mnuTeamLeaderboard.Name = "mnuTeamLeaderboard"
        Me.mnuTeamLeaderboard.Size = New System.Drawing.Size(200, 22)
        Me.mnuTeamLeaderboard.Text = "Team Leaderboard"
        '
        'mnuPartLeaderBoard
        '
        Me.mnuPartLeaderBoard.Name = "mnuPartLeaderBoard"
        Me.mnuPartLeaderBoard.Size = New System.Drawing.Size(200, 22)
        Me.mnuPartLeaderBoard.Text = "Participant Leaderboard"
        '
        'mnuFastestResponders
        '
        Me.mnuFastestResponders.Name = "mnuFastestResponders"
        Me.mnuFastestResponders.Size = New System.Drawing.Size(200, 22)
        Me.mnuFastestResponders.Text = "Fastest Responder"
        '
        'btnChangeDisplay
        '
        Me.btnChangeDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChangeDisplay.AsHyperlink = False
        Me.btnChangeDisplay.AutoAdjustImageColor = False
        Me.btnChangeDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnChangeDisplay.ButtonText = Nothing
        Me.btnChangeDisplay.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnChangeDisplay.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnChangeDisplay.DropDownContextMenuStrip = Me.cmsChangeDisplay
        Me.btnChangeDisplay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeDisplay.Image = Nothing
        Me.btnChangeDisplay.Location = New System.Drawing.Point(12, 784)
        Me.btnChangeDisplay.Name = "btnChangeDisplay"
        Me.btnChangeDisplay.Selected = False
        Me.btnChangeDisplay.ShowFocus = True
        Me.btnChangeDisplay.Size = New System.Drawing.Size(30, 30)
        Me.btnChangeDisplay.TabIndex = 7
        Me.btnChangeDisplay.Toggleable = False
        Me.btnChangeDisplay.UseTPStyle = True
        '
        'lblComparative
        '
        Me.lblComparative.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComparative.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComparative.ForeColor = System.Drawing.Color.White
        Me.lblComparative.Location = New System.Drawing.Point(878, 766)
        Me.lblComparative.Name = "lblComparative"
        Me.lblComparative.Size = New System.Drawing.Size(287, 21)
        Me.lblComparative.TabIndex = 9
        Me.lblComparative.Text = "Compare with question :"
        Me.lblComparative.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblComparative.Visible = False
        '
        'lblChartToggle
        '
        Me.lblChartToggle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChartToggle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChartToggle.ForeColor = System.Drawing.Color.White
        Me.lblChartToggle.Location = New System.Drawing.Point(795, 777)
        Me.lblChartToggle.Name = "lblChartToggle"
        Me.lblChartToggle.Size = New System.Drawing.Size(370, 32)
        Me.lblChartToggle.TabIndex = 4
        Me.lblChartToggle.Text = "Click chart to toggle correct/incorrect answer values"
        Me.lblChartToggle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblChartToggle.Visible = False
        '
        'btnEditMode
        '
        Me.btnEditMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditMode.AsHyperlink = False
        Me.btnEditMode.AutoAdjustImageColor = False
        Me.btnEditMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditMode.ButtonText = Nothing
        Me.btnEditMode.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnEditMode.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditMode.DropDownContextMenuStrip = Nothing
        Me.btnEditMode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditMode.Image = My.Resources.Resources.set_correct_graph
        Me.btnEditMode.Location = New System.Drawing.Point(78, 784)
        Me.btnEditMode.Name = "btnEditMode"
        Me.btnEditMode.Selected = False
        Me.btnEditMode.ShowFocus = True
        Me.btnEditMode.Size = New System.Drawing.Size(30, 30)
        Me.btnEditMode.TabIndex = 3
        Me.btnEditMode.Toggleable = True
        Me.btnEditMode.UseTPStyle = True
        '
        'btnToggle
        '
        Me.btnToggle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnToggle.AsHyperlink = False
        Me.btnToggle.AutoAdjustImageColor = False
        Me.btnToggle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnToggle.ButtonText = Nothing
        Me.btnToggle.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnToggle.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnToggle.DropDownContextMenuStrip = Me.cmsToggle
        Me.btnToggle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnToggle.Image = Nothing
        Me.btnToggle.Location = New System.Drawing.Point(45, 784)
        Me.btnToggle.Name = "btnToggle"
        Me.btnToggle.Selected = False
        Me.btnToggle.ShowFocus = True
        Me.btnToggle.Size = New System.Drawing.Size(30, 30)
        Me.btnToggle.TabIndex = 2
        Me.btnToggle.Toggleable = False
        Me.btnToggle.UseTPStyle = True
        '
        'frmChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1177, 823)
        Me.Controls.Add(Me.btnChangeDisplay)
        Me.Controls.Add(Me.lblComparative)
        Me.Controls.Add(Me.oChart)
        Me.Controls.Add(Me.pnlM2M)
        Me.Controls.Add(Me.lblEssayQuestion)
        Me.Controls.Add(Me.lblChartToggle)
        Me.Controls.Add(Me.cboLink)
        Me.Controls.Add(Me.btnEditMode)
        Me.Controls.Add(Me.btnToggle)
        Me.Controls.Add(Me.pnlLeaderBoard)
        Me.Controls.Add(Me.pnlFIB)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(510, 375)
        Me.Name = "frmChart"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TPAW 2.0 Results Engine"
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.cmsRightClick.ResumeLayout(False)
        Me.cmsToggle.ResumeLayout(False)
        Me.pnlM2M.ResumeLayout(False)
        Me.cmsChangeDisplay.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsRightClick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetAsCorrectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsToggle As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PercentageNoDecimalPlacesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PercentageOneDecimalPlaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PercentageTwoDecimalPlacesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbsoluteCountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnToggle As TTUI.TTButton
    Friend WithEvents oChart As TTChart.TTChart
    Friend WithEvents pnlFIB As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnEditMode As TTUI.TTButton
    Friend WithEvents lblChartToggle As TTUI.TTLabel
    Friend WithEvents lblEssayQuestion As System.Windows.Forms.Label
    Friend WithEvents cboLink As System.Windows.Forms.ComboBox
    Friend WithEvents btnChangeDisplay As TTUI.TTButton
    Friend WithEvents pnlLeaderBoard As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmsChangeDisplay As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTeamLeaderboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPartLeaderBoard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFastestResponders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblComparative As TTUI.TTLabel
    Friend WithEvents pnlM2M As System.Windows.Forms.Panel
    Friend WithEvents oM2MChart As TTChart.TTM2MChart


End Class
End Namespace
