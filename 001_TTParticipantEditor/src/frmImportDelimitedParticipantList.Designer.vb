Imports TTUI.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportDelimitedParticipantList
    Inherits TTUI.TTForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents gridViewImportPreview As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnImport As TTUI.TTButton
    Friend WithEvents radioBtnTab As System.Windows.Forms.RadioButton
    Friend WithEvents radioBtnComma As System.Windows.Forms.RadioButton
    Friend WithEvents lblTextQualifier As System.Windows.Forms.Label
    Friend WithEvents cboStartingRow As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartingRow As System.Windows.Forms.Label
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    Friend WithEvents radioBtnOther As System.Windows.Forms.RadioButton
    Friend WithEvents lblStartingCol As System.Windows.Forms.Label
    Friend WithEvents cboStartingCol As System.Windows.Forms.ComboBox
    Friend WithEvents cboTextQualifier As System.Windows.Forms.ComboBox
    Friend WithEvents cbxContainsHeaders As CheckBox
    Friend WithEvents lblDeviceIdHeader As Label
    Friend WithEvents cboDeviceIdHeader As ComboBox
    Friend WithEvents cboUserIdHeader As ComboBox
    Friend WithEvents lblUserIdHeader As Label
    Friend WithEvents gbDelimiter As TTUI.TTGroupBox
    Friend WithEvents gbData As TTUI.TTGroupBox
    Friend WithEvents lblPreview As TTUI.TTLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportDelimitedParticipantList))
        Me.radioBtnTab = New System.Windows.Forms.RadioButton()
        Me.radioBtnComma = New System.Windows.Forms.RadioButton()
        Me.cboUserIdHeader = New System.Windows.Forms.ComboBox()
        Me.lblUserIdHeader = New System.Windows.Forms.Label()
        Me.lblDeviceIdHeader = New System.Windows.Forms.Label()
        Me.cboDeviceIdHeader = New System.Windows.Forms.ComboBox()
        Me.cbxContainsHeaders = New System.Windows.Forms.CheckBox()
        Me.lblStartingCol = New System.Windows.Forms.Label()
        Me.cboStartingCol = New System.Windows.Forms.ComboBox()
        Me.lblStartingRow = New System.Windows.Forms.Label()
        Me.cboStartingRow = New System.Windows.Forms.ComboBox()
        Me.lblTextQualifier = New System.Windows.Forms.Label()
        Me.cboTextQualifier = New System.Windows.Forms.ComboBox()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.radioBtnOther = New System.Windows.Forms.RadioButton()
        Me.gridViewImportPreview = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnImport = New TTUI.TTButton()
        Me.lblPreview = New TTUI.TTLabel()
        Me.gbDelimiter = New TTUI.TTGroupBox()
        Me.gbData = New TTUI.TTGroupBox()
        CType(Me.gridViewImportPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDelimiter.SuspendLayout()
        Me.gbData.SuspendLayout()
        Me.SuspendLayout()
        '
        'radioBtnTab
        '
        resources.ApplyResources(Me.radioBtnTab, "radioBtnTab")
        Me.radioBtnTab.ForeColor = System.Drawing.Color.White
        Me.radioBtnTab.Name = "radioBtnTab"
        Me.radioBtnTab.Tag = "0"
        '
        'radioBtnComma
        '
        Me.radioBtnComma.Checked = True
        resources.ApplyResources(Me.radioBtnComma, "radioBtnComma")
        Me.radioBtnComma.ForeColor = System.Drawing.Color.White
        Me.radioBtnComma.Name = "radioBtnComma"
        Me.radioBtnComma.TabStop = True
        Me.radioBtnComma.Tag = "1"
        '
        'cboUserIdHeader
        '
        resources.ApplyResources(Me.cboUserIdHeader, "cboUserIdHeader")
        Me.cboUserIdHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserIdHeader.Name = "cboUserIdHeader"
        '
        'lblUserIdHeader
        '
        resources.ApplyResources(Me.lblUserIdHeader, "lblUserIdHeader")
        Me.lblUserIdHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblUserIdHeader.Name = "lblUserIdHeader"
        '
        'lblDeviceIdHeader
        '
        resources.ApplyResources(Me.lblDeviceIdHeader, "lblDeviceIdHeader")
        Me.lblDeviceIdHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceIdHeader.Name = "lblDeviceIdHeader"
        '
        'cboDeviceIdHeader
        '
        Me.cboDeviceIdHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboDeviceIdHeader, "cboDeviceIdHeader")
        Me.cboDeviceIdHeader.Name = "cboDeviceIdHeader"
        '
        'cbxContainsHeaders
        '
        resources.ApplyResources(Me.cbxContainsHeaders, "cbxContainsHeaders")
        Me.cbxContainsHeaders.BackColor = System.Drawing.Color.Transparent
        Me.cbxContainsHeaders.Name = "cbxContainsHeaders"
        Me.cbxContainsHeaders.UseVisualStyleBackColor = False
        '
        'lblStartingCol
        '
        resources.ApplyResources(Me.lblStartingCol, "lblStartingCol")
        Me.lblStartingCol.BackColor = System.Drawing.Color.Transparent
        Me.lblStartingCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartingCol.Name = "lblStartingCol"
        '
        'cboStartingCol
        '
        resources.ApplyResources(Me.cboStartingCol, "cboStartingCol")
        Me.cboStartingCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartingCol.Items.AddRange(New Object() {resources.GetObject("cboStartingCol.Items"), resources.GetObject("cboStartingCol.Items1")})
        Me.cboStartingCol.Name = "cboStartingCol"
        '
        'lblStartingRow
        '
        resources.ApplyResources(Me.lblStartingRow, "lblStartingRow")
        Me.lblStartingRow.BackColor = System.Drawing.Color.Transparent
        Me.lblStartingRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartingRow.Name = "lblStartingRow"
        '
        'cboStartingRow
        '
        Me.cboStartingRow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartingRow.Items.AddRange(New Object() {resources.GetObject("cboStartingRow.Items"), resources.GetObject("cboStartingRow.Items1")})
        resources.ApplyResources(Me.cboStartingRow, "cboStartingRow")
        Me.cboStartingRow.Name = "cboStartingRow"
        '
        'lblTextQualifier
        '
        resources.ApplyResources(Me.lblTextQualifier, "lblTextQualifier")
        Me.lblTextQualifier.BackColor = System.Drawing.Color.Transparent
        Me.lblTextQualifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTextQualifier.Name = "lblTextQualifier"
        '
        'cboTextQualifier
        '
        resources.ApplyResources(Me.cboTextQualifier, "cboTextQualifier")
        Me.cboTextQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTextQualifier.Items.AddRange(New Object() {resources.GetString("cboTextQualifier.Items"), resources.GetString("cboTextQualifier.Items1"), resources.GetString("cboTextQualifier.Items2")})
        Me.cboTextQualifier.Name = "cboTextQualifier"
        '
        'txtOther
        '
        resources.ApplyResources(Me.txtOther, "txtOther")
        Me.txtOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOther.Name = "txtOther"
        '
        'radioBtnOther
        '
        resources.ApplyResources(Me.radioBtnOther, "radioBtnOther")
        Me.radioBtnOther.ForeColor = System.Drawing.Color.White
        Me.radioBtnOther.Name = "radioBtnOther"
        Me.radioBtnOther.Tag = "2"
        '
        'gridViewImportPreview
        '
        Me.gridViewImportPreview.AllowUserToAddRows = False
        Me.gridViewImportPreview.AllowUserToDeleteRows = False
        Me.gridViewImportPreview.AllowUserToResizeRows = False
        resources.ApplyResources(Me.gridViewImportPreview, "gridViewImportPreview")
        Me.gridViewImportPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridViewImportPreview.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.gridViewImportPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridViewImportPreview.Name = "gridViewImportPreview"
        Me.gridViewImportPreview.ReadOnly = True
        Me.gridViewImportPreview.RowHeadersVisible = False
        Me.gridViewImportPreview.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridViewImportPreview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridViewImportPreview.ShowCellErrors = False
        Me.gridViewImportPreview.ShowCellToolTips = False
        Me.gridViewImportPreview.ShowEditingIcon = False
        Me.gridViewImportPreview.ShowRowErrors = False
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnImport
        '
        resources.ApplyResources(Me.btnImport, "btnImport")
        Me.btnImport.AntiAlias = False
        Me.btnImport.AsHyperlink = False
        Me.btnImport.AutoAdjustImageColor = True
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnImport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImport.ButtonAlpha = 255
        Me.btnImport.CornerRadius = 7
        Me.btnImport.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnImport.DrawBGColor = False
        Me.btnImport.DropDownContextMenuStrip = Nothing
        Me.btnImport.ForeColor = System.Drawing.Color.White
        Me.btnImport.Highlight = True
        Me.btnImport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnImport.Image = Nothing
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Selected = False
        Me.btnImport.ShowFocus = True
        Me.btnImport.Toggleable = False
        Me.btnImport.UseDarkStyle = True
        Me.btnImport.UseTPStyle = True
        '
        'lblPreview
        '
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        Me.lblPreview.BackColor = System.Drawing.Color.Transparent
        Me.lblPreview.ForeColor = System.Drawing.Color.White
        Me.lblPreview.Name = "lblPreview"
        '
        'gbDelimiter
        '
        resources.ApplyResources(Me.gbDelimiter, "gbDelimiter")
        Me.gbDelimiter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbDelimiter.BorderThickness = 1
        Me.gbDelimiter.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbDelimiter.Controls.Add(Me.txtOther)
        Me.gbDelimiter.Controls.Add(Me.radioBtnComma)
        Me.gbDelimiter.Controls.Add(Me.radioBtnTab)
        Me.gbDelimiter.Controls.Add(Me.radioBtnOther)
        Me.gbDelimiter.Controls.Add(Me.lblTextQualifier)
        Me.gbDelimiter.Controls.Add(Me.cboTextQualifier)
        Me.gbDelimiter.CornerRadius = 12
        Me.gbDelimiter.DrawGradientBox = False
        Me.gbDelimiter.GradientColor1 = System.Drawing.Color.Empty
        Me.gbDelimiter.GradientColor2 = System.Drawing.Color.Empty
        Me.gbDelimiter.Name = "gbDelimiter"
        Me.gbDelimiter.TabStop = False
        Me.gbDelimiter.TextBackColor = System.Drawing.Color.White
        Me.gbDelimiter.TitleInBorder = False
        '
        'gbData
        '
        resources.ApplyResources(Me.gbData, "gbData")
        Me.gbData.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbData.BorderThickness = 1
        Me.gbData.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbData.Controls.Add(Me.cboUserIdHeader)
        Me.gbData.Controls.Add(Me.lblUserIdHeader)
        Me.gbData.Controls.Add(Me.lblStartingRow)
        Me.gbData.Controls.Add(Me.cboStartingRow)
        Me.gbData.Controls.Add(Me.lblDeviceIdHeader)
        Me.gbData.Controls.Add(Me.cboDeviceIdHeader)
        Me.gbData.Controls.Add(Me.cboStartingCol)
        Me.gbData.Controls.Add(Me.lblStartingCol)
        Me.gbData.Controls.Add(Me.cbxContainsHeaders)
        Me.gbData.CornerRadius = 12
        Me.gbData.DrawGradientBox = False
        Me.gbData.GradientColor1 = System.Drawing.Color.Empty
        Me.gbData.GradientColor2 = System.Drawing.Color.Empty
        Me.gbData.Name = "gbData"
        Me.gbData.TabStop = False
        Me.gbData.TextBackColor = System.Drawing.Color.White
        Me.gbData.TitleInBorder = False
        '
        'frmImportDelimitedParticipantList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.gbData)
        Me.Controls.Add(Me.lblPreview)
        Me.Controls.Add(Me.gbDelimiter)
        Me.Controls.Add(Me.gridViewImportPreview)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnCancel)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.KeyPreview = True
        Me.Name = "frmImportDelimitedParticipantList"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.gridViewImportPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDelimiter.ResumeLayout(False)
        Me.gbDelimiter.PerformLayout()
        Me.gbData.ResumeLayout(False)
        Me.gbData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
