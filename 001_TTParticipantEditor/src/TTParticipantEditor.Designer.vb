Partial Class TTParticipantEditor
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTParticipantEditor))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.btnSave = New TTUI.TTButton()
        Me.btnPrint = New TTUI.TTButton()
        Me.btnGroups = New TTUI.TTButton()
        Me.cmnuGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnColumns = New TTUI.TTButton()
        Me.cmnuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRenameColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlVerticalBar = New System.Windows.Forms.Panel()
        Me.btnEdit = New TTUI.TTButton()
        Me.cmnuEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPListName = New TTUI.TTLabel()
        Me.btnRows = New TTUI.TTButton()
        Me.cmnuRows = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDuplicateList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportTXT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuRCCellMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRCCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRCCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRCPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRCClearCell = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRCSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuRCColumnMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRCAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRCRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRCEditRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRCClearColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRCSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRCViewColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ofdPList = New System.Windows.Forms.OpenFileDialog()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pbCaution = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.btnSaveClose = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlHeader2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPrint2 = New TurningControls.StandardButton()
        Me.btnEdit2 = New TurningControls.StandardButton()
        Me.btnGroups2 = New TurningControls.StandardButton()
        Me.btnColumns2 = New TurningControls.StandardButton()
        Me.btnRows2 = New TurningControls.StandardButton()
        Me.lblPListName2 = New System.Windows.Forms.Label()
        Me.pnlFooter2 = New System.Windows.Forms.Panel()
        Me.lblWarning2 = New TurningControls.AlertLabel()
        Me.btnSaveClose2 = New TurningControls.StandardButton()
        Me.btnCancel2 = New TurningControls.StandardButton()
        Me.TtDataGridView1 = New TTUI.TTDataGridView()
        Me.pnlHeader.SuspendLayout()
        Me.cmnuGroups.SuspendLayout()
        Me.cmnuColumns.SuspendLayout()
        Me.cmnuEdit.SuspendLayout()
        Me.cmnuRows.SuspendLayout()
        Me.cmnuRCCellMenu.SuspendLayout()
        Me.cmnuRCColumnMenu.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        CType(Me.pbCaution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlFooter2.SuspendLayout()
        CType(Me.TtDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.btnSave)
        Me.pnlHeader.Controls.Add(Me.btnPrint)
        Me.pnlHeader.Controls.Add(Me.btnGroups)
        Me.pnlHeader.Controls.Add(Me.btnColumns)
        Me.pnlHeader.Controls.Add(Me.pnlVerticalBar)
        Me.pnlHeader.Controls.Add(Me.btnEdit)
        Me.pnlHeader.Controls.Add(Me.lblPListName)
        Me.pnlHeader.Controls.Add(Me.btnRows)
        resources.ApplyResources(Me.pnlHeader, "pnlHeader")
        Me.pnlHeader.Name = "pnlHeader"
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.AntiAlias = False
        Me.btnSave.AsHyperlink = False
        Me.btnSave.AutoAdjustImageColor = True
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ButtonAlpha = 0
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.CornerRadius = 5
        Me.btnSave.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnSave.DrawBGColor = False
        Me.btnSave.DropDownContextMenuStrip = Nothing
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnSave.Highlight = True
        Me.btnSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Selected = False
        Me.btnSave.ShowBorder = False
        Me.btnSave.ShowFocus = False
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.Toggleable = False
        Me.btnSave.UseDarkStyle = False
        Me.btnSave.UseTPStyle = False
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 0
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.CornerRadius = 5
        Me.btnPrint.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Nothing
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnPrint.Highlight = True
        Me.btnPrint.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrint.Image = My.Resources.Resources.Print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Selected = False
        Me.btnPrint.ShowBorder = False
        Me.btnPrint.ShowFocus = False
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Toggleable = False
        Me.btnPrint.UseDarkStyle = False
        Me.btnPrint.UseTPStyle = False
        '
        'btnGroups
        '
        Me.btnGroups.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnGroups.AntiAlias = False
        Me.btnGroups.AsHyperlink = False
        Me.btnGroups.AutoAdjustImageColor = True
        Me.btnGroups.BackColor = System.Drawing.Color.Transparent
        Me.btnGroups.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnGroups.ButtonAlpha = 0
        resources.ApplyResources(Me.btnGroups, "btnGroups")
        Me.btnGroups.CornerRadius = 5
        Me.btnGroups.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnGroups.DisplayMenuArrow = TTUI.Common.MenuArrow.off
        Me.btnGroups.DrawBGColor = False
        Me.btnGroups.DropDownContextMenuStrip = Me.cmnuGroups
        Me.btnGroups.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnGroups.Highlight = True
        Me.btnGroups.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnGroups.Image = My.Resources.Resources.Demographics
        Me.btnGroups.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnGroups.Name = "btnGroups"
        Me.btnGroups.Selected = False
        Me.btnGroups.ShowBorder = False
        Me.btnGroups.ShowFocus = False
        Me.btnGroups.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnGroups.Toggleable = False
        Me.btnGroups.UseDarkStyle = False
        Me.btnGroups.UseTPStyle = False
        '
        'cmnuGroups
        '
        Me.cmnuGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddGroup, Me.mnuRemoveGroup, Me.mnuEditGroup})
        Me.cmnuGroups.Name = "cmnuGroups"
        resources.ApplyResources(Me.cmnuGroups, "cmnuGroups")
        '
        'mnuAddGroup
        '
        Me.mnuAddGroup.Name = "mnuAddGroup"
        resources.ApplyResources(Me.mnuAddGroup, "mnuAddGroup")
        '
        'mnuRemoveGroup
        '
        resources.ApplyResources(Me.mnuRemoveGroup, "mnuRemoveGroup")
        Me.mnuRemoveGroup.Name = "mnuRemoveGroup"
        '
        'mnuEditGroup
        '
        resources.ApplyResources(Me.mnuEditGroup, "mnuEditGroup")
        Me.mnuEditGroup.Name = "mnuEditGroup"
        '
        'btnColumns
        '
        Me.btnColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnColumns.AntiAlias = False
        Me.btnColumns.AsHyperlink = False
        Me.btnColumns.AutoAdjustImageColor = True
        Me.btnColumns.BackColor = System.Drawing.Color.Transparent
        Me.btnColumns.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnColumns.ButtonAlpha = 0
        resources.ApplyResources(Me.btnColumns, "btnColumns")
        Me.btnColumns.CornerRadius = 5
        Me.btnColumns.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnColumns.DisplayMenuArrow = TTUI.Common.MenuArrow.off
        Me.btnColumns.DrawBGColor = False
        Me.btnColumns.DropDownContextMenuStrip = Me.cmnuColumns
        Me.btnColumns.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnColumns.Highlight = True
        Me.btnColumns.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnColumns.Image = My.Resources.Resources.Column
        Me.btnColumns.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnColumns.Name = "btnColumns"
        Me.btnColumns.Selected = False
        Me.btnColumns.ShowBorder = False
        Me.btnColumns.ShowFocus = False
        Me.btnColumns.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnColumns.Toggleable = False
        Me.btnColumns.UseDarkStyle = False
        Me.btnColumns.UseTPStyle = False
        '
        'cmnuColumns
        '
        Me.cmnuColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddColumn, Me.mnuRemoveColumn, Me.mnuRenameColumn})
        Me.cmnuColumns.Name = "cmnuColumns"
        resources.ApplyResources(Me.cmnuColumns, "cmnuColumns")
        '
        'mnuAddColumn
        '
        Me.mnuAddColumn.Name = "mnuAddColumn"
        resources.ApplyResources(Me.mnuAddColumn, "mnuAddColumn")
        '
        'mnuRemoveColumn
        '
        resources.ApplyResources(Me.mnuRemoveColumn, "mnuRemoveColumn")
        Me.mnuRemoveColumn.Name = "mnuRemoveColumn"
        '
        'mnuRenameColumn
        '
        resources.ApplyResources(Me.mnuRenameColumn, "mnuRenameColumn")
        Me.mnuRenameColumn.Name = "mnuRenameColumn"
        '
        'pnlVerticalBar
        '
        Me.pnlVerticalBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        resources.ApplyResources(Me.pnlVerticalBar, "pnlVerticalBar")
        Me.pnlVerticalBar.Name = "pnlVerticalBar"
        '
        'btnEdit
        '
        Me.btnEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnEdit.AntiAlias = False
        Me.btnEdit.AsHyperlink = False
        Me.btnEdit.AutoAdjustImageColor = True
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEdit.ButtonAlpha = 0
        resources.ApplyResources(Me.btnEdit, "btnEdit")
        Me.btnEdit.CornerRadius = 5
        Me.btnEdit.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnEdit.DisplayMenuArrow = TTUI.Common.MenuArrow.off
        Me.btnEdit.DrawBGColor = False
        Me.btnEdit.DropDownContextMenuStrip = Me.cmnuEdit
        Me.btnEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnEdit.Highlight = True
        Me.btnEdit.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEdit.Image = My.Resources.Resources.Edit
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Selected = False
        Me.btnEdit.ShowBorder = False
        Me.btnEdit.ShowFocus = False
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.Toggleable = False
        Me.btnEdit.UseDarkStyle = False
        Me.btnEdit.UseTPStyle = False
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuClear, Me.mnuSelectAll, Me.mnuFind})
        Me.cmnuEdit.Name = "cmnuEdit"
        resources.ApplyResources(Me.cmnuEdit, "cmnuEdit")
        '
        'mnuCut
        '
        Me.mnuCut.Name = "mnuCut"
        resources.ApplyResources(Me.mnuCut, "mnuCut")
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        resources.ApplyResources(Me.mnuCopy, "mnuCopy")
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        resources.ApplyResources(Me.mnuPaste, "mnuPaste")
        '
        'mnuClear
        '
        Me.mnuClear.Name = "mnuClear"
        resources.ApplyResources(Me.mnuClear, "mnuClear")
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        resources.ApplyResources(Me.mnuSelectAll, "mnuSelectAll")
        '
        'mnuFind
        '
        Me.mnuFind.Name = "mnuFind"
        resources.ApplyResources(Me.mnuFind, "mnuFind")
        '
        'lblPListName
        '
        resources.ApplyResources(Me.lblPListName, "lblPListName")
        Me.lblPListName.AutoEllipsis = True
        Me.lblPListName.ForeColor = System.Drawing.Color.Black
        Me.lblPListName.Name = "lblPListName"
        '
        'btnRows
        '
        Me.btnRows.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnRows.AntiAlias = False
        Me.btnRows.AsHyperlink = False
        Me.btnRows.AutoAdjustImageColor = True
        Me.btnRows.BackColor = System.Drawing.Color.Transparent
        Me.btnRows.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRows.ButtonAlpha = 0
        resources.ApplyResources(Me.btnRows, "btnRows")
        Me.btnRows.CornerRadius = 5
        Me.btnRows.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnRows.DisplayMenuArrow = TTUI.Common.MenuArrow.off
        Me.btnRows.DrawBGColor = False
        Me.btnRows.DropDownContextMenuStrip = Me.cmnuRows
        Me.btnRows.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnRows.Highlight = True
        Me.btnRows.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRows.Image = My.Resources.Resources.Participant
        Me.btnRows.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRows.Name = "btnRows"
        Me.btnRows.Selected = False
        Me.btnRows.ShowBorder = False
        Me.btnRows.ShowFocus = False
        Me.btnRows.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRows.Toggleable = False
        Me.btnRows.UseDarkStyle = False
        Me.btnRows.UseTPStyle = False
        '
        'cmnuRows
        '
        Me.cmnuRows.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddRow, Me.mnuRemoveRow, Me.mnuDuplicateList, Me.mnuImport, Me.mnuExport})
        Me.cmnuRows.Name = "cmnuRows"
        resources.ApplyResources(Me.cmnuRows, "cmnuRows")
        '
        'mnuAddRow
        '
        Me.mnuAddRow.Name = "mnuAddRow"
        resources.ApplyResources(Me.mnuAddRow, "mnuAddRow")
        '
        'mnuRemoveRow
        '
        Me.mnuRemoveRow.Name = "mnuRemoveRow"
        resources.ApplyResources(Me.mnuRemoveRow, "mnuRemoveRow")
        '
        'mnuDuplicateList
        '
        Me.mnuDuplicateList.Name = "mnuDuplicateList"
        resources.ApplyResources(Me.mnuDuplicateList, "mnuDuplicateList")
        '
        'mnuImport
        '
        Me.mnuImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportCSV, Me.mnuImportTXT, Me.mnuImportTemplate})
        Me.mnuImport.Name = "mnuImport"
        resources.ApplyResources(Me.mnuImport, "mnuImport")
        '
        'mnuImportCSV
        '
        Me.mnuImportCSV.Name = "mnuImportCSV"
        resources.ApplyResources(Me.mnuImportCSV, "mnuImportCSV")
        '
        'mnuImportTXT
        '
        Me.mnuImportTXT.Name = "mnuImportTXT"
        resources.ApplyResources(Me.mnuImportTXT, "mnuImportTXT")
        '
        'mnuImportTemplate
        '
        Me.mnuImportTemplate.Name = "mnuImportTemplate"
        resources.ApplyResources(Me.mnuImportTemplate, "mnuImportTemplate")
        '
        'mnuExport
        '
        Me.mnuExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportCSV, Me.mnuExportHTML, Me.mnuExportTemplate})
        Me.mnuExport.Name = "mnuExport"
        resources.ApplyResources(Me.mnuExport, "mnuExport")
        '
        'mnuExportCSV
        '
        Me.mnuExportCSV.Name = "mnuExportCSV"
        resources.ApplyResources(Me.mnuExportCSV, "mnuExportCSV")
        '
        'mnuExportHTML
        '
        Me.mnuExportHTML.Name = "mnuExportHTML"
        resources.ApplyResources(Me.mnuExportHTML, "mnuExportHTML")
        '
        'mnuExportTemplate
        '
        Me.mnuExportTemplate.Name = "mnuExportTemplate"
        resources.ApplyResources(Me.mnuExportTemplate, "mnuExportTemplate")
        '
        'cmnuRCCellMenu
        '
        Me.cmnuRCCellMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRCCut, Me.mnuRCCopy, Me.mnuRCPaste, Me.mnuRCClearCell, Me.ToolStripSeparator3, Me.mnuRCSelectAll})
        Me.cmnuRCCellMenu.Name = "mnuCellMenu"
        resources.ApplyResources(Me.cmnuRCCellMenu, "cmnuRCCellMenu")
        '
        'mnuRCCut
        '
        Me.mnuRCCut.Name = "mnuRCCut"
        resources.ApplyResources(Me.mnuRCCut, "mnuRCCut")
        '
        'mnuRCCopy
        '
        Me.mnuRCCopy.Name = "mnuRCCopy"
        resources.ApplyResources(Me.mnuRCCopy, "mnuRCCopy")
        '
        'mnuRCPaste
        '
        Me.mnuRCPaste.Name = "mnuRCPaste"
        resources.ApplyResources(Me.mnuRCPaste, "mnuRCPaste")
        '
        'mnuRCClearCell
        '
        Me.mnuRCClearCell.Name = "mnuRCClearCell"
        resources.ApplyResources(Me.mnuRCClearCell, "mnuRCClearCell")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'mnuRCSelectAll
        '
        Me.mnuRCSelectAll.Name = "mnuRCSelectAll"
        resources.ApplyResources(Me.mnuRCSelectAll, "mnuRCSelectAll")
        '
        'cmnuRCColumnMenu
        '
        Me.cmnuRCColumnMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRCAdd, Me.mnuRCRemove, Me.mnuRCEditRename, Me.ToolStripSeparator2, Me.mnuRCClearColumn, Me.mnuRCSort, Me.ToolStripSeparator1, Me.mnuRCViewColumns})
        Me.cmnuRCColumnMenu.Name = "mnuColumnMenu"
        resources.ApplyResources(Me.cmnuRCColumnMenu, "cmnuRCColumnMenu")
        '
        'mnuRCAdd
        '
        Me.mnuRCAdd.Name = "mnuRCAdd"
        resources.ApplyResources(Me.mnuRCAdd, "mnuRCAdd")
        '
        'mnuRCRemove
        '
        Me.mnuRCRemove.Name = "mnuRCRemove"
        resources.ApplyResources(Me.mnuRCRemove, "mnuRCRemove")
        '
        'mnuRCEditRename
        '
        Me.mnuRCEditRename.Name = "mnuRCEditRename"
        resources.ApplyResources(Me.mnuRCEditRename, "mnuRCEditRename")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnuRCClearColumn
        '
        Me.mnuRCClearColumn.Name = "mnuRCClearColumn"
        resources.ApplyResources(Me.mnuRCClearColumn, "mnuRCClearColumn")
        '
        'mnuRCSort
        '
        Me.mnuRCSort.Name = "mnuRCSort"
        resources.ApplyResources(Me.mnuRCSort, "mnuRCSort")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuRCViewColumns
        '
        Me.mnuRCViewColumns.Name = "mnuRCViewColumns"
        resources.ApplyResources(Me.mnuRCViewColumns, "mnuRCViewColumns")
        '
        'ofdPList
        '
        Me.ofdPList.FileName = "OpenFileDialog1"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.pbCaution)
        Me.pnlFooter.Controls.Add(Me.lblWarning)
        Me.pnlFooter.Controls.Add(Me.btnSaveClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlFooter, "pnlFooter")
        Me.pnlFooter.Name = "pnlFooter"
        '
        'pbCaution
        '
        resources.ApplyResources(Me.pbCaution, "pbCaution")
        Me.pbCaution.Image = My.Resources.Resources.Caution_icon32
        Me.pbCaution.Name = "pbCaution"
        Me.pbCaution.TabStop = False
        '
        'lblWarning
        '
        resources.ApplyResources(Me.lblWarning, "lblWarning")
        Me.lblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblWarning.Name = "lblWarning"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveClose, "btnSaveClose")
        Me.btnSaveClose.AntiAlias = False
        Me.btnSaveClose.AsHyperlink = False
        Me.btnSaveClose.AutoAdjustImageColor = True
        Me.btnSaveClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSaveClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveClose.ButtonAlpha = 255
        Me.btnSaveClose.CornerRadius = 7
        Me.btnSaveClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnSaveClose.DrawBGColor = False
        Me.btnSaveClose.DropDownContextMenuStrip = Nothing
        Me.btnSaveClose.ForeColor = System.Drawing.Color.Black
        Me.btnSaveClose.Highlight = True
        Me.btnSaveClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveClose.Image = Nothing
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Selected = False
        Me.btnSaveClose.ShowFocus = True
        Me.btnSaveClose.Toggleable = False
        Me.btnSaveClose.UseDarkStyle = False
        Me.btnSaveClose.UseTPStyle = True
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'pnlHeader2
        '
        Me.pnlHeader2.Controls.Add(Me.Panel1)
        Me.pnlHeader2.Controls.Add(Me.lblPListName2)
        resources.ApplyResources(Me.pnlHeader2, "pnlHeader2")
        Me.pnlHeader2.Name = "pnlHeader2"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.btnRows2)
        Me.Panel1.Controls.Add(Me.btnColumns2)
        Me.Panel1.Controls.Add(Me.btnGroups2)
        Me.Panel1.Controls.Add(Me.btnEdit2)
        Me.Panel1.Controls.Add(Me.btnPrint2)
        Me.Panel1.Name = "Panel1"
        '
        'btnPrint2
        '
        resources.ApplyResources(Me.btnPrint2, "btnPrint2")
        Me.btnPrint2.ButtonStyle = TurningControls.TurningButtonStyle.Silver
        Me.btnPrint2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrint2.Icon = TurningControls.TurningIcon.TurningIconEnum.FileEdit
        Me.btnPrint2.Name = "btnPrint2"
        Me.btnPrint2.UseVisualStyleBackColor = True
        '
        'btnEdit2
        '
        resources.ApplyResources(Me.btnEdit2, "btnEdit2")
        Me.btnEdit2.ButtonStyle = TurningControls.TurningButtonStyle.Silver
        Me.btnEdit2.ContextMenuStrip = Me.cmnuEdit
        Me.btnEdit2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnEdit2.Icon = TurningControls.TurningIcon.TurningIconEnum.ReorderCategories
        Me.btnEdit2.Name = "btnEdit2"
        Me.btnEdit2.UseVisualStyleBackColor = True
        '
        'btnGroups2
        '
        resources.ApplyResources(Me.btnGroups2, "btnGroups2")
        Me.btnGroups2.ButtonStyle = TurningControls.TurningButtonStyle.Silver
        Me.btnGroups2.ContextMenuStrip = Me.cmnuGroups
        Me.btnGroups2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnGroups2.Icon = TurningControls.TurningIcon.TurningIconEnum.Patient
        Me.btnGroups2.Name = "btnGroups2"
        Me.btnGroups2.UseVisualStyleBackColor = True
        '
        'btnColumns2
        '
        resources.ApplyResources(Me.btnColumns2, "btnColumns2")
        Me.btnColumns2.ButtonStyle = TurningControls.TurningButtonStyle.Silver
        Me.btnColumns2.ContextMenuStrip = Me.cmnuColumns
        Me.btnColumns2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnColumns2.Icon = TurningControls.TurningIcon.TurningIconEnum.Accounting
        Me.btnColumns2.Name = "btnColumns2"
        Me.btnColumns2.UseVisualStyleBackColor = True
        '
        'btnRows2
        '
        resources.ApplyResources(Me.btnRows2, "btnRows2")
        Me.btnRows2.ButtonStyle = TurningControls.TurningButtonStyle.Silver
        Me.btnRows2.ContextMenuStrip = Me.cmnuRows
        Me.btnRows2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnRows2.Icon = TurningControls.TurningIcon.TurningIconEnum.PatientSetup
        Me.btnRows2.Name = "btnRows2"
        Me.btnRows2.UseVisualStyleBackColor = True
        '
        'lblPListName2
        '
        resources.ApplyResources(Me.lblPListName2, "lblPListName2")
        Me.lblPListName2.Name = "lblPListName2"
        '
        'pnlFooter2
        '
        Me.pnlFooter2.Controls.Add(Me.lblWarning2)
        Me.pnlFooter2.Controls.Add(Me.btnSaveClose2)
        Me.pnlFooter2.Controls.Add(Me.btnCancel2)
        resources.ApplyResources(Me.pnlFooter2, "pnlFooter2")
        Me.pnlFooter2.Name = "pnlFooter2"
        '
        'lblWarning2
        '
        Me.lblWarning2.AlertStyle = TurningControls.TurningAlertStyle.Warning
        resources.ApplyResources(Me.lblWarning2, "lblWarning2")
        Me.lblWarning2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblWarning2.Icon = TurningControls.TurningIcon.TurningIconEnum.Warning
        Me.lblWarning2.Name = "lblWarning2"
        '
        'btnSaveClose2
        '
        resources.ApplyResources(Me.btnSaveClose2, "btnSaveClose2")
        Me.btnSaveClose2.ButtonStyle = TurningControls.TurningButtonStyle.Glass
        Me.btnSaveClose2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnSaveClose2.Icon = TurningControls.TurningIcon.TurningIconEnum.Save
        Me.btnSaveClose2.Name = "btnSaveClose2"
        Me.btnSaveClose2.UseVisualStyleBackColor = True
        '
        'btnCancel2
        '
        resources.ApplyResources(Me.btnCancel2, "btnCancel2")
        Me.btnCancel2.ButtonStyle = TurningControls.TurningButtonStyle.Glass
        Me.btnCancel2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnCancel2.Icon = TurningControls.TurningIcon.TurningIconEnum.Save
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.UseVisualStyleBackColor = True
        '
        'TtDataGridView1
        '
        Me.TtDataGridView1.AllowDrop = True
        Me.TtDataGridView1.AllowRowDragging = False
        Me.TtDataGridView1.AllowUserToDeleteRows = False
        Me.TtDataGridView1.AllowUserToOrderColumns = True
        Me.TtDataGridView1.AllowUserToResizeRows = False
        resources.ApplyResources(Me.TtDataGridView1, "TtDataGridView1")
        Me.TtDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.TtDataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TtDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TtDataGridView1.Name = "TtDataGridView1"
        Me.TtDataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.TtDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'TTParticipantEditor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlFooter2)
        Me.Controls.Add(Me.pnlHeader2)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.TtDataGridView1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TTParticipantEditor"
        Me.pnlHeader.ResumeLayout(False)
        Me.cmnuGroups.ResumeLayout(False)
        Me.cmnuColumns.ResumeLayout(False)
        Me.cmnuEdit.ResumeLayout(False)
        Me.cmnuRows.ResumeLayout(False)
        Me.cmnuRCCellMenu.ResumeLayout(False)
        Me.cmnuRCColumnMenu.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        CType(Me.pbCaution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlFooter2.ResumeLayout(False)
        CType(Me.TtDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
