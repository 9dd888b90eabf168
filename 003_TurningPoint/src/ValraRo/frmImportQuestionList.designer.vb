Namespace ValraRo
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
        Me.lblInstructions.AutoSize = True
        Me.lblInstructions.ForeColor = System.Drawing.Color.Black
        Me.lblInstructions.Location = New System.Drawing.Point(11, 12)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(308, 14)
        Me.lblInstructions.TabIndex = 0
        Me.lblInstructions.Text = "Select questions to be imported to current question list"
        '
        'lbxQuestions
        '
        Me.lbxQuestions.CheckOnClick = True
        Me.lbxQuestions.FormattingEnabled = True
        Me.lbxQuestions.Location = New System.Drawing.Point(12, 34)
        Me.lbxQuestions.Name = "lbxQuestions"
        Me.lbxQuestions.Size = New System.Drawing.Size(360, 184)
        Me.lbxQuestions.TabIndex = 1
        '
        'btnSelectAll
        '
        Me.btnSelectAll.AsHyperlink = False
        Me.btnSelectAll.AutoAdjustImageColor = True
        Me.btnSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSelectAll.ButtonAlpha = 255
        Me.btnSelectAll.ButtonText = "Select All"
        Me.btnSelectAll.CornerRadius = 7
        Me.btnSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnSelectAll.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSelectAll.DrawBGColor = False
        Me.btnSelectAll.DropDownContextMenuStrip = Nothing
        Me.btnSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSelectAll.Image = Nothing
        Me.btnSelectAll.Location = New System.Drawing.Point(183, 228)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Selected = False
        Me.btnSelectAll.ShowFocus = True
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 22)
        Me.btnSelectAll.TabIndex = 2
        Me.btnSelectAll.Toggleable = False
        Me.btnSelectAll.UseDarkStyle = True
        Me.btnSelectAll.UseTPStyle = True
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.AsHyperlink = False
        Me.btnDeselectAll.AutoAdjustImageColor = True
        Me.btnDeselectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnDeselectAll.ButtonAlpha = 255
        Me.btnDeselectAll.ButtonText = "Deselect All"
        Me.btnDeselectAll.CornerRadius = 7
        Me.btnDeselectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnDeselectAll.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnDeselectAll.DrawBGColor = False
        Me.btnDeselectAll.DropDownContextMenuStrip = Nothing
        Me.btnDeselectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeselectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDeselectAll.Image = Nothing
        Me.btnDeselectAll.Location = New System.Drawing.Point(282, 228)
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.Selected = False
        Me.btnDeselectAll.ShowFocus = True
        Me.btnDeselectAll.Size = New System.Drawing.Size(90, 22)
        Me.btnDeselectAll.TabIndex = 3
        Me.btnDeselectAll.Toggleable = False
        Me.btnDeselectAll.UseDarkStyle = True
        Me.btnDeselectAll.UseTPStyle = True
        '
        'btnImport
        '
        Me.btnImport.AsHyperlink = False
        Me.btnImport.AutoAdjustImageColor = True
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnImport.ButtonAlpha = 255
        Me.btnImport.ButtonText = "Import"
        Me.btnImport.CornerRadius = 7
        Me.btnImport.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnImport.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnImport.DrawBGColor = False
        Me.btnImport.DropDownContextMenuStrip = Nothing
        Me.btnImport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnImport.Image = Nothing
        Me.btnImport.Location = New System.Drawing.Point(183, 276)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Selected = False
        Me.btnImport.ShowFocus = True
        Me.btnImport.Size = New System.Drawing.Size(90, 22)
        Me.btnImport.TabIndex = 4
        Me.btnImport.Toggleable = False
        Me.btnImport.UseDarkStyle = True
        Me.btnImport.UseTPStyle = True
        '
        'btnCancel
        '
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(282, 276)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'chkApplyAllVersions
        '
        Me.chkApplyAllVersions.AutoSize = True
        Me.chkApplyAllVersions.BackColor = System.Drawing.Color.Transparent
        Me.chkApplyAllVersions.Location = New System.Drawing.Point(15, 228)
        Me.chkApplyAllVersions.Name = "chkApplyAllVersions"
        Me.chkApplyAllVersions.Size = New System.Drawing.Size(136, 18)
        Me.chkApplyAllVersions.TabIndex = 6
        Me.chkApplyAllVersions.Text = "Apply to all versions"
        Me.chkApplyAllVersions.UseVisualStyleBackColor = False
        '
        'frmImportQuestionList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(386, 308)
        Me.Controls.Add(Me.chkApplyAllVersions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnDeselectAll)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.lbxQuestions)
        Me.Controls.Add(Me.lblInstructions)
        Me.DrawGlossGradient = False
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvertDrawGradientFill = True
        Me.Name = "frmImportQuestionList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Questions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInstructions As TTUI.TTLabel
    Friend WithEvents lbxQuestions As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnSelectAll As TTUI.TTButton
    Friend WithEvents btnDeselectAll As TTUI.TTButton
    Friend WithEvents btnImport As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents chkApplyAllVersions As System.Windows.Forms.CheckBox
End Class
End Namespace
