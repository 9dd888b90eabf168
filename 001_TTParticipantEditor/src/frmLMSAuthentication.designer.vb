<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLMSAuthentication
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLMSAuthentication))
		Me.pnlBottom = New System.Windows.Forms.Panel()
		Me.btnCancel = New TurningControls.StandardButton()
		Me.pnlBottom.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlBottom
		'
		Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pnlBottom.Controls.Add(Me.btnCancel)
		resources.ApplyResources(Me.pnlBottom, "pnlBottom")
		Me.pnlBottom.Name = "pnlBottom"
		'
		'btnCancel
		'
		resources.ApplyResources(Me.btnCancel, "btnCancel")
		Me.btnCancel.ButtonStyle = TurningControls.TurningButtonStyle.Standard
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
		Me.btnCancel.Icon = TurningControls.TurningIcon.TurningIconEnum.None
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.UseVisualStyleBackColor = True
		'
		'frmLMSAuthentication
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.Controls.Add(Me.pnlBottom)
		Me.MinimizeBox = False
		Me.Name = "frmLMSAuthentication"
		Me.ShowIcon = False
		Me.pnlBottom.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents pnlBottom As System.Windows.Forms.Panel
	Friend WithEvents btnCancel As TurningControls.StandardButton
End Class
