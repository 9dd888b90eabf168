Namespace ValraRo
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
        Me.btnCheckForUpdates = New TTUI.TTButton
        Me.lblTurningPoint = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.pbTPLogo = New System.Windows.Forms.PictureBox
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.llAlvaTra = New System.Windows.Forms.LinkLabel
        Me.pbTechLogo = New System.Windows.Forms.PictureBox
        Me.lblAcknowledgmentsLabel = New System.Windows.Forms.Label
        Me.btnLicenseAgreement = New TTUI.TTButton
        Me.lblAcknowledgments = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.pnlLeft.SuspendLayout()
        CType(Me.pbTPLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        CType(Me.pbTechLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCheckForUpdates
        '
        Me.btnCheckForUpdates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheckForUpdates.AntiAlias = False
        Me.btnCheckForUpdates.AsHyperlink = False
        Me.btnCheckForUpdates.AutoAdjustImageColor = True
        Me.btnCheckForUpdates.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCheckForUpdates.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCheckForUpdates.ButtonAlpha = 255
        Me.btnCheckForUpdates.ButtonText = "Check For Updates..."
        Me.btnCheckForUpdates.CornerRadius = 7
        Me.btnCheckForUpdates.DefaultImageColor = TTUI.Common.DefaultImageColor.Colorized
        Me.btnCheckForUpdates.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCheckForUpdates.DrawBGColor = False
        Me.btnCheckForUpdates.DropDownContextMenuStrip = Nothing
        Me.btnCheckForUpdates.Highlight = True
        Me.btnCheckForUpdates.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCheckForUpdates.Image = Nothing
        Me.btnCheckForUpdates.Location = New System.Drawing.Point(10, 159)
        Me.btnCheckForUpdates.Name = "btnCheckForUpdates"
        Me.btnCheckForUpdates.Selected = False
        Me.btnCheckForUpdates.ShowFocus = True
        Me.btnCheckForUpdates.Size = New System.Drawing.Size(255, 24)
        Me.btnCheckForUpdates.TabIndex = 0
        Me.btnCheckForUpdates.Toggleable = False
        Me.btnCheckForUpdates.UseDarkStyle = False
        Me.btnCheckForUpdates.UseTPStyle = True
        '
        'lblTurningPoint
        '
        Me.lblTurningPoint.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTurningPoint.BackColor = System.Drawing.Color.Transparent
        Me.lblTurningPoint.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTurningPoint.Location = New System.Drawing.Point(6, 198)
        Me.lblTurningPoint.Name = "lblTurningPoint"
        Me.lblTurningPoint.Size = New System.Drawing.Size(231, 35)
        Me.lblTurningPoint.TabIndex = 1
        Me.lblTurningPoint.Text = "TurningPoint"
        Me.lblTurningPoint.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(6, 234)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(231, 20)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLanguage
        '
        Me.lblLanguage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.Location = New System.Drawing.Point(6, 256)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(231, 20)
        Me.lblLanguage.TabIndex = 4
        Me.lblLanguage.Text = "Language:"
        Me.lblLanguage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.pbTPLogo)
        Me.pnlLeft.Controls.Add(Me.lblTurningPoint)
        Me.pnlLeft.Controls.Add(Me.lblLanguage)
        Me.pnlLeft.Controls.Add(Me.lblVersion)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(244, 298)
        Me.pnlLeft.TabIndex = 6
        '
        'pbTPLogo
        '
        Me.pbTPLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbTPLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbTPLogo.Image = My.Resources.Resources.TurningPoint_2012_256
        Me.pbTPLogo.Location = New System.Drawing.Point(6, 18)
        Me.pbTPLogo.Name = "pbTPLogo"
        Me.pbTPLogo.Size = New System.Drawing.Size(231, 172)
        Me.pbTPLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbTPLogo.TabIndex = 5
        Me.pbTPLogo.TabStop = False
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.llAlvaTra)
        Me.pnlRight.Controls.Add(Me.pbTechLogo)
        Me.pnlRight.Controls.Add(Me.lblAcknowledgmentsLabel)
        Me.pnlRight.Controls.Add(Me.btnLicenseAgreement)
        Me.pnlRight.Controls.Add(Me.lblAcknowledgments)
        Me.pnlRight.Controls.Add(Me.lblCopyright)
        Me.pnlRight.Controls.Add(Me.btnCheckForUpdates)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(243, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(281, 298)
        Me.pnlRight.TabIndex = 7
        '
        'llAlvaTra
        '
        Me.llAlvaTra.AutoSize = True
        Me.llAlvaTra.BackColor = System.Drawing.Color.Transparent
        Me.llAlvaTra.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llAlvaTra.Location = New System.Drawing.Point(62, 257)
        Me.llAlvaTra.Name = "llAlvaTra"
        Me.llAlvaTra.Size = New System.Drawing.Size(182, 14)
        Me.llAlvaTra.TabIndex = 7
        Me.llAlvaTra.TabStop = True
        Me.llAlvaTra.Text = "www.AlvaTra.com"
        '
        'pbTechLogo
        '
        Me.pbTechLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbTechLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbTechLogo.Image = My.Resources.Resources.TTech_Icon
        Me.pbTechLogo.Location = New System.Drawing.Point(38, 255)
        Me.pbTechLogo.Name = "pbTechLogo"
        Me.pbTechLogo.Size = New System.Drawing.Size(20, 20)
        Me.pbTechLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbTechLogo.TabIndex = 6
        Me.pbTechLogo.TabStop = False
        '
        'lblAcknowledgmentsLabel
        '
        Me.lblAcknowledgmentsLabel.AutoSize = True
        Me.lblAcknowledgmentsLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblAcknowledgmentsLabel.Location = New System.Drawing.Point(6, 100)
        Me.lblAcknowledgmentsLabel.Name = "lblAcknowledgmentsLabel"
        Me.lblAcknowledgmentsLabel.Size = New System.Drawing.Size(97, 13)
        Me.lblAcknowledgmentsLabel.TabIndex = 4
        Me.lblAcknowledgmentsLabel.Text = "Acknowledgments:"
        Me.lblAcknowledgmentsLabel.Visible = False
        '
        'btnLicenseAgreement
        '
        Me.btnLicenseAgreement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLicenseAgreement.AntiAlias = False
        Me.btnLicenseAgreement.AsHyperlink = False
        Me.btnLicenseAgreement.AutoAdjustImageColor = True
        Me.btnLicenseAgreement.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnLicenseAgreement.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLicenseAgreement.ButtonAlpha = 255
        Me.btnLicenseAgreement.ButtonText = "License Agreement"
        Me.btnLicenseAgreement.CornerRadius = 7
        Me.btnLicenseAgreement.DefaultImageColor = TTUI.Common.DefaultImageColor.Colorized
        Me.btnLicenseAgreement.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnLicenseAgreement.DrawBGColor = False
        Me.btnLicenseAgreement.DropDownContextMenuStrip = Nothing
        Me.btnLicenseAgreement.Highlight = True
        Me.btnLicenseAgreement.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnLicenseAgreement.Image = Nothing
        Me.btnLicenseAgreement.Location = New System.Drawing.Point(10, 191)
        Me.btnLicenseAgreement.Name = "btnLicenseAgreement"
        Me.btnLicenseAgreement.Selected = False
        Me.btnLicenseAgreement.ShowFocus = True
        Me.btnLicenseAgreement.Size = New System.Drawing.Size(255, 24)
        Me.btnLicenseAgreement.TabIndex = 3
        Me.btnLicenseAgreement.Toggleable = False
        Me.btnLicenseAgreement.UseDarkStyle = False
        Me.btnLicenseAgreement.UseTPStyle = True
        '
        'lblAcknowledgments
        '
        Me.lblAcknowledgments.BackColor = System.Drawing.Color.Transparent
        Me.lblAcknowledgments.Location = New System.Drawing.Point(6, 115)
        Me.lblAcknowledgments.Name = "lblAcknowledgments"
        Me.lblAcknowledgments.Size = New System.Drawing.Size(259, 38)
        Me.lblAcknowledgments.TabIndex = 2
        Me.lblAcknowledgments.Text = "<Acknowledgments>"
        Me.lblAcknowledgments.Visible = False
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.Location = New System.Drawing.Point(6, 21)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(259, 72)
        Me.lblCopyright.TabIndex = 1
        Me.lblCopyright.Text = "<Copyright>"
        '
        'frmAbout
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(524, 298)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.pbTPLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        CType(Me.pbTechLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCheckForUpdates As TTUI.TTButton
    Friend WithEvents lblTurningPoint As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pbTPLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblAcknowledgmentsLabel As System.Windows.Forms.Label
    Friend WithEvents btnLicenseAgreement As TTUI.TTButton
    Friend WithEvents lblAcknowledgments As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents llAlvaTra As System.Windows.Forms.LinkLabel
    Friend WithEvents pbTechLogo As System.Windows.Forms.PictureBox
End Class
End Namespace
