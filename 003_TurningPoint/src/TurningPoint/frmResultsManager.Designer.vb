Namespace TurningPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResultsManager))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnData = New TTUI.TTButton()
        Me.cmnuData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ParticipantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnIntegration = New TTUI.TTButton()
        Me.btnManualColumn = New TTUI.TTButton()
        Me.cmnuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddManualColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReorderGradeColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.oRMPane = New TurningPoint.ResultsManagerPane()
        Me.pnlPaneHeader = New TTUI.TTGradientPanel()
        Me.lblPaneHeader = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.oRMGrid = New System.Windows.Forms.DataGridView()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnDeleteAll = New TTUI.TTButton()
        Me.btnBack = New TTUI.TTButton()
        Me.chkRemoved = New System.Windows.Forms.CheckBox()
        Me.tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmnuIntegrations = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPostGrades = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTop.SuspendLayout()
        Me.cmnuData.SuspendLayout()
        Me.cmnuColumns.SuspendLayout()
        Me.pnlHorBar.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlPaneHeader.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.oRMGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.cmnuIntegrations.SuspendLayout()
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
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'btnData
        '
        Me.btnData.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnData.AntiAlias = False
        Me.btnData.AsHyperlink = False
        Me.btnData.AutoAdjustImageColor = True
        Me.btnData.BackColor = System.Drawing.Color.Transparent
        Me.btnData.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnData.ButtonAlpha = 0
        resources.ApplyResources(Me.btnData, "btnData")
        Me.btnData.CornerRadius = 5
        Me.btnData.DefaultImageColor = TTUI.Common.DefaultImageColor.Automatic
        Me.btnData.DisplayMenuArrow = TTUI.Common.MenuArrow.Down
        Me.btnData.DrawBGColor = False
        Me.btnData.DropDownContextMenuStrip = Me.cmnuData
        Me.btnData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnData.Highlight = True
        Me.btnData.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnData.Image = Global.My.Resources.Resources.Export_32
        Me.btnData.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnData.Name = "btnData"
        Me.btnData.Selected = False
        Me.btnData.ShowBorder = False
        Me.btnData.ShowFocus = False
        Me.btnData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnData.Toggleable = False
        Me.btnData.UseDarkStyle = False
        Me.btnData.UseTPStyle = False
        '
        'cmnuData
        '
        Me.cmnuData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParticipantToolStripMenuItem, Me.SessionToolStripMenuItem, Me.OverviewToolStripMenuItem})
        Me.cmnuData.Name = "cmnuData"
        resources.ApplyResources(Me.cmnuData, "cmnuData")
        '
        'ParticipantToolStripMenuItem
        '
        Me.ParticipantToolStripMenuItem.Name = "ParticipantToolStripMenuItem"
        resources.ApplyResources(Me.ParticipantToolStripMenuItem, "ParticipantToolStripMenuItem")
        '
        'SessionToolStripMenuItem
        '
        Me.SessionToolStripMenuItem.Name = "SessionToolStripMenuItem"
        resources.ApplyResources(Me.SessionToolStripMenuItem, "SessionToolStripMenuItem")
        '
        'OverviewToolStripMenuItem
        '
        Me.OverviewToolStripMenuItem.Name = "OverviewToolStripMenuItem"
        resources.ApplyResources(Me.OverviewToolStripMenuItem, "OverviewToolStripMenuItem")
        '
        'btnIntegration
        '
        Me.btnIntegration.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIntegration.AntiAlias = False
        Me.btnIntegration.AsHyperlink = False
        Me.btnIntegration.AutoAdjustImageColor = True
        Me.btnIntegration.BackColor = System.Drawing.Color.Transparent
        Me.btnIntegration.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIntegration.ButtonAlpha = 0
        resources.ApplyResources(Me.btnIntegration, "btnIntegration")
        Me.btnIntegration.CornerRadius = 5
        Me.btnIntegration.DefaultImageColor = TTUI.Common.DefaultImageColor.Automatic
        Me.btnIntegration.DrawBGColor = False
        Me.btnIntegration.DropDownContextMenuStrip = Nothing
        Me.btnIntegration.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnIntegration.Highlight = True
        Me.btnIntegration.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnIntegration.Image = Global.My.Resources.Resources.Integration
        Me.btnIntegration.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnIntegration.Name = "btnIntegration"
        Me.btnIntegration.Selected = False
        Me.btnIntegration.ShowBorder = False
        Me.btnIntegration.ShowFocus = False
        Me.btnIntegration.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnIntegration.Toggleable = False
        Me.btnIntegration.UseDarkStyle = False
        Me.btnIntegration.UseTPStyle = False
        '
        'btnManualColumn
        '
        Me.btnManualColumn.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnManualColumn.AntiAlias = False
        Me.btnManualColumn.AsHyperlink = False
        Me.btnManualColumn.AutoAdjustImageColor = True
        Me.btnManualColumn.BackColor = System.Drawing.Color.Transparent
        Me.btnManualColumn.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnManualColumn.ButtonAlpha = 0
        resources.ApplyResources(Me.btnManualColumn, "btnManualColumn")
        Me.btnManualColumn.CornerRadius = 5
        Me.btnManualColumn.DefaultImageColor = TTUI.Common.DefaultImageColor.Automatic
        Me.btnManualColumn.DisplayMenuArrow = TTUI.Common.MenuArrow.Down
        Me.btnManualColumn.DrawBGColor = False
        Me.btnManualColumn.DropDownContextMenuStrip = Me.cmnuColumns
        Me.btnManualColumn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnManualColumn.Highlight = True
        Me.btnManualColumn.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnManualColumn.Image = Global.My.Resources.Resources.ManualColumn
        Me.btnManualColumn.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnManualColumn.Name = "btnManualColumn"
        Me.btnManualColumn.Selected = False
        Me.btnManualColumn.ShowBorder = False
        Me.btnManualColumn.ShowFocus = False
        Me.btnManualColumn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnManualColumn.Toggleable = False
        Me.btnManualColumn.UseDarkStyle = False
        Me.btnManualColumn.UseTPStyle = False
        '
        'cmnuColumns
        '
        Me.cmnuColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddManualColumnToolStripMenuItem, Me.ReorderGradeColumnsToolStripMenuItem})
        Me.cmnuColumns.Name = "cmnuColumns"
        resources.ApplyResources(Me.cmnuColumns, "cmnuColumns")
        '
        'AddManualColumnToolStripMenuItem
        '
        Me.AddManualColumnToolStripMenuItem.Name = "AddManualColumnToolStripMenuItem"
        resources.ApplyResources(Me.AddManualColumnToolStripMenuItem, "AddManualColumnToolStripMenuItem")
        '
        'ReorderGradeColumnsToolStripMenuItem
        '
        Me.ReorderGradeColumnsToolStripMenuItem.Name = "ReorderGradeColumnsToolStripMenuItem"
        resources.ApplyResources(Me.ReorderGradeColumnsToolStripMenuItem, "ReorderGradeColumnsToolStripMenuItem")
        '
        'btnOverview
        '
        Me.btnOverview.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverview.AntiAlias = False
        Me.btnOverview.AsHyperlink = False
        Me.btnOverview.AutoAdjustImageColor = True
        Me.btnOverview.BackColor = System.Drawing.Color.Transparent
        Me.btnOverview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOverview.ButtonAlpha = 0
        resources.ApplyResources(Me.btnOverview, "btnOverview")
        Me.btnOverview.CornerRadius = 5
        Me.btnOverview.DefaultImageColor = TTUI.Common.DefaultImageColor.Automatic
        Me.btnOverview.DrawBGColor = False
        Me.btnOverview.DropDownContextMenuStrip = Nothing
        Me.btnOverview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnOverview.Highlight = True
        Me.btnOverview.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOverview.Image = Global.My.Resources.Resources.Overview
        Me.btnOverview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOverview.Name = "btnOverview"
        Me.btnOverview.Selected = False
        Me.btnOverview.ShowBorder = False
        Me.btnOverview.ShowFocus = False
        Me.btnOverview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOverview.Toggleable = False
        Me.btnOverview.UseDarkStyle = False
        Me.btnOverview.UseTPStyle = False
        '
        'pnlHorBar
        '
        Me.pnlHorBar.BackColor = System.Drawing.Color.Transparent
        Me.pnlHorBar.Controls.Add(Me.pnlVerticalBar)
        resources.ApplyResources(Me.pnlHorBar, "pnlHorBar")
        Me.pnlHorBar.Name = "pnlHorBar"
        '
        'pnlVerticalBar
        '
        Me.pnlVerticalBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        resources.ApplyResources(Me.pnlVerticalBar, "pnlVerticalBar")
        Me.pnlVerticalBar.Name = "pnlVerticalBar"
        '
        'lblSession
        '
        resources.ApplyResources(Me.lblSession, "lblSession")
        Me.lblSession.AutoEllipsis = True
        Me.lblSession.Name = "lblSession"
        '
        'lblParticipants
        '
        resources.ApplyResources(Me.lblParticipants, "lblParticipants")
        Me.lblParticipants.Name = "lblParticipants"
        '
        'lblAvgScore
        '
        resources.ApplyResources(Me.lblAvgScore, "lblAvgScore")
        Me.lblAvgScore.Name = "lblAvgScore"
        '
        'lblMainCount
        '
        resources.ApplyResources(Me.lblMainCount, "lblMainCount")
        Me.lblMainCount.Name = "lblMainCount"
        '
        'lblMaxPoints
        '
        resources.ApplyResources(Me.lblMaxPoints, "lblMaxPoints")
        Me.lblMaxPoints.Name = "lblMaxPoints"
        '
        'lblCourse
        '
        resources.ApplyResources(Me.lblCourse, "lblCourse")
        Me.lblCourse.AutoEllipsis = True
        Me.lblCourse.Name = "lblCourse"
        '
        'lblDateCreated
        '
        resources.ApplyResources(Me.lblDateCreated, "lblDateCreated")
        Me.lblDateCreated.Name = "lblDateCreated"
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.oRMPane)
        Me.pnlRight.Controls.Add(Me.pnlPaneHeader)
        resources.ApplyResources(Me.pnlRight, "pnlRight")
        Me.pnlRight.Name = "pnlRight"
        '
        'oRMPane
        '
        resources.ApplyResources(Me.oRMPane, "oRMPane")
        Me.oRMPane.Name = "oRMPane"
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
        resources.ApplyResources(Me.pnlPaneHeader, "pnlPaneHeader")
        Me.pnlPaneHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlPaneHeader.Name = "pnlPaneHeader"
        Me.pnlPaneHeader.Radius = 0
        Me.tips.SetToolTip(Me.pnlPaneHeader, resources.GetString("pnlPaneHeader.ToolTip"))
        Me.pnlPaneHeader.UseGradient = True
        '
        'lblPaneHeader
        '
        Me.lblPaneHeader.AutoEllipsis = True
        Me.lblPaneHeader.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblPaneHeader, "lblPaneHeader")
        Me.lblPaneHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblPaneHeader.Name = "lblPaneHeader"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.oRMGrid)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        '
        'oRMGrid
        '
        Me.oRMGrid.AllowUserToAddRows = False
        Me.oRMGrid.AllowUserToDeleteRows = False
        Me.oRMGrid.AllowUserToResizeColumns = False
        Me.oRMGrid.AllowUserToResizeRows = False
        Me.oRMGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.oRMGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.oRMGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.oRMGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        resources.ApplyResources(Me.oRMGrid, "oRMGrid")
        Me.oRMGrid.EnableHeadersVisualStyles = False
        Me.oRMGrid.MultiSelect = False
        Me.oRMGrid.Name = "oRMGrid"
        Me.oRMGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.oRMGrid.RowHeadersVisible = False
        '
        'pnlBottom
        '
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.btnDeleteAll)
        Me.pnlBottom.Controls.Add(Me.btnBack)
        Me.pnlBottom.Controls.Add(Me.chkRemoved)
        Me.pnlBottom.Controls.Add(Me.lblDateCreated)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDeleteAll.AntiAlias = False
        Me.btnDeleteAll.AsHyperlink = False
        Me.btnDeleteAll.AutoAdjustImageColor = True
        Me.btnDeleteAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDeleteAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDeleteAll.ButtonAlpha = 255
        resources.ApplyResources(Me.btnDeleteAll, "btnDeleteAll")
        Me.btnDeleteAll.CornerRadius = 7
        Me.btnDeleteAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Automatic
        Me.btnDeleteAll.DrawBGColor = False
        Me.btnDeleteAll.DropDownContextMenuStrip = Nothing
        Me.btnDeleteAll.ForeColor = System.Drawing.Color.Black
        Me.btnDeleteAll.Highlight = True
        Me.btnDeleteAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDeleteAll.Image = Nothing
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Selected = False
        Me.btnDeleteAll.ShowFocus = True
        Me.btnDeleteAll.Toggleable = False
        Me.btnDeleteAll.UseDarkStyle = False
        Me.btnDeleteAll.UseTPStyle = True
        '
        'btnBack
        '
        Me.btnBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.AntiAlias = False
        Me.btnBack.AsHyperlink = False
        Me.btnBack.AutoAdjustImageColor = True
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnBack.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBack.ButtonAlpha = 255
        Me.btnBack.CornerRadius = 7
        Me.btnBack.DefaultImageColor = TTUI.Common.DefaultImageColor.Automatic
        Me.btnBack.DrawBGColor = False
        Me.btnBack.DropDownContextMenuStrip = Nothing
        Me.btnBack.ForeColor = System.Drawing.Color.Black
        Me.btnBack.Highlight = True
        Me.btnBack.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBack.Image = Nothing
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Selected = False
        Me.btnBack.ShowFocus = True
        Me.btnBack.Toggleable = False
        Me.btnBack.UseDarkStyle = False
        Me.btnBack.UseTPStyle = True
        '
        'chkRemoved
        '
        Me.chkRemoved.AutoEllipsis = True
        resources.ApplyResources(Me.chkRemoved, "chkRemoved")
        Me.chkRemoved.Name = "chkRemoved"
        Me.chkRemoved.UseVisualStyleBackColor = True
        '
        'cmnuIntegrations
        '
        Me.cmnuIntegrations.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpdate, Me.mnuPostGrades})
        Me.cmnuIntegrations.Name = "cmnuIntegrations"
        resources.ApplyResources(Me.cmnuIntegrations, "cmnuIntegrations")
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        resources.ApplyResources(Me.mnuUpdate, "mnuUpdate")
        '
        'mnuPostGrades
        '
        Me.mnuPostGrades.Name = "mnuPostGrades"
        resources.ApplyResources(Me.mnuPostGrades, "mnuPostGrades")
        '
        'frmResultsManager
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmResultsManager"
        Me.ShowIcon = False
        Me.pnlTop.ResumeLayout(False)
        Me.cmnuData.ResumeLayout(False)
        Me.cmnuColumns.ResumeLayout(False)
        Me.pnlHorBar.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlPaneHeader.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.oRMGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.cmnuIntegrations.ResumeLayout(False)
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
    Friend WithEvents oRMPane As TurningPoint.ResultsManagerPane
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
    Friend WithEvents btnDeleteAll As TTUI.TTButton
    Friend WithEvents cmnuColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddManualColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReorderGradeColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tips As System.Windows.Forms.ToolTip
    Friend WithEvents cmnuIntegrations As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPostGrades As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
