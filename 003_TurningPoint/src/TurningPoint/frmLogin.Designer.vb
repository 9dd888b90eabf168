Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblLoginLeftExamViewLogo = New System.Windows.Forms.Label
        Me.pbExamViewLogo = New System.Windows.Forms.PictureBox
        Me.lblLoginRightExamViewLogo = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.pnlOfflineLogin = New System.Windows.Forms.Panel
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.pnlLanding = New System.Windows.Forms.Panel
        Me.btnGuestMode = New TTUI.NoFocusButton
        Me.btnSignIn = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnLogin = New System.Windows.Forms.Button
        Me.pnlRainbow = New System.Windows.Forms.Panel
        Me.pnlTitle = New TTUI.TTGradientPanel
        Me.pbIcon = New System.Windows.Forms.PictureBox
        Me.btnClose = New TTUI.TTButton
        Me.pnlRegions = New System.Windows.Forms.Panel
        Me.cboRegion = New System.Windows.Forms.ComboBox
        Me.lblRegionInstructions = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.prgConnecting = New System.Windows.Forms.ProgressBar
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlAutoSignIn = New System.Windows.Forms.Panel
        Me.lnkSignOut = New System.Windows.Forms.LinkLabel
        Me.btnContinue = New System.Windows.Forms.Button
        Me.lblHello = New System.Windows.Forms.Label
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnReturn = New TurningControls.StandardButton
        Me.pnlBrowser = New System.Windows.Forms.Panel
        Me.pnlBrowserBottom = New System.Windows.Forms.Panel
        Me.lblLine = New System.Windows.Forms.Label
        Me.tmrLoginTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.usbTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pbExamViewLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOfflineLogin.SuspendLayout()
        Me.pnlLanding.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRegions.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlAutoSignIn.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBrowser.SuspendLayout()
        Me.pnlBrowserBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.Panel1)
        Me.pnlMain.Controls.Add(Me.PictureBox1)
        Me.pnlMain.Controls.Add(Me.lblVersion)
        Me.pnlMain.Controls.Add(Me.pnlOfflineLogin)
        Me.pnlMain.Controls.Add(Me.pnlLanding)
        Me.pnlMain.Controls.Add(Me.btnLogin)
        Me.pnlMain.Controls.Add(Me.pnlRainbow)
        Me.pnlMain.Controls.Add(Me.pnlTitle)
        Me.pnlMain.Controls.Add(Me.pnlRegions)
        Me.pnlMain.Controls.Add(Me.pnlStatus)
        Me.pnlMain.Controls.Add(Me.pnlAutoSignIn)
        Me.pnlMain.Controls.Add(Me.pbLogo)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblLoginLeftExamViewLogo)
        Me.Panel1.Controls.Add(Me.pbExamViewLogo)
        Me.Panel1.Controls.Add(Me.lblLoginRightExamViewLogo)
        Me.Panel1.Name = "Panel1"
        '
        'lblLoginLeftExamViewLogo
        '
        resources.ApplyResources(Me.lblLoginLeftExamViewLogo, "lblLoginLeftExamViewLogo")
        Me.lblLoginLeftExamViewLogo.ForeColor = System.Drawing.Color.DimGray
        Me.lblLoginLeftExamViewLogo.Name = "lblLoginLeftExamViewLogo"
        '
        'pbExamViewLogo
        '
        Me.pbExamViewLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbExamViewLogo.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.pbExamViewLogo, "pbExamViewLogo")
        Me.pbExamViewLogo.Image = My.Resources.Resources.ExamView_logo
        Me.pbExamViewLogo.Name = "pbExamViewLogo"
        Me.pbExamViewLogo.TabStop = False
        '
        'lblLoginRightExamViewLogo
        '
        resources.ApplyResources(Me.lblLoginRightExamViewLogo, "lblLoginRightExamViewLogo")
        Me.lblLoginRightExamViewLogo.ForeColor = System.Drawing.Color.DimGray
        Me.lblLoginRightExamViewLogo.Name = "lblLoginRightExamViewLogo"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.AlvaTra_2014_Light
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.ForeColor = System.Drawing.Color.Gray
        Me.lblVersion.Name = "lblVersion"
        '
        'pnlOfflineLogin
        '
        Me.pnlOfflineLogin.BackColor = System.Drawing.Color.Transparent
        Me.pnlOfflineLogin.Controls.Add(Me.lblInstructions)
        Me.pnlOfflineLogin.Controls.Add(Me.lblEmail)
        Me.pnlOfflineLogin.Controls.Add(Me.txtEmail)
        Me.pnlOfflineLogin.Controls.Add(Me.lblPassword)
        Me.pnlOfflineLogin.Controls.Add(Me.txtPassword)
        resources.ApplyResources(Me.pnlOfflineLogin, "pnlOfflineLogin")
        Me.pnlOfflineLogin.Name = "pnlOfflineLogin"
        '
        'lblInstructions
        '
        resources.ApplyResources(Me.lblInstructions, "lblInstructions")
        Me.lblInstructions.Name = "lblInstructions"
        '
        'lblEmail
        '
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.Name = "lblEmail"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'pnlLanding
        '
        Me.pnlLanding.BackColor = System.Drawing.Color.Transparent
        Me.pnlLanding.Controls.Add(Me.btnGuestMode)
        Me.pnlLanding.Controls.Add(Me.btnSignIn)
        Me.pnlLanding.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.pnlLanding, "pnlLanding")
        Me.pnlLanding.Name = "pnlLanding"
        '
        'btnGuestMode
        '
        resources.ApplyResources(Me.btnGuestMode, "btnGuestMode")
        Me.btnGuestMode.FlatAppearance.BorderSize = 0
        Me.btnGuestMode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnGuestMode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnGuestMode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.btnGuestMode.Image = My.Resources.Resources.glyphicons_191_plus_sign
        Me.btnGuestMode.Name = "btnGuestMode"
        Me.btnGuestMode.UseVisualStyleBackColor = False
        '
        'btnSignIn
        '
        resources.ApplyResources(Me.btnSignIn, "btnSignIn")
        Me.btnSignIn.FlatAppearance.BorderSize = 0
        Me.btnSignIn.Name = "btnSignIn"
        Me.btnSignIn.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'btnLogin
        '
        resources.ApplyResources(Me.btnLogin, "btnLogin")
        Me.btnLogin.FlatAppearance.BorderSize = 0
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.UseVisualStyleBackColor = False
        '
        'pnlRainbow
        '
        Me.pnlRainbow.BackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(244, Byte), Integer))
        resources.ApplyResources(Me.pnlRainbow, "pnlRainbow")
        Me.pnlRainbow.Name = "pnlRainbow"
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.Black
        Me.pnlTitle.Blend = False
        Me.pnlTitle.BlendFactors = New Single() {0.0!, 0.3!, 0.7!, 1.0!}
        Me.pnlTitle.BlendPositions = New Single() {0.0!, 0.5!, 0.5!, 1.0!}
        Me.pnlTitle.Border = False
        Me.pnlTitle.BorderColor = System.Drawing.Color.Black
        Me.pnlTitle.BorderEdges = New Boolean() {True, True, True, True}
        Me.pnlTitle.BorderThickness = 1
        Me.pnlTitle.Color1 = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.pnlTitle.Color2 = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.pnlTitle.Controls.Add(Me.pbIcon)
        Me.pnlTitle.Controls.Add(Me.btnClose)
        resources.ApplyResources(Me.pnlTitle, "pnlTitle")
        Me.pnlTitle.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Radius = 0
        Me.pnlTitle.UseGradient = True
        '
        'pbIcon
        '
        Me.pbIcon.BackColor = System.Drawing.Color.Transparent
        Me.pbIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbIcon.Image = My.Resources.Resources.TurningPoint_18x18
        resources.ApplyResources(Me.pbIcon, "pbIcon")
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.TabStop = False
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.AntiAlias = False
        Me.btnClose.AsHyperlink = False
        Me.btnClose.AutoAdjustImageColor = True
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnClose.ButtonAlpha = 255
        Me.btnClose.CornerRadius = 7
        Me.btnClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Light
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.DrawBGColor = False
        Me.btnClose.DropDownContextMenuStrip = Nothing
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Highlight = True
        Me.btnClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Selected = False
        Me.btnClose.ShowBorder = False
        Me.btnClose.ShowFocus = False
        Me.btnClose.Toggleable = False
        Me.btnClose.UseDarkStyle = False
        Me.btnClose.UseTPStyle = False
        '
        'pnlRegions
        '
        Me.pnlRegions.BackColor = System.Drawing.Color.Transparent
        Me.pnlRegions.Controls.Add(Me.cboRegion)
        Me.pnlRegions.Controls.Add(Me.lblRegionInstructions)
        Me.pnlRegions.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.pnlRegions, "pnlRegions")
        Me.pnlRegions.Name = "pnlRegions"
        '
        'cboRegion
        '
        Me.cboRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegion.FormattingEnabled = True
        resources.ApplyResources(Me.cboRegion, "cboRegion")
        Me.cboRegion.Name = "cboRegion"
        '
        'lblRegionInstructions
        '
        resources.ApplyResources(Me.lblRegionInstructions, "lblRegionInstructions")
        Me.lblRegionInstructions.Name = "lblRegionInstructions"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'pnlStatus
        '
        Me.pnlStatus.BackColor = System.Drawing.Color.Transparent
        Me.pnlStatus.Controls.Add(Me.prgConnecting)
        Me.pnlStatus.Controls.Add(Me.lblStatus)
        resources.ApplyResources(Me.pnlStatus, "pnlStatus")
        Me.pnlStatus.Name = "pnlStatus"
        '
        'prgConnecting
        '
        Me.prgConnecting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        resources.ApplyResources(Me.prgConnecting, "prgConnecting")
        Me.prgConnecting.MarqueeAnimationSpeed = 10
        Me.prgConnecting.Name = "prgConnecting"
        Me.prgConnecting.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'pnlAutoSignIn
        '
        Me.pnlAutoSignIn.BackColor = System.Drawing.Color.Transparent
        Me.pnlAutoSignIn.Controls.Add(Me.lnkSignOut)
        Me.pnlAutoSignIn.Controls.Add(Me.btnContinue)
        Me.pnlAutoSignIn.Controls.Add(Me.lblHello)
        resources.ApplyResources(Me.pnlAutoSignIn, "pnlAutoSignIn")
        Me.pnlAutoSignIn.Name = "pnlAutoSignIn"
        '
        'lnkSignOut
        '
        resources.ApplyResources(Me.lnkSignOut, "lnkSignOut")
        Me.lnkSignOut.Name = "lnkSignOut"
        '
        'btnContinue
        '
        resources.ApplyResources(Me.btnContinue, "btnContinue")
        Me.btnContinue.FlatAppearance.BorderSize = 0
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.UseVisualStyleBackColor = False
        '
        'lblHello
        '
        resources.ApplyResources(Me.lblHello, "lblHello")
        Me.lblHello.Name = "lblHello"
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbLogo.Image = My.Resources.Resources.TurningPoint_logo
        resources.ApplyResources(Me.pbLogo, "pbLogo")
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.TabStop = False
        '
        'tips
        '
        Me.tips.AutoPopDelay = 30000
        Me.tips.InitialDelay = 500
        Me.tips.ReshowDelay = 100
        '
        'btnReturn
        '
        resources.ApplyResources(Me.btnReturn, "btnReturn")
        Me.btnReturn.ForeColor = System.Drawing.Color.Black
        Me.btnReturn.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnReturn.Icon = TurningControls.TurningIcon.TurningIconEnum.Back_Arrow
        Me.btnReturn.Name = "btnReturn"
        Me.tips.SetToolTip(Me.btnReturn, resources.GetString("btnReturn.ToolTip"))
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'pnlBrowser
        '
        Me.pnlBrowser.Controls.Add(Me.pnlBrowserBottom)
        resources.ApplyResources(Me.pnlBrowser, "pnlBrowser")
        Me.pnlBrowser.Name = "pnlBrowser"
        '
        'pnlBrowserBottom
        '
        Me.pnlBrowserBottom.Controls.Add(Me.lblLine)
        Me.pnlBrowserBottom.Controls.Add(Me.btnReturn)
        resources.ApplyResources(Me.pnlBrowserBottom, "pnlBrowserBottom")
        Me.pnlBrowserBottom.Name = "pnlBrowserBottom"
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.SystemColors.ControlDarkDark
        resources.ApplyResources(Me.lblLine, "lblLine")
        Me.lblLine.Name = "lblLine"
        '
        'tmrLoginTimeout
        '
        '
        'usbTimer
        '
        '
        'frmLogin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBrowser)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbExamViewLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOfflineLogin.ResumeLayout(False)
        Me.pnlOfflineLogin.PerformLayout()
        Me.pnlLanding.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRegions.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlAutoSignIn.ResumeLayout(False)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBrowser.ResumeLayout(False)
        Me.pnlBrowserBottom.ResumeLayout(False)
        Me.pnlBrowserBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents tips As System.Windows.Forms.ToolTip
    Friend WithEvents pnlRainbow As System.Windows.Forms.Panel
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTitle As TTUI.TTGradientPanel
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As TTUI.TTButton
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents pnlBrowser As System.Windows.Forms.Panel
    Friend WithEvents tmrLoginTimeout As System.Windows.Forms.Timer
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents pnlOfflineLogin As System.Windows.Forms.Panel
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents prgConnecting As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents pnlRegions As System.Windows.Forms.Panel
    Friend WithEvents cboRegion As System.Windows.Forms.ComboBox
    Friend WithEvents lblRegionInstructions As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlAutoSignIn As System.Windows.Forms.Panel
    Friend WithEvents lnkSignOut As System.Windows.Forms.LinkLabel
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents lblHello As System.Windows.Forms.Label
    Friend WithEvents usbTimer As System.Windows.Forms.Timer
    Friend WithEvents pnlLanding As System.Windows.Forms.Panel
    Friend WithEvents btnGuestMode As TTUI.NoFocusButton
    Friend WithEvents btnSignIn As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBrowserBottom As System.Windows.Forms.Panel
    Friend WithEvents btnReturn As TurningControls.StandardButton
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents pbExamViewLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoginLeftExamViewLogo As System.Windows.Forms.Label
    Friend WithEvents lblLoginRightExamViewLogo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
