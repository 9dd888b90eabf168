Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.btnCheckForUpdates = New TTUI.TTButton()
        Me.lblTurningPoint = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pbTPLogo = New System.Windows.Forms.PictureBox()
        Me.lblRegion = New System.Windows.Forms.Label()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.llAlvaTra = New System.Windows.Forms.LinkLabel()
        Me.pbTechLogo = New System.Windows.Forms.PictureBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlLeft.SuspendLayout()
        CType(Me.pbTPLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        CType(Me.pbTechLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCheckForUpdates
        '
        resources.ApplyResources(Me.btnCheckForUpdates, "btnCheckForUpdates")
        Me.btnCheckForUpdates.AntiAlias = False
        Me.btnCheckForUpdates.AsHyperlink = False
        Me.btnCheckForUpdates.AutoAdjustImageColor = True
        Me.btnCheckForUpdates.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCheckForUpdates.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCheckForUpdates.ButtonAlpha = 255
        Me.btnCheckForUpdates.CornerRadius = 7
        Me.btnCheckForUpdates.DefaultImageColor = TTUI.Common.DefaultImageColor.Auto
        Me.btnCheckForUpdates.DrawBGColor = False
        Me.btnCheckForUpdates.DropDownContextMenuStrip = Nothing
        Me.btnCheckForUpdates.Highlight = True
        Me.btnCheckForUpdates.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCheckForUpdates.Image = Nothing
        Me.btnCheckForUpdates.Name = "btnCheckForUpdates"
        Me.btnCheckForUpdates.Selected = False
        Me.btnCheckForUpdates.ShowFocus = True
        Me.btnCheckForUpdates.Toggleable = False
        Me.btnCheckForUpdates.UseDarkStyle = False
        Me.btnCheckForUpdates.UseTPStyle = True
        '
        'lblTurningPoint
        '
        resources.ApplyResources(Me.lblTurningPoint, "lblTurningPoint")
        Me.lblTurningPoint.BackColor = System.Drawing.Color.Transparent
        Me.lblTurningPoint.Name = "lblTurningPoint"
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Name = "lblVersion"
        '
        'lblLanguage
        '
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.Name = "lblLanguage"
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.pbTPLogo)
        Me.pnlLeft.Controls.Add(Me.lblTurningPoint)
        resources.ApplyResources(Me.pnlLeft, "pnlLeft")
        Me.pnlLeft.Name = "pnlLeft"
        '
        'pbTPLogo
        '
        resources.ApplyResources(Me.pbTPLogo, "pbTPLogo")
        Me.pbTPLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbTPLogo.Image = Global.My.Resources.Resources.TurningPointIcon
        Me.pbTPLogo.Name = "pbTPLogo"
        Me.pbTPLogo.TabStop = False
        '
        'lblRegion
        '
        resources.ApplyResources(Me.lblRegion, "lblRegion")
        Me.lblRegion.AutoEllipsis = True
        Me.lblRegion.BackColor = System.Drawing.Color.Transparent
        Me.lblRegion.Name = "lblRegion"
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.lblCopyright)
        Me.pnlRight.Controls.Add(Me.btnCheckForUpdates)
        Me.pnlRight.Controls.Add(Me.lblRegion)
        Me.pnlRight.Controls.Add(Me.lblLanguage)
        Me.pnlRight.Controls.Add(Me.lblVersion)
        resources.ApplyResources(Me.pnlRight, "pnlRight")
        Me.pnlRight.Name = "pnlRight"
        '
        'lblCopyright
        '
        resources.ApplyResources(Me.lblCopyright, "lblCopyright")
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.Name = "lblCopyright"
        '
        'llAlvaTra
        '
        resources.ApplyResources(Me.llAlvaTra, "llAlvaTra")
        Me.llAlvaTra.BackColor = System.Drawing.Color.Transparent
        Me.llAlvaTra.Name = "llAlvaTra"
        Me.llAlvaTra.TabStop = True
        '
        'pbTechLogo
        '
        resources.ApplyResources(Me.pbTechLogo, "pbTechLogo")
        Me.pbTechLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbTechLogo.Image = Global.My.Resources.Resources.TTech_Icon
        Me.pbTechLogo.Name = "pbTechLogo"
        Me.pbTechLogo.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pbTechLogo)
        Me.pnlBottom.Controls.Add(Me.llAlvaTra)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'frmAbout
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.pbTPLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        CType(Me.pbTechLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCheckForUpdates As TTUI.TTButton
    Friend WithEvents lblTurningPoint As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents lblLanguage As Label
    Friend WithEvents pnlLeft As Panel
    Friend WithEvents pnlRight As Panel
    Friend WithEvents pbTPLogo As PictureBox
    Friend WithEvents lblCopyright As Label
    Friend WithEvents llAlvaTra As LinkLabel
    Friend WithEvents pbTechLogo As PictureBox
    Friend WithEvents lblRegion As Label
    Friend WithEvents pnlBottom As Panel
End Class
End Namespace
