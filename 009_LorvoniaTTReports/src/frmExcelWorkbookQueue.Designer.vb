<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcelWorkbookQueue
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcelWorkbookQueue))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblAddReports = New System.Windows.Forms.Label()
        Me.QueueRightClickContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportExportInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnDown = New TTUI.TTButton()
        Me.btnUp = New TTUI.TTButton()
        Me.dgvWorkbookQueue = New TTUI.TTDataGridView()
        Me.RowNumberDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnClose = New TTUI.TTButton()
        Me.btnExportWorkbook = New TTUI.TTButton()
        Me.btnRemove = New TTUI.TTButton()
        Me.QueueRightClickContextMenuStrip.SuspendLayout()
        CType(Me.ReportExportInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWorkbookQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAddReports
        '
        resources.ApplyResources(Me.lblAddReports, "lblAddReports")
        Me.lblAddReports.Name = "lblAddReports"
        '
        'QueueRightClickContextMenuStrip
        '
        Me.QueueRightClickContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem, Me.RenameToolStripMenuItem})
        Me.QueueRightClickContextMenuStrip.Name = "QueueRightClickContextMenuStrip"
        resources.ApplyResources(Me.QueueRightClickContextMenuStrip, "QueueRightClickContextMenuStrip")
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        resources.ApplyResources(Me.RemoveToolStripMenuItem, "RemoveToolStripMenuItem")
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        resources.ApplyResources(Me.RenameToolStripMenuItem, "RenameToolStripMenuItem")
        '
        'ReportExportInfoBindingSource
        '
        Me.ReportExportInfoBindingSource.DataSource = GetType(TTJavaLibrary.ExcelSheetExportData)
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDown.AntiAlias = False
        Me.btnDown.AsHyperlink = False
        Me.btnDown.AutoAdjustImageColor = True
        Me.btnDown.BackColor = System.Drawing.Color.Transparent
        Me.btnDown.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.ButtonAlpha = 0
        Me.btnDown.CornerRadius = 5
        Me.btnDown.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnDown.DrawBGColor = False
        Me.btnDown.DropDownContextMenuStrip = Nothing
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnDown.Highlight = True
        Me.btnDown.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDown.Image = My.Resources.Resources.DownArrow
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Selected = False
        Me.btnDown.ShowFocus = True
        Me.btnDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDown.Toggleable = False
        Me.btnDown.UseDarkStyle = False
        Me.btnDown.UseTPStyle = False
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnUp.AntiAlias = False
        Me.btnUp.AsHyperlink = False
        Me.btnUp.AutoAdjustImageColor = True
        Me.btnUp.BackColor = System.Drawing.Color.Transparent
        Me.btnUp.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.ButtonAlpha = 0
        Me.btnUp.CornerRadius = 5
        Me.btnUp.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnUp.DrawBGColor = False
        Me.btnUp.DropDownContextMenuStrip = Nothing
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnUp.Highlight = True
        Me.btnUp.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnUp.Image = My.Resources.Resources.UpArrow
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Selected = False
        Me.btnUp.ShowFocus = True
        Me.btnUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUp.Toggleable = False
        Me.btnUp.UseDarkStyle = False
        Me.btnUp.UseTPStyle = False
        '
        'dgvWorkbookQueue
        '
        resources.ApplyResources(Me.dgvWorkbookQueue, "dgvWorkbookQueue")
        Me.dgvWorkbookQueue.AllowDrop = True
        Me.dgvWorkbookQueue.AllowRowDragging = True
        Me.dgvWorkbookQueue.AllowUserToAddRows = False
        Me.dgvWorkbookQueue.AllowUserToResizeColumns = False
        Me.dgvWorkbookQueue.AllowUserToResizeRows = False
        Me.dgvWorkbookQueue.AutoGenerateColumns = False
        Me.dgvWorkbookQueue.BackgroundColor = System.Drawing.Color.White
        Me.dgvWorkbookQueue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvWorkbookQueue.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvWorkbookQueue.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvWorkbookQueue.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvWorkbookQueue.ColumnHeadersVisible = False
        Me.dgvWorkbookQueue.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RowNumberDataGridViewTextBoxColumn, Me.NameDataGridViewTextBoxColumn})
        Me.dgvWorkbookQueue.DataSource = Me.ReportExportInfoBindingSource
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvWorkbookQueue.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvWorkbookQueue.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvWorkbookQueue.Name = "dgvWorkbookQueue"
        Me.dgvWorkbookQueue.RowHeadersVisible = False
        Me.dgvWorkbookQueue.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'RowNumberDataGridViewTextBoxColumn
        '
        Me.RowNumberDataGridViewTextBoxColumn.ContextMenuStrip = Me.QueueRightClickContextMenuStrip
        Me.RowNumberDataGridViewTextBoxColumn.FillWeight = 20.30457!
        resources.ApplyResources(Me.RowNumberDataGridViewTextBoxColumn, "RowNumberDataGridViewTextBoxColumn")
        Me.RowNumberDataGridViewTextBoxColumn.Name = "RowNumberDataGridViewTextBoxColumn"
        Me.RowNumberDataGridViewTextBoxColumn.ReadOnly = True
        Me.RowNumberDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NameDataGridViewTextBoxColumn
        '
        Me.NameDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameDataGridViewTextBoxColumn.ContextMenuStrip = Me.QueueRightClickContextMenuStrip
        Me.NameDataGridViewTextBoxColumn.DataPropertyName = "Name"
        Me.NameDataGridViewTextBoxColumn.FillWeight = 179.6954!
        resources.ApplyResources(Me.NameDataGridViewTextBoxColumn, "NameDataGridViewTextBoxColumn")
        Me.NameDataGridViewTextBoxColumn.MaxInputLength = 31
        Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
        Me.NameDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.AntiAlias = False
        Me.btnClose.AsHyperlink = False
        Me.btnClose.AutoAdjustImageColor = True
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.ButtonAlpha = 255
        Me.btnClose.CornerRadius = 7
        Me.btnClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnClose.DrawBGColor = False
        Me.btnClose.DropDownContextMenuStrip = Nothing
        Me.btnClose.Highlight = True
        Me.btnClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnClose.Image = Nothing
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Selected = False
        Me.btnClose.ShowFocus = True
        Me.btnClose.Toggleable = False
        Me.btnClose.UseDarkStyle = False
        Me.btnClose.UseTPStyle = True
        '
        'btnExportWorkbook
        '
        Me.btnExportWorkbook.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnExportWorkbook, "btnExportWorkbook")
        Me.btnExportWorkbook.AntiAlias = False
        Me.btnExportWorkbook.AsHyperlink = False
        Me.btnExportWorkbook.AutoAdjustImageColor = True
        Me.btnExportWorkbook.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnExportWorkbook.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExportWorkbook.ButtonAlpha = 255
        Me.btnExportWorkbook.CornerRadius = 7
        Me.btnExportWorkbook.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnExportWorkbook.DrawBGColor = False
        Me.btnExportWorkbook.DropDownContextMenuStrip = Nothing
        Me.btnExportWorkbook.Highlight = True
        Me.btnExportWorkbook.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnExportWorkbook.Image = Nothing
        Me.btnExportWorkbook.Name = "btnExportWorkbook"
        Me.btnExportWorkbook.Selected = False
        Me.btnExportWorkbook.ShowFocus = True
        Me.btnExportWorkbook.Toggleable = False
        Me.btnExportWorkbook.UseDarkStyle = False
        Me.btnExportWorkbook.UseTPStyle = True
        '
        'btnRemove
        '
        Me.btnRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.AntiAlias = False
        Me.btnRemove.AsHyperlink = False
        Me.btnRemove.AutoAdjustImageColor = True
        Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRemove.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.ButtonAlpha = 255
        Me.btnRemove.CornerRadius = 7
        Me.btnRemove.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnRemove.DrawBGColor = False
        Me.btnRemove.DropDownContextMenuStrip = Nothing
        Me.btnRemove.Highlight = True
        Me.btnRemove.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemove.Image = Nothing
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Selected = False
        Me.btnRemove.ShowFocus = True
        Me.btnRemove.Toggleable = False
        Me.btnRemove.UseDarkStyle = False
        Me.btnRemove.UseTPStyle = True
        '
        'frmExcelWorkbookQueue
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.dgvWorkbookQueue)
        Me.Controls.Add(Me.lblAddReports)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExportWorkbook)
        Me.Controls.Add(Me.btnRemove)
        Me.Name = "frmExcelWorkbookQueue"
        Me.ShowIcon = False
        Me.QueueRightClickContextMenuStrip.ResumeLayout(False)
        CType(Me.ReportExportInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWorkbookQueue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnRemove As TTUI.TTButton
    Friend WithEvents btnExportWorkbook As TTUI.TTButton
    Friend WithEvents btnClose As TTUI.TTButton
    Friend WithEvents lblAddReports As Label
    Friend WithEvents dgvWorkbookQueue As TTUI.TTDataGridView
    Friend WithEvents btnDown As TTUI.TTButton
    Friend WithEvents btnUp As TTUI.TTButton
    Friend WithEvents ReportExportInfoBindingSource As BindingSource
    Friend WithEvents lblDescription As Label
    Friend WithEvents QueueRightClickContextMenuStrip As ContextMenuStrip
    Friend WithEvents RemoveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RowNumberDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents NameDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
End Class
