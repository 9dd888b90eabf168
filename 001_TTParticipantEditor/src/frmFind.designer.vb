<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFind
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFind))
        Me.pnlMain = New TTUI.TTPanel()
        Me.btnTabReplace = New TTUI.TTButton()
        Me.btnTabFind = New TTUI.TTButton()
        Me.pnlFindReplace = New System.Windows.Forms.Panel()
        Me.btnFindAll = New TTUI.TTButton()
        Me.btnFindNext = New TTUI.TTButton()
        Me.btnReplace = New TTUI.TTButton()
        Me.cboReplace = New System.Windows.Forms.ComboBox()
        Me.lblReplace = New TTUI.TTLabel()
        Me.btnReplaceAll = New TTUI.TTButton()
        Me.cboFind = New System.Windows.Forms.ComboBox()
        Me.lblFind2 = New TTUI.TTLabel()
        Me.pnlMain.SuspendLayout()
        Me.pnlFindReplace.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.BorderColor = System.Drawing.Color.Gray
        Me.pnlMain.Controls.Add(Me.btnTabReplace)
        Me.pnlMain.Controls.Add(Me.btnTabFind)
        Me.pnlMain.Controls.Add(Me.pnlFindReplace)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.DrawCustomBorder = False
        Me.pnlMain.DrawGlossGradient = False
        Me.pnlMain.DrawPill = True
        Me.pnlMain.FillArea = False
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PillFillColor = System.Drawing.Color.White
        Me.pnlMain.PillHeight = 25
        Me.pnlMain.PillInset = 10
        Me.pnlMain.PillText = Nothing
        Me.pnlMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTabReplace
        '
        Me.btnTabReplace.AntiAlias = False
        Me.btnTabReplace.AsHyperlink = False
        Me.btnTabReplace.AutoAdjustImageColor = True
        Me.btnTabReplace.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnTabReplace.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTabReplace.ButtonAlpha = 255
        resources.ApplyResources(Me.btnTabReplace, "btnTabReplace")
        Me.btnTabReplace.CornerRadius = 7
        Me.btnTabReplace.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnTabReplace.DrawBGColor = False
        Me.btnTabReplace.DropDownContextMenuStrip = Nothing
        Me.btnTabReplace.ForeColor = System.Drawing.Color.Black
        Me.btnTabReplace.Highlight = True
        Me.btnTabReplace.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnTabReplace.Image = Nothing
        Me.btnTabReplace.Name = "btnTabReplace"
        Me.btnTabReplace.Selected = False
        Me.btnTabReplace.ShowFocus = True
        Me.btnTabReplace.Toggleable = True
        Me.btnTabReplace.UseDarkStyle = False
        Me.btnTabReplace.UseTPStyle = True
        '
        'btnTabFind
        '
        Me.btnTabFind.AntiAlias = False
        Me.btnTabFind.AsHyperlink = False
        Me.btnTabFind.AutoAdjustImageColor = True
        Me.btnTabFind.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnTabFind.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTabFind.ButtonAlpha = 255
        resources.ApplyResources(Me.btnTabFind, "btnTabFind")
        Me.btnTabFind.CornerRadius = 7
        Me.btnTabFind.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnTabFind.DrawBGColor = False
        Me.btnTabFind.DropDownContextMenuStrip = Nothing
        Me.btnTabFind.ForeColor = System.Drawing.Color.Black
        Me.btnTabFind.Highlight = True
        Me.btnTabFind.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnTabFind.Image = Nothing
        Me.btnTabFind.Name = "btnTabFind"
        Me.btnTabFind.Selected = False
        Me.btnTabFind.ShowFocus = True
        Me.btnTabFind.Toggleable = False
        Me.btnTabFind.UseDarkStyle = False
        Me.btnTabFind.UseTPStyle = True
        '
        'pnlFindReplace
        '
        Me.pnlFindReplace.BackColor = System.Drawing.Color.Transparent
        Me.pnlFindReplace.Controls.Add(Me.btnFindAll)
        Me.pnlFindReplace.Controls.Add(Me.btnFindNext)
        Me.pnlFindReplace.Controls.Add(Me.btnReplace)
        Me.pnlFindReplace.Controls.Add(Me.cboReplace)
        Me.pnlFindReplace.Controls.Add(Me.lblReplace)
        Me.pnlFindReplace.Controls.Add(Me.btnReplaceAll)
        Me.pnlFindReplace.Controls.Add(Me.cboFind)
        Me.pnlFindReplace.Controls.Add(Me.lblFind2)
        Me.pnlFindReplace.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pnlFindReplace, "pnlFindReplace")
        Me.pnlFindReplace.Name = "pnlFindReplace"
        '
        'btnFindAll
        '
        Me.btnFindAll.AntiAlias = False
        Me.btnFindAll.AsHyperlink = False
        Me.btnFindAll.AutoAdjustImageColor = True
        Me.btnFindAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnFindAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFindAll.ButtonAlpha = 255
        resources.ApplyResources(Me.btnFindAll, "btnFindAll")
        Me.btnFindAll.CornerRadius = 7
        Me.btnFindAll.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnFindAll.DrawBGColor = False
        Me.btnFindAll.DropDownContextMenuStrip = Nothing
        Me.btnFindAll.ForeColor = System.Drawing.Color.Black
        Me.btnFindAll.Highlight = True
        Me.btnFindAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnFindAll.Image = Nothing
        Me.btnFindAll.Name = "btnFindAll"
        Me.btnFindAll.Selected = False
        Me.btnFindAll.ShowFocus = True
        Me.btnFindAll.Toggleable = False
        Me.btnFindAll.UseDarkStyle = False
        Me.btnFindAll.UseTPStyle = True
        '
        'btnFindNext
        '
        Me.btnFindNext.AntiAlias = False
        Me.btnFindNext.AsHyperlink = False
        Me.btnFindNext.AutoAdjustImageColor = True
        Me.btnFindNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnFindNext.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFindNext.ButtonAlpha = 255
        resources.ApplyResources(Me.btnFindNext, "btnFindNext")
        Me.btnFindNext.CornerRadius = 7
        Me.btnFindNext.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnFindNext.DrawBGColor = False
        Me.btnFindNext.DropDownContextMenuStrip = Nothing
        Me.btnFindNext.ForeColor = System.Drawing.Color.Black
        Me.btnFindNext.Highlight = True
        Me.btnFindNext.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnFindNext.Image = Nothing
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Selected = False
        Me.btnFindNext.ShowFocus = True
        Me.btnFindNext.Toggleable = False
        Me.btnFindNext.UseDarkStyle = False
        Me.btnFindNext.UseTPStyle = True
        '
        'btnReplace
        '
        Me.btnReplace.AntiAlias = False
        Me.btnReplace.AsHyperlink = False
        Me.btnReplace.AutoAdjustImageColor = True
        Me.btnReplace.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnReplace.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnReplace.ButtonAlpha = 255
        resources.ApplyResources(Me.btnReplace, "btnReplace")
        Me.btnReplace.CornerRadius = 7
        Me.btnReplace.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnReplace.DrawBGColor = False
        Me.btnReplace.DropDownContextMenuStrip = Nothing
        Me.btnReplace.ForeColor = System.Drawing.Color.Black
        Me.btnReplace.Highlight = True
        Me.btnReplace.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnReplace.Image = Nothing
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Selected = False
        Me.btnReplace.ShowFocus = True
        Me.btnReplace.Toggleable = False
        Me.btnReplace.UseDarkStyle = False
        Me.btnReplace.UseTPStyle = True
        '
        'cboReplace
        '
        Me.cboReplace.ForeColor = System.Drawing.Color.Black
        Me.cboReplace.FormattingEnabled = True
        resources.ApplyResources(Me.cboReplace, "cboReplace")
        Me.cboReplace.Name = "cboReplace"
        '
        'lblReplace
        '
        resources.ApplyResources(Me.lblReplace, "lblReplace")
        Me.lblReplace.ForeColor = System.Drawing.Color.Black
        Me.lblReplace.Name = "lblReplace"
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.AntiAlias = False
        Me.btnReplaceAll.AsHyperlink = False
        Me.btnReplaceAll.AutoAdjustImageColor = True
        Me.btnReplaceAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnReplaceAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnReplaceAll.ButtonAlpha = 255
        resources.ApplyResources(Me.btnReplaceAll, "btnReplaceAll")
        Me.btnReplaceAll.CornerRadius = 7
        Me.btnReplaceAll.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnReplaceAll.DrawBGColor = False
        Me.btnReplaceAll.DropDownContextMenuStrip = Nothing
        Me.btnReplaceAll.ForeColor = System.Drawing.Color.Black
        Me.btnReplaceAll.Highlight = True
        Me.btnReplaceAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnReplaceAll.Image = Nothing
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Selected = False
        Me.btnReplaceAll.ShowFocus = True
        Me.btnReplaceAll.Toggleable = False
        Me.btnReplaceAll.UseDarkStyle = False
        Me.btnReplaceAll.UseTPStyle = True
        '
        'cboFind
        '
        Me.cboFind.ForeColor = System.Drawing.Color.Black
        Me.cboFind.FormattingEnabled = True
        resources.ApplyResources(Me.cboFind, "cboFind")
        Me.cboFind.Name = "cboFind"
        '
        'lblFind2
        '
        resources.ApplyResources(Me.lblFind2, "lblFind2")
        Me.lblFind2.ForeColor = System.Drawing.Color.Black
        Me.lblFind2.Name = "lblFind2"
        '
        'frmFind
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlMain)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFind"
        Me.ShowIcon = False
        Me.pnlMain.ResumeLayout(False)
        Me.pnlFindReplace.ResumeLayout(False)
        Me.pnlFindReplace.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As TTUI.TTPanel
    Friend WithEvents pnlFindReplace As System.Windows.Forms.Panel
    Friend WithEvents cboFind As System.Windows.Forms.ComboBox
    Friend WithEvents lblFind2 As TTUI.TTLabel
    Friend WithEvents btnTabReplace As TTUI.TTButton
    Friend WithEvents btnTabFind As TTUI.TTButton
    Friend WithEvents btnFindNext As TTUI.TTButton
    Friend WithEvents btnReplace As TTUI.TTButton
    Friend WithEvents cboReplace As System.Windows.Forms.ComboBox
    Friend WithEvents lblReplace As TTUI.TTLabel
    Friend WithEvents btnReplaceAll As TTUI.TTButton
    Friend WithEvents btnFindAll As TTUI.TTButton
End Class
