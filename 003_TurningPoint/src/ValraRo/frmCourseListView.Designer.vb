Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCourseListView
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
        Me.dlgOpenSession = New System.Windows.Forms.OpenFileDialog()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnSession = New TTUI.TTButton()
        Me.cmnuSession = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuImportSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnParticipantList = New TTUI.TTButton()
        Me.cmnuParticipantList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeletePList = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlCourseOverview = New TTUI.TTPanel()
        Me.gbxCourseOverview = New TTUI.TTGroupBox()
        Me.btnEditPListName = New System.Windows.Forms.Button()
        Me.lblPreview = New TTUI.TTLabel()
        Me.btnResultsManager = New TTUI.TTButton()
        Me.btnEditParticipants = New TTUI.TTButton()
        Me.lblNumParts2 = New TTUI.TTLabel()
        Me.lblNumPartsHeader2 = New TTUI.TTLabel()
        Me.lblNumSessions = New TTUI.TTLabel()
        Me.lblNumSessionsHeader = New TTUI.TTLabel()
        Me.lblLastUpdated = New TTUI.TTLabel()
        Me.lblLastUpdatedHeader = New TTUI.TTLabel()
        Me.lblCreateDate2 = New TTUI.TTLabel()
        Me.lblCreateDateHeader2 = New TTUI.TTLabel()
        Me.lblPListName = New TTUI.TTLabel()
        Me.lblPListNameHeader = New TTUI.TTLabel()
        Me.pnlSessionOverView = New TTUI.TTPanel()
        Me.lblTags = New TTUI.TTLabel()
        Me.gbxSessionOverview = New TTUI.TTGroupBox()
        Me.lblEditSessionDisabledMsg = New System.Windows.Forms.Label()
        Me.btnEditSessionName = New System.Windows.Forms.Button()
        Me.pbPollingEnvironment = New System.Windows.Forms.PictureBox()
        Me.lblExpectFileLocation = New TTUI.TTLabel()
        Me.lblExpectFileLocHeader = New TTUI.TTLabel()
        Me.btnLocate = New TTUI.TTButton()
        Me.lblSessionName = New TTUI.TTLabel()
        Me.lblLastUpdate = New TTUI.TTLabel()
        Me.btnEditSession = New TTUI.TTButton()
        Me.btnReports = New TTUI.TTButton()
        Me.lblSessionNameHeader = New TTUI.TTLabel()
        Me.lblLastUpdateHeader = New TTUI.TTLabel()
        Me.lblFileLocation = New TTUI.TTLabel()
        Me.lblCreateDate = New TTUI.TTLabel()
        Me.lblFileLocationHeader = New TTUI.TTLabel()
        Me.lblAvgScore = New TTUI.TTLabel()
        Me.lblNumParts = New TTUI.TTLabel()
        Me.lblNumQuestions = New TTUI.TTLabel()
        Me.lblCreateDateHeader = New TTUI.TTLabel()
        Me.lblNumPartsHeader = New TTUI.TTLabel()
        Me.lblNumQuestionsHeader = New TTUI.TTLabel()
        Me.lblAvgScoreHeader = New TTUI.TTLabel()
        Me.cmnuImport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgOpenPList = New System.Windows.Forms.OpenFileDialog()
        Me.ElementHost2 = New System.Windows.Forms.Integration.ElementHost()
        Me.oCourseView = New ValraRo.CourseView()
        Me.oParticipantList = New System.Windows.Forms.WebBrowser()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.cmnuSession.SuspendLayout()
        Me.cmnuParticipantList.SuspendLayout()
        Me.pnlCourseOverview.SuspendLayout()
        Me.gbxCourseOverview.SuspendLayout()
        Me.pnlSessionOverView.SuspendLayout()
        Me.gbxSessionOverview.SuspendLayout()
        CType(Me.pbPollingEnvironment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'dlgOpenSession
        '
        Me.dlgOpenSession.Filter = "Session Files (*.tpzx;*.tpz;*.tkz;)|*.tpzx;*.tpz;*.tkz"
        '
        'tmrUpdate
        '
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlLeft)
        Me.SplitContainer1.Panel1MinSize = 288
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlCourseOverview)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSessionOverView)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(978, 514)
        Me.SplitContainer1.SplitterDistance = 288
        Me.SplitContainer1.TabIndex = 2
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.pnlTop)
        Me.pnlLeft.Controls.Add(Me.ElementHost2)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(288, 514)
        Me.pnlLeft.TabIndex = 11
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.btnSession)
        Me.pnlTop.Controls.Add(Me.btnParticipantList)
        Me.pnlTop.Location = New System.Drawing.Point(0, -1)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(288, 45)
        Me.pnlTop.TabIndex = 10
        '
        'btnSession
        '
        Me.btnSession.AntiAlias = False
        Me.btnSession.AsHyperlink = False
        Me.btnSession.AutoAdjustImageColor = True
        Me.btnSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSession.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSession.ButtonAlpha = 255
        Me.btnSession.ButtonText = "Session"
        Me.btnSession.CornerRadius = 7
        Me.btnSession.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnSession.DisplayMenuArrow = TTUI.Common.MenuArrow.Bottom
        Me.btnSession.DrawBGColor = False
        Me.btnSession.DropDownContextMenuStrip = Me.cmnuSession
        Me.btnSession.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSession.ForeColor = System.Drawing.Color.Black
        Me.btnSession.Highlight = True
        Me.btnSession.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSession.Image = Nothing
        Me.btnSession.Location = New System.Drawing.Point(167, 12)
        Me.btnSession.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSession.Name = "btnSession"
        Me.btnSession.Selected = False
        Me.btnSession.ShowFocus = True
        Me.btnSession.Size = New System.Drawing.Size(106, 22)
        Me.btnSession.TabIndex = 33
        Me.btnSession.Toggleable = False
        Me.btnSession.UseDarkStyle = False
        Me.btnSession.UseTPStyle = True
        '
        'cmnuSession
        '
        Me.cmnuSession.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportSession, Me.mnuExportSession, Me.mnuExtract, Me.mnuMerge, Me.mnuDeleteSession})
        Me.cmnuSession.Name = "cmnuSession"
        Me.cmnuSession.Size = New System.Drawing.Size(111, 114)
        '
        'mnuImportSession
        '
        Me.mnuImportSession.Name = "mnuImportSession"
        Me.mnuImportSession.Size = New System.Drawing.Size(110, 22)
        Me.mnuImportSession.Text = "Import"
        '
        'mnuExportSession
        '
        Me.mnuExportSession.Name = "mnuExportSession"
        Me.mnuExportSession.Size = New System.Drawing.Size(110, 22)
        Me.mnuExportSession.Text = "Export"
        '
        'mnuExtract
        '
        Me.mnuExtract.Name = "mnuExtract"
        Me.mnuExtract.Size = New System.Drawing.Size(110, 22)
        Me.mnuExtract.Text = "Extract"
        '
        'mnuMerge
        '
        Me.mnuMerge.Name = "mnuMerge"
        Me.mnuMerge.Size = New System.Drawing.Size(110, 22)
        Me.mnuMerge.Text = "Merge"
        '
        'mnuDeleteSession
        '
        Me.mnuDeleteSession.Name = "mnuDeleteSession"
        Me.mnuDeleteSession.Size = New System.Drawing.Size(110, 22)
        Me.mnuDeleteSession.Text = "Delete"
        '
        'btnParticipantList
        '
        Me.btnParticipantList.AntiAlias = False
        Me.btnParticipantList.AsHyperlink = False
        Me.btnParticipantList.AutoAdjustImageColor = True
        Me.btnParticipantList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnParticipantList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnParticipantList.ButtonAlpha = 255
        Me.btnParticipantList.ButtonText = "Participant List"
        Me.btnParticipantList.CornerRadius = 7
        Me.btnParticipantList.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnParticipantList.DisplayMenuArrow = TTUI.Common.MenuArrow.Bottom
        Me.btnParticipantList.DrawBGColor = False
        Me.btnParticipantList.DropDownContextMenuStrip = Me.cmnuParticipantList
        Me.btnParticipantList.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParticipantList.ForeColor = System.Drawing.Color.Black
        Me.btnParticipantList.Highlight = True
        Me.btnParticipantList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnParticipantList.Image = Nothing
        Me.btnParticipantList.Location = New System.Drawing.Point(13, 12)
        Me.btnParticipantList.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnParticipantList.Name = "btnParticipantList"
        Me.btnParticipantList.Selected = False
        Me.btnParticipantList.ShowFocus = True
        Me.btnParticipantList.Size = New System.Drawing.Size(140, 22)
        Me.btnParticipantList.TabIndex = 32
        Me.btnParticipantList.Toggleable = False
        Me.btnParticipantList.UseDarkStyle = False
        Me.btnParticipantList.UseTPStyle = True
        '
        'cmnuParticipantList
        '
        Me.cmnuParticipantList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewPList, Me.mnuImportPList, Me.mnuExportPList, Me.mnuDeletePList})
        Me.cmnuParticipantList.Name = "cmnuParticipantList"
        Me.cmnuParticipantList.Size = New System.Drawing.Size(111, 92)
        '
        'mnuNewPList
        '
        Me.mnuNewPList.Name = "mnuNewPList"
        Me.mnuNewPList.Size = New System.Drawing.Size(110, 22)
        Me.mnuNewPList.Text = "New"
        '
        'mnuImportPList
        '
        Me.mnuImportPList.Name = "mnuImportPList"
        Me.mnuImportPList.Size = New System.Drawing.Size(110, 22)
        Me.mnuImportPList.Text = "Import"
        '
        'mnuExportPList
        '
        Me.mnuExportPList.Name = "mnuExportPList"
        Me.mnuExportPList.Size = New System.Drawing.Size(110, 22)
        Me.mnuExportPList.Text = "Export"
        '
        'mnuDeletePList
        '
        Me.mnuDeletePList.Name = "mnuDeletePList"
        Me.mnuDeletePList.Size = New System.Drawing.Size(110, 22)
        Me.mnuDeletePList.Text = "Delete"
        '
        'pnlCourseOverview
        '
        Me.pnlCourseOverview.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.pnlCourseOverview.BorderColor = System.Drawing.Color.Gray
        Me.pnlCourseOverview.Controls.Add(Me.gbxCourseOverview)
        Me.pnlCourseOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCourseOverview.DrawCustomBorder = False
        Me.pnlCourseOverview.DrawPill = False
        Me.pnlCourseOverview.FillArea = False
        Me.pnlCourseOverview.Location = New System.Drawing.Point(0, 0)
        Me.pnlCourseOverview.Name = "pnlCourseOverview"
        Me.pnlCourseOverview.PillFillColor = System.Drawing.Color.White
        Me.pnlCourseOverview.PillHeight = 8
        Me.pnlCourseOverview.PillText = Nothing
        Me.pnlCourseOverview.RoundCorners = CType(15, TTUI.TTPanel.TTFormCorners)
        Me.pnlCourseOverview.Size = New System.Drawing.Size(686, 514)
        Me.pnlCourseOverview.TabIndex = 21
        Me.pnlCourseOverview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbxCourseOverview
        '
        Me.gbxCourseOverview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCourseOverview.BackColor = System.Drawing.Color.Transparent
        Me.gbxCourseOverview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCourseOverview.BorderThickness = 1
        Me.gbxCourseOverview.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxCourseOverview.Controls.Add(Me.btnEditPListName)
        Me.gbxCourseOverview.Controls.Add(Me.lblPreview)
        Me.gbxCourseOverview.Controls.Add(Me.oParticipantList)
        Me.gbxCourseOverview.Controls.Add(Me.btnResultsManager)
        Me.gbxCourseOverview.Controls.Add(Me.btnEditParticipants)
        Me.gbxCourseOverview.Controls.Add(Me.lblNumParts2)
        Me.gbxCourseOverview.Controls.Add(Me.lblNumPartsHeader2)
        Me.gbxCourseOverview.Controls.Add(Me.lblNumSessions)
        Me.gbxCourseOverview.Controls.Add(Me.lblNumSessionsHeader)
        Me.gbxCourseOverview.Controls.Add(Me.lblLastUpdated)
        Me.gbxCourseOverview.Controls.Add(Me.lblLastUpdatedHeader)
        Me.gbxCourseOverview.Controls.Add(Me.lblCreateDate2)
        Me.gbxCourseOverview.Controls.Add(Me.lblCreateDateHeader2)
        Me.gbxCourseOverview.Controls.Add(Me.lblPListName)
        Me.gbxCourseOverview.Controls.Add(Me.lblPListNameHeader)
        Me.gbxCourseOverview.CornerRadius = 12
        Me.gbxCourseOverview.DrawGradientBox = False
        Me.gbxCourseOverview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCourseOverview.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCourseOverview.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCourseOverview.Location = New System.Drawing.Point(17, 16)
        Me.gbxCourseOverview.Name = "gbxCourseOverview"
        Me.gbxCourseOverview.Size = New System.Drawing.Size(648, 478)
        Me.gbxCourseOverview.TabIndex = 52
        Me.gbxCourseOverview.TabStop = False
        Me.gbxCourseOverview.Text = "Participant List Overview"
        Me.gbxCourseOverview.TextBackColor = System.Drawing.Color.Black
        Me.gbxCourseOverview.TitleInBorder = False
        '
        'btnEditPListName
        '
        Me.btnEditPListName.BackColor = System.Drawing.Color.Transparent
        Me.btnEditPListName.BackgroundImage = Global.My.Resources.Resources.Edit_Pencil_24
        Me.btnEditPListName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEditPListName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditPListName.ForeColor = System.Drawing.Color.Black
        Me.btnEditPListName.Location = New System.Drawing.Point(14, 26)
        Me.btnEditPListName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditPListName.Name = "btnEditPListName"
        Me.btnEditPListName.Size = New System.Drawing.Size(25, 25)
        Me.btnEditPListName.TabIndex = 26
        Me.btnEditPListName.UseVisualStyleBackColor = False
        '
        'lblPreview
        '
        Me.lblPreview.AutoSize = True
        Me.lblPreview.BackColor = System.Drawing.Color.Transparent
        Me.lblPreview.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.ForeColor = System.Drawing.Color.Black
        Me.lblPreview.Location = New System.Drawing.Point(26, 128)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(59, 14)
        Me.lblPreview.TabIndex = 68
        Me.lblPreview.Text = "Preview:"
        '
        'btnResultsManager
        '
        Me.btnResultsManager.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResultsManager.AntiAlias = False
        Me.btnResultsManager.AsHyperlink = False
        Me.btnResultsManager.AutoAdjustImageColor = True
        Me.btnResultsManager.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnResultsManager.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnResultsManager.ButtonAlpha = 255
        Me.btnResultsManager.ButtonText = "Results Manager"
        Me.btnResultsManager.CornerRadius = 7
        Me.btnResultsManager.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnResultsManager.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnResultsManager.DrawBGColor = False
        Me.btnResultsManager.DropDownContextMenuStrip = Nothing
        Me.btnResultsManager.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResultsManager.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnResultsManager.Highlight = True
        Me.btnResultsManager.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnResultsManager.Image = Nothing
        Me.btnResultsManager.Location = New System.Drawing.Point(486, 444)
        Me.btnResultsManager.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnResultsManager.Name = "btnResultsManager"
        Me.btnResultsManager.Selected = False
        Me.btnResultsManager.ShowFocus = True
        Me.btnResultsManager.Size = New System.Drawing.Size(146, 22)
        Me.btnResultsManager.TabIndex = 61
        Me.btnResultsManager.Toggleable = False
        Me.btnResultsManager.UseDarkStyle = False
        Me.btnResultsManager.UseTPStyle = True
        '
        'btnEditParticipants
        '
        Me.btnEditParticipants.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditParticipants.AntiAlias = False
        Me.btnEditParticipants.AsHyperlink = False
        Me.btnEditParticipants.AutoAdjustImageColor = True
        Me.btnEditParticipants.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditParticipants.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditParticipants.ButtonAlpha = 255
        Me.btnEditParticipants.ButtonText = "Edit Participants"
        Me.btnEditParticipants.CornerRadius = 7
        Me.btnEditParticipants.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnEditParticipants.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditParticipants.DrawBGColor = False
        Me.btnEditParticipants.DropDownContextMenuStrip = Nothing
        Me.btnEditParticipants.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditParticipants.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnEditParticipants.Highlight = True
        Me.btnEditParticipants.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditParticipants.Image = Nothing
        Me.btnEditParticipants.Location = New System.Drawing.Point(330, 444)
        Me.btnEditParticipants.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditParticipants.Name = "btnEditParticipants"
        Me.btnEditParticipants.Selected = False
        Me.btnEditParticipants.ShowFocus = True
        Me.btnEditParticipants.Size = New System.Drawing.Size(146, 22)
        Me.btnEditParticipants.TabIndex = 62
        Me.btnEditParticipants.Toggleable = False
        Me.btnEditParticipants.UseDarkStyle = False
        Me.btnEditParticipants.UseTPStyle = True
        '
        'lblNumParts2
        '
        Me.lblNumParts2.AutoSize = True
        Me.lblNumParts2.BackColor = System.Drawing.Color.Transparent
        Me.lblNumParts2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumParts2.ForeColor = System.Drawing.Color.Black
        Me.lblNumParts2.Location = New System.Drawing.Point(490, 62)
        Me.lblNumParts2.Name = "lblNumParts2"
        Me.lblNumParts2.Size = New System.Drawing.Size(19, 13)
        Me.lblNumParts2.TabIndex = 66
        Me.lblNumParts2.Text = "32"
        Me.lblNumParts2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNumPartsHeader2
        '
        Me.lblNumPartsHeader2.AutoSize = True
        Me.lblNumPartsHeader2.BackColor = System.Drawing.Color.Transparent
        Me.lblNumPartsHeader2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPartsHeader2.ForeColor = System.Drawing.Color.Black
        Me.lblNumPartsHeader2.Location = New System.Drawing.Point(355, 62)
        Me.lblNumPartsHeader2.Name = "lblNumPartsHeader2"
        Me.lblNumPartsHeader2.Size = New System.Drawing.Size(120, 13)
        Me.lblNumPartsHeader2.TabIndex = 65
        Me.lblNumPartsHeader2.Text = "Number of Participants:"
        Me.lblNumPartsHeader2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNumSessions
        '
        Me.lblNumSessions.AutoSize = True
        Me.lblNumSessions.BackColor = System.Drawing.Color.Transparent
        Me.lblNumSessions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumSessions.ForeColor = System.Drawing.Color.Black
        Me.lblNumSessions.Location = New System.Drawing.Point(490, 86)
        Me.lblNumSessions.Name = "lblNumSessions"
        Me.lblNumSessions.Size = New System.Drawing.Size(13, 13)
        Me.lblNumSessions.TabIndex = 64
        Me.lblNumSessions.Text = "4"
        Me.lblNumSessions.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNumSessionsHeader
        '
        Me.lblNumSessionsHeader.AutoSize = True
        Me.lblNumSessionsHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblNumSessionsHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumSessionsHeader.ForeColor = System.Drawing.Color.Black
        Me.lblNumSessionsHeader.Location = New System.Drawing.Point(370, 86)
        Me.lblNumSessionsHeader.Name = "lblNumSessionsHeader"
        Me.lblNumSessionsHeader.Size = New System.Drawing.Size(105, 13)
        Me.lblNumSessionsHeader.TabIndex = 63
        Me.lblNumSessionsHeader.Text = "Number of Sessions:"
        Me.lblNumSessionsHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLastUpdated
        '
        Me.lblLastUpdated.AutoSize = True
        Me.lblLastUpdated.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdated.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUpdated.ForeColor = System.Drawing.Color.Black
        Me.lblLastUpdated.Location = New System.Drawing.Point(147, 86)
        Me.lblLastUpdated.Name = "lblLastUpdated"
        Me.lblLastUpdated.Size = New System.Drawing.Size(140, 13)
        Me.lblLastUpdated.TabIndex = 57
        Me.lblLastUpdated.Text = "January 22, 2011 12:52 am"
        '
        'lblLastUpdatedHeader
        '
        Me.lblLastUpdatedHeader.AutoSize = True
        Me.lblLastUpdatedHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdatedHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUpdatedHeader.ForeColor = System.Drawing.Color.Black
        Me.lblLastUpdatedHeader.Location = New System.Drawing.Point(53, 86)
        Me.lblLastUpdatedHeader.Name = "lblLastUpdatedHeader"
        Me.lblLastUpdatedHeader.Size = New System.Drawing.Size(77, 13)
        Me.lblLastUpdatedHeader.TabIndex = 56
        Me.lblLastUpdatedHeader.Text = "Date Modified:"
        Me.lblLastUpdatedHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCreateDate2
        '
        Me.lblCreateDate2.AutoSize = True
        Me.lblCreateDate2.BackColor = System.Drawing.Color.Transparent
        Me.lblCreateDate2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateDate2.ForeColor = System.Drawing.Color.Black
        Me.lblCreateDate2.Location = New System.Drawing.Point(147, 62)
        Me.lblCreateDate2.Name = "lblCreateDate2"
        Me.lblCreateDate2.Size = New System.Drawing.Size(140, 13)
        Me.lblCreateDate2.TabIndex = 55
        Me.lblCreateDate2.Text = "January 20, 2011 10:02 am"
        '
        'lblCreateDateHeader2
        '
        Me.lblCreateDateHeader2.AutoSize = True
        Me.lblCreateDateHeader2.BackColor = System.Drawing.Color.Transparent
        Me.lblCreateDateHeader2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateDateHeader2.ForeColor = System.Drawing.Color.Black
        Me.lblCreateDateHeader2.Location = New System.Drawing.Point(54, 62)
        Me.lblCreateDateHeader2.Name = "lblCreateDateHeader2"
        Me.lblCreateDateHeader2.Size = New System.Drawing.Size(76, 13)
        Me.lblCreateDateHeader2.TabIndex = 54
        Me.lblCreateDateHeader2.Text = "Date Created:"
        Me.lblCreateDateHeader2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPListName
        '
        Me.lblPListName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPListName.BackColor = System.Drawing.Color.Transparent
        Me.lblPListName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPListName.ForeColor = System.Drawing.Color.Black
        Me.lblPListName.Location = New System.Drawing.Point(146, 31)
        Me.lblPListName.Name = "lblPListName"
        Me.lblPListName.Size = New System.Drawing.Size(462, 20)
        Me.lblPListName.TabIndex = 53
        Me.lblPListName.Text = "Chemistry 102 Section 1"
        '
        'lblPListNameHeader
        '
        Me.lblPListNameHeader.AutoSize = True
        Me.lblPListNameHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPListNameHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPListNameHeader.ForeColor = System.Drawing.Color.Black
        Me.lblPListNameHeader.Location = New System.Drawing.Point(83, 30)
        Me.lblPListNameHeader.Name = "lblPListNameHeader"
        Me.lblPListNameHeader.Size = New System.Drawing.Size(48, 16)
        Me.lblPListNameHeader.TabIndex = 52
        Me.lblPListNameHeader.Text = "Name:"
        Me.lblPListNameHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlSessionOverView
        '
        Me.pnlSessionOverView.BackColor = System.Drawing.Color.Transparent
        Me.pnlSessionOverView.BorderColor = System.Drawing.Color.Gray
        Me.pnlSessionOverView.Controls.Add(Me.lblTags)
        Me.pnlSessionOverView.Controls.Add(Me.gbxSessionOverview)
        Me.pnlSessionOverView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSessionOverView.DrawCustomBorder = False
        Me.pnlSessionOverView.DrawPill = False
        Me.pnlSessionOverView.FillArea = False
        Me.pnlSessionOverView.Location = New System.Drawing.Point(0, 0)
        Me.pnlSessionOverView.Name = "pnlSessionOverView"
        Me.pnlSessionOverView.PillFillColor = System.Drawing.Color.White
        Me.pnlSessionOverView.PillHeight = 8
        Me.pnlSessionOverView.PillText = Nothing
        Me.pnlSessionOverView.Size = New System.Drawing.Size(686, 514)
        Me.pnlSessionOverView.TabIndex = 1
        Me.pnlSessionOverView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTags
        '
        Me.lblTags.AutoSize = True
        Me.lblTags.BackColor = System.Drawing.Color.Transparent
        Me.lblTags.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTags.ForeColor = System.Drawing.Color.Black
        Me.lblTags.Location = New System.Drawing.Point(232, 249)
        Me.lblTags.Name = "lblTags"
        Me.lblTags.Size = New System.Drawing.Size(0, 16)
        Me.lblTags.TabIndex = 19
        '
        'gbxSessionOverview
        '
        Me.gbxSessionOverview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxSessionOverview.BackColor = System.Drawing.Color.Transparent
        Me.gbxSessionOverview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxSessionOverview.BorderThickness = 1
        Me.gbxSessionOverview.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxSessionOverview.Controls.Add(Me.lblEditSessionDisabledMsg)
        Me.gbxSessionOverview.Controls.Add(Me.btnEditSessionName)
        Me.gbxSessionOverview.Controls.Add(Me.pbPollingEnvironment)
        Me.gbxSessionOverview.Controls.Add(Me.lblExpectFileLocation)
        Me.gbxSessionOverview.Controls.Add(Me.lblExpectFileLocHeader)
        Me.gbxSessionOverview.Controls.Add(Me.btnLocate)
        Me.gbxSessionOverview.Controls.Add(Me.lblSessionName)
        Me.gbxSessionOverview.Controls.Add(Me.lblLastUpdate)
        Me.gbxSessionOverview.Controls.Add(Me.btnEditSession)
        Me.gbxSessionOverview.Controls.Add(Me.btnReports)
        Me.gbxSessionOverview.Controls.Add(Me.lblSessionNameHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblLastUpdateHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblFileLocation)
        Me.gbxSessionOverview.Controls.Add(Me.lblCreateDate)
        Me.gbxSessionOverview.Controls.Add(Me.lblFileLocationHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblAvgScore)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumParts)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumQuestions)
        Me.gbxSessionOverview.Controls.Add(Me.lblCreateDateHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumPartsHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblNumQuestionsHeader)
        Me.gbxSessionOverview.Controls.Add(Me.lblAvgScoreHeader)
        Me.gbxSessionOverview.CornerRadius = 12
        Me.gbxSessionOverview.DrawGradientBox = False
        Me.gbxSessionOverview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxSessionOverview.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxSessionOverview.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxSessionOverview.Location = New System.Drawing.Point(17, 16)
        Me.gbxSessionOverview.Name = "gbxSessionOverview"
        Me.gbxSessionOverview.Size = New System.Drawing.Size(648, 478)
        Me.gbxSessionOverview.TabIndex = 22
        Me.gbxSessionOverview.TabStop = False
        Me.gbxSessionOverview.Text = "Session Overview"
        Me.gbxSessionOverview.TextBackColor = System.Drawing.Color.White
        Me.gbxSessionOverview.TitleInBorder = False
        '
        'lblEditSessionDisabledMsg
        '
        Me.lblEditSessionDisabledMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEditSessionDisabledMsg.AutoEllipsis = True
        Me.lblEditSessionDisabledMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEditSessionDisabledMsg.Location = New System.Drawing.Point(14, 451)
        Me.lblEditSessionDisabledMsg.Name = "lblEditSessionDisabledMsg"
        Me.lblEditSessionDisabledMsg.Size = New System.Drawing.Size(303, 15)
        Me.lblEditSessionDisabledMsg.TabIndex = 50
        Me.lblEditSessionDisabledMsg.Text = "sessions are not editable."
        Me.lblEditSessionDisabledMsg.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEditSessionDisabledMsg.Visible = False
        '
        'btnEditSessionName
        '
        Me.btnEditSessionName.BackColor = System.Drawing.Color.Transparent
        Me.btnEditSessionName.BackgroundImage = Global.My.Resources.Resources.Edit_Pencil_24
        Me.btnEditSessionName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEditSessionName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditSessionName.ForeColor = System.Drawing.Color.Black
        Me.btnEditSessionName.Location = New System.Drawing.Point(14, 26)
        Me.btnEditSessionName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditSessionName.Name = "btnEditSessionName"
        Me.btnEditSessionName.Size = New System.Drawing.Size(25, 25)
        Me.btnEditSessionName.TabIndex = 49
        Me.btnEditSessionName.UseVisualStyleBackColor = False
        '
        'pbPollingEnvironment
        '
        Me.pbPollingEnvironment.Location = New System.Drawing.Point(16, 135)
        Me.pbPollingEnvironment.Name = "pbPollingEnvironment"
        Me.pbPollingEnvironment.Size = New System.Drawing.Size(155, 136)
        Me.pbPollingEnvironment.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbPollingEnvironment.TabIndex = 48
        Me.pbPollingEnvironment.TabStop = False
        '
        'lblExpectFileLocation
        '
        Me.lblExpectFileLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExpectFileLocation.AutoEllipsis = True
        Me.lblExpectFileLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectFileLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpectFileLocation.ForeColor = System.Drawing.Color.Black
        Me.lblExpectFileLocation.Location = New System.Drawing.Point(147, 86)
        Me.lblExpectFileLocation.Name = "lblExpectFileLocation"
        Me.lblExpectFileLocation.Size = New System.Drawing.Size(378, 23)
        Me.lblExpectFileLocation.TabIndex = 47
        Me.lblExpectFileLocation.Text = "C:\Program Files(x86)\AlvaTra\Phoenix"
        Me.lblExpectFileLocation.Visible = False
        '
        'lblExpectFileLocHeader
        '
        Me.lblExpectFileLocHeader.AutoSize = True
        Me.lblExpectFileLocHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectFileLocHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpectFileLocHeader.ForeColor = System.Drawing.Color.Black
        Me.lblExpectFileLocHeader.Location = New System.Drawing.Point(12, 86)
        Me.lblExpectFileLocHeader.Name = "lblExpectFileLocHeader"
        Me.lblExpectFileLocHeader.Size = New System.Drawing.Size(118, 13)
        Me.lblExpectFileLocHeader.TabIndex = 46
        Me.lblExpectFileLocHeader.Text = "Expected File Location:"
        Me.lblExpectFileLocHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblExpectFileLocHeader.Visible = False
        '
        'btnLocate
        '
        Me.btnLocate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLocate.AntiAlias = False
        Me.btnLocate.AsHyperlink = False
        Me.btnLocate.AutoAdjustImageColor = True
        Me.btnLocate.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnLocate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLocate.ButtonAlpha = 255
        Me.btnLocate.ButtonText = "Locate"
        Me.btnLocate.CornerRadius = 7
        Me.btnLocate.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnLocate.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnLocate.DrawBGColor = False
        Me.btnLocate.DropDownContextMenuStrip = Nothing
        Me.btnLocate.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLocate.ForeColor = System.Drawing.Color.Black
        Me.btnLocate.Highlight = True
        Me.btnLocate.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnLocate.Image = Nothing
        Me.btnLocate.Location = New System.Drawing.Point(562, 59)
        Me.btnLocate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnLocate.Name = "btnLocate"
        Me.btnLocate.Selected = False
        Me.btnLocate.ShowFocus = True
        Me.btnLocate.Size = New System.Drawing.Size(70, 22)
        Me.btnLocate.TabIndex = 45
        Me.btnLocate.Toggleable = False
        Me.btnLocate.UseDarkStyle = False
        Me.btnLocate.UseTPStyle = True
        Me.btnLocate.Visible = False
        '
        'lblSessionName
        '
        Me.lblSessionName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSessionName.AutoEllipsis = True
        Me.lblSessionName.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionName.ForeColor = System.Drawing.Color.Black
        Me.lblSessionName.Location = New System.Drawing.Point(146, 31)
        Me.lblSessionName.Name = "lblSessionName"
        Me.lblSessionName.Size = New System.Drawing.Size(486, 18)
        Me.lblSessionName.TabIndex = 27
        Me.lblSessionName.Text = "SessionName.tpz"
        '
        'lblLastUpdate
        '
        Me.lblLastUpdate.AutoSize = True
        Me.lblLastUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUpdate.ForeColor = System.Drawing.Color.Black
        Me.lblLastUpdate.Location = New System.Drawing.Point(336, 246)
        Me.lblLastUpdate.Name = "lblLastUpdate"
        Me.lblLastUpdate.Size = New System.Drawing.Size(110, 13)
        Me.lblLastUpdate.TabIndex = 44
        Me.lblLastUpdate.Text = "2011-09-16 14:23:44"
        '
        'btnEditSession
        '
        Me.btnEditSession.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditSession.AntiAlias = False
        Me.btnEditSession.AsHyperlink = False
        Me.btnEditSession.AutoAdjustImageColor = True
        Me.btnEditSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditSession.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditSession.ButtonAlpha = 255
        Me.btnEditSession.ButtonText = "Edit Session"
        Me.btnEditSession.CornerRadius = 7
        Me.btnEditSession.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnEditSession.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditSession.DrawBGColor = False
        Me.btnEditSession.DropDownContextMenuStrip = Nothing
        Me.btnEditSession.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditSession.ForeColor = System.Drawing.Color.Black
        Me.btnEditSession.Highlight = True
        Me.btnEditSession.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditSession.Image = Nothing
        Me.btnEditSession.Location = New System.Drawing.Point(330, 444)
        Me.btnEditSession.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditSession.Name = "btnEditSession"
        Me.btnEditSession.Selected = False
        Me.btnEditSession.ShowFocus = True
        Me.btnEditSession.Size = New System.Drawing.Size(146, 22)
        Me.btnEditSession.TabIndex = 31
        Me.btnEditSession.Toggleable = False
        Me.btnEditSession.UseDarkStyle = False
        Me.btnEditSession.UseTPStyle = True
        '
        'btnReports
        '
        Me.btnReports.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReports.AntiAlias = False
        Me.btnReports.AsHyperlink = False
        Me.btnReports.AutoAdjustImageColor = True
        Me.btnReports.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnReports.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnReports.ButtonAlpha = 255
        Me.btnReports.ButtonText = "Reports"
        Me.btnReports.CornerRadius = 7
        Me.btnReports.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnReports.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnReports.DrawBGColor = False
        Me.btnReports.DropDownContextMenuStrip = Nothing
        Me.btnReports.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReports.ForeColor = System.Drawing.Color.Black
        Me.btnReports.Highlight = True
        Me.btnReports.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnReports.Image = Nothing
        Me.btnReports.Location = New System.Drawing.Point(486, 444)
        Me.btnReports.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Selected = False
        Me.btnReports.ShowFocus = True
        Me.btnReports.Size = New System.Drawing.Size(146, 22)
        Me.btnReports.TabIndex = 30
        Me.btnReports.Toggleable = False
        Me.btnReports.UseDarkStyle = False
        Me.btnReports.UseTPStyle = True
        '
        'lblSessionNameHeader
        '
        Me.lblSessionNameHeader.AutoSize = True
        Me.lblSessionNameHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionNameHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionNameHeader.ForeColor = System.Drawing.Color.Black
        Me.lblSessionNameHeader.Location = New System.Drawing.Point(83, 30)
        Me.lblSessionNameHeader.Name = "lblSessionNameHeader"
        Me.lblSessionNameHeader.Size = New System.Drawing.Size(48, 16)
        Me.lblSessionNameHeader.TabIndex = 26
        Me.lblSessionNameHeader.Text = "Name:"
        Me.lblSessionNameHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLastUpdateHeader
        '
        Me.lblLastUpdateHeader.AutoSize = True
        Me.lblLastUpdateHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdateHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUpdateHeader.ForeColor = System.Drawing.Color.Black
        Me.lblLastUpdateHeader.Location = New System.Drawing.Point(234, 246)
        Me.lblLastUpdateHeader.Name = "lblLastUpdateHeader"
        Me.lblLastUpdateHeader.Size = New System.Drawing.Size(88, 13)
        Me.lblLastUpdateHeader.TabIndex = 39
        Me.lblLastUpdateHeader.Text = "Date Modified:"
        '
        'lblFileLocation
        '
        Me.lblFileLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileLocation.AutoEllipsis = True
        Me.lblFileLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblFileLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileLocation.ForeColor = System.Drawing.Color.Black
        Me.lblFileLocation.Location = New System.Drawing.Point(147, 62)
        Me.lblFileLocation.Name = "lblFileLocation"
        Me.lblFileLocation.Size = New System.Drawing.Size(378, 23)
        Me.lblFileLocation.TabIndex = 29
        Me.lblFileLocation.Text = "C:\Program Files(x86)\AlvaTra\Phoenix"
        '
        'lblCreateDate
        '
        Me.lblCreateDate.AutoSize = True
        Me.lblCreateDate.BackColor = System.Drawing.Color.Transparent
        Me.lblCreateDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateDate.ForeColor = System.Drawing.Color.Black
        Me.lblCreateDate.Location = New System.Drawing.Point(336, 220)
        Me.lblCreateDate.Name = "lblCreateDate"
        Me.lblCreateDate.Size = New System.Drawing.Size(110, 13)
        Me.lblCreateDate.TabIndex = 43
        Me.lblCreateDate.Text = "2011-09-16 14:23:44"
        '
        'lblFileLocationHeader
        '
        Me.lblFileLocationHeader.AutoSize = True
        Me.lblFileLocationHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblFileLocationHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileLocationHeader.ForeColor = System.Drawing.Color.Black
        Me.lblFileLocationHeader.Location = New System.Drawing.Point(60, 62)
        Me.lblFileLocationHeader.Name = "lblFileLocationHeader"
        Me.lblFileLocationHeader.Size = New System.Drawing.Size(70, 13)
        Me.lblFileLocationHeader.TabIndex = 28
        Me.lblFileLocationHeader.Text = "File Location:"
        Me.lblFileLocationHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAvgScore
        '
        Me.lblAvgScore.AutoSize = True
        Me.lblAvgScore.BackColor = System.Drawing.Color.Transparent
        Me.lblAvgScore.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgScore.ForeColor = System.Drawing.Color.Black
        Me.lblAvgScore.Location = New System.Drawing.Point(336, 185)
        Me.lblAvgScore.Name = "lblAvgScore"
        Me.lblAvgScore.Size = New System.Drawing.Size(24, 13)
        Me.lblAvgScore.TabIndex = 42
        Me.lblAvgScore.Text = "0%"
        '
        'lblNumParts
        '
        Me.lblNumParts.AutoSize = True
        Me.lblNumParts.BackColor = System.Drawing.Color.Transparent
        Me.lblNumParts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumParts.ForeColor = System.Drawing.Color.Black
        Me.lblNumParts.Location = New System.Drawing.Point(335, 134)
        Me.lblNumParts.Name = "lblNumParts"
        Me.lblNumParts.Size = New System.Drawing.Size(19, 13)
        Me.lblNumParts.TabIndex = 40
        Me.lblNumParts.Text = "10"
        '
        'lblNumQuestions
        '
        Me.lblNumQuestions.AutoSize = True
        Me.lblNumQuestions.BackColor = System.Drawing.Color.Transparent
        Me.lblNumQuestions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumQuestions.ForeColor = System.Drawing.Color.Black
        Me.lblNumQuestions.Location = New System.Drawing.Point(335, 159)
        Me.lblNumQuestions.Name = "lblNumQuestions"
        Me.lblNumQuestions.Size = New System.Drawing.Size(19, 13)
        Me.lblNumQuestions.TabIndex = 41
        Me.lblNumQuestions.Text = "10"
        '
        'lblCreateDateHeader
        '
        Me.lblCreateDateHeader.AutoSize = True
        Me.lblCreateDateHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblCreateDateHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateDateHeader.ForeColor = System.Drawing.Color.Black
        Me.lblCreateDateHeader.Location = New System.Drawing.Point(237, 220)
        Me.lblCreateDateHeader.Name = "lblCreateDateHeader"
        Me.lblCreateDateHeader.Size = New System.Drawing.Size(85, 13)
        Me.lblCreateDateHeader.TabIndex = 36
        Me.lblCreateDateHeader.Text = "Date Created:"
        '
        'lblNumPartsHeader
        '
        Me.lblNumPartsHeader.AutoSize = True
        Me.lblNumPartsHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblNumPartsHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPartsHeader.ForeColor = System.Drawing.Color.Black
        Me.lblNumPartsHeader.Location = New System.Drawing.Point(183, 135)
        Me.lblNumPartsHeader.Name = "lblNumPartsHeader"
        Me.lblNumPartsHeader.Size = New System.Drawing.Size(138, 13)
        Me.lblNumPartsHeader.TabIndex = 33
        Me.lblNumPartsHeader.Text = "Number of Responders:"
        '
        'lblNumQuestionsHeader
        '
        Me.lblNumQuestionsHeader.AutoSize = True
        Me.lblNumQuestionsHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblNumQuestionsHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumQuestionsHeader.ForeColor = System.Drawing.Color.Black
        Me.lblNumQuestionsHeader.Location = New System.Drawing.Point(194, 160)
        Me.lblNumQuestionsHeader.Name = "lblNumQuestionsHeader"
        Me.lblNumQuestionsHeader.Size = New System.Drawing.Size(127, 13)
        Me.lblNumQuestionsHeader.TabIndex = 34
        Me.lblNumQuestionsHeader.Text = "Number of Questions:"
        '
        'lblAvgScoreHeader
        '
        Me.lblAvgScoreHeader.AutoSize = True
        Me.lblAvgScoreHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblAvgScoreHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgScoreHeader.ForeColor = System.Drawing.Color.Black
        Me.lblAvgScoreHeader.Location = New System.Drawing.Point(228, 186)
        Me.lblAvgScoreHeader.Name = "lblAvgScoreHeader"
        Me.lblAvgScoreHeader.Size = New System.Drawing.Size(93, 13)
        Me.lblAvgScoreHeader.TabIndex = 35
        Me.lblAvgScoreHeader.Text = "Average Score:"
        '
        'cmnuImport
        '
        Me.cmnuImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPList, Me.mnuSession})
        Me.cmnuImport.Name = "cmnuImport"
        Me.cmnuImport.Size = New System.Drawing.Size(153, 48)
        '
        'mnuPList
        '
        Me.mnuPList.Name = "mnuPList"
        Me.mnuPList.Size = New System.Drawing.Size(152, 22)
        Me.mnuPList.Text = "Participant List"
        '
        'mnuSession
        '
        Me.mnuSession.Name = "mnuSession"
        Me.mnuSession.Size = New System.Drawing.Size(152, 22)
        Me.mnuSession.Text = "Session File"
        '
        'dlgOpenPList
        '
        Me.dlgOpenPList.Filter = "Participant Lists (*.tplx;*.tpl;)|*.tplx;*.tpl"
        '
        'ElementHost2
        '
        Me.ElementHost2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElementHost2.Location = New System.Drawing.Point(0, 43)
        Me.ElementHost2.Name = "ElementHost2"
        Me.ElementHost2.Size = New System.Drawing.Size(288, 471)
        Me.ElementHost2.TabIndex = 1
        Me.ElementHost2.Text = "ElementHost2"
        Me.ElementHost2.Child = Me.oCourseView
        '
        'oParticipantList
        '
        Me.oParticipantList.AllowWebBrowserDrop = False
        Me.oParticipantList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oParticipantList.IsWebBrowserContextMenuEnabled = False
        Me.oParticipantList.Location = New System.Drawing.Point(18, 137)
        Me.oParticipantList.Margin = New System.Windows.Forms.Padding(0)
        Me.oParticipantList.MinimumSize = New System.Drawing.Size(20, 20)
        Me.oParticipantList.Name = "oParticipantList"
        Me.oParticipantList.Size = New System.Drawing.Size(606, 293)
        Me.oParticipantList.TabIndex = 69
        Me.oParticipantList.WebBrowserShortcutsEnabled = False
        '
        'frmCourseListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(978, 514)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmCourseListView"
        Me.Text = "frmCourseListView"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.cmnuSession.ResumeLayout(False)
        Me.cmnuParticipantList.ResumeLayout(False)
        Me.pnlCourseOverview.ResumeLayout(False)
        Me.gbxCourseOverview.ResumeLayout(False)
        Me.gbxCourseOverview.PerformLayout()
        Me.pnlSessionOverView.ResumeLayout(False)
        Me.pnlSessionOverView.PerformLayout()
        Me.gbxSessionOverview.ResumeLayout(False)
        Me.gbxSessionOverview.PerformLayout()
        CType(Me.pbPollingEnvironment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuImport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTags As TTUI.TTLabel
    Friend WithEvents dlgOpenSession As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlSessionOverView As TTUI.TTPanel
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ElementHost2 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents pnlCourseOverview As TTUI.TTPanel
    Friend WithEvents cmnuImport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpenPList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gbxCourseOverview As TTUI.TTGroupBox
    Friend WithEvents btnResultsManager As TTUI.TTButton
    Friend WithEvents btnEditParticipants As TTUI.TTButton
    Friend WithEvents lblNumParts2 As TTUI.TTLabel
    Friend WithEvents lblNumPartsHeader2 As TTUI.TTLabel
    Friend WithEvents lblNumSessions As TTUI.TTLabel
    Friend WithEvents lblNumSessionsHeader As TTUI.TTLabel
    Friend WithEvents lblLastUpdated As TTUI.TTLabel
    Friend WithEvents lblLastUpdatedHeader As TTUI.TTLabel
    Friend WithEvents lblCreateDate2 As TTUI.TTLabel
    Friend WithEvents lblCreateDateHeader2 As TTUI.TTLabel
    Friend WithEvents lblPListName As TTUI.TTLabel
    Friend WithEvents lblPListNameHeader As TTUI.TTLabel
    Friend WithEvents gbxSessionOverview As TTUI.TTGroupBox
    Friend WithEvents lblExpectFileLocation As TTUI.TTLabel
    Friend WithEvents lblExpectFileLocHeader As TTUI.TTLabel
    Friend WithEvents btnLocate As TTUI.TTButton
    Friend WithEvents lblSessionName As TTUI.TTLabel
    Friend WithEvents lblLastUpdate As TTUI.TTLabel
    Friend WithEvents btnEditSession As TTUI.TTButton
    Friend WithEvents btnReports As TTUI.TTButton
    Friend WithEvents lblSessionNameHeader As TTUI.TTLabel
    Friend WithEvents lblLastUpdateHeader As TTUI.TTLabel
    Friend WithEvents lblFileLocation As TTUI.TTLabel
    Friend WithEvents lblCreateDate As TTUI.TTLabel
    Friend WithEvents lblFileLocationHeader As TTUI.TTLabel
    Friend WithEvents lblAvgScore As TTUI.TTLabel
    Friend WithEvents lblNumParts As TTUI.TTLabel
    Friend WithEvents lblNumQuestions As TTUI.TTLabel
    Friend WithEvents lblCreateDateHeader As TTUI.TTLabel
    Friend WithEvents lblNumPartsHeader As TTUI.TTLabel
    Friend WithEvents lblNumQuestionsHeader As TTUI.TTLabel
    Friend WithEvents lblAvgScoreHeader As TTUI.TTLabel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblPreview As TTUI.TTLabel
    Friend WithEvents pbPollingEnvironment As System.Windows.Forms.PictureBox
    Friend WithEvents oParticipantList As System.Windows.Forms.WebBrowser
    Friend oCourseView As CourseView
    Friend WithEvents btnSession As TTUI.TTButton
    Friend WithEvents btnParticipantList As TTUI.TTButton
    Friend WithEvents cmnuParticipantList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewPList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportPList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportPList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeletePList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSession As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuImportSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents btnEditPListName As System.Windows.Forms.Button
    Friend WithEvents btnEditSessionName As System.Windows.Forms.Button
    Friend WithEvents lblEditSessionDisabledMsg As System.Windows.Forms.Label
End Class
End Namespace
