<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits TorleVia.TPForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mnuMain = New TorleVia.TPMenuStrip(Me.components)
        Me.mnuSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContinuePriorSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResetAnsKeySession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAnsKeySession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAsNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetTimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProgressMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIntegrations = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChangeSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepTools2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUILoadTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlMain = New TorleVia.TPPanel()
        Me.gbPartList = New TTUI.TTGroupBox()
        Me.lblLoginsData = New System.Windows.Forms.Label()
        Me.lblLogins = New TTUI.TTLabel()
        Me.lblTestsReceivedData = New System.Windows.Forms.LinkLabel()
        Me.dgvParticipants = New System.Windows.Forms.DataGridView()
        Me.colParticipantID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeviceID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFirstName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUserID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComplete = New System.Windows.Forms.DataGridViewImageColumn()
        Me.gbLoadedTest = New TTUI.TTGroupBox()
        Me.tbTags = New System.Windows.Forms.TextBox()
        Me.lblTags = New TTUI.TTLabel()
        Me.lblQuestionList = New TTUI.TTLabel()
        Me.lblTestName = New TTUI.TTLabel()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblVersionsData = New TTUI.TTLabel()
        Me.lblQuestionsData = New TTUI.TTLabel()
        Me.lblVersions = New TTUI.TTLabel()
        Me.lblQuestions = New TTUI.TTLabel()
        Me.lblDescription = New TTUI.TTLabel()
        Me.lblConnectionInfo = New TTUI.TTLabel()
        Me.sepConnectionInfo = New TorleVia.TPTitleSeparator()
        Me.pnlToolbarLeft = New TorleVia.TPPanel()
        Me.btnLiveResults = New TorleVia.TPButtonAndText()
        Me.btnPoll = New TorleVia.TPButtonAndText()
        Me.btnSetTimer = New TorleVia.TPButtonAndText()
        Me.pnlToolbarRight = New TorleVia.TPPanel()
        Me.btnMessages = New TorleVia.TPButtonAndText()
        Me.btnHelp = New TorleVia.TPButtonAndText()
        Me.pnlTime = New TorleVia.TPPanel()
        Me.TtGroupBox3 = New TTUI.TTGroupBox()
        Me.btnPauseTimer = New TorleVia.TPButton()
        Me.btnRemoveTime = New TorleVia.TPButton()
        Me.btnAddTime = New TorleVia.TPButton()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.pnlInfo = New TorleVia.TPPanel()
        Me.gbCompactTime = New TTUI.TTGroupBox()
        Me.btnPauseTimerCompact = New TorleVia.TPButton()
        Me.btnRemoveTimeCompact = New TorleVia.TPButton()
        Me.btnAddTimeCompact = New TorleVia.TPButton()
        Me.lblCompactTime = New System.Windows.Forms.Label()
        Me.pnlPolling = New TorleVia.TPPanel()
        Me.picPoll = New TorleVia.TPButtonAndText()
        Me.pnlTimer = New TorleVia.TPPanel()
        Me.picTimer = New System.Windows.Forms.PictureBox()
        Me.pnlCompact = New TorleVia.TPPanel()
        Me.mnuMain.SuspendLayout
        Me.pnlMain.SuspendLayout
        CType(Me.gbPartList,System.Windows.Forms.Control).SuspendLayout
        CType(Me.dgvParticipants,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.gbLoadedTest,System.Windows.Forms.Control).SuspendLayout
        Me.pnlToolbarLeft.SuspendLayout
        Me.pnlToolbarRight.SuspendLayout
        Me.pnlTime.SuspendLayout
        CType(Me.TtGroupBox3,System.Windows.Forms.Control).SuspendLayout
        Me.pnlInfo.SuspendLayout
        CType(Me.gbCompactTime,System.Windows.Forms.Control).SuspendLayout
        Me.pnlPolling.SuspendLayout
        Me.pnlTimer.SuspendLayout
        CType(Me.picTimer,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlCompact.SuspendLayout
        Me.SuspendLayout
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.mnuMain.ForeColor = System.Drawing.Color.White
        Me.mnuMain.GripMargin = New System.Windows.Forms.Padding(0)
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSession, Me.mnuTools, Me.mnuHelp})
        resources.ApplyResources(Me.mnuMain, "mnuMain")
        Me.mnuMain.Name = "mnuMain"
        '
        'mnuSession
        '
        Me.mnuSession.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContinuePriorSession, Me.mnuResetAnsKeySession, Me.mnuSaveAnsKeySession, Me.mnuSaveAsNew})
        Me.mnuSession.ForeColor = System.Drawing.Color.Black
        Me.mnuSession.Name = "mnuSession"
        resources.ApplyResources(Me.mnuSession, "mnuSession")
        '
        'mnuContinuePriorSession
        '
        Me.mnuContinuePriorSession.Name = "mnuContinuePriorSession"
        resources.ApplyResources(Me.mnuContinuePriorSession, "mnuContinuePriorSession")
        '
        'mnuResetAnsKeySession
        '
        Me.mnuResetAnsKeySession.Name = "mnuResetAnsKeySession"
        resources.ApplyResources(Me.mnuResetAnsKeySession, "mnuResetAnsKeySession")
        '
        'mnuSaveAnsKeySession
        '
        Me.mnuSaveAnsKeySession.Name = "mnuSaveAnsKeySession"
        resources.ApplyResources(Me.mnuSaveAnsKeySession, "mnuSaveAnsKeySession")
        '
        'mnuSaveAsNew
        '
        Me.mnuSaveAsNew.Name = "mnuSaveAsNew"
        resources.ApplyResources(Me.mnuSaveAsNew, "mnuSaveAsNew")
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetTimer, Me.mnuProgressMonitor, Me.mnuIntegrations, Me.ToolStripSeparator1, Me.mnuChangeSize, Me.sepTools2, Me.mnuSettings, Me.mnuUILoadTest})
        Me.mnuTools.ForeColor = System.Drawing.Color.Black
        Me.mnuTools.Name = "mnuTools"
        resources.ApplyResources(Me.mnuTools, "mnuTools")
        '
        'mnuSetTimer
        '
        Me.mnuSetTimer.Name = "mnuSetTimer"
        resources.ApplyResources(Me.mnuSetTimer, "mnuSetTimer")
        '
        'mnuProgressMonitor
        '
        Me.mnuProgressMonitor.Name = "mnuProgressMonitor"
        resources.ApplyResources(Me.mnuProgressMonitor, "mnuProgressMonitor")
        '
        'mnuIntegrations
        '
        Me.mnuIntegrations.Name = "mnuIntegrations"
        resources.ApplyResources(Me.mnuIntegrations, "mnuIntegrations")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuChangeSize
        '
        Me.mnuChangeSize.Name = "mnuChangeSize"
        resources.ApplyResources(Me.mnuChangeSize, "mnuChangeSize")
        '
        'sepTools2
        '
        Me.sepTools2.Name = "sepTools2"
        resources.ApplyResources(Me.sepTools2, "sepTools2")
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        resources.ApplyResources(Me.mnuSettings, "mnuSettings")
        '
        'mnuUILoadTest
        '
        Me.mnuUILoadTest.Name = "mnuUILoadTest"
        resources.ApplyResources(Me.mnuUILoadTest, "mnuUILoadTest")
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents})
        Me.mnuHelp.ForeColor = System.Drawing.Color.Black
        Me.mnuHelp.Name = "mnuHelp"
        resources.ApplyResources(Me.mnuHelp, "mnuHelp")
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        resources.ApplyResources(Me.mnuHelpContents, "mnuHelpContents")
        '
        'pnlMain
        '
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer))
        Me.pnlMain.Controls.Add(Me.gbPartList)
        Me.pnlMain.Controls.Add(Me.gbLoadedTest)
        Me.pnlMain.Controls.Add(Me.lblConnectionInfo)
        Me.pnlMain.Controls.Add(Me.sepConnectionInfo)
        Me.pnlMain.CornerRadius = 30
        Me.pnlMain.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer))
        Me.pnlMain.DrawGlossGradient = false
        Me.pnlMain.DrawPill = false
        Me.pnlMain.FillArea = false
        Me.pnlMain.FillSolidPill = true
        Me.pnlMain.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer))
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PillFillColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMain.PillHeight = 290
        Me.pnlMain.PillInset_Top = 0
        Me.pnlMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlMain.UseManualColorBounds = true
        '
        'gbPartList
        '
        resources.ApplyResources(Me.gbPartList, "gbPartList")
        Me.gbPartList.BackColor = System.Drawing.Color.FromArgb(CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer))
        Me.gbPartList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.gbPartList.BorderThickness = 2
        Me.gbPartList.BoxColor = System.Drawing.Color.FromArgb(CType(CType(233,Byte),Integer), CType(CType(233,Byte),Integer), CType(CType(233,Byte),Integer))
        Me.gbPartList.Controls.Add(Me.lblLoginsData)
        Me.gbPartList.Controls.Add(Me.lblLogins)
        Me.gbPartList.Controls.Add(Me.lblTestsReceivedData)
        Me.gbPartList.Controls.Add(Me.dgvParticipants)
        Me.gbPartList.CornerRadius = 12
        Me.gbPartList.DrawGradientBox = false
        Me.gbPartList.ForeColor = System.Drawing.Color.Black
        Me.gbPartList.GradientColor1 = System.Drawing.Color.Empty
        Me.gbPartList.GradientColor2 = System.Drawing.Color.Empty
        Me.gbPartList.Name = "gbPartList"
        Me.gbPartList.TabStop = false
        Me.gbPartList.TextBackColor = System.Drawing.Color.White
        Me.gbPartList.TitleInBorder = false
        '
        'lblLoginsData
        '
        resources.ApplyResources(Me.lblLoginsData, "lblLoginsData")
        Me.lblLoginsData.BackColor = System.Drawing.Color.Transparent
        Me.lblLoginsData.Name = "lblLoginsData"
        '
        'lblLogins
        '
        resources.ApplyResources(Me.lblLogins, "lblLogins")
        Me.lblLogins.BackColor = System.Drawing.Color.Transparent
        Me.lblLogins.ForeColor = System.Drawing.Color.Black
        Me.lblLogins.Name = "lblLogins"
        '
        'lblTestsReceivedData
        '
        Me.lblTestsReceivedData.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblTestsReceivedData, "lblTestsReceivedData")
        Me.lblTestsReceivedData.BackColor = System.Drawing.Color.Transparent
        Me.lblTestsReceivedData.ForeColor = System.Drawing.Color.Black
        Me.lblTestsReceivedData.LinkColor = System.Drawing.Color.Black
        Me.lblTestsReceivedData.Name = "lblTestsReceivedData"
        Me.lblTestsReceivedData.TabStop = true
        Me.lblTestsReceivedData.VisitedLinkColor = System.Drawing.Color.Black
        '
        'dgvParticipants
        '
        Me.dgvParticipants.AllowUserToAddRows = false
        Me.dgvParticipants.AllowUserToDeleteRows = false
        Me.dgvParticipants.AllowUserToResizeRows = false
        resources.ApplyResources(Me.dgvParticipants, "dgvParticipants")
        Me.dgvParticipants.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvParticipants.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvParticipants.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colParticipantID, Me.colDeviceID, Me.colFirstName, Me.colLastName, Me.colUserID, Me.colComplete})
        Me.dgvParticipants.Name = "dgvParticipants"
        Me.dgvParticipants.ReadOnly = true
        Me.dgvParticipants.RowHeadersVisible = false
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvParticipants.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvParticipants.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colParticipantID
        '
        Me.colParticipantID.DataPropertyName = "ParticipantID"
        resources.ApplyResources(Me.colParticipantID, "colParticipantID")
        Me.colParticipantID.Name = "colParticipantID"
        Me.colParticipantID.ReadOnly = true
        '
        'colDeviceID
        '
        Me.colDeviceID.DataPropertyName = "DeviceID"
        resources.ApplyResources(Me.colDeviceID, "colDeviceID")
        Me.colDeviceID.Name = "colDeviceID"
        Me.colDeviceID.ReadOnly = true
        '
        'colFirstName
        '
        Me.colFirstName.DataPropertyName = "FirstName"
        resources.ApplyResources(Me.colFirstName, "colFirstName")
        Me.colFirstName.Name = "colFirstName"
        Me.colFirstName.ReadOnly = true
        '
        'colLastName
        '
        Me.colLastName.DataPropertyName = "LastName"
        resources.ApplyResources(Me.colLastName, "colLastName")
        Me.colLastName.Name = "colLastName"
        Me.colLastName.ReadOnly = true
        '
        'colUserID
        '
        Me.colUserID.DataPropertyName = "UserID"
        resources.ApplyResources(Me.colUserID, "colUserID")
        Me.colUserID.Name = "colUserID"
        Me.colUserID.ReadOnly = true
        '
        'colComplete
        '
        Me.colComplete.DataPropertyName = "Status"
        resources.ApplyResources(Me.colComplete, "colComplete")
        Me.colComplete.Name = "colComplete"
        Me.colComplete.ReadOnly = true
        Me.colComplete.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colComplete.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'gbLoadedTest
        '
        resources.ApplyResources(Me.gbLoadedTest, "gbLoadedTest")
        Me.gbLoadedTest.BackColor = System.Drawing.Color.FromArgb(CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer), CType(CType(241,Byte),Integer))
        Me.gbLoadedTest.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.gbLoadedTest.BorderThickness = 2
        Me.gbLoadedTest.BoxColor = System.Drawing.Color.FromArgb(CType(CType(233,Byte),Integer), CType(CType(233,Byte),Integer), CType(CType(233,Byte),Integer))
        Me.gbLoadedTest.Controls.Add(Me.tbTags)
        Me.gbLoadedTest.Controls.Add(Me.lblTags)
        Me.gbLoadedTest.Controls.Add(Me.lblQuestionList)
        Me.gbLoadedTest.Controls.Add(Me.lblTestName)
        Me.gbLoadedTest.Controls.Add(Me.txtDescription)
        Me.gbLoadedTest.Controls.Add(Me.lblVersionsData)
        Me.gbLoadedTest.Controls.Add(Me.lblQuestionsData)
        Me.gbLoadedTest.Controls.Add(Me.lblVersions)
        Me.gbLoadedTest.Controls.Add(Me.lblQuestions)
        Me.gbLoadedTest.Controls.Add(Me.lblDescription)
        Me.gbLoadedTest.CornerRadius = 12
        Me.gbLoadedTest.DrawGradientBox = false
        Me.gbLoadedTest.GradientColor1 = System.Drawing.Color.Empty
        Me.gbLoadedTest.GradientColor2 = System.Drawing.Color.Empty
        Me.gbLoadedTest.Name = "gbLoadedTest"
        Me.gbLoadedTest.TabStop = false
        Me.gbLoadedTest.TextBackColor = System.Drawing.Color.White
        Me.gbLoadedTest.TitleInBorder = false
        '
        'tbTags
        '
        resources.ApplyResources(Me.tbTags, "tbTags")
        Me.tbTags.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbTags.Name = "tbTags"
        Me.tbTags.ReadOnly = true
        '
        'lblTags
        '
        Me.lblTags.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTags, "lblTags")
        Me.lblTags.ForeColor = System.Drawing.Color.Black
        Me.lblTags.Name = "lblTags"
        '
        'lblQuestionList
        '
        Me.lblQuestionList.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblQuestionList, "lblQuestionList")
        Me.lblQuestionList.ForeColor = System.Drawing.Color.Black
        Me.lblQuestionList.Name = "lblQuestionList"
        '
        'lblTestName
        '
        Me.lblTestName.AutoEllipsis = true
        Me.lblTestName.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTestName, "lblTestName")
        Me.lblTestName.ForeColor = System.Drawing.Color.Black
        Me.lblTestName.Name = "lblTestName"
        '
        'txtDescription
        '
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = true
        '
        'lblVersionsData
        '
        Me.lblVersionsData.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblVersionsData, "lblVersionsData")
        Me.lblVersionsData.ForeColor = System.Drawing.Color.Black
        Me.lblVersionsData.Name = "lblVersionsData"
        '
        'lblQuestionsData
        '
        Me.lblQuestionsData.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblQuestionsData, "lblQuestionsData")
        Me.lblQuestionsData.ForeColor = System.Drawing.Color.Black
        Me.lblQuestionsData.Name = "lblQuestionsData"
        '
        'lblVersions
        '
        Me.lblVersions.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblVersions, "lblVersions")
        Me.lblVersions.ForeColor = System.Drawing.Color.Black
        Me.lblVersions.Name = "lblVersions"
        '
        'lblQuestions
        '
        Me.lblQuestions.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblQuestions, "lblQuestions")
        Me.lblQuestions.ForeColor = System.Drawing.Color.Black
        Me.lblQuestions.Name = "lblQuestions"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.ForeColor = System.Drawing.Color.Black
        Me.lblDescription.Name = "lblDescription"
        '
        'lblConnectionInfo
        '
        resources.ApplyResources(Me.lblConnectionInfo, "lblConnectionInfo")
        Me.lblConnectionInfo.AutoEllipsis = true
        Me.lblConnectionInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectionInfo.ForeColor = System.Drawing.Color.Black
        Me.lblConnectionInfo.Name = "lblConnectionInfo"
        '
        'sepConnectionInfo
        '
        resources.ApplyResources(Me.sepConnectionInfo, "sepConnectionInfo")
        Me.sepConnectionInfo.BackColor = System.Drawing.Color.Transparent
        Me.sepConnectionInfo.ForeColor = System.Drawing.Color.Black
        Me.sepConnectionInfo.LineThickness = 1.0R
        Me.sepConnectionInfo.Name = "sepConnectionInfo"
        '
        'pnlToolbarLeft
        '
        Me.pnlToolbarLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer))
        Me.pnlToolbarLeft.Controls.Add(Me.btnLiveResults)
        Me.pnlToolbarLeft.Controls.Add(Me.btnPoll)
        Me.pnlToolbarLeft.Controls.Add(Me.btnSetTimer)
        Me.pnlToolbarLeft.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer))
        Me.pnlToolbarLeft.DrawGlossGradient = false
        Me.pnlToolbarLeft.DrawPill = false
        Me.pnlToolbarLeft.FillArea = false
        Me.pnlToolbarLeft.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer))
        resources.ApplyResources(Me.pnlToolbarLeft, "pnlToolbarLeft")
        Me.pnlToolbarLeft.Name = "pnlToolbarLeft"
        Me.pnlToolbarLeft.PillFillColor = System.Drawing.Color.White
        Me.pnlToolbarLeft.PillHeight = 8
        Me.pnlToolbarLeft.PillInset_Top = 0
        Me.pnlToolbarLeft.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlToolbarLeft.UseManualColorBounds = true
        '
        'btnLiveResults
        '
        resources.ApplyResources(Me.btnLiveResults, "btnLiveResults")
        Me.btnLiveResults.BackColor = System.Drawing.Color.Transparent
        Me.btnLiveResults.ButtonImage = My.Resources.Resources.sessions_321
        Me.btnLiveResults.DisplayArrow = false
        Me.btnLiveResults.DynamicallyResize = false
        Me.btnLiveResults.Name = "btnLiveResults"
        Me.btnLiveResults.ShowBorder = false
        Me.btnLiveResults.TextColor = System.Drawing.Color.Black
        Me.btnLiveResults.Toggled = false
        '
        'btnPoll
        '
        resources.ApplyResources(Me.btnPoll, "btnPoll")
        Me.btnPoll.BackColor = System.Drawing.Color.Transparent
        Me.btnPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
        Me.btnPoll.ButtonText = My.Resources.Localization.AcceptLogins
        Me.btnPoll.DisplayArrow = false
        Me.btnPoll.DynamicallyResize = false
        Me.btnPoll.Name = "btnPoll"
        Me.btnPoll.ShowBorder = false
        Me.btnPoll.TextColor = System.Drawing.Color.Black
        Me.btnPoll.Toggled = false
        '
        'btnSetTimer
        '
        resources.ApplyResources(Me.btnSetTimer, "btnSetTimer")
        Me.btnSetTimer.BackColor = System.Drawing.Color.Transparent
        Me.btnSetTimer.ButtonImage = My.Resources.Resources.timer_32
        Me.btnSetTimer.DisplayArrow = false
        Me.btnSetTimer.DynamicallyResize = false
        Me.btnSetTimer.Name = "btnSetTimer"
        Me.btnSetTimer.ShowBorder = false
        Me.btnSetTimer.TextColor = System.Drawing.Color.Black
        Me.btnSetTimer.Toggled = false
        '
        'pnlToolbarRight
        '
        resources.ApplyResources(Me.pnlToolbarRight, "pnlToolbarRight")
        Me.pnlToolbarRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer))
        Me.pnlToolbarRight.Controls.Add(Me.btnMessages)
        Me.pnlToolbarRight.Controls.Add(Me.btnHelp)
        Me.pnlToolbarRight.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer))
        Me.pnlToolbarRight.DrawGlossGradient = false
        Me.pnlToolbarRight.DrawPill = false
        Me.pnlToolbarRight.FillArea = false
        Me.pnlToolbarRight.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.pnlToolbarRight.Name = "pnlToolbarRight"
        Me.pnlToolbarRight.PillFillColor = System.Drawing.Color.White
        Me.pnlToolbarRight.PillHeight = 8
        Me.pnlToolbarRight.PillInset_Top = 0
        Me.pnlToolbarRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlToolbarRight.UseManualColorBounds = true
        '
        'btnMessages
        '
        resources.ApplyResources(Me.btnMessages, "btnMessages")
        Me.btnMessages.BackColor = System.Drawing.Color.Transparent
        Me.btnMessages.ButtonImage = My.Resources.Resources.noAvailableMessages_32
        Me.btnMessages.DisplayArrow = false
        Me.btnMessages.DynamicallyResize = false
        Me.btnMessages.Name = "btnMessages"
        Me.btnMessages.ShowBorder = false
        Me.btnMessages.TextColor = System.Drawing.Color.Black
        Me.btnMessages.Toggled = false
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.ButtonImage = My.Resources.Resources.helpButton_32
        Me.btnHelp.DisplayArrow = false
        Me.btnHelp.DynamicallyResize = false
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.ShowBorder = false
        Me.btnHelp.TextColor = System.Drawing.Color.Black
        Me.btnHelp.Toggled = false
        '
        'pnlTime
        '
        resources.ApplyResources(Me.pnlTime, "pnlTime")
        Me.pnlTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer))
        Me.pnlTime.Controls.Add(Me.TtGroupBox3)
        Me.pnlTime.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer))
        Me.pnlTime.DrawGlossGradient = false
        Me.pnlTime.DrawPill = false
        Me.pnlTime.FillArea = false
        Me.pnlTime.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.PillFillColor = System.Drawing.Color.White
        Me.pnlTime.PillHeight = 59
        Me.pnlTime.PillInset = 5
        Me.pnlTime.PillInset_Top = 0
        Me.pnlTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlTime.UseManualColorBounds = true
        '
        'TtGroupBox3
        '
        resources.ApplyResources(Me.TtGroupBox3, "TtGroupBox3")
        Me.TtGroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.TtGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.TtGroupBox3.BorderThickness = 2
        Me.TtGroupBox3.BoxColor = System.Drawing.Color.Transparent
        Me.TtGroupBox3.Controls.Add(Me.btnPauseTimer)
        Me.TtGroupBox3.Controls.Add(Me.btnRemoveTime)
        Me.TtGroupBox3.Controls.Add(Me.btnAddTime)
        Me.TtGroupBox3.Controls.Add(Me.lblTime)
        Me.TtGroupBox3.CornerRadius = 12
        Me.TtGroupBox3.DrawGradientBox = true
        Me.TtGroupBox3.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(243,Byte),Integer), CType(CType(246,Byte),Integer), CType(CType(226,Byte),Integer))
        Me.TtGroupBox3.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(228,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.TtGroupBox3.Name = "TtGroupBox3"
        Me.TtGroupBox3.TabStop = false
        Me.TtGroupBox3.TextBackColor = System.Drawing.Color.White
        Me.TtGroupBox3.TitleInBorder = false
        '
        'btnPauseTimer
        '
        resources.ApplyResources(Me.btnPauseTimer, "btnPauseTimer")
        Me.btnPauseTimer.AsHyperlink = false
        Me.btnPauseTimer.AutoAdjustImageColor = true
        Me.btnPauseTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnPauseTimer.DefaultImageColor = TorleVia.DefaultImageColor.Black
        Me.btnPauseTimer.DropDownContextMenuStrip = Nothing
        Me.btnPauseTimer.Image = My.Resources.Resources.PauseTimer2
        Me.btnPauseTimer.Name = "btnPauseTimer"
        Me.btnPauseTimer.Selected = false
        Me.btnPauseTimer.ShowFocus = true
        Me.btnPauseTimer.Toggleable = false
        Me.btnPauseTimer.UseTPStyle = true
        '
        'btnRemoveTime
        '
        resources.ApplyResources(Me.btnRemoveTime, "btnRemoveTime")
        Me.btnRemoveTime.AsHyperlink = false
        Me.btnRemoveTime.AutoAdjustImageColor = true
        Me.btnRemoveTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnRemoveTime.DefaultImageColor = TorleVia.DefaultImageColor.Black
        Me.btnRemoveTime.DropDownContextMenuStrip = Nothing
        Me.btnRemoveTime.Image = My.Resources.Resources.RemoveTime
        Me.btnRemoveTime.Name = "btnRemoveTime"
        Me.btnRemoveTime.Selected = false
        Me.btnRemoveTime.ShowFocus = true
        Me.btnRemoveTime.Toggleable = false
        Me.btnRemoveTime.UseTPStyle = true
        '
        'btnAddTime
        '
        resources.ApplyResources(Me.btnAddTime, "btnAddTime")
        Me.btnAddTime.AsHyperlink = false
        Me.btnAddTime.AutoAdjustImageColor = true
        Me.btnAddTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnAddTime.DefaultImageColor = TorleVia.DefaultImageColor.Black
        Me.btnAddTime.DropDownContextMenuStrip = Nothing
        Me.btnAddTime.Image = My.Resources.Resources.AddTime
        Me.btnAddTime.Name = "btnAddTime"
        Me.btnAddTime.Selected = false
        Me.btnAddTime.ShowFocus = true
        Me.btnAddTime.Toggleable = false
        Me.btnAddTime.UseTPStyle = true
        '
        'lblTime
        '
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.ForeColor = System.Drawing.Color.Black
        Me.lblTime.Name = "lblTime"
        '
        'pnlInfo
        '
        resources.ApplyResources(Me.pnlInfo, "pnlInfo")
        Me.pnlInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer))
        Me.pnlInfo.Controls.Add(Me.gbCompactTime)
        Me.pnlInfo.CornerRadius = 12
        Me.pnlInfo.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer))
        Me.pnlInfo.DrawGlossGradient = false
        Me.pnlInfo.DrawPill = false
        Me.pnlInfo.FillArea = false
        Me.pnlInfo.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.PillFillColor = System.Drawing.Color.White
        Me.pnlInfo.PillHeight = 78
        Me.pnlInfo.PillInset_Top = 0
        Me.pnlInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlInfo.UseManualColorBounds = true
        '
        'gbCompactTime
        '
        resources.ApplyResources(Me.gbCompactTime, "gbCompactTime")
        Me.gbCompactTime.BackColor = System.Drawing.Color.Transparent
        Me.gbCompactTime.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.gbCompactTime.BorderThickness = 2
        Me.gbCompactTime.BoxColor = System.Drawing.Color.Transparent
        Me.gbCompactTime.Controls.Add(Me.btnPauseTimerCompact)
        Me.gbCompactTime.Controls.Add(Me.btnRemoveTimeCompact)
        Me.gbCompactTime.Controls.Add(Me.btnAddTimeCompact)
        Me.gbCompactTime.Controls.Add(Me.lblCompactTime)
        Me.gbCompactTime.CornerRadius = 12
        Me.gbCompactTime.DrawGradientBox = true
        Me.gbCompactTime.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(243,Byte),Integer), CType(CType(246,Byte),Integer), CType(CType(226,Byte),Integer))
        Me.gbCompactTime.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(228,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.gbCompactTime.Name = "gbCompactTime"
        Me.gbCompactTime.TabStop = false
        Me.gbCompactTime.TextBackColor = System.Drawing.Color.White
        Me.gbCompactTime.TitleInBorder = false
        '
        'btnPauseTimerCompact
        '
        resources.ApplyResources(Me.btnPauseTimerCompact, "btnPauseTimerCompact")
        Me.btnPauseTimerCompact.AsHyperlink = false
        Me.btnPauseTimerCompact.AutoAdjustImageColor = true
        Me.btnPauseTimerCompact.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnPauseTimerCompact.DefaultImageColor = TorleVia.DefaultImageColor.Black
        Me.btnPauseTimerCompact.DropDownContextMenuStrip = Nothing
        Me.btnPauseTimerCompact.Image = My.Resources.Resources.PauseTimer2
        Me.btnPauseTimerCompact.Name = "btnPauseTimerCompact"
        Me.btnPauseTimerCompact.Selected = false
        Me.btnPauseTimerCompact.ShowFocus = true
        Me.btnPauseTimerCompact.Toggleable = false
        Me.btnPauseTimerCompact.UseTPStyle = true
        '
        'btnRemoveTimeCompact
        '
        resources.ApplyResources(Me.btnRemoveTimeCompact, "btnRemoveTimeCompact")
        Me.btnRemoveTimeCompact.AsHyperlink = false
        Me.btnRemoveTimeCompact.AutoAdjustImageColor = true
        Me.btnRemoveTimeCompact.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnRemoveTimeCompact.DefaultImageColor = TorleVia.DefaultImageColor.Black
        Me.btnRemoveTimeCompact.DropDownContextMenuStrip = Nothing
        Me.btnRemoveTimeCompact.Image = My.Resources.Resources.RemoveTime
        Me.btnRemoveTimeCompact.Name = "btnRemoveTimeCompact"
        Me.btnRemoveTimeCompact.Selected = false
        Me.btnRemoveTimeCompact.ShowFocus = true
        Me.btnRemoveTimeCompact.Toggleable = false
        Me.btnRemoveTimeCompact.UseTPStyle = true
        '
        'btnAddTimeCompact
        '
        resources.ApplyResources(Me.btnAddTimeCompact, "btnAddTimeCompact")
        Me.btnAddTimeCompact.AsHyperlink = false
        Me.btnAddTimeCompact.AutoAdjustImageColor = true
        Me.btnAddTimeCompact.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnAddTimeCompact.DefaultImageColor = TorleVia.DefaultImageColor.Black
        Me.btnAddTimeCompact.DropDownContextMenuStrip = Nothing
        Me.btnAddTimeCompact.Image = My.Resources.Resources.AddTime
        Me.btnAddTimeCompact.Name = "btnAddTimeCompact"
        Me.btnAddTimeCompact.Selected = false
        Me.btnAddTimeCompact.ShowFocus = true
        Me.btnAddTimeCompact.Toggleable = false
        Me.btnAddTimeCompact.UseTPStyle = true
        '
        'lblCompactTime
        '
        resources.ApplyResources(Me.lblCompactTime, "lblCompactTime")
        Me.lblCompactTime.ForeColor = System.Drawing.Color.Black
        Me.lblCompactTime.Name = "lblCompactTime"
        '
        'pnlPolling
        '
        Me.pnlPolling.BackColor = System.Drawing.Color.FromArgb(CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer), CType(CType(159,Byte),Integer))
        Me.pnlPolling.Controls.Add(Me.picPoll)
        Me.pnlPolling.CornerRadius = 100
        Me.pnlPolling.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer), CType(CType(168,Byte),Integer))
        resources.ApplyResources(Me.pnlPolling, "pnlPolling")
        Me.pnlPolling.DrawGlossGradient = false
        Me.pnlPolling.DrawPill = false
        Me.pnlPolling.FillArea = false
        Me.pnlPolling.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.pnlPolling.Name = "pnlPolling"
        Me.pnlPolling.PillFillColor = System.Drawing.Color.White
        Me.pnlPolling.PillHeight = 70
        Me.pnlPolling.PillInset_Top = 0
        Me.pnlPolling.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlPolling.UseManualColorBounds = true
        '
        'picPoll
        '
        resources.ApplyResources(Me.picPoll, "picPoll")
        Me.picPoll.BackColor = System.Drawing.Color.Transparent
        Me.picPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
        Me.picPoll.ButtonText = My.Resources.Localization.AcceptLogins
        Me.picPoll.DisplayArrow = false
        Me.picPoll.DynamicallyResize = false
        Me.picPoll.Name = "picPoll"
        Me.picPoll.ShowBorder = false
        Me.picPoll.TextColor = System.Drawing.Color.Black
        Me.picPoll.Toggled = false
        '
        'pnlTimer
        '
        resources.ApplyResources(Me.pnlTimer, "pnlTimer")
        Me.pnlTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer), CType(CType(207,Byte),Integer))
        Me.pnlTimer.Controls.Add(Me.pnlInfo)
        Me.pnlTimer.Controls.Add(Me.picTimer)
        Me.pnlTimer.CornerRadius = 100
        Me.pnlTimer.DarkGradientColor = System.Drawing.Color.White
        Me.pnlTimer.DrawDarkGradient = true
        Me.pnlTimer.DrawGlossGradient = false
        Me.pnlTimer.DrawPill = false
        Me.pnlTimer.FillArea = false
        Me.pnlTimer.InvertDrawGradientFill = true
        Me.pnlTimer.LightGradientColor = System.Drawing.Color.White
        Me.pnlTimer.Name = "pnlTimer"
        Me.pnlTimer.PillFillColor = System.Drawing.Color.White
        Me.pnlTimer.PillHeight = 70
        Me.pnlTimer.PillInset_Top = 0
        Me.pnlTimer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picTimer
        '
        resources.ApplyResources(Me.picTimer, "picTimer")
        Me.picTimer.BackColor = System.Drawing.Color.Transparent
        Me.picTimer.Image = My.Resources.Resources.timer_64
        Me.picTimer.Name = "picTimer"
        Me.picTimer.TabStop = false
        '
        'pnlCompact
        '
        Me.pnlCompact.BackColor = System.Drawing.Color.FromArgb(CType(CType(20,Byte),Integer), CType(CType(20,Byte),Integer), CType(CType(20,Byte),Integer))
        Me.pnlCompact.Controls.Add(Me.pnlPolling)
        Me.pnlCompact.Controls.Add(Me.pnlTimer)
        Me.pnlCompact.DarkGradientColor = System.Drawing.Color.White
        Me.pnlCompact.DrawPill = false
        Me.pnlCompact.FillArea = false
        Me.pnlCompact.LightGradientColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pnlCompact, "pnlCompact")
        Me.pnlCompact.Name = "pnlCompact"
        Me.pnlCompact.PillFillColor = System.Drawing.Color.White
        Me.pnlCompact.PillHeight = 8
        Me.pnlCompact.PillInset_Top = 0
        Me.pnlCompact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(20,Byte),Integer), CType(CType(20,Byte),Integer), CType(CType(20,Byte),Integer))
        Me.Controls.Add(Me.pnlCompact)
        Me.Controls.Add(Me.pnlToolbarLeft)
        Me.Controls.Add(Me.pnlTime)
        Me.Controls.Add(Me.pnlToolbarRight)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.mnuMain)
        Me.DrawGlossGradient = false
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.InvertDrawGradientFill = true
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.mnuMain.ResumeLayout(false)
        Me.mnuMain.PerformLayout
        Me.pnlMain.ResumeLayout(false)
        CType(Me.gbPartList,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.dgvParticipants,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.gbLoadedTest,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.gbLoadedTest,System.Windows.Forms.Control).PerformLayout
        Me.pnlToolbarLeft.ResumeLayout(false)
        Me.pnlToolbarRight.ResumeLayout(false)
        Me.pnlTime.ResumeLayout(false)
        CType(Me.TtGroupBox3,System.Windows.Forms.Control).ResumeLayout(false)
        Me.pnlInfo.ResumeLayout(false)
        CType(Me.gbCompactTime,System.Windows.Forms.Control).ResumeLayout(false)
        Me.pnlPolling.ResumeLayout(false)
        Me.pnlTimer.ResumeLayout(false)
        CType(Me.picTimer,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlCompact.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents mnuMain As TPMenuStrip
    Friend WithEvents mnuSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlMain As TPPanel
    Friend WithEvents mnuSetTimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlToolbarLeft As TPPanel
    Friend WithEvents pnlToolbarRight As TPPanel
    Friend WithEvents sepConnectionInfo As TPTitleSeparator
    Friend WithEvents lblConnectionInfo As TTUI.TTLabel
    Friend WithEvents pnlTime As TPPanel
    Friend WithEvents btnPoll As TPButtonAndText
    Friend WithEvents btnSetTimer As TPButtonAndText
    Friend WithEvents pnlInfo As TPPanel
    Friend WithEvents pnlPolling As TPPanel
    Friend WithEvents pnlTimer As TPPanel
    Friend WithEvents picTimer As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCompact As TPPanel
    Friend WithEvents sepTools2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChangeSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProgressMonitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAnsKeySession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResetAnsKeySession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelp As TPButtonAndText
    Friend WithEvents mnuContinuePriorSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUILoadTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLiveResults As TPButtonAndText
    Friend WithEvents btnMessages As TPButtonAndText
    Friend WithEvents gbPartList As TTUI.TTGroupBox
    Friend WithEvents lblLogins As TTUI.TTLabel
    Friend WithEvents lblTestsReceivedData As System.Windows.Forms.LinkLabel
    Friend WithEvents dgvParticipants As System.Windows.Forms.DataGridView
    Friend WithEvents gbLoadedTest As TTUI.TTGroupBox
    Friend WithEvents tbTags As System.Windows.Forms.TextBox
    Friend WithEvents lblTags As TTUI.TTLabel
    Friend WithEvents lblQuestionList As TTUI.TTLabel
    Friend WithEvents lblTestName As TTUI.TTLabel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblVersionsData As TTUI.TTLabel
    Friend WithEvents lblQuestionsData As TTUI.TTLabel
    Friend WithEvents lblVersions As TTUI.TTLabel
    Friend WithEvents lblQuestions As TTUI.TTLabel
    Friend WithEvents lblDescription As TTUI.TTLabel
    Friend WithEvents TtGroupBox3 As TTUI.TTGroupBox
    Friend WithEvents btnRemoveTime As TPButton
    Friend WithEvents btnAddTime As TPButton
    Friend WithEvents gbCompactTime As TTUI.TTGroupBox
    Friend WithEvents btnRemoveTimeCompact As TPButton
    Friend WithEvents btnAddTimeCompact As TPButton
    Friend WithEvents picPoll As TPButtonAndText
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblCompactTime As System.Windows.Forms.Label
    Friend WithEvents colParticipantID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDeviceID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFirstName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLastName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUserID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colComplete As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents mnuSaveAsNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLoginsData As System.Windows.Forms.Label
    Friend WithEvents mnuIntegrations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPauseTimer As TPButton
    Friend WithEvents btnPauseTimerCompact As TPButton
End Class
