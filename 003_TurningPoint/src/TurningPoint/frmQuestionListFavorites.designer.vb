Namespace TurningPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuestionListFavorites))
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
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.AntiAlias = False
        Me.btnSave.AsHyperlink = False
        Me.btnSave.AutoAdjustImageColor = True
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ButtonAlpha = 255
        Me.btnSave.CornerRadius = 7
        Me.btnSave.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.DrawBGColor = False
        Me.btnSave.DropDownContextMenuStrip = Nothing
        Me.btnSave.Highlight = True
        Me.btnSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSave.Image = Nothing
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Selected = False
        Me.btnSave.ShowFocus = True
        Me.btnSave.Toggleable = False
        Me.btnSave.UseDarkStyle = True
        Me.btnSave.UseTPStyle = True
        '
        'btnRemove
        '
        Me.btnRemove.AntiAlias = False
        Me.btnRemove.AsHyperlink = False
        Me.btnRemove.AutoAdjustImageColor = True
        Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnRemove.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.ButtonAlpha = 255
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.CornerRadius = 7
        Me.btnRemove.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnRemove.DrawBGColor = False
        Me.btnRemove.DropDownContextMenuStrip = Nothing
        Me.btnRemove.Highlight = True
        Me.btnRemove.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemove.Image = Nothing
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Selected = False
        Me.btnRemove.ShowFocus = True
        Me.btnRemove.Toggleable = False
        Me.btnRemove.UseDarkStyle = True
        Me.btnRemove.UseTPStyle = True
        '
        'lbxTemplates
        '
        Me.lbxTemplates.FormattingEnabled = True
        resources.ApplyResources(Me.lbxTemplates, "lbxTemplates")
        Me.lbxTemplates.Name = "lbxTemplates"
        '
        'btnAdd
        '
        Me.btnAdd.AntiAlias = False
        Me.btnAdd.AsHyperlink = False
        Me.btnAdd.AutoAdjustImageColor = True
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnAdd.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAdd.ButtonAlpha = 255
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.CornerRadius = 7
        Me.btnAdd.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnAdd.DrawBGColor = False
        Me.btnAdd.DropDownContextMenuStrip = Nothing
        Me.btnAdd.Highlight = True
        Me.btnAdd.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAdd.Image = Nothing
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Selected = False
        Me.btnAdd.ShowFocus = True
        Me.btnAdd.Toggleable = False
        Me.btnAdd.UseDarkStyle = True
        Me.btnAdd.UseTPStyle = True
        '
        'txtTemplateName
        '
        resources.ApplyResources(Me.txtTemplateName, "txtTemplateName")
        Me.txtTemplateName.Name = "txtTemplateName"
        '
        'lblFavoriteName
        '
        resources.ApplyResources(Me.lblFavoriteName, "lblFavoriteName")
        Me.lblFavoriteName.ForeColor = System.Drawing.Color.Black
        Me.lblFavoriteName.Name = "lblFavoriteName"
        '
        'pnlRename
        '
        Me.pnlRename.BackColor = System.Drawing.Color.White
        Me.pnlRename.Controls.Add(Me.tbRename)
        resources.ApplyResources(Me.pnlRename, "pnlRename")
        Me.pnlRename.Name = "pnlRename"
        '
        'tbRename
        '
        Me.tbRename.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.tbRename, "tbRename")
        Me.tbRename.Name = "tbRename"
        '
        'frmQuestionListFavorites
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlRename)
        Me.Controls.Add(Me.lblFavoriteName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lbxTemplates)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtTemplateName)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.Name = "frmQuestionListFavorites"
        Me.pnlRename.ResumeLayout(False)
        Me.pnlRename.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSave As TTUI.TTButton
    Friend WithEvents btnRemove As TTUI.TTButton
    Friend WithEvents lbxTemplates As ListBox
    Friend WithEvents btnAdd As TTUI.TTButton
    Friend WithEvents txtTemplateName As TextBox
    Friend WithEvents lblFavoriteName As Label
    Friend WithEvents pnlRename As Panel
    Friend WithEvents tbRename As TextBox
End Class
End Namespace
