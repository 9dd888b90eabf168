Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPollingManager
    Inherits System.Windows.Forms.Form

#Region "Windows Defined Code"
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPollingManager))
        Me.mainVerticalSplitter = New System.Windows.Forms.SplitContainer
        Me.leftHorizontalSplitter = New System.Windows.Forms.SplitContainer
        Me.pnlPList = New System.Windows.Forms.Panel
        Me.lbxCourses = New System.Windows.Forms.ListBox
        Me.pnlPListsBar = New System.Windows.Forms.Panel
        Me.chkAnonymous = New System.Windows.Forms.CheckBox
        Me.lblPLists = New System.Windows.Forms.Label
        Me.pnlContent = New System.Windows.Forms.Panel
        Me.ElementHost2 = New System.Windows.Forms.Integration.ElementHost
        Me.oTtDirectoryListing = New ValraRo.TTDirectoryListing
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.pnlContentBar = New System.Windows.Forms.Panel
        Me.btnNewContent = New TTUI.TTButton
        Me.lblContent = New System.Windows.Forms.Label
        Me.pnlLaunchPad = New System.Windows.Forms.Panel
        Me.pnlReceivers = New TTUI.TTGradientPanel
        Me.pbResponseWare = New System.Windows.Forms.PictureBox
        Me.lblReceiver = New System.Windows.Forms.Label
        Me.pbReceiver = New System.Windows.Forms.PictureBox
        Me.pnlChannels = New TTUI.TTDoubleBufferedPanel
        Me.lblSessionId = New System.Windows.Forms.Label
        Me.lblResponseWare = New System.Windows.Forms.Label
        Me.pbDisabledHelpButton = New System.Windows.Forms.PictureBox
        Me.lblDisabledHelp = New System.Windows.Forms.Label
        Me.pnlTPIcon = New TTUI.TTDoubleBufferedPanel
        Me.pnlTPAWIcon = New TTUI.TTDoubleBufferedPanel
        Me.pnlTKIcon = New TTUI.TTDoubleBufferedPanel
        Me.cmnuImportQList = New System.Windows.Forms.ContextMenuStrip(components)
        Me.mnuImportQuestionList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportQuestionPoint = New System.Windows.Forms.ToolStripMenuItem
        Me.dlgOpenQuestionList = New System.Windows.Forms.OpenFileDialog
        Me.cmnuImportPList = New System.Windows.Forms.ContextMenuStrip(components)
        Me.mnuPList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSession = New System.Windows.Forms.ToolStripMenuItem
        Me.dlgOpenPList = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.mainVerticalSplitter.Panel1.SuspendLayout()
        Me.mainVerticalSplitter.Panel2.SuspendLayout()
        Me.mainVerticalSplitter.SuspendLayout()
        Me.leftHorizontalSplitter.Panel1.SuspendLayout()
        Me.leftHorizontalSplitter.Panel2.SuspendLayout()
        Me.leftHorizontalSplitter.SuspendLayout()
        Me.pnlPList.SuspendLayout()
        Me.pnlPListsBar.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.pnlContentBar.SuspendLayout()
        Me.pnlLaunchPad.SuspendLayout()
        Me.pnlReceivers.SuspendLayout()
        CType(Me.pbResponseWare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDisabledHelpButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuImportQList.SuspendLayout()
        Me.cmnuImportPList.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainVerticalSplitter
        '
        Me.mainVerticalSplitter.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.mainVerticalSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mainVerticalSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mainVerticalSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.mainVerticalSplitter.Location = New System.Drawing.Point(0, 0)
        Me.mainVerticalSplitter.Margin = New System.Windows.Forms.Padding(0)
        Me.mainVerticalSplitter.Name = "mainVerticalSplitter"
        '
        'mainVerticalSplitter.Panel1
        '
        Me.mainVerticalSplitter.Panel1.Controls.Add(Me.leftHorizontalSplitter)
        Me.mainVerticalSplitter.Panel1MinSize = 287
        '
        'mainVerticalSplitter.Panel2
        '
        Me.mainVerticalSplitter.Panel2.Controls.Add(Me.pnlLaunchPad)
        Me.mainVerticalSplitter.Panel2MinSize = 0
        Me.mainVerticalSplitter.Size = New System.Drawing.Size(994, 566)
        Me.mainVerticalSplitter.SplitterDistance = 288
        Me.mainVerticalSplitter.TabIndex = 0
        '
        'leftHorizontalSplitter
        '
        Me.leftHorizontalSplitter.BackColor = System.Drawing.Color.Transparent
        Me.leftHorizontalSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.leftHorizontalSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leftHorizontalSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.leftHorizontalSplitter.Location = New System.Drawing.Point(0, 0)
        Me.leftHorizontalSplitter.Name = "leftHorizontalSplitter"
        Me.leftHorizontalSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'leftHorizontalSplitter.Panel1
        '
        Me.leftHorizontalSplitter.Panel1.Controls.Add(Me.pnlPList)
        Me.leftHorizontalSplitter.Panel1MinSize = 106
        '
        'leftHorizontalSplitter.Panel2
        '
        Me.leftHorizontalSplitter.Panel2.Controls.Add(Me.pnlContent)
        Me.leftHorizontalSplitter.Panel2MinSize = 106
        Me.leftHorizontalSplitter.Size = New System.Drawing.Size(288, 566)
        Me.leftHorizontalSplitter.SplitterDistance = 253
        Me.leftHorizontalSplitter.TabIndex = 11
        '
        'pnlPList
        '
        Me.pnlPList.BackColor = System.Drawing.Color.White
        Me.pnlPList.Controls.Add(Me.lbxCourses)
        Me.pnlPList.Controls.Add(Me.pnlPListsBar)
        Me.pnlPList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPList.Location = New System.Drawing.Point(0, 0)
        Me.pnlPList.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPList.Name = "pnlPList"
        Me.pnlPList.Size = New System.Drawing.Size(286, 251)
        Me.pnlPList.TabIndex = 10
        '
        'lbxCourses
        '
        Me.lbxCourses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbxCourses.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lbxCourses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbxCourses.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.lbxCourses.FormattingEnabled = True
        Me.lbxCourses.HorizontalScrollbar = True
        Me.lbxCourses.IntegralHeight = False
        Me.lbxCourses.ItemHeight = 18
        Me.lbxCourses.Location = New System.Drawing.Point(0, 28)
        Me.lbxCourses.Name = "lbxCourses"
        Me.lbxCourses.Size = New System.Drawing.Size(286, 223)
        Me.lbxCourses.TabIndex = 7
        '
        'pnlPListsBar
        '
        Me.pnlPListsBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlPListsBar.Controls.Add(Me.chkAnonymous)
        Me.pnlPListsBar.Controls.Add(Me.lblPLists)
        Me.pnlPListsBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPListsBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlPListsBar.Name = "pnlPListsBar"
        Me.pnlPListsBar.Size = New System.Drawing.Size(286, 28)
        Me.pnlPListsBar.TabIndex = 5
        '
        'chkAnonymous
        '
        Me.chkAnonymous.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAnonymous.AutoSize = True
        Me.chkAnonymous.BackColor = System.Drawing.Color.Transparent
        Me.chkAnonymous.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnonymous.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.chkAnonymous.Location = New System.Drawing.Point(186, 6)
        Me.chkAnonymous.Name = "chkAnonymous"
        Me.chkAnonymous.Size = New System.Drawing.Size(90, 18)
        Me.chkAnonymous.TabIndex = 1
        Me.chkAnonymous.Text = "Anonymous"
        Me.chkAnonymous.UseVisualStyleBackColor = False
        '
        'lblPLists
        '
        Me.lblPLists.AutoSize = True
        Me.lblPLists.BackColor = System.Drawing.Color.Transparent
        Me.lblPLists.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPLists.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lblPLists.Location = New System.Drawing.Point(11, 7)
        Me.lblPLists.Name = "lblPLists"
        Me.lblPLists.Size = New System.Drawing.Size(86, 16)
        Me.lblPLists.TabIndex = 0
        Me.lblPLists.Text = "Participants"
        '
        'pnlContent
        '
        Me.pnlContent.BackColor = System.Drawing.Color.White
        Me.pnlContent.Controls.Add(Me.ElementHost2)
        Me.pnlContent.Controls.Add(Me.ElementHost1)
        Me.pnlContent.Controls.Add(Me.pnlContentBar)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Location = New System.Drawing.Point(0, 0)
        Me.pnlContent.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(286, 307)
        Me.pnlContent.TabIndex = 9
        '
        'ElementHost2
        '
        Me.ElementHost2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte), True)
        Me.ElementHost2.ForeColor = System.Drawing.Color.Black
        Me.ElementHost2.Location = New System.Drawing.Point(0, 28)
        Me.ElementHost2.Name = "ElementHost2"
        Me.ElementHost2.Size = New System.Drawing.Size(286, 279)
        Me.ElementHost2.TabIndex = 9
        Me.ElementHost2.Text = "ElementHost2"
        Me.ElementHost2.Child = Me.oTtDirectoryListing
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 28)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(286, 279)
        Me.ElementHost1.TabIndex = 8
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Nothing
        '
        'pnlContentBar
        '
        Me.pnlContentBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlContentBar.Controls.Add(Me.btnNewContent)
        Me.pnlContentBar.Controls.Add(Me.lblContent)
        Me.pnlContentBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlContentBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlContentBar.Name = "pnlContentBar"
        Me.pnlContentBar.Size = New System.Drawing.Size(286, 28)
        Me.pnlContentBar.TabIndex = 6
        '
        'btnNewContent
        '
        Me.btnNewContent.AntiAlias = False
        Me.btnNewContent.AsHyperlink = False
        Me.btnNewContent.AutoAdjustImageColor = True
        Me.btnNewContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnNewContent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNewContent.ButtonAlpha = 255
        Me.btnNewContent.ButtonText = "New"
        Me.btnNewContent.CornerRadius = 7
        Me.btnNewContent.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnNewContent.DisplayMenuArrow = TTUI.Common.MenuArrow.NoArrow
        Me.btnNewContent.DrawBGColor = False
        Me.btnNewContent.DropDownContextMenuStrip = Nothing
        Me.btnNewContent.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewContent.Highlight = True
        Me.btnNewContent.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNewContent.Image = Nothing
        Me.btnNewContent.Location = New System.Drawing.Point(76, 5)
        Me.btnNewContent.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnNewContent.Name = "btnNewContent"
        Me.btnNewContent.Selected = False
        Me.btnNewContent.ShowFocus = True
        Me.btnNewContent.Size = New System.Drawing.Size(47, 18)
        Me.btnNewContent.TabIndex = 8
        Me.btnNewContent.Toggleable = False
        Me.btnNewContent.UseDarkStyle = False
        Me.btnNewContent.UseTPStyle = True
        Me.btnNewContent.Visible = False
        '
        'lblContent
        '
        Me.lblContent.AutoSize = True
        Me.lblContent.BackColor = System.Drawing.Color.Transparent
        Me.lblContent.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lblContent.Location = New System.Drawing.Point(6, 7)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(60, 16)
        Me.lblContent.TabIndex = 0
        Me.lblContent.Text = "Content"
        '
        'pnlLaunchPad
        '
        Me.pnlLaunchPad.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlLaunchPad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLaunchPad.Controls.Add(Me.pnlReceivers)
        Me.pnlLaunchPad.Controls.Add(Me.pbDisabledHelpButton)
        Me.pnlLaunchPad.Controls.Add(Me.lblDisabledHelp)
        Me.pnlLaunchPad.Controls.Add(Me.pnlTPIcon)
        Me.pnlLaunchPad.Controls.Add(Me.pnlTPAWIcon)
        Me.pnlLaunchPad.Controls.Add(Me.pnlTKIcon)
        Me.pnlLaunchPad.Location = New System.Drawing.Point(0, 0)
        Me.pnlLaunchPad.Name = "pnlLaunchPad"
        Me.pnlLaunchPad.Size = New System.Drawing.Size(700, 564)
        Me.pnlLaunchPad.TabIndex = 0
        '
        'pnlReceivers
        '
        Me.pnlReceivers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlReceivers.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.pnlReceivers.Blend = False
        Me.pnlReceivers.BlendFactors = New Single() {0.0!, 0.99!, 1.0!, 1.0!}
        Me.pnlReceivers.BlendPositions = New Single() {0.0!, 0.09!, 1.0!, 1.0!}
        Me.pnlReceivers.Border = True
        Me.pnlReceivers.BorderColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.pnlReceivers.BorderEdges = New Boolean() {False, False, False, True}
        Me.pnlReceivers.BorderThickness = 1
        Me.pnlReceivers.Color1 = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.pnlReceivers.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.pnlReceivers.Controls.Add(Me.pbResponseWare)
        Me.pnlReceivers.Controls.Add(Me.lblReceiver)
        Me.pnlReceivers.Controls.Add(Me.pbReceiver)
        Me.pnlReceivers.Controls.Add(Me.pnlChannels)
        Me.pnlReceivers.Controls.Add(Me.lblSessionId)
        Me.pnlReceivers.Controls.Add(Me.lblResponseWare)
        Me.pnlReceivers.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlReceivers.Location = New System.Drawing.Point(-2, 0)
        Me.pnlReceivers.Name = "pnlReceivers"
        Me.pnlReceivers.Radius = 0
        Me.pnlReceivers.Size = New System.Drawing.Size(700, 48)
        Me.pnlReceivers.TabIndex = 11
        Me.pnlReceivers.UseGradient = True
        '
        'pbResponseWare
        '
        Me.pbResponseWare.BackColor = System.Drawing.Color.Transparent
        Me.pbResponseWare.Image = My.Resources.Resources.ResponseWareDisconnected
        Me.pbResponseWare.Location = New System.Drawing.Point(529, 3)
        Me.pbResponseWare.Name = "pbResponseWare"
        Me.pbResponseWare.Size = New System.Drawing.Size(30, 39)
        Me.pbResponseWare.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbResponseWare.TabIndex = 5
        Me.pbResponseWare.TabStop = False
        '
        'lblReceiver
        '
        Me.lblReceiver.AutoSize = True
        Me.lblReceiver.BackColor = System.Drawing.Color.Transparent
        Me.lblReceiver.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiver.ForeColor = System.Drawing.Color.White
        Me.lblReceiver.Location = New System.Drawing.Point(41, 4)
        Me.lblReceiver.Name = "lblReceiver"
        Me.lblReceiver.Size = New System.Drawing.Size(70, 16)
        Me.lblReceiver.TabIndex = 4
        Me.lblReceiver.Text = "Receiver:"
        '
        'pbReceiver
        '
        Me.pbReceiver.BackColor = System.Drawing.Color.Transparent
        Me.pbReceiver.Image = My.Resources.Resources.ReceiverDisconnected
        Me.pbReceiver.Location = New System.Drawing.Point(7, 3)
        Me.pbReceiver.Name = "pbReceiver"
        Me.pbReceiver.Size = New System.Drawing.Size(30, 39)
        Me.pbReceiver.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbReceiver.TabIndex = 0
        Me.pbReceiver.TabStop = False
        '
        'pnlChannels
        '
        Me.pnlChannels.BackColor = System.Drawing.Color.Transparent
        Me.pnlChannels.Location = New System.Drawing.Point(39, 18)
        Me.pnlChannels.Name = "pnlChannels"
        Me.pnlChannels.Size = New System.Drawing.Size(470, 26)
        Me.pnlChannels.TabIndex = 2
        '
        'lblSessionId
        '
        Me.lblSessionId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSessionId.AutoSize = True
        Me.lblSessionId.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionId.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSessionId.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionId.ForeColor = System.Drawing.Color.White
        Me.lblSessionId.Location = New System.Drawing.Point(567, 24)
        Me.lblSessionId.Name = "lblSessionId"
        Me.lblSessionId.Size = New System.Drawing.Size(96, 14)
        Me.lblSessionId.TabIndex = 3
        Me.lblSessionId.Text = "Click to Connect"
        '
        'lblResponseWare
        '
        Me.lblResponseWare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResponseWare.AutoSize = True
        Me.lblResponseWare.BackColor = System.Drawing.Color.Transparent
        Me.lblResponseWare.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResponseWare.ForeColor = System.Drawing.Color.White
        Me.lblResponseWare.Location = New System.Drawing.Point(566, 4)
        Me.lblResponseWare.Name = "lblResponseWare"
        Me.lblResponseWare.Size = New System.Drawing.Size(111, 16)
        Me.lblResponseWare.TabIndex = 2
        Me.lblResponseWare.Text = "ResponseWare:"
        '
        'pbDisabledHelpButton
        '
        Me.pbDisabledHelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbDisabledHelpButton.BackColor = System.Drawing.Color.White
        Me.pbDisabledHelpButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbDisabledHelpButton.Image = CType(resources.GetObject("pbDisabledHelpButton.Image"), System.Drawing.Image)
        Me.pbDisabledHelpButton.Location = New System.Drawing.Point(19, 513)
        Me.pbDisabledHelpButton.Name = "pbDisabledHelpButton"
        Me.pbDisabledHelpButton.Size = New System.Drawing.Size(19, 19)
        Me.pbDisabledHelpButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbDisabledHelpButton.TabIndex = 13
        Me.pbDisabledHelpButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbDisabledHelpButton, "PowerPoint is required to use this polling environment.")
        Me.pbDisabledHelpButton.Visible = False
        '
        'lblDisabledHelp
        '
        Me.lblDisabledHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisabledHelp.AutoSize = True
        Me.lblDisabledHelp.BackColor = System.Drawing.Color.White
        Me.lblDisabledHelp.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisabledHelp.Location = New System.Drawing.Point(41, 515)
        Me.lblDisabledHelp.Name = "lblDisabledHelp"
        Me.lblDisabledHelp.Size = New System.Drawing.Size(119, 16)
        Me.lblDisabledHelp.TabIndex = 12
        Me.lblDisabledHelp.Text = "Why is this disabled?"
        Me.ToolTip1.SetToolTip(Me.lblDisabledHelp, "PowerPoint is required to use this polling environment.")
        Me.lblDisabledHelp.Visible = False
        '
        'pnlTPIcon
        '
        Me.pnlTPIcon.BackgroundImage = My.Resources.Resources.TP_upstate
        Me.pnlTPIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlTPIcon.Location = New System.Drawing.Point(0, 48)
        Me.pnlTPIcon.Name = "pnlTPIcon"
        Me.pnlTPIcon.Size = New System.Drawing.Size(235, 515)
        Me.pnlTPIcon.TabIndex = 0
        '
        'pnlTPAWIcon
        '
        Me.pnlTPAWIcon.BackgroundImage = My.Resources.Resources.TPAW_upstate
        Me.pnlTPAWIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlTPAWIcon.Location = New System.Drawing.Point(235, 48)
        Me.pnlTPAWIcon.Name = "pnlTPAWIcon"
        Me.pnlTPAWIcon.Size = New System.Drawing.Size(235, 515)
        Me.pnlTPAWIcon.TabIndex = 2
        '
        'pnlTKIcon
        '
        Me.pnlTKIcon.BackgroundImage = My.Resources.Resources.Selfpaced_upstate
        Me.pnlTKIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlTKIcon.Location = New System.Drawing.Point(470, 48)
        Me.pnlTKIcon.Name = "pnlTKIcon"
        Me.pnlTKIcon.Size = New System.Drawing.Size(230, 515)
        Me.pnlTKIcon.TabIndex = 4
        '
        'cmnuImportQList
        '
        Me.cmnuImportQList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportQuestionList, Me.mnuImportQuestionPoint})
        Me.cmnuImportQList.Name = "cmnuImport"
        Me.cmnuImportQList.Size = New System.Drawing.Size(245, 48)
        '
        'mnuImportQuestionList
        '
        Me.mnuImportQuestionList.Name = "mnuImportQuestionList"
        Me.mnuImportQuestionList.Size = New System.Drawing.Size(244, 22)
        Me.mnuImportQuestionList.Text = "Import Question List "
        '
        'mnuImportQuestionPoint
        '
        Me.mnuImportQuestionPoint.Name = "mnuImportQuestionPoint"
        Me.mnuImportQuestionPoint.Size = New System.Drawing.Size(244, 22)
        Me.mnuImportQuestionPoint.Text = "Import QuestionPoint File (TQZ)"
        '
        'dlgOpenQuestionList
        '
        '
        'cmnuImportPList
        '
        Me.cmnuImportPList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPList, Me.mnuSession})
        Me.cmnuImportPList.Name = "cmnuImport"
        Me.cmnuImportPList.Size = New System.Drawing.Size(153, 48)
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
        Me.mnuSession.Visible = False
        '
        'dlgOpenPList
        '
        Me.dlgOpenPList.Filter = "Participant Lists (*.tplx;*.tpl;)|*.tplx;*.tpl"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'frmPollingManager
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(994, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.mainVerticalSplitter)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPollingManager"
        Me.Text = "frmPollingManager"
        Me.mainVerticalSplitter.Panel1.ResumeLayout(False)
        Me.mainVerticalSplitter.Panel2.ResumeLayout(False)
        Me.mainVerticalSplitter.ResumeLayout(False)
        Me.leftHorizontalSplitter.Panel1.ResumeLayout(False)
        Me.leftHorizontalSplitter.Panel2.ResumeLayout(False)
        Me.leftHorizontalSplitter.ResumeLayout(False)
        Me.pnlPList.ResumeLayout(False)
        Me.pnlPListsBar.ResumeLayout(False)
        Me.pnlPListsBar.PerformLayout()
        Me.pnlContent.ResumeLayout(False)
        Me.pnlContentBar.ResumeLayout(False)
        Me.pnlContentBar.PerformLayout()
        Me.pnlLaunchPad.ResumeLayout(False)
        Me.pnlLaunchPad.PerformLayout()
        Me.pnlReceivers.ResumeLayout(False)
        Me.pnlReceivers.PerformLayout()
        CType(Me.pbResponseWare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDisabledHelpButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuImportQList.ResumeLayout(False)
        Me.cmnuImportPList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents mainVerticalSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents pnlPList As System.Windows.Forms.Panel
    Friend WithEvents pnlLaunchPad As System.Windows.Forms.Panel
    Friend WithEvents pnlReceivers As TTUI.TTGradientPanel
    Friend WithEvents leftHorizontalSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents chkAnonymous As System.Windows.Forms.CheckBox
    Friend WithEvents lblPLists As System.Windows.Forms.Label
    Friend WithEvents pnlPListsBar As System.Windows.Forms.Panel
    Friend WithEvents pnlContentBar As System.Windows.Forms.Panel
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents pnlTPIcon As TTUI.TTDoubleBufferedPanel
    Friend WithEvents pnlTKIcon As TTUI.TTDoubleBufferedPanel
    Friend WithEvents pnlTPAWIcon As TTUI.TTDoubleBufferedPanel
    Friend WithEvents pbDisabledHelpButton As System.Windows.Forms.PictureBox
    Friend WithEvents ElementHost2 As System.Windows.Forms.Integration.ElementHost
    Friend oTtDirectoryListing As ValraRo.TTDirectoryListing
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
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
    Friend WithEvents lblSessionId As System.Windows.Forms.Label
    Friend WithEvents lblReceiver As System.Windows.Forms.Label
    Friend WithEvents pnlChannels As TTUI.TTDoubleBufferedPanel
    Friend WithEvents btnNewContent As TTUI.TTButton
    Friend WithEvents lblDisabledHelp As System.Windows.Forms.Label
    Friend WithEvents pbReceiver As System.Windows.Forms.PictureBox
    Friend WithEvents pbResponseWare As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
