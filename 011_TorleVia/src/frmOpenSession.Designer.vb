<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenSession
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenSession))
        Me.lblOpenSession = New System.Windows.Forms.Label
        Me.btnCancel = New TTUI.TTButton
        Me.btnContinueSession = New TTUI.TTButton
        Me.btnStartNew = New TTUI.TTButton
        Me.SuspendLayout()
        '
        'lblOpenSession
        '
        resources.ApplyResources(Me.lblOpenSession, "lblOpenSession")
        Me.lblOpenSession.BackColor = System.Drawing.Color.Transparent
        Me.lblOpenSession.Name = "lblOpenSession"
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Negative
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
        'btnContinueSession
        '
        resources.ApplyResources(Me.btnContinueSession, "btnContinueSession")
        Me.btnContinueSession.AntiAlias = False
        Me.btnContinueSession.AsHyperlink = False
        Me.btnContinueSession.AutoAdjustImageColor = True
        Me.btnContinueSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnContinueSession.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnContinueSession.ButtonAlpha = 255
        Me.btnContinueSession.CornerRadius = 7
        Me.btnContinueSession.DefaultImageColor = TTUI.Common.DefaultImageColor.Negative
        Me.btnContinueSession.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnContinueSession.DrawBGColor = False
        Me.btnContinueSession.DropDownContextMenuStrip = Nothing
        Me.btnContinueSession.Highlight = True
        Me.btnContinueSession.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnContinueSession.Image = Nothing
        Me.btnContinueSession.Name = "btnContinueSession"
        Me.btnContinueSession.Selected = False
        Me.btnContinueSession.ShowFocus = True
        Me.btnContinueSession.Toggleable = False
        Me.btnContinueSession.UseDarkStyle = False
        Me.btnContinueSession.UseTPStyle = True
        '
        'btnStartNew
        '
        resources.ApplyResources(Me.btnStartNew, "btnStartNew")
        Me.btnStartNew.AntiAlias = False
        Me.btnStartNew.AsHyperlink = False
        Me.btnStartNew.AutoAdjustImageColor = True
        Me.btnStartNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnStartNew.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStartNew.ButtonAlpha = 255
        Me.btnStartNew.CornerRadius = 7
        Me.btnStartNew.DefaultImageColor = TTUI.Common.DefaultImageColor.Negative
        Me.btnStartNew.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnStartNew.DrawBGColor = False
        Me.btnStartNew.DropDownContextMenuStrip = Nothing
        Me.btnStartNew.Highlight = True
        Me.btnStartNew.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnStartNew.Image = Nothing
        Me.btnStartNew.Name = "btnStartNew"
        Me.btnStartNew.Selected = False
        Me.btnStartNew.ShowFocus = True
        Me.btnStartNew.Toggleable = False
        Me.btnStartNew.UseDarkStyle = False
        Me.btnStartNew.UseTPStyle = True
        '
        'frmOpenSession
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblOpenSession)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnContinueSession)
        Me.Controls.Add(Me.btnStartNew)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpenSession"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnContinueSession As TTUI.TTButton
    Friend WithEvents btnStartNew As TTUI.TTButton
    Friend WithEvents lblOpenSession As System.Windows.Forms.Label
End Class
