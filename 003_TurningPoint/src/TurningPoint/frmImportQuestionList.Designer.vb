Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportQuestionList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportQuestionList))
        Me.lblInstructions = New TTUI.TTLabel()
        Me.lbxQuestions = New System.Windows.Forms.CheckedListBox()
        Me.btnSelectAll = New TTUI.TTButton()
        Me.btnDeselectAll = New TTUI.TTButton()
        Me.btnImport = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.chkApplyAllVersions = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblInstructions
        '
        resources.ApplyResources(Me.lblInstructions, "lblInstructions")
        Me.lblInstructions.ForeColor = System.Drawing.Color.Black
        Me.lblInstructions.Name = "lblInstructions"
        '
        'lbxQuestions
        '
        Me.lbxQuestions.CheckOnClick = True
        Me.lbxQuestions.FormattingEnabled = True
        resources.ApplyResources(Me.lbxQuestions, "lbxQuestions")
        Me.lbxQuestions.Name = "lbxQuestions"
        '
        'btnSelectAll
        '
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.AntiAlias = False
        Me.btnSelectAll.AsHyperlink = False
        Me.btnSelectAll.AutoAdjustImageColor = True
        Me.btnSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSelectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSelectAll.ButtonAlpha = 255
        Me.btnSelectAll.CornerRadius = 7
        Me.btnSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnSelectAll.DrawBGColor = False
        Me.btnSelectAll.DropDownContextMenuStrip = Nothing
        Me.btnSelectAll.Highlight = True
        Me.btnSelectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSelectAll.Image = Nothing
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Selected = False
        Me.btnSelectAll.ShowFocus = True
        Me.btnSelectAll.Toggleable = False
        Me.btnSelectAll.UseDarkStyle = True
        Me.btnSelectAll.UseTPStyle = True
        '
        'btnDeselectAll
        '
        resources.ApplyResources(Me.btnDeselectAll, "btnDeselectAll")
        Me.btnDeselectAll.AntiAlias = False
        Me.btnDeselectAll.AsHyperlink = False
        Me.btnDeselectAll.AutoAdjustImageColor = True
        Me.btnDeselectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnDeselectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDeselectAll.ButtonAlpha = 255
        Me.btnDeselectAll.CornerRadius = 7
        Me.btnDeselectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnDeselectAll.DrawBGColor = False
        Me.btnDeselectAll.DropDownContextMenuStrip = Nothing
        Me.btnDeselectAll.Highlight = True
        Me.btnDeselectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDeselectAll.Image = Nothing
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.Selected = False
        Me.btnDeselectAll.ShowFocus = True
        Me.btnDeselectAll.Toggleable = False
        Me.btnDeselectAll.UseDarkStyle = True
        Me.btnDeselectAll.UseTPStyle = True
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
        Me.btnImport.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnImport.DrawBGColor = False
        Me.btnImport.DropDownContextMenuStrip = Nothing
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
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
        'chkApplyAllVersions
        '
        resources.ApplyResources(Me.chkApplyAllVersions, "chkApplyAllVersions")
        Me.chkApplyAllVersions.BackColor = System.Drawing.Color.Transparent
        Me.chkApplyAllVersions.Name = "chkApplyAllVersions"
        Me.chkApplyAllVersions.UseVisualStyleBackColor = False
        '
        'frmImportQuestionList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.chkApplyAllVersions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnDeselectAll)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.lbxQuestions)
        Me.Controls.Add(Me.lblInstructions)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.Name = "frmImportQuestionList"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInstructions As TTUI.TTLabel
    Friend WithEvents lbxQuestions As CheckedListBox
    Friend WithEvents btnSelectAll As TTUI.TTButton
    Friend WithEvents btnDeselectAll As TTUI.TTButton
    Friend WithEvents btnImport As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents chkApplyAllVersions As System.Windows.Forms.CheckBox
End Class
End Namespace
