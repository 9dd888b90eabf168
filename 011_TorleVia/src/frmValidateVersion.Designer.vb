<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValidateVersion
    Inherits TPForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmValidateVersion))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlMain = New TPPanel()
        Me.btnOK = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.lblPointsData = New System.Windows.Forms.Label()
        Me.lblPercentageData = New System.Windows.Forms.Label()
        Me.lblPoints = New System.Windows.Forms.Label()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.cboVersions = New System.Windows.Forms.ComboBox()
        Me.dgvResponses = New System.Windows.Forms.DataGridView()
        Me.colQuestion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colResponse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblDescriptionMessage = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        CType(Me.dgvResponses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.btnOK)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.lblPointsData)
        Me.pnlMain.Controls.Add(Me.lblPercentageData)
        Me.pnlMain.Controls.Add(Me.lblPoints)
        Me.pnlMain.Controls.Add(Me.lblPercentage)
        Me.pnlMain.Controls.Add(Me.cboVersions)
        Me.pnlMain.Controls.Add(Me.dgvResponses)
        Me.pnlMain.Controls.Add(Me.lblDescriptionMessage)
        Me.pnlMain.CornerRadius = 30
        Me.pnlMain.DarkGradientColor = System.Drawing.Color.White
        Me.pnlMain.DrawGlossGradient = False
        Me.pnlMain.DrawPill = False
        Me.pnlMain.FillArea = False
        Me.pnlMain.FillRectangle = True
        Me.pnlMain.FillSolidPill = True
        Me.pnlMain.LightGradientColor = System.Drawing.Color.White
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PillFillColor = System.Drawing.Color.White
        Me.pnlMain.PillHeight = 240
        Me.pnlMain.PillInset_Top = 0
        Me.pnlMain.PillText = Nothing
        Me.pnlMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AntiAlias = False
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.TPTeal
        Me.btnOK.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOK.DrawBGColor = False
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Highlight = True
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = False
        Me.btnOK.ShowFocus = True
        Me.btnOK.Toggleable = False
        Me.btnOK.UseDarkStyle = False
        Me.btnOK.UseTPStyle = True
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.TPTeal
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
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
        'lblPointsData
        '
        resources.ApplyResources(Me.lblPointsData, "lblPointsData")
        Me.lblPointsData.BackColor = System.Drawing.Color.Transparent
        Me.lblPointsData.ImageKey = Nothing
        Me.lblPointsData.Name = "lblPointsData"
        '
        'lblPercentageData
        '
        resources.ApplyResources(Me.lblPercentageData, "lblPercentageData")
        Me.lblPercentageData.BackColor = System.Drawing.Color.Transparent
        Me.lblPercentageData.ImageKey = Nothing
        Me.lblPercentageData.Name = "lblPercentageData"
        '
        'lblPoints
        '
        resources.ApplyResources(Me.lblPoints, "lblPoints")
        Me.lblPoints.BackColor = System.Drawing.Color.Transparent
        Me.lblPoints.ImageKey = Nothing
        Me.lblPoints.Name = "lblPoints"
        '
        'lblPercentage
        '
        resources.ApplyResources(Me.lblPercentage, "lblPercentage")
        Me.lblPercentage.BackColor = System.Drawing.Color.Transparent
        Me.lblPercentage.ImageKey = Nothing
        Me.lblPercentage.Name = "lblPercentage"
        '
        'cboVersions
        '
        resources.ApplyResources(Me.cboVersions, "cboVersions")
        Me.cboVersions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersions.FormattingEnabled = True
        Me.cboVersions.Name = "cboVersions"
        '
        'dgvResponses
        '
        resources.ApplyResources(Me.dgvResponses, "dgvResponses")
        Me.dgvResponses.AllowUserToAddRows = False
        Me.dgvResponses.AllowUserToDeleteRows = False
        Me.dgvResponses.AllowUserToResizeRows = False
        Me.dgvResponses.BackgroundColor = System.Drawing.Color.White
        Me.dgvResponses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResponses.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colQuestion, Me.colResponse})
        Me.dgvResponses.Name = "dgvResponses"
        Me.dgvResponses.ReadOnly = True
        Me.dgvResponses.RowHeadersVisible = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvResponses.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvResponses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colQuestion
        '
        Me.colQuestion.Frozen = True
        resources.ApplyResources(Me.colQuestion, "colQuestion")
        Me.colQuestion.Name = "colQuestion"
        Me.colQuestion.ReadOnly = True
        Me.colQuestion.ToolTipText = Nothing
        '
        'colResponse
        '
        Me.colResponse.Frozen = True
        resources.ApplyResources(Me.colResponse, "colResponse")
        Me.colResponse.Name = "colResponse"
        Me.colResponse.ReadOnly = True
        Me.colResponse.ToolTipText = Nothing
        '
        'lblDescriptionMessage
        '
        resources.ApplyResources(Me.lblDescriptionMessage, "lblDescriptionMessage")
        Me.lblDescriptionMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblDescriptionMessage.ImageKey = Nothing
        Me.lblDescriptionMessage.Name = "lblDescriptionMessage"
        '
        'frmValidateVersion
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.DrawGlossGradient = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.InvertDrawGradientFill = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmValidateVersion"
        Me.ShowIcon = False
        Me.pnlMain.ResumeLayout(False)
        CType(Me.dgvResponses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As TPPanel
    Friend WithEvents lblDescriptionMessage As System.Windows.Forms.Label
    Friend WithEvents lblPoints As System.Windows.Forms.Label
    Friend WithEvents lblPercentage As System.Windows.Forms.Label
    Friend WithEvents cboVersions As System.Windows.Forms.ComboBox
    Friend WithEvents dgvResponses As System.Windows.Forms.DataGridView
    Friend WithEvents lblPointsData As System.Windows.Forms.Label
    Friend WithEvents lblPercentageData As System.Windows.Forms.Label
    Friend WithEvents colQuestion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colResponse As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOK As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
End Class
