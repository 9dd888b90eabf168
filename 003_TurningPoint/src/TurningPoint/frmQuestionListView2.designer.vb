Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuestionListView2
    Inherits TurningPoint.frmQuestionListViewBase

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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuestionListView2))
        Me.spltMain = New System.Windows.Forms.SplitContainer()
        Me.tvContent = New TurningPoint.frmQuestionListView2.DbTreeView()
        Me.pnlQuestionList = New System.Windows.Forms.Panel()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.pnlPreview = New TTUI.TTDoubleBufferedPanel()
        Me.Panel2 = New TTUI.TTDoubleBufferedPanel()
        Me.btnForward = New TurningControls.StandardButton()
        Me.Panel1 = New TTUI.TTDoubleBufferedPanel()
        Me.btnBack = New TurningControls.StandardButton()
        Me.brwQuestionPreview = New TTUI.TTBrowser()
        Me.btnEditContent = New TurningControls.StandardButton()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblVersions = New System.Windows.Forms.Label()
        Me.lblQuestions = New System.Windows.Forms.Label()
        Me.lblModified = New System.Windows.Forms.Label()
        Me.lblCreated = New System.Windows.Forms.Label()
        Me.btnEditName = New TurningControls.StandardButton()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblEditQListDisabled = New TurningControls.AlertLabel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlTopButtons = New System.Windows.Forms.Panel()
        Me.btnFolder = New TurningControls.StandardButton()
        Me.btnContent = New TurningControls.StandardButton()
        Me.cmnuQuestionList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEditQuestionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteQuestionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportQuestionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuFolder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDeleteFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuPowerPoint = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEditPowerPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeletePowerPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportPowerPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        CType(Me.spltMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spltMain.Panel1.SuspendLayout()
        Me.spltMain.Panel2.SuspendLayout()
        Me.spltMain.SuspendLayout()
        Me.pnlQuestionList.SuspendLayout()
        CType(Me.pnlPreview, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.Panel2, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.Panel1, System.Windows.Forms.Control).SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlTopButtons.SuspendLayout()
        Me.cmnuQuestionList.SuspendLayout()
        Me.cmnuFolder.SuspendLayout()
        Me.cmnuPowerPoint.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'spltMain
        '
        resources.ApplyResources(Me.spltMain, "spltMain")
        Me.spltMain.Name = "spltMain"
        '
        'spltMain.Panel1
        '
        Me.spltMain.Panel1.Controls.Add(Me.tvContent)
        '
        'spltMain.Panel2
        '
        Me.spltMain.Panel2.Controls.Add(Me.pnlQuestionList)
        '
        'tvContent
        '
        Me.tvContent.AllowDrop = True
        Me.tvContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.tvContent, "tvContent")
        Me.tvContent.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.tvContent.FullRowSelect = True
        Me.tvContent.ItemHeight = 45
        Me.tvContent.Name = "tvContent"
        '
        'pnlQuestionList
        '
        Me.pnlQuestionList.Controls.Add(Me.lblPreview)
        Me.pnlQuestionList.Controls.Add(Me.pnlPreview)
        Me.pnlQuestionList.Controls.Add(Me.btnEditContent)
        Me.pnlQuestionList.Controls.Add(Me.lblDescription)
        Me.pnlQuestionList.Controls.Add(Me.lblVersions)
        Me.pnlQuestionList.Controls.Add(Me.lblQuestions)
        Me.pnlQuestionList.Controls.Add(Me.lblModified)
        Me.pnlQuestionList.Controls.Add(Me.lblCreated)
        Me.pnlQuestionList.Controls.Add(Me.btnEditName)
        Me.pnlQuestionList.Controls.Add(Me.lblName)
        Me.pnlQuestionList.Controls.Add(Me.txtName)
        Me.pnlQuestionList.Controls.Add(Me.txtDescription)
        Me.pnlQuestionList.Controls.Add(Me.lblEditQListDisabled)
        resources.ApplyResources(Me.pnlQuestionList, "pnlQuestionList")
        Me.pnlQuestionList.Name = "pnlQuestionList"
        '
        'lblPreview
        '
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        Me.lblPreview.Name = "lblPreview"
        '
        'pnlPreview
        '
        resources.ApplyResources(Me.pnlPreview, "pnlPreview")
        Me.pnlPreview.Controls.Add(Me.Panel2)
        Me.pnlPreview.Controls.Add(Me.Panel1)
        Me.pnlPreview.Controls.Add(Me.brwQuestionPreview)
        Me.pnlPreview.Name = "pnlPreview"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.btnForward)
        Me.Panel2.Name = "Panel2"
        '
        'btnForward
        '
        resources.ApplyResources(Me.btnForward, "btnForward")
        Me.btnForward.ButtonStyle = TurningControls.TurningButtonStyle.DarkBackground
        Me.btnForward.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnForward.Icon = TurningControls.TurningIcon.TurningIconEnum.ExpandMenu
        Me.btnForward.Name = "btnForward"
        Me.btnForward.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.btnBack)
        Me.Panel1.Name = "Panel1"
        '
        'btnBack
        '
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.ButtonStyle = TurningControls.TurningButtonStyle.DarkBackground
        Me.btnBack.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnBack.Icon = TurningControls.TurningIcon.TurningIconEnum.Back
        Me.btnBack.Name = "btnBack"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'brwQuestionPreview
        '
        resources.ApplyResources(Me.brwQuestionPreview, "brwQuestionPreview")
        Me.brwQuestionPreview.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        Me.brwQuestionPreview.AllowWebBrowserDrop = False
        Me.brwQuestionPreview.IsWebBrowserContextMenuEnabled = False
        Me.brwQuestionPreview.Name = "brwQuestionPreview"
        Me.brwQuestionPreview.WebBrowserShortcutsEnabled = False
        '
        'btnEditContent
        '
        resources.ApplyResources(Me.btnEditContent, "btnEditContent")
        Me.btnEditContent.ButtonStyle = TurningControls.TurningButtonStyle.GreenText
        Me.btnEditContent.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnEditContent.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnEditContent.Name = "btnEditContent"
        Me.btnEditContent.UseVisualStyleBackColor = True
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'lblVersions
        '
        resources.ApplyResources(Me.lblVersions, "lblVersions")
        Me.lblVersions.Name = "lblVersions"
        '
        'lblQuestions
        '
        resources.ApplyResources(Me.lblQuestions, "lblQuestions")
        Me.lblQuestions.Name = "lblQuestions"
        '
        'lblModified
        '
        resources.ApplyResources(Me.lblModified, "lblModified")
        Me.lblModified.Name = "lblModified"
        '
        'lblCreated
        '
        resources.ApplyResources(Me.lblCreated, "lblCreated")
        Me.lblCreated.Name = "lblCreated"
        '
        'btnEditName
        '
        resources.ApplyResources(Me.btnEditName, "btnEditName")
        Me.btnEditName.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditName.ButtonStyle = TurningControls.TurningButtonStyle.DarkBackground
        Me.btnEditName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnEditName.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnEditName.Icon = TurningControls.TurningIcon.TurningIconEnum.Edit
        Me.btnEditName.Name = "btnEditName"
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'txtDescription
        '
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.Name = "txtDescription"
        '
        'lblEditQListDisabled
        '
        Me.lblEditQListDisabled.AlertStyle = TurningControls.TurningAlertStyle.YellowAlert
        resources.ApplyResources(Me.lblEditQListDisabled, "lblEditQListDisabled")
        Me.lblEditQListDisabled.AutoEllipsis = True
        Me.lblEditQListDisabled.CustomBorderColor = System.Drawing.Color.Black
        Me.lblEditQListDisabled.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.lblEditQListDisabled.Name = "lblEditQListDisabled"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.pnlTopButtons)
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'pnlTopButtons
        '
        Me.pnlTopButtons.Controls.Add(Me.btnFolder)
        Me.pnlTopButtons.Controls.Add(Me.btnContent)
        resources.ApplyResources(Me.pnlTopButtons, "pnlTopButtons")
        Me.pnlTopButtons.Name = "pnlTopButtons"
        '
        'btnFolder
        '
        Me.btnFolder.ButtonStyle = TurningControls.TurningButtonStyle.DarkBackground
        resources.ApplyResources(Me.btnFolder, "btnFolder")
        Me.btnFolder.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnFolder.Icon = TurningControls.TurningIcon.TurningIconEnum.AddFolder
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'btnContent
        '
        Me.btnContent.ButtonStyle = TurningControls.TurningButtonStyle.DarkBackground
        resources.ApplyResources(Me.btnContent, "btnContent")
        Me.btnContent.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnContent.Icon = TurningControls.TurningIcon.TurningIconEnum.Add
        Me.btnContent.Name = "btnContent"
        Me.btnContent.UseVisualStyleBackColor = True
        '
        'cmnuQuestionList
        '
        Me.cmnuQuestionList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditQuestionList, Me.mnuDeleteQuestionList, Me.mnuExportQuestionList})
        Me.cmnuQuestionList.Name = "cmnuQuestionList"
        resources.ApplyResources(Me.cmnuQuestionList, "cmnuQuestionList")
        '
        'mnuEditQuestionList
        '
        Me.mnuEditQuestionList.Name = "mnuEditQuestionList"
        resources.ApplyResources(Me.mnuEditQuestionList, "mnuEditQuestionList")
        '
        'mnuDeleteQuestionList
        '
        Me.mnuDeleteQuestionList.Name = "mnuDeleteQuestionList"
        resources.ApplyResources(Me.mnuDeleteQuestionList, "mnuDeleteQuestionList")
        '
        'mnuExportQuestionList
        '
        Me.mnuExportQuestionList.Name = "mnuExportQuestionList"
        resources.ApplyResources(Me.mnuExportQuestionList, "mnuExportQuestionList")
        '
        'cmnuFolder
        '
        Me.cmnuFolder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeleteFolder, Me.mnuExportFolder, Me.mnuRename})
        Me.cmnuFolder.Name = "cmnuFolder"
        resources.ApplyResources(Me.cmnuFolder, "cmnuFolder")
        '
        'mnuDeleteFolder
        '
        Me.mnuDeleteFolder.Name = "mnuDeleteFolder"
        resources.ApplyResources(Me.mnuDeleteFolder, "mnuDeleteFolder")
        '
        'mnuExportFolder
        '
        Me.mnuExportFolder.Name = "mnuExportFolder"
        resources.ApplyResources(Me.mnuExportFolder, "mnuExportFolder")
        '
        'mnuRename
        '
        Me.mnuRename.Name = "mnuRename"
        resources.ApplyResources(Me.mnuRename, "mnuRename")
        '
        'cmnuPowerPoint
        '
        Me.cmnuPowerPoint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditPowerPoint, Me.mnuDeletePowerPoint, Me.mnuExportPowerPoint})
        Me.cmnuPowerPoint.Name = "cmnuPowerPoint"
        resources.ApplyResources(Me.cmnuPowerPoint, "cmnuPowerPoint")
        '
        'mnuEditPowerPoint
        '
        Me.mnuEditPowerPoint.Name = "mnuEditPowerPoint"
        resources.ApplyResources(Me.mnuEditPowerPoint, "mnuEditPowerPoint")
        '
        'mnuDeletePowerPoint
        '
        Me.mnuDeletePowerPoint.Name = "mnuDeletePowerPoint"
        resources.ApplyResources(Me.mnuDeletePowerPoint, "mnuDeletePowerPoint")
        '
        'mnuExportPowerPoint
        '
        Me.mnuExportPowerPoint.Name = "mnuExportPowerPoint"
        resources.ApplyResources(Me.mnuExportPowerPoint, "mnuExportPowerPoint")
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.spltMain)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'frmQuestionListView2
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmQuestionListView2"
        Me.spltMain.Panel1.ResumeLayout(False)
        Me.spltMain.Panel2.ResumeLayout(False)
        CType(Me.spltMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spltMain.ResumeLayout(False)
        Me.pnlQuestionList.ResumeLayout(False)
        Me.pnlQuestionList.PerformLayout()
        CType(Me.pnlPreview, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.Panel2, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.Panel1, System.Windows.Forms.Control).ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTopButtons.ResumeLayout(False)
        Me.cmnuQuestionList.ResumeLayout(False)
        Me.cmnuFolder.ResumeLayout(False)
        Me.cmnuPowerPoint.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spltMain As System.Windows.Forms.SplitContainer
    Friend WithEvents tvContent As DbTreeView
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnFolder As TurningControls.StandardButton
    Friend WithEvents btnContent As TurningControls.StandardButton
    Friend WithEvents cmnuQuestionList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEditQuestionList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteQuestionList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportQuestionList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuFolder As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDeleteFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuPowerPoint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEditPowerPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeletePowerPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportPowerPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlQuestionList As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblEditQListDisabled As TurningControls.AlertLabel
    Friend WithEvents btnEditName As TurningControls.StandardButton
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents pnlTopButtons As System.Windows.Forms.Panel
    Friend WithEvents lblCreated As System.Windows.Forms.Label
    Friend WithEvents btnEditContent As TurningControls.StandardButton
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblVersions As System.Windows.Forms.Label
    Friend WithEvents lblQuestions As System.Windows.Forms.Label
    Friend WithEvents lblModified As System.Windows.Forms.Label
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents pnlPreview As TTUI.TTDoubleBufferedPanel
    Friend WithEvents Panel2 As TTUI.TTDoubleBufferedPanel
    Friend WithEvents Panel1 As TTUI.TTDoubleBufferedPanel
    Friend WithEvents brwQuestionPreview As TTUI.TTBrowser
    Friend WithEvents btnForward As TurningControls.StandardButton
    Friend WithEvents btnBack As TurningControls.StandardButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents mnuRename As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
