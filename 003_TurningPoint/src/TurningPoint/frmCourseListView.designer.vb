Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCourseListView
    Inherits TurningPoint.frmCourseListViewBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                Me.Terminate()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCourseListView))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.clvCourses = New TurningPoint.ucCourseListView()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnSession = New TTUI.TTButton()
        Me.cmnuSession = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuImportSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRCAW = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmsCreateNew = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCreateNewPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnParticipantList = New TTUI.TTButton()
        Me.cmnuParticipantList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeletePList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPListDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPListUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRefresh = New TTUI.TTButton()
        Me.pnlCourseOverview = New TTUI.TTPanel()
        Me.gbxCourseOverview = New TTUI.TTGroupBox()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnUpload = New TTUI.TTButton()
        Me.btnEditCourseName = New TTUI.TTButton()
        Me.btnDownload = New TTUI.TTButton()
        Me.lblCourseLastUpdate = New System.Windows.Forms.Label()
        Me.lblCourseSessionCount = New System.Windows.Forms.Label()
        Me.lblCourseParticipantCount = New System.Windows.Forms.Label()
        Me.lblCourseName = New System.Windows.Forms.Label()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlListContainer = New System.Windows.Forms.Panel()
        Me.grdRoster = New System.Windows.Forms.DataGridView()
        Me.lblSeperator2 = New TTUI.TTLabel()
        Me.lblUnlicensedWarning = New System.Windows.Forms.Label()
        Me.lblSeperator1 = New TTUI.TTLabel()
        Me.lblUpdateWarning = New System.Windows.Forms.Label()
        Me.btnUpdate = New TTUI.TTButton()
        Me.btnResultsManager = New TTUI.TTButton()
        Me.btnEditParticipants = New TTUI.TTButton()
        Me.pnlSessionOverView = New TTUI.TTPanel()
        Me.gbxSessionOverview = New TTUI.TTGroupBox()
        Me.btnSessionResultsManager = New TTUI.TTButton()
        Me.btnEditSessionName = New System.Windows.Forms.Button()
        Me.pbPollingEnvironment = New System.Windows.Forms.PictureBox()
        Me.lblExpectFileLocation = New TTUI.TTLabel()
        Me.btnLocate = New TTUI.TTButton()
        Me.lblSessionName = New TTUI.TTLabel()
        Me.lblLastUpdate = New TTUI.TTLabel()
        Me.btnEditSession = New TTUI.TTButton()
        Me.btnReports = New TTUI.TTButton()
        Me.lblLastUpdateHeader = New TTUI.TTLabel()
        Me.lblFileLocation = New TTUI.TTLabel()
        Me.lblCreateDate = New TTUI.TTLabel()
        Me.lblAvgScore = New TTUI.TTLabel()
        Me.lblNumParts = New TTUI.TTLabel()
        Me.lblNumQuestions = New TTUI.TTLabel()
        Me.lblCreateDateHeader = New TTUI.TTLabel()
        Me.lblNumPartsHeader = New TTUI.TTLabel()
        Me.lblNumQuestionsHeader = New TTUI.TTLabel()
        Me.lblAvgScoreHeader = New TTUI.TTLabel()
        Me.lblEditSessionDisabledMsg = New System.Windows.Forms.Label()
        Me.lblTags = New TTUI.TTLabel()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.tips = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.cmnuSession.SuspendLayout()
        Me.cmnuParticipantList.SuspendLayout()
        Me.pnlCourseOverview.SuspendLayout()
        Me.gbxCourseOverview.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.pnlListContainer.SuspendLayout()
        CType(Me.grdRoster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSessionOverView.SuspendLayout()
        Me.gbxSessionOverview.SuspendLayout()
        CType(Me.pbPollingEnvironment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlLeft)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlCourseOverview)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSessionOverView)
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.clvCourses)
        Me.pnlLeft.Controls.Add(Me.pnlTop)
        resources.ApplyResources(Me.pnlLeft, "pnlLeft")
        Me.pnlLeft.Name = "pnlLeft"
        '
        'clvCourses
        '
        Me.clvCourses.AllowDrop = True
        resources.ApplyResources(Me.clvCourses, "clvCourses")
        Me.clvCourses.BackColor = System.Drawing.Color.White
        Me.clvCourses.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.clvCourses.Name = "clvCourses"
        '
        'pnlTop
        '
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.btnSession)
        Me.pnlTop.Controls.Add(Me.btnParticipantList)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Name = "pnlTop"
        '
        'btnSession
        '
        Me.btnSession.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnSession.AntiAlias = False
        Me.btnSession.AsHyperlink = False
        Me.btnSession.AutoAdjustImageColor = True
        Me.btnSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSession.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSession.ButtonAlpha = 255
        resources.ApplyResources(Me.btnSession, "btnSession")
        Me.btnSession.CornerRadius = 7
        Me.btnSession.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnSession.DisplayMenuArrow = TTUI.Common.MenuArrow.Show
        Me.btnSession.DrawBGColor = False
        Me.btnSession.DropDownContextMenuStrip = Me.cmnuSession
        Me.btnSession.ForeColor = System.Drawing.Color.Black
        Me.btnSession.Highlight = True
        Me.btnSession.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSession.Image = Nothing
        Me.btnSession.Name = "btnSession"
        Me.btnSession.Selected = False
        Me.btnSession.ShowFocus = True
        Me.btnSession.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSession.Toggleable = False
        Me.btnSession.UseDarkStyle = False
        Me.btnSession.UseTPStyle = True
        '
        'cmnuSession
        '
        Me.cmnuSession.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportSession, Me.mnuRCAW, Me.mnuExportSession, Me.mnuExtract, Me.mnuMerge, Me.mnuDeleteSession, Me.tsmsCreateNew, Me.mnuCreateNewPList})
        Me.cmnuSession.Name = "cmnuSession"
        resources.ApplyResources(Me.cmnuSession, "cmnuSession")
        '
        'mnuImportSession
        '
        Me.mnuImportSession.Name = "mnuImportSession"
        resources.ApplyResources(Me.mnuImportSession, "mnuImportSession")
        '
        'mnuRCAW
        '
        Me.mnuRCAW.Name = "mnuRCAW"
        resources.ApplyResources(Me.mnuRCAW, "mnuRCAW")
        '
        'mnuExportSession
        '
        Me.mnuExportSession.Name = "mnuExportSession"
        resources.ApplyResources(Me.mnuExportSession, "mnuExportSession")
        '
        'mnuExtract
        '
        Me.mnuExtract.Name = "mnuExtract"
        resources.ApplyResources(Me.mnuExtract, "mnuExtract")
        '
        'mnuMerge
        '
        Me.mnuMerge.Name = "mnuMerge"
        resources.ApplyResources(Me.mnuMerge, "mnuMerge")
        '
        'mnuDeleteSession
        '
        Me.mnuDeleteSession.Name = "mnuDeleteSession"
        resources.ApplyResources(Me.mnuDeleteSession, "mnuDeleteSession")
        '
        'tsmsCreateNew
        '
        Me.tsmsCreateNew.Name = "tsmsCreateNew"
        resources.ApplyResources(Me.tsmsCreateNew, "tsmsCreateNew")
        '
        'mnuCreateNewPList
        '
        Me.mnuCreateNewPList.Name = "mnuCreateNewPList"
        resources.ApplyResources(Me.mnuCreateNewPList, "mnuCreateNewPList")
        '
        'btnParticipantList
        '
        Me.btnParticipantList.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnParticipantList.AntiAlias = False
        Me.btnParticipantList.AsHyperlink = False
        Me.btnParticipantList.AutoAdjustImageColor = True
        Me.btnParticipantList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnParticipantList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnParticipantList.ButtonAlpha = 255
        resources.ApplyResources(Me.btnParticipantList, "btnParticipantList")
        Me.btnParticipantList.CornerRadius = 7
        Me.btnParticipantList.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnParticipantList.DisplayMenuArrow = TTUI.Common.MenuArrow.Show
        Me.btnParticipantList.DrawBGColor = False
        Me.btnParticipantList.DropDownContextMenuStrip = Me.cmnuParticipantList
        Me.btnParticipantList.ForeColor = System.Drawing.Color.Black
        Me.btnParticipantList.Highlight = True
        Me.btnParticipantList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnParticipantList.Image = Nothing
        Me.btnParticipantList.Name = "btnParticipantList"
        Me.btnParticipantList.Selected = False
        Me.btnParticipantList.ShowFocus = True
        Me.btnParticipantList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnParticipantList.Toggleable = False
        Me.btnParticipantList.UseDarkStyle = False
        Me.btnParticipantList.UseTPStyle = True
        '
        'cmnuParticipantList
        '
        Me.cmnuParticipantList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewPList, Me.mnuExportPList, Me.mnuDeletePList, Me.mnuPListDownload, Me.mnuPListUpdate})
        Me.cmnuParticipantList.Name = "cmnuParticipantList"
        resources.ApplyResources(Me.cmnuParticipantList, "cmnuParticipantList")
        '
        'mnuNewPList
        '
        Me.mnuNewPList.Name = "mnuNewPList"
        resources.ApplyResources(Me.mnuNewPList, "mnuNewPList")
        '
        'mnuExportPList
        '
        Me.mnuExportPList.Name = "mnuExportPList"
        resources.ApplyResources(Me.mnuExportPList, "mnuExportPList")
        '
        'mnuDeletePList
        '
        resources.ApplyResources(Me.mnuDeletePList, "mnuDeletePList")
        Me.mnuDeletePList.Name = "mnuDeletePList"
        '
        'mnuPListDownload
        '
        Me.mnuPListDownload.Name = "mnuPListDownload"
        resources.ApplyResources(Me.mnuPListDownload, "mnuPListDownload")
        '
        'mnuPListUpdate
        '
        Me.mnuPListUpdate.Name = "mnuPListUpdate"
        resources.ApplyResources(Me.mnuPListUpdate, "mnuPListUpdate")
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRefresh.AntiAlias = False
        Me.btnRefresh.AsHyperlink = False
        Me.btnRefresh.AutoAdjustImageColor = True
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRefresh.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRefresh.ButtonAlpha = 255
        Me.btnRefresh.CornerRadius = 7
        Me.btnRefresh.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnRefresh.DrawBGColor = False
        Me.btnRefresh.DropDownContextMenuStrip = Nothing
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnRefresh.Highlight = True
        Me.btnRefresh.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRefresh.Image = My.Resources.Resources.Refresh_icon24
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Selected = False
        Me.btnRefresh.ShowFocus = True
        Me.btnRefresh.Toggleable = False
        Me.tips.SetToolTip(Me.btnRefresh, resources.GetString("btnRefresh.ToolTip"))
        Me.btnRefresh.UseDarkStyle = False
        Me.btnRefresh.UseTPStyle = False
        '
        'pnlCourseOverview
        '
        Me.pnlCourseOverview.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.pnlCourseOverview.BorderColor = System.Drawing.Color.Gray
        Me.pnlCourseOverview.Controls.Add(Me.gbxCourseOverview)
        resources.ApplyResources(Me.pnlCourseOverview, "pnlCourseOverview")
        Me.pnlCourseOverview.DrawCustomBorder = False
        Me.pnlCourseOverview.DrawPill = False
        Me.pnlCourseOverview.FillArea = False
        Me.pnlCourseOverview.Name = "pnlCourseOverview"
        Me.pnlCourseOverview.PillFillColor = System.Drawing.Color.White
        Me.pnlCourseOverview.PillHeight = 8
        Me.pnlCourseOverview.PillText = Nothing
        Me.pnlCourseOverview.RoundCorners = TTUI.TTPanel.TTFormCorners.All
        Me.pnlCourseOverview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbxCourseOverview
        '
        resources.ApplyResources(Me.gbxCourseOverview, "gbxCourseOverview")
        Me.gbxCourseOverview.BackColor = System.Drawing.Color.Transparent
        Me.gbxCourseOverview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.gbxCourseOverview.BorderThickness = 0
        Me.gbxCourseOverview.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxCourseOverview.Controls.Add(Me.btnEmail)
        Me.gbxCourseOverview.Controls.Add(Me.btnUpload)
        Me.gbxCourseOverview.Controls.Add(Me.btnEditCourseName)
        Me.gbxCourseOverview.Controls.Add(Me.btnDownload)
        Me.gbxCourseOverview.Controls.Add(Me.lblCourseLastUpdate)
        Me.gbxCourseOverview.Controls.Add(Me.lblCourseSessionCount)
        Me.gbxCourseOverview.Controls.Add(Me.lblCourseParticipantCount)
        Me.gbxCourseOverview.Controls.Add(Me.lblCourseName)
        Me.gbxCourseOverview.Controls.Add(Me.pnlContainer)
        Me.gbxCourseOverview.Controls.Add(Me.btnUpdate)
        Me.gbxCourseOverview.Controls.Add(Me.btnResultsManager)
        Me.gbxCourseOverview.Controls.Add(Me.btnEditParticipants)
        Me.gbxCourseOverview.CornerRadius = 12
        Me.gbxCourseOverview.DrawGradientBox = False
        Me.gbxCourseOverview.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCourseOverview.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCourseOverview.Name = "gbxCourseOverview"
        Me.gbxCourseOverview.TabStop = False
        Me.gbxCourseOverview.TextBackColor = System.Drawing.Color.Black
        Me.gbxCourseOverview.TitleInBorder = False
        '
        'btnEmail
        '
        resources.ApplyResources(Me.btnEmail, "btnEmail")
        Me.btnEmail.Image = My.Resources.Resources.glyphicons_11_envelope
        Me.btnEmail.Name = "btnEmail"
        Me.tips.SetToolTip(Me.btnEmail, resources.GetString("btnEmail.ToolTip"))
        Me.btnEmail.UseVisualStyleBackColor = True
        '
        'btnUpload
        '
        Me.btnUpload.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnUpload, "btnUpload")
        Me.btnUpload.AntiAlias = False
        Me.btnUpload.AsHyperlink = False
        Me.btnUpload.AutoAdjustImageColor = True
        Me.btnUpload.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnUpload.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUpload.ButtonAlpha = 255
        Me.btnUpload.CornerRadius = 7
        Me.btnUpload.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnUpload.DrawBGColor = False
        Me.btnUpload.DropDownContextMenuStrip = Nothing
        Me.btnUpload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnUpload.Highlight = True
        Me.btnUpload.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnUpload.Image = Nothing
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Selected = False
        Me.btnUpload.ShowFocus = True
        Me.btnUpload.Toggleable = False
        Me.tips.SetToolTip(Me.btnUpload, resources.GetString("btnUpload.ToolTip"))
        Me.btnUpload.UseDarkStyle = False
        Me.btnUpload.UseTPStyle = True
        '
        'btnEditCourseName
        '
        Me.btnEditCourseName.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditCourseName.AntiAlias = False
        Me.btnEditCourseName.AsHyperlink = False
        Me.btnEditCourseName.AutoAdjustImageColor = True
        Me.btnEditCourseName.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnEditCourseName, "btnEditCourseName")
        Me.btnEditCourseName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditCourseName.ButtonAlpha = 0
        Me.btnEditCourseName.CornerRadius = 0
        Me.btnEditCourseName.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnEditCourseName.DrawBGColor = False
        Me.btnEditCourseName.DropDownContextMenuStrip = Nothing
        Me.btnEditCourseName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnEditCourseName.Highlight = False
        Me.btnEditCourseName.HighlightColor = System.Drawing.Color.Transparent
        Me.btnEditCourseName.Image = CType(resources.GetObject("btnEditCourseName.Image"), System.Drawing.Image)
        Me.btnEditCourseName.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEditCourseName.Name = "btnEditCourseName"
        Me.btnEditCourseName.Selected = False
        Me.btnEditCourseName.ShowBorder = False
        Me.btnEditCourseName.ShowFocus = False
        Me.btnEditCourseName.Toggleable = False
        Me.btnEditCourseName.UseDarkStyle = False
        Me.btnEditCourseName.UseTPStyle = False
        '
        'btnDownload
        '
        Me.btnDownload.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDownload.AntiAlias = False
        Me.btnDownload.AsHyperlink = False
        Me.btnDownload.AutoAdjustImageColor = True
        Me.btnDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDownload.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDownload.ButtonAlpha = 255
        resources.ApplyResources(Me.btnDownload, "btnDownload")
        Me.btnDownload.CornerRadius = 7
        Me.btnDownload.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnDownload.DrawBGColor = False
        Me.btnDownload.DropDownContextMenuStrip = Nothing
        Me.btnDownload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnDownload.Highlight = True
        Me.btnDownload.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDownload.Image = Nothing
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Selected = False
        Me.btnDownload.ShowFocus = True
        Me.btnDownload.Toggleable = False
        Me.btnDownload.UseDarkStyle = False
        Me.btnDownload.UseTPStyle = True
        '
        'lblCourseLastUpdate
        '
        resources.ApplyResources(Me.lblCourseLastUpdate, "lblCourseLastUpdate")
        Me.lblCourseLastUpdate.Name = "lblCourseLastUpdate"
        '
        'lblCourseSessionCount
        '
        resources.ApplyResources(Me.lblCourseSessionCount, "lblCourseSessionCount")
        Me.lblCourseSessionCount.Name = "lblCourseSessionCount"
        '
        'lblCourseParticipantCount
        '
        resources.ApplyResources(Me.lblCourseParticipantCount, "lblCourseParticipantCount")
        Me.lblCourseParticipantCount.Name = "lblCourseParticipantCount"
        '
        'lblCourseName
        '
        resources.ApplyResources(Me.lblCourseName, "lblCourseName")
        Me.lblCourseName.Name = "lblCourseName"
        '
        'pnlContainer
        '
        resources.ApplyResources(Me.pnlContainer, "pnlContainer")
        Me.pnlContainer.Controls.Add(Me.pnlListContainer)
        Me.pnlContainer.Controls.Add(Me.lblSeperator2)
        Me.pnlContainer.Controls.Add(Me.lblUnlicensedWarning)
        Me.pnlContainer.Controls.Add(Me.lblSeperator1)
        Me.pnlContainer.Controls.Add(Me.lblUpdateWarning)
        Me.pnlContainer.Name = "pnlContainer"
        '
        'pnlListContainer
        '
        Me.pnlListContainer.Controls.Add(Me.grdRoster)
        resources.ApplyResources(Me.pnlListContainer, "pnlListContainer")
        Me.pnlListContainer.Name = "pnlListContainer"
        '
        'grdRoster
        '
        Me.grdRoster.AllowUserToAddRows = False
        Me.grdRoster.AllowUserToDeleteRows = False
        Me.grdRoster.AllowUserToResizeRows = False
        Me.grdRoster.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        resources.ApplyResources(Me.grdRoster, "grdRoster")
        Me.grdRoster.Name = "grdRoster"
        Me.grdRoster.ReadOnly = True
        Me.grdRoster.RowHeadersVisible = False
        Me.grdRoster.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'lblSeperator2
        '
        Me.lblSeperator2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSeperator2, "lblSeperator2")
        Me.lblSeperator2.ForeColor = System.Drawing.Color.Black
        Me.lblSeperator2.Name = "lblSeperator2"
        '
        'lblUnlicensedWarning
        '
        Me.lblUnlicensedWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUnlicensedWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblUnlicensedWarning, "lblUnlicensedWarning")
        Me.lblUnlicensedWarning.ForeColor = System.Drawing.Color.White
        Me.lblUnlicensedWarning.Name = "lblUnlicensedWarning"
        '
        'lblSeperator1
        '
        Me.lblSeperator1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSeperator1, "lblSeperator1")
        Me.lblSeperator1.ForeColor = System.Drawing.Color.Black
        Me.lblSeperator1.Name = "lblSeperator1"
        '
        'lblUpdateWarning
        '
        Me.lblUpdateWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.lblUpdateWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblUpdateWarning, "lblUpdateWarning")
        Me.lblUpdateWarning.ForeColor = System.Drawing.Color.White
        Me.lblUpdateWarning.Name = "lblUpdateWarning"
        '
        'btnUpdate
        '
        Me.btnUpdate.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnUpdate, "btnUpdate")
        Me.btnUpdate.AntiAlias = False
        Me.btnUpdate.AsHyperlink = False
        Me.btnUpdate.AutoAdjustImageColor = True
        Me.btnUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnUpdate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUpdate.ButtonAlpha = 255
        Me.btnUpdate.CornerRadius = 7
        Me.btnUpdate.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnUpdate.DrawBGColor = False
        Me.btnUpdate.DropDownContextMenuStrip = Nothing
        Me.btnUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnUpdate.Highlight = True
        Me.btnUpdate.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnUpdate.Image = Nothing
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Selected = False
        Me.btnUpdate.ShowFocus = True
        Me.btnUpdate.Toggleable = False
        Me.tips.SetToolTip(Me.btnUpdate, resources.GetString("btnUpdate.ToolTip"))
        Me.btnUpdate.UseDarkStyle = False
        Me.btnUpdate.UseTPStyle = True
        '
        'btnResultsManager
        '
        Me.btnResultsManager.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnResultsManager, "btnResultsManager")
        Me.btnResultsManager.AntiAlias = False
        Me.btnResultsManager.AsHyperlink = False
        Me.btnResultsManager.AutoAdjustImageColor = True
        Me.btnResultsManager.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnResultsManager.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnResultsManager.ButtonAlpha = 255
        Me.btnResultsManager.CornerRadius = 7
        Me.btnResultsManager.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnResultsManager.DrawBGColor = False
        Me.btnResultsManager.DropDownContextMenuStrip = Nothing
        Me.btnResultsManager.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnResultsManager.Highlight = True
        Me.btnResultsManager.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnResultsManager.Image = Nothing
        Me.btnResultsManager.Name = "btnResultsManager"
        Me.btnResultsManager.Selected = False
        Me.btnResultsManager.ShowFocus = True
        Me.btnResultsManager.Toggleable = False
        Me.tips.SetToolTip(Me.btnResultsManager, resources.GetString("btnResultsManager.ToolTip"))
        Me.btnResultsManager.UseDarkStyle = False
        Me.btnResultsManager.UseTPStyle = True
        '
        'btnEditParticipants
        '
        Me.btnEditParticipants.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditParticipants, "btnEditParticipants")
        Me.btnEditParticipants.AntiAlias = False
        Me.btnEditParticipants.AsHyperlink = False
        Me.btnEditParticipants.AutoAdjustImageColor = True
        Me.btnEditParticipants.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditParticipants.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditParticipants.ButtonAlpha = 255
        Me.btnEditParticipants.CornerRadius = 7
        Me.btnEditParticipants.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnEditParticipants.DrawBGColor = False
        Me.btnEditParticipants.DropDownContextMenuStrip = Nothing
        Me.btnEditParticipants.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnEditParticipants.Highlight = True
        Me.btnEditParticipants.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditParticipants.Image = Nothing
        Me.btnEditParticipants.Name = "btnEditParticipants"
        Me.btnEditParticipants.Selected = False
        Me.btnEditParticipants.ShowFocus = True
        Me.btnEditParticipants.Toggleable = False
        Me.tips.SetToolTip(Me.btnEditParticipants, resources.GetString("btnEditParticipants.ToolTip"))
        Me.btnEditParticipants.UseDarkStyle = False
        Me.btnEditParticipants.UseTPStyle = True
        '
        'pnlSessionOverView
        '
        Me.pnlSessionOverView.BackColor = System.Drawing.Color.Transparent
        Me.pnlSessionOverView.BorderColor = System.Drawing.Color.Gray
        Me.pnlSessionOverView.Controls.Add(Me.gbxSessionOverview)
        Me.pnlSessionOverView.Controls.Add(Me.lblTags)
        resources.ApplyResources(Me.pnlSessionOverView, "pnlSessionOverView")
        Me.pnlSessionOverView.DrawCustomBorder = False
        Me.pnlSessionOverView.DrawPill = False
        Me.pnlSessionOverView.FillArea = False
        Me.pnlSessionOverView.Name = "pnlSessionOverView"
        Me.pnlSessionOverView.PillFillColor = System.Drawing.Color.White
        Me.pnlSessionOverView.PillHeight = 8
        Me.pnlSessionOverView.PillText = Nothing
        Me.pnlSessionOverView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbxSessionOverview
        '
        resources.ApplyResources(Me.gbxSessionOverview, "gbxSessionOverview")
        Me.gbxSessionOverview.BackColor = System.Drawing.Color.Transparent
        Me.gbxSessionOverview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxSessionOverview.BorderThickness = 1
        Me.gbxSessionOverview.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxSessionOverview.Controls.Add(Me.btnSessionResultsManager)
        Me.gbxSessionOverview.Controls.Add(Me.btnEditSessionName)
        Me.gbxSessionOverview.Controls.Add(Me.pbPollingEnvironment)
        Me.gbxSessionOverview.Controls.Add(Me.lblExpectFileLocation)
        Me.gbxSessionOverview.Controls.Add(Me.btnLocate)
        Me.gbxSessionOverview.Controls.Add(Me.lblSessionName)
        Me.gbxSessionOverview.Controls.Add(Me.lblLastUpdate)
        Me.gbxSessionOverview.Controls.Add(Me.btnEditSession)
        Me.gbxSessionOverview.Controls.Add(Me.btnReports)
        Me.gbxSessionOverview.Controls.Add(Me.lblLastUpdateHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblFileLocation)
        Me.gbxSessionOverview.Controls.Add(Me.lblCreateDate)
        Me.gbxSessionOverview.Controls.Add(Me.lblAvgScore)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumParts)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumQuestions)
        Me.gbxSessionOverview.Controls.Add(Me.lblCreateDateHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumPartsHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumQuestionsHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblAvgScoreHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblEditSessionDisabledMsg)
        Me.gbxSessionOverview.CornerRadius = 12
        Me.gbxSessionOverview.DrawGradientBox = False
        Me.gbxSessionOverview.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxSessionOverview.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxSessionOverview.Name = "gbxSessionOverview"
        Me.gbxSessionOverview.TabStop = False
        Me.gbxSessionOverview.TextBackColor = System.Drawing.Color.White
        Me.gbxSessionOverview.TitleInBorder = False
        '
        'btnSessionResultsManager
        '
        Me.btnSessionResultsManager.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSessionResultsManager, "btnSessionResultsManager")
        Me.btnSessionResultsManager.AntiAlias = False
        Me.btnSessionResultsManager.AsHyperlink = False
        Me.btnSessionResultsManager.AutoAdjustImageColor = True
        Me.btnSessionResultsManager.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSessionResultsManager.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSessionResultsManager.ButtonAlpha = 255
        Me.btnSessionResultsManager.CornerRadius = 7
        Me.btnSessionResultsManager.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnSessionResultsManager.DrawBGColor = False
        Me.btnSessionResultsManager.DropDownContextMenuStrip = Nothing
        Me.btnSessionResultsManager.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnSessionResultsManager.Highlight = True
        Me.btnSessionResultsManager.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSessionResultsManager.Image = Nothing
        Me.btnSessionResultsManager.Name = "btnSessionResultsManager"
        Me.btnSessionResultsManager.Selected = False
        Me.btnSessionResultsManager.ShowFocus = True
        Me.btnSessionResultsManager.Toggleable = False
        Me.tips.SetToolTip(Me.btnSessionResultsManager, resources.GetString("btnSessionResultsManager.ToolTip"))
        Me.btnSessionResultsManager.UseDarkStyle = False
        Me.btnSessionResultsManager.UseTPStyle = True
        '
        'btnEditSessionName
        '
        Me.btnEditSessionName.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnEditSessionName, "btnEditSessionName")
        Me.btnEditSessionName.ForeColor = System.Drawing.Color.Black
        Me.btnEditSessionName.Name = "btnEditSessionName"
        Me.btnEditSessionName.UseVisualStyleBackColor = False
        '
        'pbPollingEnvironment
        '
        resources.ApplyResources(Me.pbPollingEnvironment, "pbPollingEnvironment")
        Me.pbPollingEnvironment.Name = "pbPollingEnvironment"
        Me.pbPollingEnvironment.TabStop = False
        '
        'lblExpectFileLocation
        '
        resources.ApplyResources(Me.lblExpectFileLocation, "lblExpectFileLocation")
        Me.lblExpectFileLocation.AutoEllipsis = True
        Me.lblExpectFileLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectFileLocation.ForeColor = System.Drawing.Color.Black
        Me.lblExpectFileLocation.Name = "lblExpectFileLocation"
        '
        'btnLocate
        '
        Me.btnLocate.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnLocate, "btnLocate")
        Me.btnLocate.AntiAlias = False
        Me.btnLocate.AsHyperlink = False
        Me.btnLocate.AutoAdjustImageColor = True
        Me.btnLocate.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnLocate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLocate.ButtonAlpha = 255
        Me.btnLocate.CornerRadius = 7
        Me.btnLocate.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnLocate.DrawBGColor = False
        Me.btnLocate.DropDownContextMenuStrip = Nothing
        Me.btnLocate.ForeColor = System.Drawing.Color.Black
        Me.btnLocate.Highlight = True
        Me.btnLocate.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnLocate.Image = Nothing
        Me.btnLocate.Name = "btnLocate"
        Me.btnLocate.Selected = False
        Me.btnLocate.ShowFocus = True
        Me.btnLocate.Toggleable = False
        Me.tips.SetToolTip(Me.btnLocate, resources.GetString("btnLocate.ToolTip"))
        Me.btnLocate.UseDarkStyle = False
        Me.btnLocate.UseTPStyle = True
        '
        'lblSessionName
        '
        Me.lblSessionName.AutoEllipsis = True
        resources.ApplyResources(Me.lblSessionName, "lblSessionName")
        Me.lblSessionName.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionName.ForeColor = System.Drawing.Color.Black
        Me.lblSessionName.Name = "lblSessionName"
        Me.lblSessionName.UseMnemonic = False
        '
        'lblLastUpdate
        '
        resources.ApplyResources(Me.lblLastUpdate, "lblLastUpdate")
        Me.lblLastUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdate.ForeColor = System.Drawing.Color.Black
        Me.lblLastUpdate.Name = "lblLastUpdate"
        '
        'btnEditSession
        '
        Me.btnEditSession.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditSession, "btnEditSession")
        Me.btnEditSession.AntiAlias = False
        Me.btnEditSession.AsHyperlink = False
        Me.btnEditSession.AutoAdjustImageColor = True
        Me.btnEditSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditSession.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditSession.ButtonAlpha = 255
        Me.btnEditSession.CornerRadius = 7
        Me.btnEditSession.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnEditSession.DrawBGColor = False
        Me.btnEditSession.DropDownContextMenuStrip = Nothing
        Me.btnEditSession.ForeColor = System.Drawing.Color.Black
        Me.btnEditSession.Highlight = True
        Me.btnEditSession.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditSession.Image = Nothing
        Me.btnEditSession.Name = "btnEditSession"
        Me.btnEditSession.Selected = False
        Me.btnEditSession.ShowFocus = True
        Me.btnEditSession.Toggleable = False
        Me.tips.SetToolTip(Me.btnEditSession, resources.GetString("btnEditSession.ToolTip"))
        Me.btnEditSession.UseDarkStyle = False
        Me.btnEditSession.UseTPStyle = True
        '
        'btnReports
        '
        Me.btnReports.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnReports, "btnReports")
        Me.btnReports.AntiAlias = False
        Me.btnReports.AsHyperlink = False
        Me.btnReports.AutoAdjustImageColor = True
        Me.btnReports.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnReports.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnReports.ButtonAlpha = 255
        Me.btnReports.CornerRadius = 7
        Me.btnReports.DefaultImageColor = TTUI.Common.DefaultImageColor.Neutral
        Me.btnReports.DrawBGColor = False
        Me.btnReports.DropDownContextMenuStrip = Nothing
        Me.btnReports.ForeColor = System.Drawing.Color.Black
        Me.btnReports.Highlight = True
        Me.btnReports.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnReports.Image = Nothing
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Selected = False
        Me.btnReports.ShowFocus = True
        Me.btnReports.Toggleable = False
        Me.tips.SetToolTip(Me.btnReports, resources.GetString("btnReports.ToolTip"))
        Me.btnReports.UseDarkStyle = False
        Me.btnReports.UseTPStyle = True
        '
        'lblLastUpdateHeader
        '
        Me.lblLastUpdateHeader.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblLastUpdateHeader, "lblLastUpdateHeader")
        Me.lblLastUpdateHeader.ForeColor = System.Drawing.Color.Black
        Me.lblLastUpdateHeader.Name = "lblLastUpdateHeader"
        '
        'lblFileLocation
        '
        resources.ApplyResources(Me.lblFileLocation, "lblFileLocation")
        Me.lblFileLocation.AutoEllipsis = True
        Me.lblFileLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblFileLocation.ForeColor = System.Drawing.Color.Black
        Me.lblFileLocation.Name = "lblFileLocation"
        '
        'lblCreateDate
        '
        resources.ApplyResources(Me.lblCreateDate, "lblCreateDate")
        Me.lblCreateDate.BackColor = System.Drawing.Color.Transparent
        Me.lblCreateDate.ForeColor = System.Drawing.Color.Black
        Me.lblCreateDate.Name = "lblCreateDate"
        '
        'lblAvgScore
        '
        resources.ApplyResources(Me.lblAvgScore, "lblAvgScore")
        Me.lblAvgScore.BackColor = System.Drawing.Color.Transparent
        Me.lblAvgScore.ForeColor = System.Drawing.Color.Black
        Me.lblAvgScore.Name = "lblAvgScore"
        '
        'lblNumParts
        '
        resources.ApplyResources(Me.lblNumParts, "lblNumParts")
        Me.lblNumParts.BackColor = System.Drawing.Color.Transparent
        Me.lblNumParts.ForeColor = System.Drawing.Color.Black
        Me.lblNumParts.Name = "lblNumParts"
        '
        'lblNumQuestions
        '
        resources.ApplyResources(Me.lblNumQuestions, "lblNumQuestions")
        Me.lblNumQuestions.BackColor = System.Drawing.Color.Transparent
        Me.lblNumQuestions.ForeColor = System.Drawing.Color.Black
        Me.lblNumQuestions.Name = "lblNumQuestions"
        '
        'lblCreateDateHeader
        '
        Me.lblCreateDateHeader.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblCreateDateHeader, "lblCreateDateHeader")
        Me.lblCreateDateHeader.ForeColor = System.Drawing.Color.Black
        Me.lblCreateDateHeader.Name = "lblCreateDateHeader"
        '
        'lblNumPartsHeader
        '
        Me.lblNumPartsHeader.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNumPartsHeader, "lblNumPartsHeader")
        Me.lblNumPartsHeader.ForeColor = System.Drawing.Color.Black
        Me.lblNumPartsHeader.Name = "lblNumPartsHeader"
        '
        'lblNumQuestionsHeader
        '
        Me.lblNumQuestionsHeader.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNumQuestionsHeader, "lblNumQuestionsHeader")
        Me.lblNumQuestionsHeader.ForeColor = System.Drawing.Color.Black
        Me.lblNumQuestionsHeader.Name = "lblNumQuestionsHeader"
        '
        'lblAvgScoreHeader
        '
        Me.lblAvgScoreHeader.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblAvgScoreHeader, "lblAvgScoreHeader")
        Me.lblAvgScoreHeader.ForeColor = System.Drawing.Color.Black
        Me.lblAvgScoreHeader.Name = "lblAvgScoreHeader"
        '
        'lblEditSessionDisabledMsg
        '
        resources.ApplyResources(Me.lblEditSessionDisabledMsg, "lblEditSessionDisabledMsg")
        Me.lblEditSessionDisabledMsg.AutoEllipsis = True
        Me.lblEditSessionDisabledMsg.Name = "lblEditSessionDisabledMsg"
        '
        'lblTags
        '
        resources.ApplyResources(Me.lblTags, "lblTags")
        Me.lblTags.BackColor = System.Drawing.Color.Transparent
        Me.lblTags.ForeColor = System.Drawing.Color.Black
        Me.lblTags.Name = "lblTags"
        '
        'tmrUpdate
        '
        '
        'frmCourseListView
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCourseListView"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.cmnuSession.ResumeLayout(False)
        Me.cmnuParticipantList.ResumeLayout(False)
        Me.pnlCourseOverview.ResumeLayout(False)
        Me.gbxCourseOverview.ResumeLayout(False)
        Me.gbxCourseOverview.PerformLayout()
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlListContainer.ResumeLayout(False)
        CType(Me.grdRoster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSessionOverView.ResumeLayout(False)
        Me.pnlSessionOverView.PerformLayout()
        Me.gbxSessionOverview.ResumeLayout(False)
        Me.gbxSessionOverview.PerformLayout()
        CType(Me.pbPollingEnvironment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTags As TTUI.TTLabel
    Friend WithEvents pnlSessionOverView As TTUI.TTPanel
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlCourseOverview As TTUI.TTPanel
    Friend WithEvents gbxCourseOverview As TTUI.TTGroupBox
    Friend WithEvents btnResultsManager As TTUI.TTButton
    Friend WithEvents btnEditParticipants As TTUI.TTButton
    Friend WithEvents gbxSessionOverview As TTUI.TTGroupBox
    Friend WithEvents lblExpectFileLocation As TTUI.TTLabel
    Friend WithEvents btnLocate As TTUI.TTButton
    Friend WithEvents lblSessionName As TTUI.TTLabel
    Friend WithEvents lblLastUpdate As TTUI.TTLabel
    Friend WithEvents btnEditSession As TTUI.TTButton
    Friend WithEvents btnReports As TTUI.TTButton
    Friend WithEvents lblLastUpdateHeader As TTUI.TTLabel
    Friend WithEvents lblFileLocation As TTUI.TTLabel
    Friend WithEvents lblCreateDate As TTUI.TTLabel
    Friend WithEvents lblAvgScore As TTUI.TTLabel
    Friend WithEvents lblNumParts As TTUI.TTLabel
    Friend WithEvents lblNumQuestions As TTUI.TTLabel
    Friend WithEvents lblCreateDateHeader As TTUI.TTLabel
    Friend WithEvents lblNumPartsHeader As TTUI.TTLabel
    Friend WithEvents lblNumQuestionsHeader As TTUI.TTLabel
    Friend WithEvents lblAvgScoreHeader As TTUI.TTLabel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pbPollingEnvironment As System.Windows.Forms.PictureBox
    Friend WithEvents btnSession As TTUI.TTButton
    Friend WithEvents btnParticipantList As TTUI.TTButton
    Friend WithEvents cmnuParticipantList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewPList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeletePList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSession As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuImportSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents btnEditSessionName As System.Windows.Forms.Button
    Friend WithEvents lblEditSessionDisabledMsg As System.Windows.Forms.Label
    Friend WithEvents tsmsCreateNew As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCreateNewPList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRCAW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clvCourses As ucCourseListView
    Friend WithEvents mnuPListDownload As ToolStripMenuItem
    Friend WithEvents mnuPListUpdate As ToolStripMenuItem
    Friend WithEvents btnUpdate As TTUI.TTButton
    Friend WithEvents btnSessionResultsManager As TTUI.TTButton
    Friend WithEvents pnlListContainer As Panel
    Friend WithEvents pnlContainer As Panel
    Friend WithEvents lblUpdateWarning As Label
    Friend WithEvents lblCourseLastUpdate As Label
    Friend WithEvents lblCourseSessionCount As Label
    Friend WithEvents lblCourseParticipantCount As Label
    Friend WithEvents lblCourseName As Label
    Friend WithEvents lblSeperator1 As TTUI.TTLabel
    Friend WithEvents btnDownload As TTUI.TTButton
    Friend WithEvents btnEditCourseName As TTUI.TTButton
    Friend WithEvents btnUpload As TTUI.TTButton
    Friend WithEvents mnuExportPList As ToolStripMenuItem
    Friend WithEvents btnRefresh As TTUI.TTButton
    Friend WithEvents tips As ToolTip
    Friend WithEvents btnEmail As Button
    Friend WithEvents lblSeperator2 As TTUI.TTLabel
    Friend WithEvents lblUnlicensedWarning As Label
    Friend WithEvents grdRoster As DataGridView
End Class
End Namespace
