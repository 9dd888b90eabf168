Namespace TurningPoint
Partial Class frmShortCutKey
    Inherits System.Windows.Forms.Form

    Private WithEvents btnOK As TurningControls.StandardButton
    Private WithEvents btnCancel As TurningControls.StandardButton
    Private WithEvents chkControl As System.Windows.Forms.CheckBox
    Private WithEvents chkShift As System.Windows.Forms.CheckBox
    Private WithEvents chkAlt As System.Windows.Forms.CheckBox
    Private WithEvents lblTop As System.Windows.Forms.Label
    Private WithEvents lblMiddle As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShortCutKey))
        Me.btnCancel = New TurningControls.StandardButton()
        Me.btnOK = New TurningControls.StandardButton()
        Me.chkControl = New System.Windows.Forms.CheckBox()
        Me.chkShift = New System.Windows.Forms.CheckBox()
        Me.chkAlt = New System.Windows.Forms.CheckBox()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.lblMiddle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = My.Resources.Localization.Cancel
        Me.btnCancel.ButtonStyle = TurningControls.TurningButtonStyle.BuiltInButton
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = My.Resources.Localization.Save
        Me.btnOK.ButtonStyle = TurningControls.TurningButtonStyle.BuiltInButton
        '
        'chkControl
        '
        resources.ApplyResources(Me.chkControl, "chkControl")
        Me.chkControl.Name = "chkControl"
        '
        'chkShift
        '
        resources.ApplyResources(Me.chkShift, "chkShift")
        Me.chkShift.Name = "chkShift"
        '
        'chkAlt
        '
        resources.ApplyResources(Me.chkAlt, "chkAlt")
        Me.chkAlt.Name = "chkAlt"
        '
        'lblTop
        '
        resources.ApplyResources(Me.lblTop, "lblTop")
        Me.lblTop.Name = "lblTop"
        '
        'lblMiddle
        '
        resources.ApplyResources(Me.lblMiddle, "lblMiddle")
        Me.lblMiddle.Name = "lblMiddle"
        '
        'frmShortCutKey
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkControl)
        Me.Controls.Add(Me.chkShift)
        Me.Controls.Add(Me.chkAlt)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.lblMiddle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShortCutKey"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
