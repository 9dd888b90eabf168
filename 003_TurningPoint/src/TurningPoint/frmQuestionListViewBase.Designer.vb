Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuestionListViewBase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuestionListViewBase))
        Me.dlgOpenExamView = New System.Windows.Forms.OpenFileDialog()
        Me.cmnuBaseFolder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteFolderBase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuBaseContent = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportRTF = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewQList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewPPT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportQList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportQList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConvertExamView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteQList = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgOpenQuestionList = New System.Windows.Forms.OpenFileDialog()
        Me.cmnuBaseFolder.SuspendLayout()
        Me.cmnuBaseContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmnuBaseFolder
        '
        Me.cmnuBaseFolder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewFolder, Me.mnuDeleteFolderBase, Me.mnuRefresh})
        Me.cmnuBaseFolder.Name = "cmnuFolder"
        resources.ApplyResources(Me.cmnuBaseFolder, "cmnuBaseFolder")
        '
        'mnuNewFolder
        '
        Me.mnuNewFolder.Name = "mnuNewFolder"
        resources.ApplyResources(Me.mnuNewFolder, "mnuNewFolder")
        '
        'mnuDeleteFolderBase
        '
        Me.mnuDeleteFolderBase.Name = "mnuDeleteFolderBase"
        resources.ApplyResources(Me.mnuDeleteFolderBase, "mnuDeleteFolderBase")
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        resources.ApplyResources(Me.mnuRefresh, "mnuRefresh")
        '
        'cmnuBaseContent
        '
        Me.cmnuBaseContent.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.mnuImportQList, Me.mnuExport, Me.mnuConvertExamView, Me.mnuDeleteQList})
        Me.cmnuBaseContent.Name = "cmnuQuestionList"
        resources.ApplyResources(Me.cmnuBaseContent, "cmnuBaseContent")
        '
        'mnuNew
        '
        Me.mnuNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewQList, Me.mnuNewPPT})
        Me.mnuNew.Name = "mnuNew"
        resources.ApplyResources(Me.mnuNew, "mnuNew")
        '
        'mnuExport
        '
        Me.mnuExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportQList, Me.mnuExportRTF})
        Me.mnuExport.Name = "mnuExport"
        resources.ApplyResources(Me.mnuExport, "mnuExport")
        Me.mnuExport.Text = My.Resources.Localization.Export
        '
        'mnuExportRTF
        '
        Me.mnuExportRTF.Name = "mnuExportRTF"
        resources.ApplyResources(Me.mnuExportRTF, "mnuExportRTF")
        Me.mnuExportRTF.Text = My.Resources.Localization.ExportRTF
        '
        'mnuNewQList
        '
        Me.mnuNewQList.Name = "mnuNewQList"
        resources.ApplyResources(Me.mnuNewQList, "mnuNewQList")
        '
        'mnuNewPPT
        '
        Me.mnuNewPPT.Name = "mnuNewPPT"
        resources.ApplyResources(Me.mnuNewPPT, "mnuNewPPT")
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        resources.ApplyResources(Me.mnuEdit, "mnuEdit")
        '
        'mnuImportQList
        '
        Me.mnuImportQList.Name = "mnuImportQList"
        resources.ApplyResources(Me.mnuImportQList, "mnuImportQList")
        '
        'mnuExportQList
        '
        Me.mnuExportQList.Name = "mnuExportQList"
        resources.ApplyResources(Me.mnuExportQList, "mnuExportQList")
        Me.mnuExportQList.Text = My.Resources.Localization.ExportTPQX
        '
        'mnuConvertExamView
        '
        Me.mnuConvertExamView.Name = "mnuConvertExamView"
        resources.ApplyResources(Me.mnuConvertExamView, "mnuConvertExamView")
        '
        'mnuDeleteQList
        '
        Me.mnuDeleteQList.Name = "mnuDeleteQList"
        resources.ApplyResources(Me.mnuDeleteQList, "mnuDeleteQList")
        '
        'dlgOpenQuestionList
        '
        Me.dlgOpenQuestionList.Multiselect = True
        '
        'frmQuestionListViewBase
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.Name = "frmQuestionListViewBase"
        Me.cmnuBaseFolder.ResumeLayout(False)
        Me.cmnuBaseContent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dlgOpenExamView As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmnuBaseFolder As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteFolderBase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuBaseContent As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewQList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewPPT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportQList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportQList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportRTF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConvertExamView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteQList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpenQuestionList As System.Windows.Forms.OpenFileDialog
End Class
End Namespace
