Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmResultsManager2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResultsManager2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblParticipants = New System.Windows.Forms.Label()
        Me.lblTotalPoints = New System.Windows.Forms.Label()
        Me.lblAverageScore = New System.Windows.Forms.Label()
        Me.btnUpdate = New TurningControls.StandardButton()
        Me.btnUpload = New TurningControls.StandardButton()
        Me.btnExportCSV = New TurningControls.StandardButton()
        Me.cmnuData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ParticipantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnColumns = New TurningControls.StandardButton()
        Me.cmnuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddManualColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReorderGradeColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCourse = New System.Windows.Forms.Label()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.btnPerformanceScale = New TurningControls.StandardButton()
        Me.btnBenchmark = New TurningControls.StandardButton()
        Me.btnParticipationPoints = New TurningControls.StandardButton()
        Me.chkPerformanceIndex = New System.Windows.Forms.CheckBox()
        Me.chkBenchmark = New System.Windows.Forms.CheckBox()
        Me.chkParticipation = New System.Windows.Forms.CheckBox()
        Me.chkParticipationPerSession = New System.Windows.Forms.CheckBox()
        Me.lblParticipation = New System.Windows.Forms.Label()
        Me.chkPerformance = New System.Windows.Forms.CheckBox()
        Me.chkPerformancePerSession = New System.Windows.Forms.CheckBox()
        Me.lblPerformance = New System.Windows.Forms.Label()
        Me.pnlPaneHeader = New TTUI.TTGradientPanel()
        Me.lblPaneHeader = New System.Windows.Forms.Label()
        Me.pnlShowHide = New System.Windows.Forms.Panel()
        Me.btnShowHide = New TurningControls.StandardButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.oRMGrid = New System.Windows.Forms.DataGridView()
        Me.cmnuEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnBack = New TurningControls.StandardButton()
        Me.btnDeleteAll = New TTUI.TTButton()
        Me.chkRemoved = New System.Windows.Forms.CheckBox()
        Me.tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.cmnuData.SuspendLayout()
        Me.cmnuColumns.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.pnlPaneHeader.SuspendLayout()
        Me.pnlShowHide.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.oRMGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuEdit.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.pnlButtons)
        Me.pnlTop.Controls.Add(Me.lblCourse)
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'pnlButtons
        '
        resources.ApplyResources(Me.pnlButtons, "pnlButtons")
        Me.pnlButtons.Controls.Add(Me.Panel1)
        Me.pnlButtons.Controls.Add(Me.btnUpdate)
        Me.pnlButtons.Controls.Add(Me.btnUpload)
        Me.pnlButtons.Controls.Add(Me.btnExportCSV)
        Me.pnlButtons.Controls.Add(Me.btnColumns)
        Me.pnlButtons.Name = "pnlButtons"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.lblParticipants)
        Me.Panel1.Controls.Add(Me.lblTotalPoints)
        Me.Panel1.Controls.Add(Me.lblAverageScore)
        Me.Panel1.Name = "Panel1"
        '
        'lblParticipants
        '
        resources.ApplyResources(Me.lblParticipants, "lblParticipants")
        Me.lblParticipants.Name = "lblParticipants"
        '
        'lblTotalPoints
        '
        resources.ApplyResources(Me.lblTotalPoints, "lblTotalPoints")
        Me.lblTotalPoints.Name = "lblTotalPoints"
        '
        'lblAverageScore
        '
        resources.ApplyResources(Me.lblAverageScore, "lblAverageScore")
        Me.lblAverageScore.Name = "lblAverageScore"
        '
        'btnUpdate
        '
        resources.ApplyResources(Me.btnUpdate, "btnUpdate")
        Me.btnUpdate.ButtonStyle = TurningControls.TurningButtonStyle.ImageOnly
        Me.btnUpdate.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnUpdate.Icon = TurningControls.TurningIcon.TurningIconEnum.Update
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnUpload
        '
        resources.ApplyResources(Me.btnUpload, "btnUpload")
        Me.btnUpload.ButtonStyle = TurningControls.TurningButtonStyle.ImageOnly
        Me.btnUpload.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnUpload.Icon = TurningControls.TurningIcon.TurningIconEnum.Upload
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'btnExportCSV
        '
        resources.ApplyResources(Me.btnExportCSV, "btnExportCSV")
        Me.btnExportCSV.ButtonStyle = TurningControls.TurningButtonStyle.ImageOnly
        Me.btnExportCSV.ContextMenuStrip = Me.cmnuData
        Me.btnExportCSV.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnExportCSV.Icon = TurningControls.TurningIcon.TurningIconEnum.Export
        Me.btnExportCSV.Name = "btnExportCSV"
        Me.btnExportCSV.UseVisualStyleBackColor = True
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
        'btnColumns
        '
        resources.ApplyResources(Me.btnColumns, "btnColumns")
        Me.btnColumns.ButtonStyle = TurningControls.TurningButtonStyle.ImageOnly
        Me.btnColumns.ContextMenuStrip = Me.cmnuColumns
        Me.btnColumns.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnColumns.Icon = TurningControls.TurningIcon.TurningIconEnum.Columns
        Me.btnColumns.Name = "btnColumns"
        Me.btnColumns.UseVisualStyleBackColor = True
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
        'lblCourse
        '
        Me.lblCourse.AutoEllipsis = True
        resources.ApplyResources(Me.lblCourse, "lblCourse")
        Me.lblCourse.Name = "lblCourse"
        '
        'pnlRight
        '
        resources.ApplyResources(Me.pnlRight, "pnlRight")
        Me.pnlRight.Controls.Add(Me.pnlOptions)
        Me.pnlRight.Controls.Add(Me.pnlPaneHeader)
        Me.pnlRight.Controls.Add(Me.pnlShowHide)
        Me.pnlRight.Name = "pnlRight"
        '
        'pnlOptions
        '
        resources.ApplyResources(Me.pnlOptions, "pnlOptions")
        Me.pnlOptions.Controls.Add(Me.btnPerformanceScale)
        Me.pnlOptions.Controls.Add(Me.btnBenchmark)
        Me.pnlOptions.Controls.Add(Me.btnParticipationPoints)
        Me.pnlOptions.Controls.Add(Me.chkPerformanceIndex)
        Me.pnlOptions.Controls.Add(Me.chkBenchmark)
        Me.pnlOptions.Controls.Add(Me.chkParticipation)
        Me.pnlOptions.Controls.Add(Me.chkParticipationPerSession)
        Me.pnlOptions.Controls.Add(Me.lblParticipation)
        Me.pnlOptions.Controls.Add(Me.chkPerformance)
        Me.pnlOptions.Controls.Add(Me.chkPerformancePerSession)
        Me.pnlOptions.Controls.Add(Me.lblPerformance)
        Me.pnlOptions.Name = "pnlOptions"
        '
        'btnPerformanceScale
        '
        resources.ApplyResources(Me.btnPerformanceScale, "btnPerformanceScale")
        Me.btnPerformanceScale.ButtonStyle = TurningControls.TurningButtonStyle.TextOnly
        Me.btnPerformanceScale.ForeColor = System.Drawing.Color.White
        Me.btnPerformanceScale.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPerformanceScale.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnPerformanceScale.Name = "btnPerformanceScale"
        Me.btnPerformanceScale.UseVisualStyleBackColor = True
        '
        'btnBenchmark
        '
        resources.ApplyResources(Me.btnBenchmark, "btnBenchmark")
        Me.btnBenchmark.ButtonStyle = TurningControls.TurningButtonStyle.TextOnly
        Me.btnBenchmark.ForeColor = System.Drawing.Color.White
        Me.btnBenchmark.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnBenchmark.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnBenchmark.Name = "btnBenchmark"
        Me.btnBenchmark.UseVisualStyleBackColor = True
        '
        'btnParticipationPoints
        '
        resources.ApplyResources(Me.btnParticipationPoints, "btnParticipationPoints")
        Me.btnParticipationPoints.ButtonStyle = TurningControls.TurningButtonStyle.TextOnly
        Me.btnParticipationPoints.ForeColor = System.Drawing.Color.White
        Me.btnParticipationPoints.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnParticipationPoints.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnParticipationPoints.Name = "btnParticipationPoints"
        Me.btnParticipationPoints.UseVisualStyleBackColor = True
        '
        'chkPerformanceIndex
        '
        resources.ApplyResources(Me.chkPerformanceIndex, "chkPerformanceIndex")
        Me.chkPerformanceIndex.Name = "chkPerformanceIndex"
        Me.chkPerformanceIndex.UseVisualStyleBackColor = True
        '
        'chkBenchmark
        '
        resources.ApplyResources(Me.chkBenchmark, "chkBenchmark")
        Me.chkBenchmark.Name = "chkBenchmark"
        Me.chkBenchmark.UseVisualStyleBackColor = True
        '
        'chkParticipation
        '
        resources.ApplyResources(Me.chkParticipation, "chkParticipation")
        Me.chkParticipation.Name = "chkParticipation"
        Me.chkParticipation.UseVisualStyleBackColor = True
        '
        'chkParticipationPerSession
        '
        resources.ApplyResources(Me.chkParticipationPerSession, "chkParticipationPerSession")
        Me.chkParticipationPerSession.Name = "chkParticipationPerSession"
        Me.chkParticipationPerSession.UseVisualStyleBackColor = True
        '
        'lblParticipation
        '
        resources.ApplyResources(Me.lblParticipation, "lblParticipation")
        Me.lblParticipation.Name = "lblParticipation"
        Me.lblParticipation.TabStop = True
        '
        'chkPerformance
        '
        resources.ApplyResources(Me.chkPerformance, "chkPerformance")
        Me.chkPerformance.Name = "chkPerformance"
        Me.chkPerformance.UseVisualStyleBackColor = True
        '
        'chkPerformancePerSession
        '
        resources.ApplyResources(Me.chkPerformancePerSession, "chkPerformancePerSession")
        Me.chkPerformancePerSession.Name = "chkPerformancePerSession"
        Me.chkPerformancePerSession.UseVisualStyleBackColor = True
        '
        'lblPerformance
        '
        resources.ApplyResources(Me.lblPerformance, "lblPerformance")
        Me.lblPerformance.Name = "lblPerformance"
        Me.lblPerformance.TabStop = True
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
        'pnlShowHide
        '
        resources.ApplyResources(Me.pnlShowHide, "pnlShowHide")
        Me.pnlShowHide.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlShowHide.Controls.Add(Me.btnShowHide)
        Me.pnlShowHide.Name = "pnlShowHide"
        '
        'btnShowHide
        '
        resources.ApplyResources(Me.btnShowHide, "btnShowHide")
        Me.btnShowHide.ButtonStyle = TurningControls.TurningButtonStyle.ImageOnly
        Me.btnShowHide.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnShowHide.Icon = TurningControls.TurningIcon.TurningIconEnum.NextArrow
        Me.btnShowHide.Name = "btnShowHide"
        Me.tips.SetToolTip(Me.btnShowHide, resources.GetString("btnShowHide.ToolTip"))
        Me.btnShowHide.UseVisualStyleBackColor = True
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
        Me.oRMGrid.ContextMenuStrip = Me.cmnuEdit
        resources.ApplyResources(Me.oRMGrid, "oRMGrid")
        Me.oRMGrid.EnableHeadersVisualStyles = False
        Me.oRMGrid.MultiSelect = False
        Me.oRMGrid.Name = "oRMGrid"
        Me.oRMGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.oRMGrid.RowHeadersVisible = False
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditToolStripMenuItem})
        Me.cmnuEdit.Name = "cmnuEdit"
        resources.ApplyResources(Me.cmnuEdit, "cmnuEdit")
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        '
        'pnlBottom
        '
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.btnBack)
        Me.pnlBottom.Controls.Add(Me.btnDeleteAll)
        Me.pnlBottom.Controls.Add(Me.chkRemoved)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'btnBack
        '
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.ButtonStyle = TurningControls.TurningButtonStyle.ImageOnly
        Me.btnBack.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnBack.Icon = TurningControls.TurningIcon.TurningIconEnum.Close
        Me.btnBack.Name = "btnBack"
        Me.btnBack.UseVisualStyleBackColor = True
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
        Me.btnDeleteAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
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
        'chkRemoved
        '
        Me.chkRemoved.AutoEllipsis = True
        resources.ApplyResources(Me.chkRemoved, "chkRemoved")
        Me.chkRemoved.Name = "chkRemoved"
        Me.chkRemoved.UseVisualStyleBackColor = True
        '
        'frmResultsManager2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmResultsManager2"
        Me.ShowIcon = False
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.cmnuData.ResumeLayout(False)
        Me.cmnuColumns.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        Me.pnlPaneHeader.ResumeLayout(False)
        Me.pnlShowHide.ResumeLayout(False)
        Me.pnlShowHide.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.oRMGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuEdit.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents oRMGrid As System.Windows.Forms.DataGridView
    Friend WithEvents lblCourse As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents chkRemoved As System.Windows.Forms.CheckBox
    Friend WithEvents cmnuData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ParticipantToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OverviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPaneHeader As TTUI.TTGradientPanel
    Friend WithEvents lblPaneHeader As System.Windows.Forms.Label
    Friend WithEvents btnDeleteAll As TTUI.TTButton
    Friend WithEvents cmnuColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddManualColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReorderGradeColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tips As System.Windows.Forms.ToolTip
    Friend WithEvents btnUpload As TurningControls.StandardButton
    Friend WithEvents btnUpdate As TurningControls.StandardButton
    Friend WithEvents lblAverageScore As System.Windows.Forms.Label
    Friend WithEvents lblTotalPoints As System.Windows.Forms.Label
    Friend WithEvents lblParticipants As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnColumns As TurningControls.StandardButton
    Friend WithEvents btnExportCSV As TurningControls.StandardButton
    Friend WithEvents btnBack As TurningControls.StandardButton
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents chkPerformanceIndex As System.Windows.Forms.CheckBox
    Friend WithEvents chkBenchmark As System.Windows.Forms.CheckBox
    Friend WithEvents chkParticipation As System.Windows.Forms.CheckBox
    Friend WithEvents chkParticipationPerSession As System.Windows.Forms.CheckBox
    Friend WithEvents lblParticipation As System.Windows.Forms.Label
    Friend WithEvents chkPerformance As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerformancePerSession As System.Windows.Forms.CheckBox
    Friend WithEvents lblPerformance As System.Windows.Forms.Label
    Friend WithEvents btnParticipationPoints As TurningControls.StandardButton
    Friend WithEvents btnPerformanceScale As TurningControls.StandardButton
    Friend WithEvents btnBenchmark As TurningControls.StandardButton
    Friend WithEvents btnShowHide As TurningControls.StandardButton
    Friend WithEvents pnlShowHide As System.Windows.Forms.Panel
    Friend WithEvents cmnuEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
