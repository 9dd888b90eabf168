<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintList
    Inherits TTUI.TTForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintList))
        Me.lvPListFields = New System.Windows.Forms.ListView()
        Me.Fields = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pnlMain = New TTUI.TTPanel()
        Me.checkBoxCheckAll = New System.Windows.Forms.CheckBox()
        Me.cboPageOrientation = New System.Windows.Forms.ComboBox()
        Me.btnPreview = New TTUI.TTButton()
        Me.Button1 = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnPrint = New TTUI.TTButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvPListFields
        '
        resources.ApplyResources(Me.lvPListFields, "lvPListFields")
        Me.lvPListFields.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvPListFields.CheckBoxes = True
        Me.lvPListFields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Fields})
        Me.lvPListFields.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvPListFields.Name = "lvPListFields"
        Me.lvPListFields.UseCompatibleStateImageBehavior = False
        Me.lvPListFields.View = System.Windows.Forms.View.Details
        '
        'Fields
        '
        resources.ApplyResources(Me.Fields, "Fields")
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.BorderColor = System.Drawing.Color.Gray
        Me.pnlMain.Controls.Add(Me.lvPListFields)
        Me.pnlMain.Controls.Add(Me.checkBoxCheckAll)
        Me.pnlMain.Controls.Add(Me.cboPageOrientation)
        Me.pnlMain.Controls.Add(Me.btnPreview)
        Me.pnlMain.Controls.Add(Me.Button1)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.btnPrint)
        Me.pnlMain.Controls.Add(Me.lblTitle)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.DrawCustomBorder = False
        Me.pnlMain.DrawGlossGradient = False
        Me.pnlMain.DrawPill = False
        Me.pnlMain.FillArea = False
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PillFillColor = System.Drawing.Color.White
        Me.pnlMain.PillHeight = 8
        Me.pnlMain.PillText = Nothing
        Me.pnlMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkBoxCheckAll
        '
        resources.ApplyResources(Me.checkBoxCheckAll, "checkBoxCheckAll")
        Me.checkBoxCheckAll.BackColor = System.Drawing.Color.Transparent
        Me.checkBoxCheckAll.ForeColor = System.Drawing.Color.Black
        Me.checkBoxCheckAll.Name = "checkBoxCheckAll"
        Me.checkBoxCheckAll.UseVisualStyleBackColor = False
        '
        'cboPageOrientation
        '
        resources.ApplyResources(Me.cboPageOrientation, "cboPageOrientation")
        Me.cboPageOrientation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPageOrientation.ForeColor = System.Drawing.Color.Black
        Me.cboPageOrientation.FormattingEnabled = True
        Me.cboPageOrientation.Name = "cboPageOrientation"
        '
        'btnPreview
        '
        resources.ApplyResources(Me.btnPreview, "btnPreview")
        Me.btnPreview.AntiAlias = False
        Me.btnPreview.AsHyperlink = False
        Me.btnPreview.AutoAdjustImageColor = True
        Me.btnPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnPreview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPreview.ButtonAlpha = 255
        Me.btnPreview.CornerRadius = 7
        Me.btnPreview.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnPreview.DrawBGColor = False
        Me.btnPreview.DropDownContextMenuStrip = Nothing
        Me.btnPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPreview.Highlight = True
        Me.btnPreview.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPreview.Image = Nothing
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Selected = False
        Me.btnPreview.ShowFocus = True
        Me.btnPreview.Toggleable = False
        Me.btnPreview.UseDarkStyle = False
        Me.btnPreview.UseTPStyle = True
        '
        'Button1
        '
        Me.Button1.AntiAlias = False
        Me.Button1.AsHyperlink = False
        Me.Button1.AutoAdjustImageColor = True
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Button1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.ButtonAlpha = 255
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.CornerRadius = 7
        Me.Button1.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.Button1.DrawBGColor = False
        Me.Button1.DropDownContextMenuStrip = Nothing
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Highlight = True
        Me.Button1.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Button1.Image = Nothing
        Me.Button1.Name = "Button1"
        Me.Button1.Selected = False
        Me.Button1.ShowFocus = True
        Me.Button1.Toggleable = False
        Me.Button1.UseDarkStyle = False
        Me.Button1.UseTPStyle = True
        '
        'btnCancel
        '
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
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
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
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 255
        Me.btnPrint.CornerRadius = 7
        Me.btnPrint.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Nothing
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Highlight = True
        Me.btnPrint.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrint.Image = Nothing
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Selected = False
        Me.btnPrint.ShowFocus = True
        Me.btnPrint.Toggleable = False
        Me.btnPrint.UseDarkStyle = False
        Me.btnPrint.UseTPStyle = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Name = "lblTitle"
        '
        'frmPrintList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmPrintList"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvPListFields As System.Windows.Forms.ListView
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents Fields As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlMain As TTUI.TTPanel
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnPreview As TTUI.TTButton
    Friend WithEvents Button1 As TTUI.TTButton
    Friend WithEvents cboPageOrientation As System.Windows.Forms.ComboBox
    Friend WithEvents checkBoxCheckAll As System.Windows.Forms.CheckBox
End Class
