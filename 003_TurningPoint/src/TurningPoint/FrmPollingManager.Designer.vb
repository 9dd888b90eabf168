Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPollingManager
    Inherits System.Windows.Forms.Form

    'Form10 overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPollingManager))
        Me.mainVerticalSplitter = New System.Windows.Forms.SplitContainer()
        Me.leftHorizontalSplitter = New System.Windows.Forms.SplitContainer()
        Me.pnlPList = New System.Windows.Forms.Panel()
        Me.lbxCourses = New System.Windows.Forms.ListBox()
        Me.pnlPListsBar = New System.Windows.Forms.Panel()
        Me.chkAnonymous = New System.Windows.Forms.CheckBox()
        Me.lblPLists = New System.Windows.Forms.Label()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.pnlLocalContent = New System.Windows.Forms.Panel()
        Me.ElementHost2 = New System.Windows.Forms.Integration.ElementHost()
        Me.oTtDirectoryListing = New TurningPoint.TTDirectoryListing()
        Me.pnlContentHeader = New System.Windows.Forms.Panel()
        Me.lblContent = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlLaunchPad = New System.Windows.Forms.Panel()
        Me.pnlDisabled = New System.Windows.Forms.Panel()
        Me.pbDisabledHelpButton = New System.Windows.Forms.PictureBox()
        Me.lblDisabledHelp = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlTop = New TTUI.TTGradientPanel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.pnlResponseWare = New System.Windows.Forms.Panel()
        Me.lblResponseWare = New System.Windows.Forms.Label()
        Me.pbResponseWare = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSessionId = New TTUI.MyLinkLabel()
        Me.pnlHardware = New System.Windows.Forms.Panel()
        Me.lblReceiver = New System.Windows.Forms.Label()
        Me.pnlChannels = New TTUI.TTDoubleBufferedPanel()
        Me.lnkJoinCode = New TTUI.MyLinkLabel()
        Me.pbReceiver = New System.Windows.Forms.PictureBox()
        Me.pnlTPIcon = New TTUI.SelectablePanel()
        Me.lnkPowerPointVideo = New TTUI.MyLinkLabel()
        Me.btnStartPowerPoint = New TTUI.SelectablePanel()
        Me.pnlTPAWIcon = New TTUI.SelectablePanel()
        Me.lnkAnywhereVideo = New TTUI.MyLinkLabel()
        Me.btnStartAnywhere = New TTUI.SelectablePanel()
        Me.pnlTKIcon = New TTUI.SelectablePanel()
        Me.lnkSelfPacedVideo = New TTUI.MyLinkLabel()
        Me.btnStartSelfPaced = New TTUI.SelectablePanel()
        Me.cmnuImportQList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuImportQuestionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportQuestionPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgOpenQuestionList = New System.Windows.Forms.OpenFileDialog()
        Me.cmnuImportPList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgOpenPList = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrWebviewTimeout = New System.Windows.Forms.Timer(Me.components)
        CType(Me.mainVerticalSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mainVerticalSplitter.Panel1.SuspendLayout()
        Me.mainVerticalSplitter.Panel2.SuspendLayout()
        Me.mainVerticalSplitter.SuspendLayout()
        CType(Me.leftHorizontalSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.leftHorizontalSplitter.Panel1.SuspendLayout()
        Me.leftHorizontalSplitter.Panel2.SuspendLayout()
        Me.leftHorizontalSplitter.SuspendLayout()
        Me.pnlPList.SuspendLayout()
        Me.pnlPListsBar.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.pnlLocalContent.SuspendLayout()
        Me.pnlContentHeader.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlLaunchPad.SuspendLayout()
        Me.pnlDisabled.SuspendLayout()
        CType(Me.pbDisabledHelpButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlResponseWare.SuspendLayout()
        CType(Me.pbResponseWare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlHardware.SuspendLayout()
        CType(Me.pbReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTPIcon.SuspendLayout()
        Me.pnlTPAWIcon.SuspendLayout()
        Me.pnlTKIcon.SuspendLayout()
        Me.cmnuImportQList.SuspendLayout()
        Me.cmnuImportPList.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainVerticalSplitter
        '
        Me.mainVerticalSplitter.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(236, Byte), Integer))
        resources.ApplyResources(Me.mainVerticalSplitter, "mainVerticalSplitter")
        Me.mainVerticalSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.mainVerticalSplitter.Name = "mainVerticalSplitter"
        '
        'mainVerticalSplitter.Panel1
        '
        Me.mainVerticalSplitter.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.mainVerticalSplitter.Panel1.Controls.Add(Me.leftHorizontalSplitter)
        '
        'mainVerticalSplitter.Panel2
        '
        Me.mainVerticalSplitter.Panel2.Controls.Add(Me.Panel2)
        Me.mainVerticalSplitter.TabStop = False
        '
        'leftHorizontalSplitter
        '
        Me.leftHorizontalSplitter.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.leftHorizontalSplitter, "leftHorizontalSplitter")
        Me.leftHorizontalSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.leftHorizontalSplitter.Name = "leftHorizontalSplitter"
        '
        'leftHorizontalSplitter.Panel1
        '
        Me.leftHorizontalSplitter.Panel1.Controls.Add(Me.pnlPList)
        '
        'leftHorizontalSplitter.Panel2
        '
        Me.leftHorizontalSplitter.Panel2.Controls.Add(Me.pnlContent)
        Me.leftHorizontalSplitter.TabStop = False
        '
        'pnlPList
        '
        Me.pnlPList.BackColor = System.Drawing.Color.White
        Me.pnlPList.Controls.Add(Me.lbxCourses)
        Me.pnlPList.Controls.Add(Me.pnlPListsBar)
        resources.ApplyResources(Me.pnlPList, "pnlPList")
        Me.pnlPList.Name = "pnlPList"
        '
        'lbxCourses
        '
        resources.ApplyResources(Me.lbxCourses, "lbxCourses")
        Me.lbxCourses.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lbxCourses.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.lbxCourses.FormattingEnabled = True
        Me.lbxCourses.Name = "lbxCourses"
        '
        'pnlPListsBar
        '
        Me.pnlPListsBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlPListsBar.Controls.Add(Me.chkAnonymous)
        Me.pnlPListsBar.Controls.Add(Me.lblPLists)
        resources.ApplyResources(Me.pnlPListsBar, "pnlPListsBar")
        Me.pnlPListsBar.Name = "pnlPListsBar"
        '
        'chkAnonymous
        '
        resources.ApplyResources(Me.chkAnonymous, "chkAnonymous")
        Me.chkAnonymous.BackColor = System.Drawing.Color.Transparent
        Me.chkAnonymous.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.chkAnonymous.Name = "chkAnonymous"
        Me.chkAnonymous.UseVisualStyleBackColor = False
        '
        'lblPLists
        '
        resources.ApplyResources(Me.lblPLists, "lblPLists")
        Me.lblPLists.BackColor = System.Drawing.Color.Transparent
        Me.lblPLists.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lblPLists.Name = "lblPLists"
        '
        'pnlContent
        '
        Me.pnlContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlContent.Controls.Add(Me.pnlLocalContent)
        Me.pnlContent.Controls.Add(Me.pnlContentHeader)
        resources.ApplyResources(Me.pnlContent, "pnlContent")
        Me.pnlContent.Name = "pnlContent"
        '
        'pnlLocalContent
        '
        Me.pnlLocalContent.Controls.Add(Me.ElementHost2)
        resources.ApplyResources(Me.pnlLocalContent, "pnlLocalContent")
        Me.pnlLocalContent.Name = "pnlLocalContent"
        '
        'ElementHost2
        '
        resources.ApplyResources(Me.ElementHost2, "ElementHost2")
        Me.ElementHost2.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.ElementHost2.ForeColor = System.Drawing.Color.Black
        Me.ElementHost2.Name = "ElementHost2"
        Me.ElementHost2.Child = Me.oTtDirectoryListing
        '
        'pnlContentHeader
        '
        Me.pnlContentHeader.Controls.Add(Me.lblContent)
        resources.ApplyResources(Me.pnlContentHeader, "pnlContentHeader")
        Me.pnlContentHeader.Name = "pnlContentHeader"
        '
        'lblContent
        '
        resources.ApplyResources(Me.lblContent, "lblContent")
        Me.lblContent.BackColor = System.Drawing.Color.Transparent
        Me.lblContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lblContent.Name = "lblContent"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gray
        Me.Panel2.Controls.Add(Me.pnlLaunchPad)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'pnlLaunchPad
        '
        Me.pnlLaunchPad.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.pnlLaunchPad, "pnlLaunchPad")
        Me.pnlLaunchPad.Controls.Add(Me.pnlDisabled)
        Me.pnlLaunchPad.Controls.Add(Me.pnlBottom)
        Me.pnlLaunchPad.Controls.Add(Me.pnlTop)
        Me.pnlLaunchPad.Controls.Add(Me.pnlTPIcon)
        Me.pnlLaunchPad.Controls.Add(Me.pnlTPAWIcon)
        Me.pnlLaunchPad.Controls.Add(Me.pnlTKIcon)
        Me.pnlLaunchPad.Name = "pnlLaunchPad"
        '
        'pnlDisabled
        '
        Me.pnlDisabled.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.pnlDisabled.Controls.Add(Me.pbDisabledHelpButton)
        Me.pnlDisabled.Controls.Add(Me.lblDisabledHelp)
        resources.ApplyResources(Me.pnlDisabled, "pnlDisabled")
        Me.pnlDisabled.Name = "pnlDisabled"
        '
        'pbDisabledHelpButton
        '
        resources.ApplyResources(Me.pbDisabledHelpButton, "pbDisabledHelpButton")
        Me.pbDisabledHelpButton.BackColor = System.Drawing.Color.Transparent
        Me.pbDisabledHelpButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbDisabledHelpButton.Name = "pbDisabledHelpButton"
        Me.pbDisabledHelpButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbDisabledHelpButton, resources.GetString("pbDisabledHelpButton.ToolTip"))
        '
        'lblDisabledHelp
        '
        resources.ApplyResources(Me.lblDisabledHelp, "lblDisabledHelp")
        Me.lblDisabledHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblDisabledHelp.ForeColor = System.Drawing.Color.White
        Me.lblDisabledHelp.Name = "lblDisabledHelp"
        Me.ToolTip1.SetToolTip(Me.lblDisabledHelp, resources.GetString("lblDisabledHelp.ToolTip"))
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer))
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'pnlTop
        '
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlTop.Blend = False
        Me.pnlTop.BlendFactors = New Single() {0.0!, 0.99!, 1.0!, 1.0!}
        Me.pnlTop.BlendPositions = New Single() {0.0!, 0.09!, 1.0!, 1.0!}
        Me.pnlTop.Border = False
        Me.pnlTop.BorderColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.pnlTop.BorderEdges = New Boolean() {False, False, False, True}
        Me.pnlTop.BorderThickness = 1
        Me.pnlTop.Color1 = System.Drawing.Color.Empty
        Me.pnlTop.Color2 = System.Drawing.Color.Empty
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Controls.Add(Me.pnlResponseWare)
        Me.pnlTop.Controls.Add(Me.pnlHardware)
        Me.pnlTop.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Radius = 0
        Me.pnlTop.TabStop = True
        Me.pnlTop.UseGradient = True
        '
        'picLogo
        '
        resources.ApplyResources(Me.picLogo, "picLogo")
        Me.picLogo.Image = My.Resources.Resources.TurningPoint_logo
        Me.picLogo.Name = "picLogo"
        Me.picLogo.TabStop = False
        '
        'pnlResponseWare
        '
        Me.pnlResponseWare.Controls.Add(Me.lblResponseWare)
        Me.pnlResponseWare.Controls.Add(Me.pbResponseWare)
        Me.pnlResponseWare.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.pnlResponseWare, "pnlResponseWare")
        Me.pnlResponseWare.Name = "pnlResponseWare"
        Me.pnlResponseWare.TabStop = True
        '
        'lblResponseWare
        '
        resources.ApplyResources(Me.lblResponseWare, "lblResponseWare")
        Me.lblResponseWare.BackColor = System.Drawing.Color.Transparent
        Me.lblResponseWare.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lblResponseWare.Name = "lblResponseWare"
        '
        'pbResponseWare
        '
        resources.ApplyResources(Me.pbResponseWare, "pbResponseWare")
        Me.pbResponseWare.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.pbResponseWare.BackColor = System.Drawing.Color.Transparent
        Me.pbResponseWare.Image = My.Resources.Resources.ResponseWareDisconnected
        Me.pbResponseWare.Name = "pbResponseWare"
        Me.pbResponseWare.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblSessionId)
        Me.Panel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.Panel1.Name = "Panel1"
        '
        'lblSessionId
        '
        resources.ApplyResources(Me.lblSessionId, "lblSessionId")
        Me.lblSessionId.AccessibleRole = System.Windows.Forms.AccessibleRole.Link
        Me.lblSessionId.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionId.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSessionId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lblSessionId.LinkColor = System.Drawing.Color.Blue
        Me.lblSessionId.Name = "lblSessionId"
        Me.lblSessionId.TabStop = True
        '
        'pnlHardware
        '
        Me.pnlHardware.Controls.Add(Me.lblReceiver)
        Me.pnlHardware.Controls.Add(Me.pnlChannels)
        Me.pnlHardware.Controls.Add(Me.lnkJoinCode)
        Me.pnlHardware.Controls.Add(Me.pbReceiver)
        resources.ApplyResources(Me.pnlHardware, "pnlHardware")
        Me.pnlHardware.Name = "pnlHardware"
        Me.pnlHardware.TabStop = True
        '
        'lblReceiver
        '
        resources.ApplyResources(Me.lblReceiver, "lblReceiver")
        Me.lblReceiver.BackColor = System.Drawing.Color.Transparent
        Me.lblReceiver.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lblReceiver.Name = "lblReceiver"
        '
        'pnlChannels
        '
        resources.ApplyResources(Me.pnlChannels, "pnlChannels")
        Me.pnlChannels.BackColor = System.Drawing.Color.Transparent
        Me.pnlChannels.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.pnlChannels.Name = "pnlChannels"
        '
        'lnkJoinCode
        '
        resources.ApplyResources(Me.lnkJoinCode, "lnkJoinCode")
        Me.lnkJoinCode.LinkColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lnkJoinCode.Name = "lnkJoinCode"
        Me.lnkJoinCode.TabStop = True
        '
        'pbReceiver
        '
        resources.ApplyResources(Me.pbReceiver, "pbReceiver")
        Me.pbReceiver.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.pbReceiver.BackColor = System.Drawing.Color.Transparent
        Me.pbReceiver.Image = My.Resources.Resources.ReceiverDisconnected
        Me.pbReceiver.Name = "pbReceiver"
        Me.pbReceiver.TabStop = False
        '
        'pnlTPIcon
        '
        resources.ApplyResources(Me.pnlTPIcon, "pnlTPIcon")
        Me.pnlTPIcon.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.pnlTPIcon.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.pnlTPIcon.Controls.Add(Me.lnkPowerPointVideo)
        Me.pnlTPIcon.Controls.Add(Me.btnStartPowerPoint)
        Me.pnlTPIcon.Name = "pnlTPIcon"
        '
        'lnkPowerPointVideo
        '
        resources.ApplyResources(Me.lnkPowerPointVideo, "lnkPowerPointVideo")
        Me.lnkPowerPointVideo.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkPowerPointVideo.BackColor = System.Drawing.Color.Transparent
        Me.lnkPowerPointVideo.LinkColor = System.Drawing.Color.White
        Me.lnkPowerPointVideo.Name = "lnkPowerPointVideo"
        Me.lnkPowerPointVideo.TabStop = True
        Me.lnkPowerPointVideo.VisitedLinkColor = System.Drawing.Color.White
        '
        'btnStartPowerPoint
        '
        resources.ApplyResources(Me.btnStartPowerPoint, "btnStartPowerPoint")
        Me.btnStartPowerPoint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStartPowerPoint.BackColor = System.Drawing.Color.Transparent
        Me.btnStartPowerPoint.Name = "btnStartPowerPoint"
        '
        'pnlTPAWIcon
        '
        resources.ApplyResources(Me.pnlTPAWIcon, "pnlTPAWIcon")
        Me.pnlTPAWIcon.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.pnlTPAWIcon.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.pnlTPAWIcon.Controls.Add(Me.lnkAnywhereVideo)
        Me.pnlTPAWIcon.Controls.Add(Me.btnStartAnywhere)
        Me.pnlTPAWIcon.Name = "pnlTPAWIcon"
        '
        'lnkAnywhereVideo
        '
        resources.ApplyResources(Me.lnkAnywhereVideo, "lnkAnywhereVideo")
        Me.lnkAnywhereVideo.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkAnywhereVideo.BackColor = System.Drawing.Color.Transparent
        Me.lnkAnywhereVideo.LinkColor = System.Drawing.Color.White
        Me.lnkAnywhereVideo.Name = "lnkAnywhereVideo"
        Me.lnkAnywhereVideo.TabStop = True
        Me.lnkAnywhereVideo.VisitedLinkColor = System.Drawing.Color.White
        '
        'btnStartAnywhere
        '
        resources.ApplyResources(Me.btnStartAnywhere, "btnStartAnywhere")
        Me.btnStartAnywhere.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStartAnywhere.BackColor = System.Drawing.Color.Transparent
        Me.btnStartAnywhere.Name = "btnStartAnywhere"
        '
        'pnlTKIcon
        '
        resources.ApplyResources(Me.pnlTKIcon, "pnlTKIcon")
        Me.pnlTKIcon.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.pnlTKIcon.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.pnlTKIcon.Controls.Add(Me.lnkSelfPacedVideo)
        Me.pnlTKIcon.Controls.Add(Me.btnStartSelfPaced)
        Me.pnlTKIcon.Name = "pnlTKIcon"
        '
        'lnkSelfPacedVideo
        '
        resources.ApplyResources(Me.lnkSelfPacedVideo, "lnkSelfPacedVideo")
        Me.lnkSelfPacedVideo.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSelfPacedVideo.BackColor = System.Drawing.Color.Transparent
        Me.lnkSelfPacedVideo.LinkColor = System.Drawing.Color.White
        Me.lnkSelfPacedVideo.Name = "lnkSelfPacedVideo"
        Me.lnkSelfPacedVideo.TabStop = True
        Me.lnkSelfPacedVideo.VisitedLinkColor = System.Drawing.Color.White
        '
        'btnStartSelfPaced
        '
        resources.ApplyResources(Me.btnStartSelfPaced, "btnStartSelfPaced")
        Me.btnStartSelfPaced.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStartSelfPaced.BackColor = System.Drawing.Color.Transparent
        Me.btnStartSelfPaced.Name = "btnStartSelfPaced"
        '
        'cmnuImportQList
        '
        Me.cmnuImportQList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportQuestionList, Me.mnuImportQuestionPoint})
        Me.cmnuImportQList.Name = "cmnuImport"
        resources.ApplyResources(Me.cmnuImportQList, "cmnuImportQList")
        '
        'mnuImportQuestionList
        '
        Me.mnuImportQuestionList.Name = "mnuImportQuestionList"
        resources.ApplyResources(Me.mnuImportQuestionList, "mnuImportQuestionList")
        '
        'mnuImportQuestionPoint
        '
        Me.mnuImportQuestionPoint.Name = "mnuImportQuestionPoint"
        resources.ApplyResources(Me.mnuImportQuestionPoint, "mnuImportQuestionPoint")
        '
        'cmnuImportPList
        '
        Me.cmnuImportPList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPList, Me.mnuSession})
        Me.cmnuImportPList.Name = "cmnuImport"
        resources.ApplyResources(Me.cmnuImportPList, "cmnuImportPList")
        '
        'mnuPList
        '
        Me.mnuPList.Name = "mnuPList"
        resources.ApplyResources(Me.mnuPList, "mnuPList")
        '
        'mnuSession
        '
        Me.mnuSession.Name = "mnuSession"
        resources.ApplyResources(Me.mnuSession, "mnuSession")
        '
        'dlgOpenPList
        '
        resources.ApplyResources(Me.dlgOpenPList, "dlgOpenPList")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'tmrWebviewTimeout
        '
        Me.tmrWebviewTimeout.Interval = 3000
        '
        'frmPollingManager
        '
        resources.ApplyResources(Me, "$this")
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.mainVerticalSplitter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPollingManager"
        Me.mainVerticalSplitter.Panel1.ResumeLayout(False)
        Me.mainVerticalSplitter.Panel2.ResumeLayout(False)
        CType(Me.mainVerticalSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mainVerticalSplitter.ResumeLayout(False)
        Me.leftHorizontalSplitter.Panel1.ResumeLayout(False)
        Me.leftHorizontalSplitter.Panel2.ResumeLayout(False)
        CType(Me.leftHorizontalSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.leftHorizontalSplitter.ResumeLayout(False)
        Me.pnlPList.ResumeLayout(False)
        Me.pnlPListsBar.ResumeLayout(False)
        Me.pnlPListsBar.PerformLayout()
        Me.pnlContent.ResumeLayout(False)
        Me.pnlLocalContent.ResumeLayout(False)
        Me.pnlContentHeader.ResumeLayout(False)
        Me.pnlContentHeader.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.pnlLaunchPad.ResumeLayout(False)
        Me.pnlDisabled.ResumeLayout(False)
        Me.pnlDisabled.PerformLayout()
        CType(Me.pbDisabledHelpButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlResponseWare.ResumeLayout(False)
        CType(Me.pbResponseWare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlHardware.ResumeLayout(False)
        Me.pnlHardware.PerformLayout()
        CType(Me.pbReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTPIcon.ResumeLayout(False)
        Me.pnlTPAWIcon.ResumeLayout(False)
        Me.pnlTKIcon.ResumeLayout(False)
        Me.cmnuImportQList.ResumeLayout(False)
        Me.cmnuImportPList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mainVerticalSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents pnlPList As System.Windows.Forms.Panel
    Friend WithEvents pnlLaunchPad As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As TTUI.TTGradientPanel
    Friend WithEvents leftHorizontalSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents chkAnonymous As System.Windows.Forms.CheckBox
    Friend WithEvents lblPLists As System.Windows.Forms.Label
    Friend WithEvents pnlPListsBar As System.Windows.Forms.Panel
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents pnlTPIcon As TTUI.SelectablePanel
    Friend WithEvents pnlTKIcon As TTUI.SelectablePanel
    Friend WithEvents pnlTPAWIcon As TTUI.SelectablePanel
    Friend WithEvents pbDisabledHelpButton As System.Windows.Forms.PictureBox
    Friend WithEvents ElementHost2 As System.Windows.Forms.Integration.ElementHost
    Friend oTtDirectoryListing As TurningPoint.TTDirectoryListing
    Friend WithEvents cmnuImportQList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuImportQuestionList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportQuestionPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpenQuestionList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmnuImportPList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpenPList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbxCourses As System.Windows.Forms.ListBox
    Friend WithEvents lblResponseWare As System.Windows.Forms.Label
    Friend WithEvents lblReceiver As System.Windows.Forms.Label
    Friend WithEvents pnlChannels As TTUI.TTDoubleBufferedPanel
    Friend WithEvents lblDisabledHelp As System.Windows.Forms.Label
    Friend WithEvents pbReceiver As System.Windows.Forms.PictureBox
    Friend WithEvents pbResponseWare As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlLocalContent As System.Windows.Forms.Panel
    Friend WithEvents pnlContentHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlResponseWare As System.Windows.Forms.Panel
    Friend WithEvents pnlHardware As System.Windows.Forms.Panel
    Friend WithEvents pnlDisabled As System.Windows.Forms.Panel
    Friend WithEvents tmrWebviewTimeout As System.Windows.Forms.Timer
    Friend WithEvents btnStartPowerPoint As TTUI.SelectablePanel
    Friend WithEvents btnStartAnywhere As TTUI.SelectablePanel
    Friend WithEvents btnStartSelfPaced As TTUI.SelectablePanel
    Friend WithEvents lblSessionId As TTUI.MyLinkLabel
    Friend WithEvents lnkJoinCode As TTUI.MyLinkLabel
    Friend WithEvents lnkPowerPointVideo As TTUI.MyLinkLabel
    Friend WithEvents lnkAnywhereVideo As TTUI.MyLinkLabel
    Friend WithEvents lnkSelfPacedVideo As TTUI.MyLinkLabel
End Class
End Namespace
