Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditTags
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
        Me.btnRemove = New TTUI.TTButton()
        Me.lbxTags = New System.Windows.Forms.ListBox()
        Me.btnAdd = New TTUI.TTButton()
        Me.txtTags = New System.Windows.Forms.TextBox()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOK = New TTUI.TTButton()
        Me.pnlRename = New System.Windows.Forms.Panel()
        Me.tbRename = New System.Windows.Forms.TextBox()
        Me.pnlRename.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRemove
        '
        Me.btnRemove.AsHyperlink = False
        Me.btnRemove.AutoAdjustImageColor = True
        Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnRemove.ButtonAlpha = 255
        Me.btnRemove.ButtonText = "Remove"
        Me.btnRemove.CornerRadius = 7
        Me.btnRemove.DefaultImageColor = TTUI.Common.DefaultImageColor.GrayScale
        Me.btnRemove.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRemove.DrawBGColor = False
        Me.btnRemove.DropDownContextMenuStrip = Nothing
        Me.btnRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemove.Image = Nothing
        Me.btnRemove.Location = New System.Drawing.Point(244, 47)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Selected = False
        Me.btnRemove.ShowFocus = True
        Me.btnRemove.Size = New System.Drawing.Size(76, 22)
        Me.btnRemove.TabIndex = 9
        Me.btnRemove.Toggleable = False
        Me.btnRemove.UseDarkStyle = True
        Me.btnRemove.UseTPStyle = True
        '
        'lbxTags
        '
        Me.lbxTags.FormattingEnabled = True
        Me.lbxTags.ItemHeight = 14
        Me.lbxTags.Location = New System.Drawing.Point(12, 47)
        Me.lbxTags.Name = "lbxTags"
        Me.lbxTags.Size = New System.Drawing.Size(225, 74)
        Me.lbxTags.TabIndex = 8
        '
        'btnAdd
        '
        Me.btnAdd.AsHyperlink = False
        Me.btnAdd.AutoAdjustImageColor = True
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnAdd.ButtonAlpha = 255
        Me.btnAdd.ButtonText = "Add"
        Me.btnAdd.CornerRadius = 7
        Me.btnAdd.DefaultImageColor = TTUI.Common.DefaultImageColor.GrayScale
        Me.btnAdd.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAdd.DrawBGColor = False
        Me.btnAdd.DropDownContextMenuStrip = Nothing
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAdd.Image = Nothing
        Me.btnAdd.Location = New System.Drawing.Point(244, 18)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Selected = False
        Me.btnAdd.ShowFocus = True
        Me.btnAdd.Size = New System.Drawing.Size(76, 22)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Toggleable = False
        Me.btnAdd.UseDarkStyle = True
        Me.btnAdd.UseTPStyle = True
        '
        'txtTags
        '
        Me.txtTags.Location = New System.Drawing.Point(12, 18)
        Me.txtTags.Name = "txtTags"
        Me.txtTags.Size = New System.Drawing.Size(226, 20)
        Me.txtTags.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.GrayScale
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(244, 134)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(76, 22)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.ButtonText = "OK"
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.GrayScale
        Me.btnOK.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOK.DrawBGColor = False
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Location = New System.Drawing.Point(155, 134)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = False
        Me.btnOK.ShowFocus = True
        Me.btnOK.Size = New System.Drawing.Size(76, 22)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Toggleable = False
        Me.btnOK.UseDarkStyle = True
        Me.btnOK.UseTPStyle = True
        '
        'pnlRename
        '
        Me.pnlRename.BackColor = System.Drawing.Color.White
        Me.pnlRename.Controls.Add(Me.tbRename)
        Me.pnlRename.Location = New System.Drawing.Point(14, 50)
        Me.pnlRename.Name = "pnlRename"
        Me.pnlRename.Size = New System.Drawing.Size(222, 14)
        Me.pnlRename.TabIndex = 21
        Me.pnlRename.Visible = False
        '
        'tbRename
        '
        Me.tbRename.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbRename.Location = New System.Drawing.Point(3, 0)
        Me.tbRename.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.tbRename.Name = "tbRename"
        Me.tbRename.Size = New System.Drawing.Size(218, 13)
        Me.tbRename.TabIndex = 20
        '
        'frmEditTags
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(333, 167)
        Me.Controls.Add(Me.pnlRename)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lbxTags)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtTags)
        Me.DrawGlossGradient = False
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvertDrawGradientFill = True
        Me.Name = "frmEditTags"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Tags"
        Me.pnlRename.ResumeLayout(False)
        Me.pnlRename.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRemove As TTUI.TTButton
    Friend WithEvents lbxTags As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As TTUI.TTButton
    Friend WithEvents txtTags As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOK As TTUI.TTButton
    Friend WithEvents pnlRename As System.Windows.Forms.Panel
    Friend WithEvents tbRename As System.Windows.Forms.TextBox
End Class
End Namespace
