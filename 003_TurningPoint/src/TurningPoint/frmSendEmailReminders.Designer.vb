Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendEmailReminders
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSendEmailReminders))
        Me.btnCancel = New TurningControls.StandardButton()
        Me.btnSend = New TurningControls.StandardButton()
        Me.chkClickerId = New System.Windows.Forms.CheckBox()
        Me.chkSubscription = New System.Windows.Forms.CheckBox()
        Me.chkCreateAccount = New System.Windows.Forms.CheckBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnCancel.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSend
        '
        Me.btnSend.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSend.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnSend.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnSend.Name = "btnSend"
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'chkClickerId
        '
        resources.ApplyResources(Me.chkClickerId, "chkClickerId")
        Me.chkClickerId.Name = "chkClickerId"
        Me.chkClickerId.UseVisualStyleBackColor = True
        '
        'chkSubscription
        '
        resources.ApplyResources(Me.chkSubscription, "chkSubscription")
        Me.chkSubscription.Name = "chkSubscription"
        Me.chkSubscription.UseVisualStyleBackColor = True
        '
        'chkCreateAccount
        '
        resources.ApplyResources(Me.chkCreateAccount, "chkCreateAccount")
        Me.chkCreateAccount.Name = "chkCreateAccount"
        Me.chkCreateAccount.UseVisualStyleBackColor = True
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'frmSendEmailReminders
        '
        Me.AcceptButton = Me.btnSend
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.chkCreateAccount)
        Me.Controls.Add(Me.chkSubscription)
        Me.Controls.Add(Me.chkClickerId)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSend)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSendEmailReminders"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TurningControls.StandardButton
    Friend WithEvents btnSend As TurningControls.StandardButton
    Friend WithEvents chkClickerId As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubscription As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreateAccount As System.Windows.Forms.CheckBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
End Class
End Namespace
