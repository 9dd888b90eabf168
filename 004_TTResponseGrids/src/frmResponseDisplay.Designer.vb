<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResponseDisplay
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResponseDisplay))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlOptionsPanel = New System.Windows.Forms.Panel()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.btnFontDecrease = New System.Windows.Forms.Button()
        Me.btnFontIncrease = New System.Windows.Forms.Button()
        Me.lblSorting = New System.Windows.Forms.Label()
        Me.cboSortType = New System.Windows.Forms.ComboBox()
        Me.btnDisplayTypeToggle = New TTUI.TTButton()
        Me.pnlCenterDrawer = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDrawerToggle = New TTUI.TTButton()
        Me.dgvParticipantGrid = New TTUI.TTDataGridView()
        Me.tipRollCallTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlOptionsPanel.SuspendLayout()
        Me.pnlCenterDrawer.SuspendLayout()
        CType(Me.dgvParticipantGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlOptionsPanel
        '
        Me.pnlOptionsPanel.Controls.Add(Me.lblFontSize)
        Me.pnlOptionsPanel.Controls.Add(Me.btnFontDecrease)
        Me.pnlOptionsPanel.Controls.Add(Me.btnFontIncrease)
        Me.pnlOptionsPanel.Controls.Add(Me.lblSorting)
        Me.pnlOptionsPanel.Controls.Add(Me.cboSortType)
        Me.pnlOptionsPanel.Controls.Add(Me.btnDisplayTypeToggle)
        Me.pnlOptionsPanel.Controls.Add(Me.pnlCenterDrawer)
        resources.ApplyResources(Me.pnlOptionsPanel, "pnlOptionsPanel")
        Me.pnlOptionsPanel.Name = "pnlOptionsPanel"
        '
        'lblFontSize
        '
        resources.ApplyResources(Me.lblFontSize, "lblFontSize")
        Me.lblFontSize.Name = "lblFontSize"
        '
        'btnFontDecrease
        '
        resources.ApplyResources(Me.btnFontDecrease, "btnFontDecrease")
        Me.btnFontDecrease.Name = "btnFontDecrease"
        Me.tipRollCallTips.SetToolTip(Me.btnFontDecrease, resources.GetString("btnFontDecrease.ToolTip"))
        Me.btnFontDecrease.UseVisualStyleBackColor = True
        '
        'btnFontIncrease
        '
        resources.ApplyResources(Me.btnFontIncrease, "btnFontIncrease")
        Me.btnFontIncrease.Name = "btnFontIncrease"
        Me.tipRollCallTips.SetToolTip(Me.btnFontIncrease, resources.GetString("btnFontIncrease.ToolTip"))
        Me.btnFontIncrease.UseVisualStyleBackColor = True
        '
        'lblSorting
        '
        resources.ApplyResources(Me.lblSorting, "lblSorting")
        Me.lblSorting.Name = "lblSorting"
        '
        'cboSortType
        '
        resources.ApplyResources(Me.cboSortType, "cboSortType")
        Me.cboSortType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortType.FormattingEnabled = True
        Me.cboSortType.Items.AddRange(New Object() {resources.GetString("cboSortType.Items"), resources.GetString("cboSortType.Items1")})
        Me.cboSortType.Name = "cboSortType"
        '
        'btnDisplayTypeToggle
        '
        resources.ApplyResources(Me.btnDisplayTypeToggle, "btnDisplayTypeToggle")
        Me.btnDisplayTypeToggle.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisplayTypeToggle.AntiAlias = False
        Me.btnDisplayTypeToggle.AsHyperlink = False
        Me.btnDisplayTypeToggle.AutoAdjustImageColor = True
        Me.btnDisplayTypeToggle.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDisplayTypeToggle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDisplayTypeToggle.ButtonAlpha = 255
        Me.btnDisplayTypeToggle.CornerRadius = 7
        Me.btnDisplayTypeToggle.DefaultImageColor = TTUI.Common.DefaultImageColor.Teal
        Me.btnDisplayTypeToggle.DrawBGColor = False
        Me.btnDisplayTypeToggle.DropDownContextMenuStrip = Nothing
        Me.btnDisplayTypeToggle.Highlight = True
        Me.btnDisplayTypeToggle.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDisplayTypeToggle.Image = My.Resources.Resources.toggleresponse_32x32
        Me.btnDisplayTypeToggle.Name = "btnDisplayTypeToggle"
        Me.btnDisplayTypeToggle.Selected = False
        Me.btnDisplayTypeToggle.ShowFocus = True
        Me.btnDisplayTypeToggle.Toggleable = False
        Me.tipRollCallTips.SetToolTip(Me.btnDisplayTypeToggle, resources.GetString("btnDisplayTypeToggle.ToolTip"))
        Me.btnDisplayTypeToggle.UseDarkStyle = False
        Me.btnDisplayTypeToggle.UseTPStyle = True
        '
        'pnlCenterDrawer
        '
        resources.ApplyResources(Me.pnlCenterDrawer, "pnlCenterDrawer")
        Me.pnlCenterDrawer.Controls.Add(Me.btnDrawerToggle, 0, 0)
        Me.pnlCenterDrawer.Name = "pnlCenterDrawer"
        '
        'btnDrawerToggle
        '
        resources.ApplyResources(Me.btnDrawerToggle, "btnDrawerToggle")
        Me.btnDrawerToggle.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDrawerToggle.AntiAlias = False
        Me.btnDrawerToggle.AsHyperlink = False
        Me.btnDrawerToggle.AutoAdjustImageColor = True
        Me.btnDrawerToggle.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDrawerToggle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDrawerToggle.ButtonAlpha = 255
        Me.btnDrawerToggle.CornerRadius = 7
        Me.btnDrawerToggle.DefaultImageColor = TTUI.Common.DefaultImageColor.Teal
        Me.btnDrawerToggle.DrawBGColor = False
        Me.btnDrawerToggle.DropDownContextMenuStrip = Nothing
        Me.btnDrawerToggle.Highlight = True
        Me.btnDrawerToggle.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDrawerToggle.Image = CType(resources.GetObject("btnDrawerToggle.Image"), System.Drawing.Image)
        Me.btnDrawerToggle.Name = "btnDrawerToggle"
        Me.btnDrawerToggle.Selected = False
        Me.btnDrawerToggle.ShowFocus = True
        Me.btnDrawerToggle.Toggleable = False
        Me.btnDrawerToggle.UseDarkStyle = False
        Me.btnDrawerToggle.UseTPStyle = True
        '
        'dgvParticipantGrid
        '
        Me.dgvParticipantGrid.AllowRowDragging = False
        Me.dgvParticipantGrid.AllowUserToAddRows = False
        Me.dgvParticipantGrid.AllowUserToDeleteRows = False
        Me.dgvParticipantGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.NullValue = Nothing
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvParticipantGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvParticipantGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Format = "D16"
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvParticipantGrid.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvParticipantGrid, "dgvParticipantGrid")
        Me.dgvParticipantGrid.Name = "dgvParticipantGrid"
        Me.dgvParticipantGrid.ReadOnly = True
        Me.dgvParticipantGrid.RowHeadersVisible = False
        Me.dgvParticipantGrid.ShowCellErrors = False
        Me.dgvParticipantGrid.ShowRowErrors = False
        '
        'frmResponseDisplay
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.dgvParticipantGrid)
        Me.Controls.Add(Me.pnlOptionsPanel)
        Me.Name = "frmResponseDisplay"
        Me.TopMost = True
        Me.pnlOptionsPanel.ResumeLayout(False)
        Me.pnlOptionsPanel.PerformLayout()
        Me.pnlCenterDrawer.ResumeLayout(False)
        CType(Me.dgvParticipantGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlOptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents btnDrawerToggle As TTUI.TTButton
    Friend WithEvents cboSortType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSorting As System.Windows.Forms.Label
    Friend WithEvents dgvParticipantGrid As TTUI.TTDataGridView
    Friend WithEvents pnlCenterDrawer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnFontDecrease As System.Windows.Forms.Button
    Friend WithEvents btnFontIncrease As System.Windows.Forms.Button
    Friend WithEvents btnDisplayTypeToggle As TTUI.TTButton
    Friend WithEvents tipRollCallTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblFontSize As Label
End Class
