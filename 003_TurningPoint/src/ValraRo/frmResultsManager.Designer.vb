Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResultsManager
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnData = New TTUI.TTButton()
        Me.cmnuData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ParticipantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnIntegration = New TTUI.TTButton()
        Me.btnManualColumn = New TTUI.TTButton()
        Me.btnOverview = New TTUI.TTButton()
        Me.pnlHorBar = New System.Windows.Forms.Panel()
        Me.pnlVerticalBar = New System.Windows.Forms.Panel()
        Me.lblSession = New System.Windows.Forms.Label()
        Me.lblParticipants = New System.Windows.Forms.Label()
        Me.lblAvgScore = New System.Windows.Forms.Label()
        Me.lblMainCount = New System.Windows.Forms.Label()
        Me.lblMaxPoints = New System.Windows.Forms.Label()
        Me.lblCourse = New System.Windows.Forms.Label()
        Me.lblDateCreated = New System.Windows.Forms.Label()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.oRMPane = New DraleZaShowbar.ResultsManagerPane()
        Me.pnlPaneHeader = New TTUI.TTGradientPanel()
        Me.lblPaneHeader = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.oRMGrid = New System.Windows.Forms.DataGridView()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnBack = New TTUI.TTButton()
        Me.chkRemoved = New System.Windows.Forms.CheckBox()
        Me.pnlTop.SuspendLayout()
        Me.cmnuData.SuspendLayout()
        Me.pnlHorBar.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlPaneHeader.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.oRMGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.btnData)
        Me.pnlTop.Controls.Add(Me.btnIntegration)
        Me.pnlTop.Controls.Add(Me.btnManualColumn)
        Me.pnlTop.Controls.Add(Me.btnOverview)
        Me.pnlTop.Controls.Add(Me.pnlHorBar)
        Me.pnlTop.Controls.Add(Me.lblSession)
        Me.pnlTop.Controls.Add(Me.lblParticipants)
        Me.pnlTop.Controls.Add(Me.lblAvgScore)
        Me.pnlTop.Controls.Add(Me.lblMainCount)
        Me.pnlTop.Controls.Add(Me.lblMaxPoints)
        Me.pnlTop.Controls.Add(Me.lblCourse)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(974, 70)
        Me.pnlTop.TabIndex = 0
        '
        'btnData
        '
        Me.btnData.AntiAlias = False
        Me.btnData.AsHyperlink = False
        Me.btnData.AutoAdjustImageColor = True
        Me.btnData.BackColor = System.Drawing.Color.Transparent
        Me.btnData.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnData.ButtonAlpha = 0
        Me.btnData.ButtonText = "Export"
        Me.btnData.CornerRadius = 5
        Me.btnData.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnData.DisplayMenuArrow = TTUI.Common.MenuArrow.All
        Me.btnData.DrawBGColor = False
        Me.btnData.DropDownContextMenuStrip = Me.cmnuData
        Me.btnData.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnData.Highlight = True
        Me.btnData.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnData.Image = My.Resources.Resources.Export_32
        Me.btnData.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnData.Location = New System.Drawing.Point(270, 8)
        Me.btnData.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnData.Name = "btnData"
        Me.btnData.Selected = False
        Me.btnData.ShowBorder = False
        Me.btnData.ShowFocus = False
        Me.btnData.Size = New System.Drawing.Size(83, 56)
        Me.btnData.TabIndex = 32
        Me.btnData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnData.Toggleable = False
        Me.btnData.UseDarkStyle = False
        Me.btnData.UseTPStyle = False
        '
        'cmnuData
        '
        Me.cmnuData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParticipantToolStripMenuItem, Me.SessionToolStripMenuItem, Me.OverviewToolStripMenuItem})
        Me.cmnuData.Name = "cmnuData"
        Me.cmnuData.Size = New System.Drawing.Size(132, 70)
        '
        'ParticipantToolStripMenuItem
        '
        Me.ParticipantToolStripMenuItem.Name = "ParticipantToolStripMenuItem"
        Me.ParticipantToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ParticipantToolStripMenuItem.Text = "Participant"
        '
        'SessionToolStripMenuItem
        '
        Me.SessionToolStripMenuItem.Name = "SessionToolStripMenuItem"
        Me.SessionToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.SessionToolStripMenuItem.Text = "Session"
        '
        'OverviewToolStripMenuItem
        '
        Me.OverviewToolStripMenuItem.Name = "OverviewToolStripMenuItem"
        Me.OverviewToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.OverviewToolStripMenuItem.Text = "Overview"
        '
        'btnIntegration
        '
        Me.btnIntegration.AntiAlias = False
        Me.btnIntegration.AsHyperlink = False
        Me.btnIntegration.AutoAdjustImageColor = True
        Me.btnIntegration.BackColor = System.Drawing.Color.Transparent
        Me.btnIntegration.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIntegration.ButtonAlpha = 0
        Me.btnIntegration.ButtonText = "Integrations"
        Me.btnIntegration.CornerRadius = 5
        Me.btnIntegration.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnIntegration.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnIntegration.DrawBGColor = False
        Me.btnIntegration.DropDownContextMenuStrip = Nothing
        Me.btnIntegration.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnIntegration.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnIntegration.Highlight = True
        Me.btnIntegration.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnIntegration.Image = My.Resources.Resources.Integration
        Me.btnIntegration.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnIntegration.Location = New System.Drawing.Point(182, 8)
        Me.btnIntegration.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnIntegration.Name = "btnIntegration"
        Me.btnIntegration.Selected = False
        Me.btnIntegration.ShowBorder = False
        Me.btnIntegration.ShowFocus = False
        Me.btnIntegration.Size = New System.Drawing.Size(83, 56)
        Me.btnIntegration.TabIndex = 31
        Me.btnIntegration.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnIntegration.Toggleable = False
        Me.btnIntegration.UseDarkStyle = False
        Me.btnIntegration.UseTPStyle = False
        '
        'btnManualColumn
        '
        Me.btnManualColumn.AntiAlias = False
        Me.btnManualColumn.AsHyperlink = False
        Me.btnManualColumn.AutoAdjustImageColor = True
        Me.btnManualColumn.BackColor = System.Drawing.Color.Transparent
        Me.btnManualColumn.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnManualColumn.ButtonAlpha = 0
        Me.btnManualColumn.ButtonText = "Column"
        Me.btnManualColumn.CornerRadius = 5
        Me.btnManualColumn.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnManualColumn.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnManualColumn.DrawBGColor = False
        Me.btnManualColumn.DropDownContextMenuStrip = Nothing
        Me.btnManualColumn.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnManualColumn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnManualColumn.Highlight = True
        Me.btnManualColumn.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnManualColumn.Image = My.Resources.Resources.ManualColumn
        Me.btnManualColumn.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnManualColumn.Location = New System.Drawing.Point(94, 8)
        Me.btnManualColumn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnManualColumn.Name = "btnManualColumn"
        Me.btnManualColumn.Selected = False
        Me.btnManualColumn.ShowBorder = False
        Me.btnManualColumn.ShowFocus = False
        Me.btnManualColumn.Size = New System.Drawing.Size(83, 56)
        Me.btnManualColumn.TabIndex = 30
        Me.btnManualColumn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnManualColumn.Toggleable = False
        Me.btnManualColumn.UseDarkStyle = False
        Me.btnManualColumn.UseTPStyle = False
        '
        'btnOverview
        '
        Me.btnOverview.AntiAlias = False
        Me.btnOverview.AsHyperlink = False
        Me.btnOverview.AutoAdjustImageColor = True
        Me.btnOverview.BackColor = System.Drawing.Color.Transparent
        Me.btnOverview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOverview.ButtonAlpha = 0
        Me.btnOverview.ButtonText = "Overview"
        Me.btnOverview.CornerRadius = 5
        Me.btnOverview.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnOverview.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOverview.DrawBGColor = False
        Me.btnOverview.DropDownContextMenuStrip = Nothing
        Me.btnOverview.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnOverview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnOverview.Highlight = True
        Me.btnOverview.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOverview.Image = My.Resources.Resources.Overview
        Me.btnOverview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOverview.Location = New System.Drawing.Point(6, 8)
        Me.btnOverview.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOverview.Name = "btnOverview"
        Me.btnOverview.Selected = False
        Me.btnOverview.ShowBorder = False
        Me.btnOverview.ShowFocus = False
        Me.btnOverview.Size = New System.Drawing.Size(83, 56)
        Me.btnOverview.TabIndex = 29
        Me.btnOverview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOverview.Toggleable = False
        Me.btnOverview.UseDarkStyle = False
        Me.btnOverview.UseTPStyle = False
        '
        'pnlHorBar
        '
        Me.pnlHorBar.BackColor = System.Drawing.Color.Transparent
        Me.pnlHorBar.Controls.Add(Me.pnlVerticalBar)
        Me.pnlHorBar.Location = New System.Drawing.Point(361, 5)
        Me.pnlHorBar.Name = "pnlHorBar"
        Me.pnlHorBar.Size = New System.Drawing.Size(14, 59)
        Me.pnlHorBar.TabIndex = 9
        '
        'pnlVerticalBar
        '
        Me.pnlVerticalBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.pnlVerticalBar.Location = New System.Drawing.Point(5, 3)
        Me.pnlVerticalBar.Name = "pnlVerticalBar"
        Me.pnlVerticalBar.Size = New System.Drawing.Size(1, 53)
        Me.pnlVerticalBar.TabIndex = 25
        '
        'lblSession
        '
        Me.lblSession.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSession.AutoEllipsis = True
        Me.lblSession.Location = New System.Drawing.Point(390, 47)
        Me.lblSession.Name = "lblSession"
        Me.lblSession.Size = New System.Drawing.Size(203, 18)
        Me.lblSession.TabIndex = 6
        Me.lblSession.Text = "Session Name"
        Me.lblSession.Visible = False
        '
        'lblParticipants
        '
        Me.lblParticipants.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblParticipants.Location = New System.Drawing.Point(770, 14)
        Me.lblParticipants.Name = "lblParticipants"
        Me.lblParticipants.Size = New System.Drawing.Size(160, 15)
        Me.lblParticipants.TabIndex = 5
        Me.lblParticipants.Text = "Number of Participants: 20"
        '
        'lblAvgScore
        '
        Me.lblAvgScore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAvgScore.Location = New System.Drawing.Point(770, 41)
        Me.lblAvgScore.Name = "lblAvgScore"
        Me.lblAvgScore.Size = New System.Drawing.Size(160, 15)
        Me.lblAvgScore.TabIndex = 4
        Me.lblAvgScore.Text = "Average Score: 80%"
        '
        'lblMainCount
        '
        Me.lblMainCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMainCount.Location = New System.Drawing.Point(599, 14)
        Me.lblMainCount.Name = "lblMainCount"
        Me.lblMainCount.Size = New System.Drawing.Size(160, 15)
        Me.lblMainCount.TabIndex = 3
        Me.lblMainCount.Text = "Number of Sessions: 20"
        '
        'lblMaxPoints
        '
        Me.lblMaxPoints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMaxPoints.Location = New System.Drawing.Point(599, 41)
        Me.lblMaxPoints.Name = "lblMaxPoints"
        Me.lblMaxPoints.Size = New System.Drawing.Size(160, 15)
        Me.lblMaxPoints.TabIndex = 2
        Me.lblMaxPoints.Text = "Maximum Points: 999999.99"
        '
        'lblCourse
        '
        Me.lblCourse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCourse.AutoEllipsis = True
        Me.lblCourse.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCourse.Location = New System.Drawing.Point(390, 25)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.Size = New System.Drawing.Size(203, 23)
        Me.lblCourse.TabIndex = 0
        Me.lblCourse.Text = "Course Name"
        '
        'lblDateCreated
        '
        Me.lblDateCreated.Location = New System.Drawing.Point(229, 15)
        Me.lblDateCreated.Name = "lblDateCreated"
        Me.lblDateCreated.Size = New System.Drawing.Size(160, 15)
        Me.lblDateCreated.TabIndex = 1
        Me.lblDateCreated.Text = "Date Created : 12/30/2011"
        Me.lblDateCreated.Visible = False
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.oRMPane)
        Me.pnlRight.Controls.Add(Me.pnlPaneHeader)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(774, 70)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(200, 368)
        Me.pnlRight.TabIndex = 1
        '
        'oRMPane
        '
        Me.oRMPane.AutoScroll = True
        Me.oRMPane.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oRMPane.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oRMPane.Location = New System.Drawing.Point(0, 33)
        Me.oRMPane.MinimumSize = New System.Drawing.Size(200, 0)
        Me.oRMPane.Name = "oRMPane"
        Me.oRMPane.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.oRMPane.Size = New System.Drawing.Size(200, 335)
        Me.oRMPane.TabIndex = 3
        '
        'pnlPaneHeader
        '
        Me.pnlPaneHeader.Blend = False
        Me.pnlPaneHeader.BlendFactors = New Single() {0.0!, 0.3!, 0.7!, 1.0!}
        Me.pnlPaneHeader.BlendPositions = New Single() {0.0!, 0.5!, 0.5!, 1.0!}
        Me.pnlPaneHeader.Border = True
        Me.pnlPaneHeader.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.pnlPaneHeader.BorderEdges = New Boolean() {False, False, False, True}
        Me.pnlPaneHeader.BorderThickness = 1
        Me.pnlPaneHeader.Color1 = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlPaneHeader.Color2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.pnlPaneHeader.Controls.Add(Me.lblPaneHeader)
        Me.pnlPaneHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPaneHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlPaneHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlPaneHeader.Name = "pnlPaneHeader"
        Me.pnlPaneHeader.Radius = 0
        Me.pnlPaneHeader.Size = New System.Drawing.Size(200, 33)
        Me.pnlPaneHeader.TabIndex = 4
        Me.pnlPaneHeader.UseGradient = True
        '
        'lblPaneHeader
        '
        Me.lblPaneHeader.AutoEllipsis = True
        Me.lblPaneHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPaneHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaneHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblPaneHeader.Location = New System.Drawing.Point(6, 10)
        Me.lblPaneHeader.Name = "lblPaneHeader"
        Me.lblPaneHeader.Size = New System.Drawing.Size(186, 14)
        Me.lblPaneHeader.TabIndex = 0
        Me.lblPaneHeader.Text = "Overview"
        Me.lblPaneHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.oRMGrid)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 70)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(774, 368)
        Me.pnlMain.TabIndex = 2
        '
        'oRMGrid
        '
        Me.oRMGrid.AllowUserToAddRows = False
        Me.oRMGrid.AllowUserToDeleteRows = False
        Me.oRMGrid.AllowUserToResizeColumns = False
        Me.oRMGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.oRMGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.oRMGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.oRMGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oRMGrid.Location = New System.Drawing.Point(0, 0)
        Me.oRMGrid.MultiSelect = False
        Me.oRMGrid.Name = "oRMGrid"
        Me.oRMGrid.RowHeadersVisible = False
        Me.oRMGrid.Size = New System.Drawing.Size(774, 368)
        Me.oRMGrid.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.btnBack)
        Me.pnlBottom.Controls.Add(Me.chkRemoved)
        Me.pnlBottom.Controls.Add(Me.lblDateCreated)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 438)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(974, 44)
        Me.pnlBottom.TabIndex = 1
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.AntiAlias = False
        Me.btnBack.AsHyperlink = False
        Me.btnBack.AutoAdjustImageColor = True
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnBack.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBack.ButtonAlpha = 255
        Me.btnBack.ButtonText = "Close"
        Me.btnBack.CornerRadius = 7
        Me.btnBack.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnBack.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnBack.DrawBGColor = False
        Me.btnBack.DropDownContextMenuStrip = Nothing
        Me.btnBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.Black
        Me.btnBack.Highlight = True
        Me.btnBack.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBack.Image = Nothing
        Me.btnBack.Location = New System.Drawing.Point(833, 10)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Selected = False
        Me.btnBack.ShowFocus = True
        Me.btnBack.Size = New System.Drawing.Size(111, 22)
        Me.btnBack.TabIndex = 34
        Me.btnBack.Toggleable = False
        Me.btnBack.UseDarkStyle = False
        Me.btnBack.UseTPStyle = True
        '
        'chkRemoved
        '
        Me.chkRemoved.AutoSize = True
        Me.chkRemoved.Location = New System.Drawing.Point(12, 14)
        Me.chkRemoved.Name = "chkRemoved"
        Me.chkRemoved.Size = New System.Drawing.Size(159, 17)
        Me.chkRemoved.TabIndex = 0
        Me.chkRemoved.Text = "Show Removed Participants"
        Me.chkRemoved.UseVisualStyleBackColor = True
        '
        'frmResultsManager
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(974, 482)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmResultsManager"
        Me.ShowIcon = False
        Me.pnlTop.ResumeLayout(False)
        Me.cmnuData.ResumeLayout(False)
        Me.pnlHorBar.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlPaneHeader.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.oRMGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents oRMGrid As System.Windows.Forms.DataGridView
    Friend WithEvents lblParticipants As System.Windows.Forms.Label
    Friend WithEvents lblAvgScore As System.Windows.Forms.Label
    Friend WithEvents lblMainCount As System.Windows.Forms.Label
    Friend WithEvents lblMaxPoints As System.Windows.Forms.Label
    Friend WithEvents lblDateCreated As System.Windows.Forms.Label
    Friend WithEvents lblCourse As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents chkRemoved As System.Windows.Forms.CheckBox
    Friend WithEvents oRMPane As DraleZaShowbar.ResultsManagerPane
    Friend WithEvents lblSession As System.Windows.Forms.Label
    Friend WithEvents pnlHorBar As System.Windows.Forms.Panel
    Friend WithEvents pnlVerticalBar As System.Windows.Forms.Panel
    Friend WithEvents btnIntegration As TTUI.TTButton
    Friend WithEvents btnManualColumn As TTUI.TTButton
    Friend WithEvents btnOverview As TTUI.TTButton
    Friend WithEvents btnData As TTUI.TTButton
    Friend WithEvents cmnuData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ParticipantToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OverviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBack As TTUI.TTButton
    Friend WithEvents pnlPaneHeader As TTUI.TTGradientPanel
    Friend WithEvents lblPaneHeader As System.Windows.Forms.Label

End Class
End Namespace
