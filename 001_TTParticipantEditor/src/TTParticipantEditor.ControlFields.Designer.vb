Partial Class TTParticipantEditor
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TtDataGridView1 As TTUI.TTDataGridView
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents cmnuRCColumnMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRCAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRCRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRCEditRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRCViewColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRCSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRCClearColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuRCCellMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRCCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRCCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRCPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRCSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofdPList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuRCClearCell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuRows As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRenameColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuGroups As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents mnuRemoveGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPListName As TTUI.TTLabel
    Friend WithEvents btnEdit As TTUI.TTButton
    Friend WithEvents pnlVerticalBar As System.Windows.Forms.Panel
    Friend WithEvents btnRows As TTUI.TTButton
    Friend WithEvents btnGroups As TTUI.TTButton
End Class
