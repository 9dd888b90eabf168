<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MivoRia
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MivoRia))
        Me.splStandards = New System.Windows.Forms.SplitContainer
        Me.treStandards = New System.Windows.Forms.TreeView
        Me.btnRemoveFromStandardList = New TTUI.TTButton
        Me.btnAddToStandardList = New TTUI.TTButton
        Me.lstvStandards = New System.Windows.Forms.ListView
        Me.chStandards = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.tabStandardType = New System.Windows.Forms.TabControl
        Me.tabBuiltIn = New System.Windows.Forms.TabPage
        Me.btnAddRemoveStandards = New TTUI.TTButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboGrade = New System.Windows.Forms.ComboBox
        Me.cboSubject = New System.Windows.Forms.ComboBox
        Me.cboTopic = New System.Windows.Forms.ComboBox
        Me.cboState = New System.Windows.Forms.ComboBox
        Me.tabCustom = New System.Windows.Forms.TabPage
        Me.btnDeleteFile = New TTUI.TTButton
        Me.btnExport = New TTUI.TTButton
        Me.btnLoadFile = New TTUI.TTButton
        Me.btnNewFile = New TTUI.TTButton
        Me.cboFiles = New System.Windows.Forms.ComboBox
        Me.pnlStandards = New System.Windows.Forms.Panel
        Me.btnSaveAndClose = New TTUI.TTButton
        Me.btnEdit = New TTUI.TTButton
        Me.btnClearAll = New TTUI.TTButton
        Me.btnRemove = New TTUI.TTButton
        Me.btnAddStandard = New TTUI.TTButton
        Me.btnAddCategory = New TTUI.TTButton
        Me.lblDisplay = New System.Windows.Forms.TextBox
        Me.cmnuTree = New System.Windows.Forms.ContextMenu
        Me.menuNew = New System.Windows.Forms.MenuItem
        Me.menuCategory = New System.Windows.Forms.MenuItem
        Me.menuStandard = New System.Windows.Forms.MenuItem
        Me.menuAdd = New System.Windows.Forms.MenuItem
        Me.menuRemove = New System.Windows.Forms.MenuItem
        Me.menuEdit = New System.Windows.Forms.MenuItem
        Me.tipStandards = New System.Windows.Forms.ToolTip(Me.components)
        Me.splStandards.Panel1.SuspendLayout()
        Me.splStandards.Panel2.SuspendLayout()
        Me.splStandards.SuspendLayout()
        Me.tabStandardType.SuspendLayout()
        Me.tabBuiltIn.SuspendLayout()
        Me.tabCustom.SuspendLayout()
        Me.pnlStandards.SuspendLayout()
        Me.SuspendLayout()
        '
        'splStandards
        '
        resources.ApplyResources(Me.splStandards, "splStandards")
        Me.splStandards.Name = "splStandards"
        '
        'splStandards.Panel1
        '
        Me.splStandards.Panel1.Controls.Add(Me.treStandards)
        '
        'splStandards.Panel2
        '
        Me.splStandards.Panel2.Controls.Add(Me.btnRemoveFromStandardList)
        Me.splStandards.Panel2.Controls.Add(Me.btnAddToStandardList)
        Me.splStandards.Panel2.Controls.Add(Me.lstvStandards)
        '
        'treStandards
        '
        Me.treStandards.AllowDrop = True
        Me.treStandards.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.treStandards, "treStandards")
        Me.treStandards.HideSelection = False
        Me.treStandards.Name = "treStandards"
        Me.treStandards.ShowLines = False
        Me.treStandards.ShowRootLines = False
        '
        'btnRemoveFromStandardList
        '
        resources.ApplyResources(Me.btnRemoveFromStandardList, "btnRemoveFromStandardList")
        Me.btnRemoveFromStandardList.AntiAlias = False
        Me.btnRemoveFromStandardList.AsHyperlink = False
        Me.btnRemoveFromStandardList.AutoAdjustImageColor = True
        Me.btnRemoveFromStandardList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRemoveFromStandardList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemoveFromStandardList.ButtonAlpha = 255
        Me.btnRemoveFromStandardList.CornerRadius = 0
        Me.btnRemoveFromStandardList.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnRemoveFromStandardList.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRemoveFromStandardList.DrawBGColor = False
        Me.btnRemoveFromStandardList.DropDownContextMenuStrip = Nothing
        Me.btnRemoveFromStandardList.Highlight = True
        Me.btnRemoveFromStandardList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemoveFromStandardList.Image = CType(resources.GetObject("btnRemoveFromStandardList.Image"), System.Drawing.Image)
        Me.btnRemoveFromStandardList.Name = "btnRemoveFromStandardList"
        Me.btnRemoveFromStandardList.RoundCorners = TTUI.Common.Corners.None
        Me.btnRemoveFromStandardList.Selected = False
        Me.btnRemoveFromStandardList.ShowFocus = True
        Me.btnRemoveFromStandardList.Toggleable = False
        Me.btnRemoveFromStandardList.UseDarkStyle = False
        Me.btnRemoveFromStandardList.UseTPStyle = True
        '
        'btnAddToStandardList
        '
        resources.ApplyResources(Me.btnAddToStandardList, "btnAddToStandardList")
        Me.btnAddToStandardList.AntiAlias = False
        Me.btnAddToStandardList.AsHyperlink = False
        Me.btnAddToStandardList.AutoAdjustImageColor = True
        Me.btnAddToStandardList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddToStandardList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddToStandardList.ButtonAlpha = 255
        Me.btnAddToStandardList.CornerRadius = 0
        Me.btnAddToStandardList.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnAddToStandardList.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAddToStandardList.DrawBGColor = False
        Me.btnAddToStandardList.DropDownContextMenuStrip = Nothing
        Me.btnAddToStandardList.Highlight = True
        Me.btnAddToStandardList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddToStandardList.Image = CType(resources.GetObject("btnAddToStandardList.Image"), System.Drawing.Image)
        Me.btnAddToStandardList.Name = "btnAddToStandardList"
        Me.btnAddToStandardList.RoundCorners = TTUI.Common.Corners.None
        Me.btnAddToStandardList.Selected = False
        Me.btnAddToStandardList.ShowFocus = True
        Me.btnAddToStandardList.Toggleable = False
        Me.btnAddToStandardList.UseDarkStyle = False
        Me.btnAddToStandardList.UseTPStyle = True
        '
        'lstvStandards
        '
        Me.lstvStandards.AllowDrop = True
        resources.ApplyResources(Me.lstvStandards, "lstvStandards")
        Me.lstvStandards.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstvStandards.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chStandards})
        Me.lstvStandards.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvStandards.Name = "lstvStandards"
        Me.lstvStandards.UseCompatibleStateImageBehavior = False
        Me.lstvStandards.View = System.Windows.Forms.View.Details
        '
        'chStandards
        '
        resources.ApplyResources(Me.chStandards, "chStandards")
        '
        'tabStandardType
        '
        resources.ApplyResources(Me.tabStandardType, "tabStandardType")
        Me.tabStandardType.Controls.Add(Me.tabBuiltIn)
        Me.tabStandardType.Controls.Add(Me.tabCustom)
        Me.tabStandardType.Name = "tabStandardType"
        Me.tabStandardType.SelectedIndex = 0
        '
        'tabBuiltIn
        '
        Me.tabBuiltIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.tabBuiltIn.Controls.Add(Me.btnAddRemoveStandards)
        Me.tabBuiltIn.Controls.Add(Me.Label4)
        Me.tabBuiltIn.Controls.Add(Me.Label3)
        Me.tabBuiltIn.Controls.Add(Me.Label2)
        Me.tabBuiltIn.Controls.Add(Me.Label1)
        Me.tabBuiltIn.Controls.Add(Me.cboGrade)
        Me.tabBuiltIn.Controls.Add(Me.cboSubject)
        Me.tabBuiltIn.Controls.Add(Me.cboTopic)
        Me.tabBuiltIn.Controls.Add(Me.cboState)
        resources.ApplyResources(Me.tabBuiltIn, "tabBuiltIn")
        Me.tabBuiltIn.Name = "tabBuiltIn"
        '
        'btnAddRemoveStandards
        '
        Me.btnAddRemoveStandards.AntiAlias = False
        Me.btnAddRemoveStandards.AsHyperlink = False
        Me.btnAddRemoveStandards.AutoAdjustImageColor = True
        Me.btnAddRemoveStandards.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddRemoveStandards.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRemoveStandards.ButtonAlpha = 255
        resources.ApplyResources(Me.btnAddRemoveStandards, "btnAddRemoveStandards")
        Me.btnAddRemoveStandards.CornerRadius = 7
        Me.btnAddRemoveStandards.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnAddRemoveStandards.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAddRemoveStandards.DrawBGColor = False
        Me.btnAddRemoveStandards.DropDownContextMenuStrip = Nothing
        Me.btnAddRemoveStandards.ForeColor = System.Drawing.Color.Black
        Me.btnAddRemoveStandards.Highlight = True
        Me.btnAddRemoveStandards.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddRemoveStandards.Image = Nothing
        Me.btnAddRemoveStandards.Name = "btnAddRemoveStandards"
        Me.btnAddRemoveStandards.Selected = False
        Me.btnAddRemoveStandards.ShowFocus = True
        Me.btnAddRemoveStandards.Toggleable = False
        Me.btnAddRemoveStandards.UseDarkStyle = False
        Me.btnAddRemoveStandards.UseTPStyle = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cboGrade
        '
        Me.cboGrade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGrade.FormattingEnabled = True
        resources.ApplyResources(Me.cboGrade, "cboGrade")
        Me.cboGrade.Name = "cboGrade"
        '
        'cboSubject
        '
        Me.cboSubject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubject.FormattingEnabled = True
        resources.ApplyResources(Me.cboSubject, "cboSubject")
        Me.cboSubject.Name = "cboSubject"
        '
        'cboTopic
        '
        Me.cboTopic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTopic.FormattingEnabled = True
        resources.ApplyResources(Me.cboTopic, "cboTopic")
        Me.cboTopic.Name = "cboTopic"
        '
        'cboState
        '
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.FormattingEnabled = True
        resources.ApplyResources(Me.cboState, "cboState")
        Me.cboState.Name = "cboState"
        '
        'tabCustom
        '
        Me.tabCustom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.tabCustom.Controls.Add(Me.btnDeleteFile)
        Me.tabCustom.Controls.Add(Me.btnExport)
        Me.tabCustom.Controls.Add(Me.btnLoadFile)
        Me.tabCustom.Controls.Add(Me.btnNewFile)
        Me.tabCustom.Controls.Add(Me.cboFiles)
        resources.ApplyResources(Me.tabCustom, "tabCustom")
        Me.tabCustom.Name = "tabCustom"
        '
        'btnDeleteFile
        '
        resources.ApplyResources(Me.btnDeleteFile, "btnDeleteFile")
        Me.btnDeleteFile.AntiAlias = False
        Me.btnDeleteFile.AsHyperlink = False
        Me.btnDeleteFile.AutoAdjustImageColor = True
        Me.btnDeleteFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDeleteFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDeleteFile.ButtonAlpha = 255
        Me.btnDeleteFile.CornerRadius = 7
        Me.btnDeleteFile.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnDeleteFile.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnDeleteFile.DrawBGColor = False
        Me.btnDeleteFile.DropDownContextMenuStrip = Nothing
        Me.btnDeleteFile.ForeColor = System.Drawing.Color.Black
        Me.btnDeleteFile.Highlight = True
        Me.btnDeleteFile.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDeleteFile.Image = Nothing
        Me.btnDeleteFile.Name = "btnDeleteFile"
        Me.btnDeleteFile.Selected = False
        Me.btnDeleteFile.ShowFocus = True
        Me.btnDeleteFile.Toggleable = False
        Me.btnDeleteFile.UseDarkStyle = False
        Me.btnDeleteFile.UseTPStyle = True
        '
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.AntiAlias = False
        Me.btnExport.AsHyperlink = False
        Me.btnExport.AutoAdjustImageColor = True
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnExport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExport.ButtonAlpha = 255
        Me.btnExport.CornerRadius = 7
        Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnExport.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnExport.DrawBGColor = False
        Me.btnExport.DropDownContextMenuStrip = Nothing
        Me.btnExport.ForeColor = System.Drawing.Color.Black
        Me.btnExport.Highlight = True
        Me.btnExport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnExport.Image = Nothing
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Selected = False
        Me.btnExport.ShowFocus = True
        Me.btnExport.Toggleable = False
        Me.btnExport.UseDarkStyle = False
        Me.btnExport.UseTPStyle = True
        '
        'btnLoadFile
        '
        resources.ApplyResources(Me.btnLoadFile, "btnLoadFile")
        Me.btnLoadFile.AntiAlias = False
        Me.btnLoadFile.AsHyperlink = False
        Me.btnLoadFile.AutoAdjustImageColor = True
        Me.btnLoadFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnLoadFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLoadFile.ButtonAlpha = 255
        Me.btnLoadFile.CornerRadius = 7
        Me.btnLoadFile.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnLoadFile.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnLoadFile.DrawBGColor = False
        Me.btnLoadFile.DropDownContextMenuStrip = Nothing
        Me.btnLoadFile.ForeColor = System.Drawing.Color.Black
        Me.btnLoadFile.Highlight = True
        Me.btnLoadFile.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnLoadFile.Image = Nothing
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Selected = False
        Me.btnLoadFile.ShowFocus = True
        Me.btnLoadFile.Toggleable = False
        Me.btnLoadFile.UseDarkStyle = False
        Me.btnLoadFile.UseTPStyle = True
        '
        'btnNewFile
        '
        resources.ApplyResources(Me.btnNewFile, "btnNewFile")
        Me.btnNewFile.AntiAlias = False
        Me.btnNewFile.AsHyperlink = False
        Me.btnNewFile.AutoAdjustImageColor = True
        Me.btnNewFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnNewFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNewFile.ButtonAlpha = 255
        Me.btnNewFile.CornerRadius = 7
        Me.btnNewFile.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnNewFile.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnNewFile.DrawBGColor = False
        Me.btnNewFile.DropDownContextMenuStrip = Nothing
        Me.btnNewFile.ForeColor = System.Drawing.Color.Black
        Me.btnNewFile.Highlight = True
        Me.btnNewFile.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNewFile.Image = Nothing
        Me.btnNewFile.Name = "btnNewFile"
        Me.btnNewFile.Selected = False
        Me.btnNewFile.ShowFocus = True
        Me.btnNewFile.Toggleable = False
        Me.btnNewFile.UseDarkStyle = False
        Me.btnNewFile.UseTPStyle = True
        '
        'cboFiles
        '
        resources.ApplyResources(Me.cboFiles, "cboFiles")
        Me.cboFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFiles.FormattingEnabled = True
        Me.cboFiles.Name = "cboFiles"
        '
        'pnlStandards
        '
        resources.ApplyResources(Me.pnlStandards, "pnlStandards")
        Me.pnlStandards.BackColor = System.Drawing.Color.Transparent
        Me.pnlStandards.Controls.Add(Me.btnSaveAndClose)
        Me.pnlStandards.Controls.Add(Me.btnEdit)
        Me.pnlStandards.Controls.Add(Me.btnClearAll)
        Me.pnlStandards.Controls.Add(Me.btnRemove)
        Me.pnlStandards.Controls.Add(Me.btnAddStandard)
        Me.pnlStandards.Controls.Add(Me.btnAddCategory)
        Me.pnlStandards.Controls.Add(Me.splStandards)
        Me.pnlStandards.Name = "pnlStandards"
        '
        'btnSaveAndClose
        '
        resources.ApplyResources(Me.btnSaveAndClose, "btnSaveAndClose")
        Me.btnSaveAndClose.AntiAlias = False
        Me.btnSaveAndClose.AsHyperlink = False
        Me.btnSaveAndClose.AutoAdjustImageColor = True
        Me.btnSaveAndClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSaveAndClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveAndClose.ButtonAlpha = 255
        Me.btnSaveAndClose.CornerRadius = 7
        Me.btnSaveAndClose.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnSaveAndClose.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSaveAndClose.DrawBGColor = False
        Me.btnSaveAndClose.DropDownContextMenuStrip = Nothing
        Me.btnSaveAndClose.ForeColor = System.Drawing.Color.Black
        Me.btnSaveAndClose.Highlight = True
        Me.btnSaveAndClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveAndClose.Image = Nothing
        Me.btnSaveAndClose.Name = "btnSaveAndClose"
        Me.btnSaveAndClose.Selected = False
        Me.btnSaveAndClose.ShowFocus = True
        Me.btnSaveAndClose.Toggleable = False
        Me.btnSaveAndClose.UseDarkStyle = False
        Me.btnSaveAndClose.UseTPStyle = True
        '
        'btnEdit
        '
        resources.ApplyResources(Me.btnEdit, "btnEdit")
        Me.btnEdit.AntiAlias = False
        Me.btnEdit.AsHyperlink = False
        Me.btnEdit.AutoAdjustImageColor = True
        Me.btnEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEdit.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEdit.ButtonAlpha = 255
        Me.btnEdit.CornerRadius = 7
        Me.btnEdit.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnEdit.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEdit.DrawBGColor = False
        Me.btnEdit.DropDownContextMenuStrip = Nothing
        Me.btnEdit.ForeColor = System.Drawing.Color.Black
        Me.btnEdit.Highlight = True
        Me.btnEdit.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEdit.Image = Nothing
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Selected = False
        Me.btnEdit.ShowFocus = True
        Me.btnEdit.Toggleable = False
        Me.btnEdit.UseDarkStyle = False
        Me.btnEdit.UseTPStyle = True
        '
        'btnClearAll
        '
        resources.ApplyResources(Me.btnClearAll, "btnClearAll")
        Me.btnClearAll.AntiAlias = False
        Me.btnClearAll.AsHyperlink = False
        Me.btnClearAll.AutoAdjustImageColor = True
        Me.btnClearAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnClearAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClearAll.ButtonAlpha = 255
        Me.btnClearAll.CornerRadius = 7
        Me.btnClearAll.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnClearAll.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnClearAll.DrawBGColor = False
        Me.btnClearAll.DropDownContextMenuStrip = Nothing
        Me.btnClearAll.ForeColor = System.Drawing.Color.Black
        Me.btnClearAll.Highlight = True
        Me.btnClearAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnClearAll.Image = Nothing
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Selected = False
        Me.btnClearAll.ShowFocus = True
        Me.btnClearAll.Toggleable = False
        Me.btnClearAll.UseDarkStyle = False
        Me.btnClearAll.UseTPStyle = True
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.AntiAlias = False
        Me.btnRemove.AsHyperlink = False
        Me.btnRemove.AutoAdjustImageColor = True
        Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRemove.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.ButtonAlpha = 255
        Me.btnRemove.CornerRadius = 7
        Me.btnRemove.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnRemove.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRemove.DrawBGColor = False
        Me.btnRemove.DropDownContextMenuStrip = Nothing
        Me.btnRemove.ForeColor = System.Drawing.Color.Black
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
        'btnAddStandard
        '
        resources.ApplyResources(Me.btnAddStandard, "btnAddStandard")
        Me.btnAddStandard.AntiAlias = False
        Me.btnAddStandard.AsHyperlink = False
        Me.btnAddStandard.AutoAdjustImageColor = True
        Me.btnAddStandard.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddStandard.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddStandard.ButtonAlpha = 255
        Me.btnAddStandard.CornerRadius = 7
        Me.btnAddStandard.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnAddStandard.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAddStandard.DrawBGColor = False
        Me.btnAddStandard.DropDownContextMenuStrip = Nothing
        Me.btnAddStandard.ForeColor = System.Drawing.Color.Black
        Me.btnAddStandard.Highlight = True
        Me.btnAddStandard.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddStandard.Image = Nothing
        Me.btnAddStandard.Name = "btnAddStandard"
        Me.btnAddStandard.Selected = False
        Me.btnAddStandard.ShowFocus = True
        Me.btnAddStandard.Toggleable = False
        Me.btnAddStandard.UseDarkStyle = False
        Me.btnAddStandard.UseTPStyle = True
        '
        'btnAddCategory
        '
        resources.ApplyResources(Me.btnAddCategory, "btnAddCategory")
        Me.btnAddCategory.AntiAlias = False
        Me.btnAddCategory.AsHyperlink = False
        Me.btnAddCategory.AutoAdjustImageColor = True
        Me.btnAddCategory.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddCategory.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddCategory.ButtonAlpha = 255
        Me.btnAddCategory.CornerRadius = 7
        Me.btnAddCategory.DefaultImageColor = TTUI.Common.DefaultImageColor.AutoDetect
        Me.btnAddCategory.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAddCategory.DrawBGColor = False
        Me.btnAddCategory.DropDownContextMenuStrip = Nothing
        Me.btnAddCategory.ForeColor = System.Drawing.Color.Black
        Me.btnAddCategory.Highlight = True
        Me.btnAddCategory.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddCategory.Image = Nothing
        Me.btnAddCategory.Name = "btnAddCategory"
        Me.btnAddCategory.Selected = False
        Me.btnAddCategory.ShowFocus = True
        Me.btnAddCategory.Toggleable = False
        Me.btnAddCategory.UseDarkStyle = False
        Me.btnAddCategory.UseTPStyle = True
        '
        'lblDisplay
        '
        resources.ApplyResources(Me.lblDisplay, "lblDisplay")
        Me.lblDisplay.BackColor = System.Drawing.Color.White
        Me.lblDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.ReadOnly = True
        '
        'cmnuTree
        '
        Me.cmnuTree.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuNew, Me.menuAdd, Me.menuRemove, Me.menuEdit})
        '
        'menuNew
        '
        Me.menuNew.Index = 0
        Me.menuNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuCategory, Me.menuStandard})
        resources.ApplyResources(Me.menuNew, "menuNew")
        '
        'menuCategory
        '
        Me.menuCategory.Index = 0
        resources.ApplyResources(Me.menuCategory, "menuCategory")
        '
        'menuStandard
        '
        Me.menuStandard.Index = 1
        resources.ApplyResources(Me.menuStandard, "menuStandard")
        '
        'menuAdd
        '
        Me.menuAdd.Index = 1
        resources.ApplyResources(Me.menuAdd, "menuAdd")
        '
        'menuRemove
        '
        Me.menuRemove.Index = 2
        resources.ApplyResources(Me.menuRemove, "menuRemove")
        '
        'menuEdit
        '
        Me.menuEdit.Index = 3
        resources.ApplyResources(Me.menuEdit, "menuEdit")
        '
        'tipStandards
        '
        Me.tipStandards.AutoPopDelay = 5000
        Me.tipStandards.InitialDelay = 500
        Me.tipStandards.ReshowDelay = 100
        '
        'MivoRia
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.lblDisplay)
        Me.Controls.Add(Me.pnlStandards)
        Me.Controls.Add(Me.tabStandardType)
        Me.DoubleBuffered = True
        resources.ApplyResources(Me, "$this")
        Me.Name = "MivoRia"
        Me.splStandards.Panel1.ResumeLayout(False)
        Me.splStandards.Panel2.ResumeLayout(False)
        Me.splStandards.ResumeLayout(False)
        Me.tabStandardType.ResumeLayout(False)
        Me.tabBuiltIn.ResumeLayout(False)
        Me.tabBuiltIn.PerformLayout()
        Me.tabCustom.ResumeLayout(False)
        Me.pnlStandards.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tabStandardType As System.Windows.Forms.TabControl
    Friend WithEvents tabBuiltIn As System.Windows.Forms.TabPage
    Friend WithEvents tabCustom As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboGrade As System.Windows.Forms.ComboBox
    Friend WithEvents cboSubject As System.Windows.Forms.ComboBox
    Friend WithEvents cboTopic As System.Windows.Forms.ComboBox
    Friend WithEvents cboState As System.Windows.Forms.ComboBox
    Friend WithEvents pnlStandards As System.Windows.Forms.Panel
    Friend WithEvents lstvStandards As System.Windows.Forms.ListView
    Friend WithEvents lblDisplay As System.Windows.Forms.TextBox
    Friend WithEvents splStandards As System.Windows.Forms.SplitContainer
    Friend WithEvents cmnuTree As System.Windows.Forms.ContextMenu
    Friend WithEvents menuNew As System.Windows.Forms.MenuItem
    Friend WithEvents menuCategory As System.Windows.Forms.MenuItem
    Friend WithEvents menuStandard As System.Windows.Forms.MenuItem
    Friend WithEvents menuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents menuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents menuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents chStandards As System.Windows.Forms.ColumnHeader
    Friend WithEvents cboFiles As System.Windows.Forms.ComboBox
    Friend WithEvents tipStandards As System.Windows.Forms.ToolTip
    Friend WithEvents treStandards As System.Windows.Forms.TreeView
    Friend WithEvents btnAddToStandardList As TTUI.TTButton
    Friend WithEvents btnRemoveFromStandardList As TTUI.TTButton
    Friend WithEvents btnAddRemoveStandards As TTUI.TTButton
    Friend WithEvents btnNewFile As TTUI.TTButton
    Friend WithEvents btnDeleteFile As TTUI.TTButton
    Friend WithEvents btnExport As TTUI.TTButton
    Friend WithEvents btnLoadFile As TTUI.TTButton
    Friend WithEvents btnAddCategory As TTUI.TTButton
    Friend WithEvents btnAddStandard As TTUI.TTButton
    Friend WithEvents btnRemove As TTUI.TTButton
    Friend WithEvents btnEdit As TTUI.TTButton
    Friend WithEvents btnClearAll As TTUI.TTButton
    Friend WithEvents btnSaveAndClose As TTUI.TTButton

End Class
