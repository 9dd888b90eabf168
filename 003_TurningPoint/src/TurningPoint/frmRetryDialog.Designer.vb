Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRetryDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetryDialog))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnSkip = New TTUI.TTButton()
        Me.btnTryAgain = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.MaximumSize = New System.Drawing.Size(300, 0)
        Me.lblMessage.Name = "lblMessage"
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
        Me.btnCancel.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Light
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = Global.TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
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
        'btnSkip
        '
        resources.ApplyResources(Me.btnSkip, "btnSkip")
        Me.btnSkip.AntiAlias = False
        Me.btnSkip.AsHyperlink = False
        Me.btnSkip.AutoAdjustImageColor = True
        Me.btnSkip.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSkip.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSkip.ButtonAlpha = 255
        Me.btnSkip.CornerRadius = 7
        Me.btnSkip.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Light
        Me.btnSkip.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.btnSkip.DisplayMenuArrow = Global.TTUI.Common.MenuArrow.None
        Me.btnSkip.DrawBGColor = False
        Me.btnSkip.DropDownContextMenuStrip = Nothing
        Me.btnSkip.ForeColor = System.Drawing.Color.Black
        Me.btnSkip.Highlight = True
        Me.btnSkip.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSkip.Image = Nothing
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Selected = False
        Me.btnSkip.ShowFocus = True
        Me.btnSkip.Toggleable = False
        Me.btnSkip.UseDarkStyle = True
        Me.btnSkip.UseTPStyle = True
        '
        'btnTryAgain
        '
        resources.ApplyResources(Me.btnTryAgain, "btnTryAgain")
        Me.btnTryAgain.AntiAlias = False
        Me.btnTryAgain.AsHyperlink = False
        Me.btnTryAgain.AutoAdjustImageColor = True
        Me.btnTryAgain.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnTryAgain.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTryAgain.ButtonAlpha = 255
        Me.btnTryAgain.CornerRadius = 7
        Me.btnTryAgain.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Light
        Me.btnTryAgain.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.btnTryAgain.DisplayMenuArrow = Global.TTUI.Common.MenuArrow.None
        Me.btnTryAgain.DrawBGColor = False
        Me.btnTryAgain.DropDownContextMenuStrip = Nothing
        Me.btnTryAgain.ForeColor = System.Drawing.Color.Black
        Me.btnTryAgain.Highlight = True
        Me.btnTryAgain.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnTryAgain.Image = Nothing
        Me.btnTryAgain.Name = "btnTryAgain"
        Me.btnTryAgain.Selected = False
        Me.btnTryAgain.ShowFocus = True
        Me.btnTryAgain.Toggleable = False
        Me.btnTryAgain.UseDarkStyle = True
        Me.btnTryAgain.UseTPStyle = True
        '
        'frmRetryDialog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnTryAgain)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRetryDialog"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSkip As TTUI.TTButton
    Friend WithEvents btnTryAgain As TTUI.TTButton
End Class
End Namespace
