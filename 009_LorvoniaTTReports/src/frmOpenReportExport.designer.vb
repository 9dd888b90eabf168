<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenReportExport
    Inherits TTUI.TTForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenReportExport))
        Me.lblOpenExport = New TTUI.TTLabel()
        Me.btnYes = New TTUI.TTButton()
        Me.btnNo = New TTUI.TTButton()
        Me.chkRemember = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblOpenExport
        '
        resources.ApplyResources(Me.lblOpenExport, "lblOpenExport")
        Me.lblOpenExport.BackColor = System.Drawing.Color.Transparent
        Me.lblOpenExport.ForeColor = System.Drawing.Color.Black
        Me.lblOpenExport.Name = "lblOpenExport"
        '
        'btnYes
        '
        Me.btnYes.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnYes.AntiAlias = False
        Me.btnYes.AsHyperlink = False
        Me.btnYes.AutoAdjustImageColor = True
        Me.btnYes.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnYes.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnYes.ButtonAlpha = 255
        resources.ApplyResources(Me.btnYes, "btnYes")
        Me.btnYes.CornerRadius = 7
        Me.btnYes.DefaultImageColor = TTUI.Common.DefaultImageColor.Normal
        Me.btnYes.DrawBGColor = False
        Me.btnYes.DropDownContextMenuStrip = Nothing
        Me.btnYes.Highlight = True
        Me.btnYes.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnYes.Image = Nothing
        Me.btnYes.Name = "btnYes"
        Me.btnYes.RoundCorners = TTUI.Common.Corners.None
        Me.btnYes.Selected = False
        Me.btnYes.ShowFocus = True
        Me.btnYes.Toggleable = False
        Me.btnYes.UseDarkStyle = False
        Me.btnYes.UseTPStyle = True
        '
        'btnNo
        '
        Me.btnNo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNo.AntiAlias = False
        Me.btnNo.AsHyperlink = False
        Me.btnNo.AutoAdjustImageColor = True
        Me.btnNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnNo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNo.ButtonAlpha = 255
        resources.ApplyResources(Me.btnNo, "btnNo")
        Me.btnNo.CornerRadius = 7
        Me.btnNo.DefaultImageColor = TTUI.Common.DefaultImageColor.Normal
        Me.btnNo.DrawBGColor = False
        Me.btnNo.DropDownContextMenuStrip = Nothing
        Me.btnNo.Highlight = True
        Me.btnNo.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNo.Image = Nothing
        Me.btnNo.Name = "btnNo"
        Me.btnNo.RoundCorners = TTUI.Common.Corners.None
        Me.btnNo.Selected = False
        Me.btnNo.ShowFocus = True
        Me.btnNo.Toggleable = False
        Me.btnNo.UseDarkStyle = False
        Me.btnNo.UseTPStyle = True
        '
        'chkRemember
        '
        resources.ApplyResources(Me.chkRemember, "chkRemember")
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.UseVisualStyleBackColor = True
        '
        'frmOpenReportExport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.chkRemember)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.lblOpenExport)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.Name = "frmOpenReportExport"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOpenExport As TTUI.TTLabel
    Friend WithEvents btnYes As TTUI.TTButton
    Friend WithEvents btnNo As TTUI.TTButton
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
End Class
