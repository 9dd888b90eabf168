Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuestionListFavorites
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
        Me.btnCancel = New TTUI.TTButton()
        Me.btnSave = New TTUI.TTButton()
        Me.btnRemove = New TTUI.TTButton()
        Me.lbxTemplates = New System.Windows.Forms.ListBox()
        Me.btnAdd = New TTUI.TTButton()
        Me.txtTemplateName = New System.Windows.Forms.TextBox()
        Me.lblFavoriteName = New System.Windows.Forms.Label()
        Me.pnlRename = New System.Windows.Forms.Panel()
        Me.tbRename = New System.Windows.Forms.TextBox()
        Me.pnlRename.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(244, 156)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(76, 22)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.AsHyperlink = False
        Me.btnSave.AutoAdjustImageColor = True
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ButtonAlpha = 255
        Me.btnSave.ButtonText = "Save"
        Me.btnSave.CornerRadius = 7
        Me.btnSave.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSave.DrawBGColor = False
        Me.btnSave.DropDownContextMenuStrip = Nothing
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Highlight = True
        Me.btnSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSave.Image = Nothing
        Me.btnSave.Location = New System.Drawing.Point(159, 156)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Selected = False
        Me.btnSave.ShowFocus = True
        Me.btnSave.Size = New System.Drawing.Size(76, 22)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Toggleable = False
        Me.btnSave.UseDarkStyle = True
        Me.btnSave.UseTPStyle = True
        '
        'btnRemove
        '
        Me.btnRemove.AsHyperlink = False
        Me.btnRemove.AutoAdjustImageColor = True
        Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnRemove.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.ButtonAlpha = 255
        Me.btnRemove.ButtonText = "Remove"
        Me.btnRemove.CornerRadius = 7
        Me.btnRemove.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnRemove.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRemove.DrawBGColor = False
        Me.btnRemove.DropDownContextMenuStrip = Nothing
        Me.btnRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.Highlight = True
        Me.btnRemove.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemove.Image = Nothing
        Me.btnRemove.Location = New System.Drawing.Point(244, 65)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Selected = False
        Me.btnRemove.ShowFocus = True
        Me.btnRemove.Size = New System.Drawing.Size(76, 22)
        Me.btnRemove.TabIndex = 15
        Me.btnRemove.Toggleable = False
        Me.btnRemove.UseDarkStyle = True
        Me.btnRemove.UseTPStyle = True
        '
        'lbxTemplates
        '
        Me.lbxTemplates.FormattingEnabled = True
        Me.lbxTemplates.Location = New System.Drawing.Point(12, 65)
        Me.lbxTemplates.Name = "lbxTemplates"
        Me.lbxTemplates.Size = New System.Drawing.Size(225, 69)
        Me.lbxTemplates.TabIndex = 14
        '
        'btnAdd
        '
        Me.btnAdd.AsHyperlink = False
        Me.btnAdd.AutoAdjustImageColor = True
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnAdd.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAdd.ButtonAlpha = 255
        Me.btnAdd.ButtonText = "Add"
        Me.btnAdd.CornerRadius = 7
        Me.btnAdd.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAdd.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAdd.DrawBGColor = False
        Me.btnAdd.DropDownContextMenuStrip = Nothing
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Highlight = True
        Me.btnAdd.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAdd.Image = Nothing
        Me.btnAdd.Location = New System.Drawing.Point(244, 33)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Selected = False
        Me.btnAdd.ShowFocus = True
        Me.btnAdd.Size = New System.Drawing.Size(76, 22)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.Toggleable = False
        Me.btnAdd.UseDarkStyle = True
        Me.btnAdd.UseTPStyle = True
        '
        'txtTemplateName
        '
        Me.txtTemplateName.Location = New System.Drawing.Point(12, 33)
        Me.txtTemplateName.MaxLength = 20
        Me.txtTemplateName.Name = "txtTemplateName"
        Me.txtTemplateName.Size = New System.Drawing.Size(226, 21)
        Me.txtTemplateName.TabIndex = 12
        '
        'lblFavoriteName
        '
        Me.lblFavoriteName.AutoSize = True
        Me.lblFavoriteName.ForeColor = System.Drawing.Color.Black
        Me.lblFavoriteName.Location = New System.Drawing.Point(11, 16)
        Me.lblFavoriteName.Name = "lblFavoriteName"
        Me.lblFavoriteName.Size = New System.Drawing.Size(72, 13)
        Me.lblFavoriteName.TabIndex = 18
        Me.lblFavoriteName.Text = "Preset Name:"
        '
        'pnlRename
        '
        Me.pnlRename.BackColor = System.Drawing.Color.White
        Me.pnlRename.Controls.Add(Me.tbRename)
        Me.pnlRename.Location = New System.Drawing.Point(13, 66)
        Me.pnlRename.Name = "pnlRename"
        Me.pnlRename.Size = New System.Drawing.Size(222, 14)
        Me.pnlRename.TabIndex = 20
        Me.pnlRename.Visible = False
        '
        'tbRename
        '
        Me.tbRename.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbRename.Location = New System.Drawing.Point(3, 0)
        Me.tbRename.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.tbRename.Name = "tbRename"
        Me.tbRename.Size = New System.Drawing.Size(218, 14)
        Me.tbRename.TabIndex = 20
        '
        'frmQuestionListFavorites
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(331, 192)
        Me.Controls.Add(Me.pnlRename)
        Me.Controls.Add(Me.lblFavoriteName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lbxTemplates)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtTemplateName)
        Me.DrawGlossGradient = False
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvertDrawGradientFill = True
        Me.Name = "frmQuestionListFavorites"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save As Preset"
        Me.pnlRename.ResumeLayout(False)
        Me.pnlRename.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSave As TTUI.TTButton
    Friend WithEvents btnRemove As TTUI.TTButton
    Friend WithEvents lbxTemplates As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As TTUI.TTButton
    Friend WithEvents txtTemplateName As System.Windows.Forms.TextBox
    Friend WithEvents lblFavoriteName As System.Windows.Forms.Label
    Friend WithEvents pnlRename As System.Windows.Forms.Panel
    Friend WithEvents tbRename As System.Windows.Forms.TextBox
End Class
End Namespace
