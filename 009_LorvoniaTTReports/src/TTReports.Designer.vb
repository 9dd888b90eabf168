<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTReports
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTReports))
        Me.cboAvailableReports = New System.Windows.Forms.ComboBox()
        Me.lblReportType = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnPrint = New Global.TTUI.TTButton()
        Me.cmnuPrint = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnData = New Global.TTUI.TTButton()
        Me.cmnuExport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHtml = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewExcelWorkbookQueueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cboVersions = New System.Windows.Forms.ComboBox()
        Me.pnlUI2 = New System.Windows.Forms.Panel()
        Me.btnPrint2 = New TurningControls.StandardButton()
        Me.btnExport2 = New TurningControls.StandardButton()
        Me.oBrowser = New Global.TTUI.TTBrowser()
        Me.cmnuReportOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sessionInfoBrowser = New Global.TTUI.TTBrowser()
        Me.pnlRight = New Global.TTUI.TTGradientPanel()
        Me.btnFind = New Global.TTUI.TTButton()
        Me.btnClose = New Global.TTUI.TTButton()
        Me.lblZoom = New System.Windows.Forms.Label()
        Me.lblOptions = New System.Windows.Forms.Label()
        Me.cboZoom = New System.Windows.Forms.ComboBox()
        Me.pnlReportOptions = New System.Windows.Forms.Panel()
        Me.pnlTop.SuspendLayout()
        Me.cmnuPrint.SuspendLayout()
        Me.cmnuExport.SuspendLayout()
        Me.pnlUI2.SuspendLayout()
        Me.cmnuReportOptions.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboAvailableReports
        '
        resources.ApplyResources(Me.cboAvailableReports, "cboAvailableReports")
        Me.cboAvailableReports.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAvailableReports.FormattingEnabled = True
        Me.cboAvailableReports.Name = "cboAvailableReports"
        '
        'lblReportType
        '
        resources.ApplyResources(Me.lblReportType, "lblReportType")
        Me.lblReportType.BackColor = System.Drawing.Color.White
        Me.lblReportType.Name = "lblReportType"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.btnPrint)
        Me.pnlTop.Controls.Add(Me.btnData)
        Me.pnlTop.Controls.Add(Me.cboVersions)
        Me.pnlTop.Controls.Add(Me.cboAvailableReports)
        Me.pnlTop.Controls.Add(Me.pnlUI2)
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 0
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.CornerRadius = 5
        Me.btnPrint.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Themed
        Me.btnPrint.DisplayMenuArrow = Global.TTUI.Common.MenuArrow.Visible
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Me.cmnuPrint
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
        'cmnuPrint
        '
        Me.cmnuPrint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPreview, Me.mnuPrint})
        Me.cmnuPrint.Name = "cmnuPrint"
        resources.ApplyResources(Me.cmnuPrint, "cmnuPrint")
        '
        'mnuPreview
        '
        Me.mnuPreview.Name = "mnuPreview"
        resources.ApplyResources(Me.mnuPreview, "mnuPreview")
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        resources.ApplyResources(Me.mnuPrint, "mnuPrint")
        '
        'btnData
        '
        Me.btnData.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonMenu
        Me.btnData.AntiAlias = False
        Me.btnData.AsHyperlink = False
        Me.btnData.AutoAdjustImageColor = True
        Me.btnData.BackColor = System.Drawing.Color.Transparent
        Me.btnData.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnData.ButtonAlpha = 0
        resources.ApplyResources(Me.btnData, "btnData")
        Me.btnData.CornerRadius = 5
        Me.btnData.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Themed
        Me.btnData.DisplayMenuArrow = Global.TTUI.Common.MenuArrow.Visible
        Me.btnData.DrawBGColor = False
        Me.btnData.DropDownContextMenuStrip = Me.cmnuExport
        Me.btnData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnData.Highlight = True
        Me.btnData.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnData.Image = My.Resources.Resources.Export_32
        Me.btnData.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnData.Name = "btnData"
        Me.btnData.Selected = False
        Me.btnData.ShowBorder = False
        Me.btnData.ShowFocus = False
        Me.btnData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnData.Toggleable = False
        Me.btnData.UseDarkStyle = False
        Me.btnData.UseTPStyle = False
        '
        'cmnuExport
        '
        Me.cmnuExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVToolStripMenuItem, Me.ExcelToolStripMenuItem, Me.mnuHtml, Me.ToolStripSeparator1, Me.ViewExcelWorkbookQueueToolStripMenuItem})
        Me.cmnuExport.Name = "cmnuExport"
        resources.ApplyResources(Me.cmnuExport, "cmnuExport")
        '
        'CSVToolStripMenuItem
        '
        Me.CSVToolStripMenuItem.Name = "CSVToolStripMenuItem"
        resources.ApplyResources(Me.CSVToolStripMenuItem, "CSVToolStripMenuItem")
        '
        'ExcelToolStripMenuItem
        '
        Me.ExcelToolStripMenuItem.Name = "ExcelToolStripMenuItem"
        resources.ApplyResources(Me.ExcelToolStripMenuItem, "ExcelToolStripMenuItem")
        '
        'mnuHtml
        '
        Me.mnuHtml.Name = "mnuHtml"
        resources.ApplyResources(Me.mnuHtml, "mnuHtml")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ViewExcelWorkbookQueueToolStripMenuItem
        '
        Me.ViewExcelWorkbookQueueToolStripMenuItem.Name = "ViewExcelWorkbookQueueToolStripMenuItem"
        resources.ApplyResources(Me.ViewExcelWorkbookQueueToolStripMenuItem, "ViewExcelWorkbookQueueToolStripMenuItem")
        '
        'cboVersions
        '
        resources.ApplyResources(Me.cboVersions, "cboVersions")
        Me.cboVersions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersions.FormattingEnabled = True
        Me.cboVersions.Name = "cboVersions"
        '
        'pnlUI2
        '
        Me.pnlUI2.Controls.Add(Me.btnPrint2)
        Me.pnlUI2.Controls.Add(Me.btnExport2)
        resources.ApplyResources(Me.pnlUI2, "pnlUI2")
        Me.pnlUI2.Name = "pnlUI2"
        '
        'btnPrint2
        '
        resources.ApplyResources(Me.btnPrint2, "btnPrint2")
        Me.btnPrint2.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint2.ButtonStyle = TurningControls.TurningButtonStyle.Transparent
        Me.btnPrint2.ContextMenuStrip = Me.cmnuPrint
        Me.btnPrint2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrint2.Icon = TurningControls.TurningIcon.TurningIconEnum.Printer
        Me.btnPrint2.Name = "btnPrint2"
        Me.btnPrint2.UseVisualStyleBackColor = False
        '
        'btnExport2
        '
        resources.ApplyResources(Me.btnExport2, "btnExport2")
        Me.btnExport2.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport2.ButtonStyle = TurningControls.TurningButtonStyle.Transparent
        Me.btnExport2.ContextMenuStrip = Me.cmnuExport
        Me.btnExport2.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnExport2.Icon = TurningControls.TurningIcon.TurningIconEnum.Excel_Reports
        Me.btnExport2.Name = "btnExport2"
        Me.btnExport2.UseVisualStyleBackColor = False
        '
        'oBrowser
        '
        Me.oBrowser.AllowWebBrowserDrop = False
        Me.oBrowser.ContextMenuStrip = Me.cmnuReportOptions
        resources.ApplyResources(Me.oBrowser, "oBrowser")
        Me.oBrowser.IsWebBrowserContextMenuEnabled = False
        Me.oBrowser.Name = "oBrowser"
        Me.oBrowser.WebBrowserShortcutsEnabled = False
        '
        'cmnuReportOptions
        '
        Me.cmnuReportOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.cmnuReportOptions.Name = "cmnuReportOptions"
        resources.ApplyResources(Me.cmnuReportOptions, "cmnuReportOptions")
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        resources.ApplyResources(Me.CopyToolStripMenuItem, "CopyToolStripMenuItem")
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
        '
        'sessionInfoBrowser
        '
        Me.sessionInfoBrowser.AllowWebBrowserDrop = False
        Me.sessionInfoBrowser.ContextMenuStrip = Me.cmnuReportOptions
        resources.ApplyResources(Me.sessionInfoBrowser, "sessionInfoBrowser")
        Me.sessionInfoBrowser.IsWebBrowserContextMenuEnabled = False
        Me.sessionInfoBrowser.Name = "sessionInfoBrowser"
        Me.sessionInfoBrowser.ScrollBarsEnabled = False
        Me.sessionInfoBrowser.WebBrowserShortcutsEnabled = False
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRight.Blend = False
        Me.pnlRight.BlendFactors = New Single() {0!, 0.3!, 0.7!, 1.0!}
        Me.pnlRight.BlendPositions = New Single() {0!, 0.5!, 0.5!, 1.0!}
        Me.pnlRight.Border = True
        Me.pnlRight.BorderColor = System.Drawing.Color.Black
        Me.pnlRight.BorderEdges = New Boolean() {True, False, True, True}
        Me.pnlRight.BorderThickness = 1
        Me.pnlRight.Color1 = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.pnlRight.Color2 = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.pnlRight.Controls.Add(Me.btnFind)
        Me.pnlRight.Controls.Add(Me.btnClose)
        Me.pnlRight.Controls.Add(Me.lblZoom)
        Me.pnlRight.Controls.Add(Me.lblOptions)
        Me.pnlRight.Controls.Add(Me.cboZoom)
        Me.pnlRight.Controls.Add(Me.pnlReportOptions)
        resources.ApplyResources(Me.pnlRight, "pnlRight")
        Me.pnlRight.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Radius = 0
        Me.pnlRight.UseGradient = True
        '
        'btnFind
        '
        Me.btnFind.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFind.AntiAlias = False
        Me.btnFind.AsHyperlink = False
        Me.btnFind.AutoAdjustImageColor = True
        Me.btnFind.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnFind.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFind.ButtonAlpha = 255
        resources.ApplyResources(Me.btnFind, "btnFind")
        Me.btnFind.CornerRadius = 7
        Me.btnFind.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Themed
        Me.btnFind.DrawBGColor = False
        Me.btnFind.DropDownContextMenuStrip = Nothing
        Me.btnFind.ForeColor = System.Drawing.Color.Black
        Me.btnFind.Highlight = True
        Me.btnFind.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnFind.Image = Nothing
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Selected = False
        Me.btnFind.ShowFocus = True
        Me.btnFind.Toggleable = False
        Me.btnFind.UseDarkStyle = False
        Me.btnFind.UseTPStyle = True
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
        Me.btnClose.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Themed
        Me.btnClose.DrawBGColor = False
        Me.btnClose.DropDownContextMenuStrip = Nothing
        Me.btnClose.ForeColor = System.Drawing.Color.Black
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
        'lblZoom
        '
        resources.ApplyResources(Me.lblZoom, "lblZoom")
        Me.lblZoom.Name = "lblZoom"
        '
        'lblOptions
        '
        resources.ApplyResources(Me.lblOptions, "lblOptions")
        Me.lblOptions.Name = "lblOptions"
        '
        'cboZoom
        '
        resources.ApplyResources(Me.cboZoom, "cboZoom")
        Me.cboZoom.FormattingEnabled = True
        Me.cboZoom.Items.AddRange(New Object() {resources.GetString("cboZoom.Items"), resources.GetString("cboZoom.Items1"), resources.GetString("cboZoom.Items2"), resources.GetString("cboZoom.Items3"), resources.GetString("cboZoom.Items4"), resources.GetString("cboZoom.Items5"), resources.GetString("cboZoom.Items6"), resources.GetString("cboZoom.Items7"), resources.GetString("cboZoom.Items8"), resources.GetString("cboZoom.Items9"), resources.GetString("cboZoom.Items10")})
        Me.cboZoom.Name = "cboZoom"
        '
        'pnlReportOptions
        '
        resources.ApplyResources(Me.pnlReportOptions, "pnlReportOptions")
        Me.pnlReportOptions.Name = "pnlReportOptions"
        '
        'TTReports
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.oBrowser)
        Me.Controls.Add(Me.sessionInfoBrowser)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlTop)
        Me.DoubleBuffered = True
        resources.ApplyResources(Me, "$this")
        Me.Name = "TTReports"
        Me.pnlTop.ResumeLayout(False)
        Me.cmnuPrint.ResumeLayout(False)
        Me.cmnuExport.ResumeLayout(False)
        Me.pnlUI2.ResumeLayout(False)
        Me.pnlUI2.PerformLayout()
        Me.cmnuReportOptions.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cboAvailableReports As System.Windows.Forms.ComboBox
    Friend WithEvents pnlReportOptions As System.Windows.Forms.Panel
    Friend WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents cboVersions As System.Windows.Forms.ComboBox
    Friend WithEvents cmnuExport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlRight As TTUI.TTGradientPanel
    Friend WithEvents btnFind As TTUI.TTButton
    Friend WithEvents cboZoom As System.Windows.Forms.ComboBox
    Friend WithEvents lblZoom As System.Windows.Forms.Label
    Friend WithEvents lblOptions As System.Windows.Forms.Label
    Friend WithEvents btnClose As TTUI.TTButton
    Friend WithEvents btnData As TTUI.TTButton
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents cmnuPrint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHtml As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents oBrowser As TTUI.TTBrowser
    Friend WithEvents sessionInfoBrowser As TTUI.TTBrowser
    Friend WithEvents cmnuReportOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ViewExcelWorkbookQueueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnPrint2 As TurningControls.StandardButton
    Friend WithEvents btnExport2 As TurningControls.StandardButton
    Friend WithEvents pnlUI2 As Panel
End Class
