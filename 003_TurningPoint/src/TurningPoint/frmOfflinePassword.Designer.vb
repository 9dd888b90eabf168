Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOfflinePassword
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOfflinePassword))
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.btnCancel = New TurningControls.StandardButton()
        Me.btnOK = New TurningControls.StandardButton()
        Me.toolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbDisabledHelpButton = New System.Windows.Forms.PictureBox()
        Me.pnlPasswords = New System.Windows.Forms.Panel()
        Me.txtConfirm = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblConfirm = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.chkSuppress = New System.Windows.Forms.CheckBox()
        Me.lblPasswordTip = New System.Windows.Forms.Label()
        Me.pnlSelectionButtons = New System.Windows.Forms.Panel()
        Me.pnlSuppress = New System.Windows.Forms.Panel()
        Me.pnlInstructions = New System.Windows.Forms.Panel()
        Me.pnlPasswordTip = New System.Windows.Forms.Panel()
        CType(Me.pbDisabledHelpButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPasswords.SuspendLayout()
        Me.pnlSelectionButtons.SuspendLayout()
        Me.pnlSuppress.SuspendLayout()
        Me.pnlInstructions.SuspendLayout()
        Me.pnlPasswordTip.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInstructions
        '
        resources.ApplyResources(Me.lblInstructions, "lblInstructions")
        Me.lblInstructions.Name = "lblInstructions"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ButtonStyle = TurningControls.TurningButtonStyle.Colored
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnCancel.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = My.Resources.Localization.Cancel
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ButtonStyle = TurningControls.TurningButtonStyle.Colored
        Me.btnOK.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnOK.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnOK.Name = "btnOK"
        '
        'pbDisabledHelpButton
        '
        resources.ApplyResources(Me.pbDisabledHelpButton, "pbDisabledHelpButton")
        Me.pbDisabledHelpButton.BackColor = System.Drawing.Color.Transparent
        Me.pbDisabledHelpButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbDisabledHelpButton.Name = "pbDisabledHelpButton"
        Me.pbDisabledHelpButton.TabStop = False
        Me.toolTips.SetToolTip(Me.pbDisabledHelpButton, resources.GetString("pbDisabledHelpButton.ToolTip"))
        '
        'pnlPasswords
        '
        Me.pnlPasswords.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPasswords.Controls.Add(Me.pbDisabledHelpButton)
        Me.pnlPasswords.Controls.Add(Me.txtConfirm)
        Me.pnlPasswords.Controls.Add(Me.txtPassword)
        Me.pnlPasswords.Controls.Add(Me.lblConfirm)
        Me.pnlPasswords.Controls.Add(Me.lblPassword)
        resources.ApplyResources(Me.pnlPasswords, "pnlPasswords")
        Me.pnlPasswords.Name = "pnlPasswords"
        '
        'txtConfirm
        '
        resources.ApplyResources(Me.txtConfirm, "txtConfirm")
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.UseSystemPasswordChar = True
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblConfirm
        '
        resources.ApplyResources(Me.lblConfirm, "lblConfirm")
        Me.lblConfirm.Name = "lblConfirm"
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'chkSuppress
        '
        resources.ApplyResources(Me.chkSuppress, "chkSuppress")
        Me.chkSuppress.Name = "chkSuppress"
        Me.chkSuppress.UseVisualStyleBackColor = True
        '
        'lblPasswordTip
        '
        resources.ApplyResources(Me.lblPasswordTip, "lblPasswordTip")
        Me.lblPasswordTip.Name = "lblPasswordTip"
        '
        'pnlSelectionButtons
        '
        Me.pnlSelectionButtons.Controls.Add(Me.btnOK)
        Me.pnlSelectionButtons.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlSelectionButtons, "pnlSelectionButtons")
        Me.pnlSelectionButtons.Name = "pnlSelectionButtons"
        '
        'pnlSuppress
        '
        Me.pnlSuppress.Controls.Add(Me.chkSuppress)
        resources.ApplyResources(Me.pnlSuppress, "pnlSuppress")
        Me.pnlSuppress.Name = "pnlSuppress"
        '
        'pnlInstructions
        '
        Me.pnlInstructions.Controls.Add(Me.lblInstructions)
        resources.ApplyResources(Me.pnlInstructions, "pnlInstructions")
        Me.pnlInstructions.Name = "pnlInstructions"
        '
        'pnlPasswordTip
        '
        Me.pnlPasswordTip.Controls.Add(Me.lblPasswordTip)
        resources.ApplyResources(Me.pnlPasswordTip, "pnlPasswordTip")
        Me.pnlPasswordTip.Name = "pnlPasswordTip"
        '
        'frmOfflinePassword
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.pnlSelectionButtons)
        Me.Controls.Add(Me.pnlSuppress)
        Me.Controls.Add(Me.pnlPasswords)
        Me.Controls.Add(Me.pnlPasswordTip)
        Me.Controls.Add(Me.pnlInstructions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOfflinePassword"
        Me.ShowInTaskbar = False
        CType(Me.pbDisabledHelpButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPasswords.ResumeLayout(False)
        Me.pnlPasswords.PerformLayout()
        Me.pnlSelectionButtons.ResumeLayout(False)
        Me.pnlSuppress.ResumeLayout(False)
        Me.pnlInstructions.ResumeLayout(False)
        Me.pnlPasswordTip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Private WithEvents btnCancel As TurningControls.StandardButton
    Private WithEvents btnOK As TurningControls.StandardButton
    Friend WithEvents toolTips As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPasswords As System.Windows.Forms.Panel
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents pbDisabledHelpButton As System.Windows.Forms.PictureBox
    Friend WithEvents chkSuppress As CheckBox
    Friend WithEvents lblPasswordTip As Label
    Friend WithEvents pnlSelectionButtons As Panel
    Friend WithEvents pnlSuppress As Panel
    Friend WithEvents pnlInstructions As Panel
    Friend WithEvents pnlPasswordTip As Panel
End Class
End Namespace
