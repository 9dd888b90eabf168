<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadInstructions
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownloadInstructions))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblInstructionsPart1 = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOK = New TTUI.TTButton()
        Me.pnlPart2 = New System.Windows.Forms.Panel()
        Me.btnLink = New TTUI.TTButton()
        Me.lblInstructionsPart2 = New System.Windows.Forms.Label()
        Me.pnlHeader.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlPart2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        resources.ApplyResources(Me.pnlHeader, "pnlHeader")
        Me.pnlHeader.Controls.Add(Me.lblInstructionsPart1)
        Me.pnlHeader.Name = "pnlHeader"
        '
        'lblInstructionsPart1
        '
        resources.ApplyResources(Me.lblInstructionsPart1, "lblInstructionsPart1")
        Me.lblInstructionsPart1.Name = "lblInstructionsPart1"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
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
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AntiAlias = False
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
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
        'pnlPart2
        '
        resources.ApplyResources(Me.pnlPart2, "pnlPart2")
        Me.pnlPart2.Controls.Add(Me.btnLink)
        Me.pnlPart2.Controls.Add(Me.lblInstructionsPart2)
        Me.pnlPart2.Name = "pnlPart2"
        '
        'btnLink
        '
        Me.btnLink.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnLink, "btnLink")
        Me.btnLink.AntiAlias = False
        Me.btnLink.AsHyperlink = False
        Me.btnLink.AutoAdjustImageColor = True
        Me.btnLink.BackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.btnLink.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLink.ButtonAlpha = 255
        Me.btnLink.CornerRadius = 7
        Me.btnLink.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnLink.DrawBGColor = True
        Me.btnLink.DropDownContextMenuStrip = Nothing
        Me.btnLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.btnLink.Highlight = False
        Me.btnLink.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnLink.Image = Nothing
        Me.btnLink.Name = "btnLink"
        Me.btnLink.Selected = False
        Me.btnLink.ShowFocus = True
        Me.btnLink.Toggleable = False
        Me.btnLink.UseDarkStyle = False
        Me.btnLink.UseTPStyle = False
        '
        'lblInstructionsPart2
        '
        resources.ApplyResources(Me.lblInstructionsPart2, "lblInstructionsPart2")
        Me.lblInstructionsPart2.Name = "lblInstructionsPart2"
        '
        'frmDownloadInstructions
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlPart2)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownloadInstructions"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlPart2.ResumeLayout(False)
        Me.pnlPart2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOK As TTUI.TTButton
    Friend WithEvents lblInstructionsPart1 As System.Windows.Forms.Label
    Friend WithEvents pnlPart2 As System.Windows.Forms.Panel
    Friend WithEvents btnLink As TTUI.TTButton
    Friend WithEvents lblInstructionsPart2 As System.Windows.Forms.Label
End Class
