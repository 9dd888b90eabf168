Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportToCSV
	Inherits TTUI.TTForm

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportToCSV))
		Me.rdoCurrentView = New System.Windows.Forms.RadioButton()
		Me.rdoAllColumns = New System.Windows.Forms.RadioButton()
		Me.btnCancel = New TTUI.TTButton()
		Me.btnExport = New TTUI.TTButton()
		Me.chkIncludeEmail = New System.Windows.Forms.CheckBox()
		Me.chkIncludeLMSId = New System.Windows.Forms.CheckBox()
		Me.SuspendLayout()
		'
		'rdoCurrentView
		'
		resources.ApplyResources(Me.rdoCurrentView, "rdoCurrentView")
		Me.rdoCurrentView.Checked = True
		Me.rdoCurrentView.Name = "rdoCurrentView"
		Me.rdoCurrentView.TabStop = True
		Me.rdoCurrentView.UseVisualStyleBackColor = True
		'
		'rdoAllColumns
		'
		resources.ApplyResources(Me.rdoAllColumns, "rdoAllColumns")
		Me.rdoAllColumns.Name = "rdoAllColumns"
		Me.rdoAllColumns.UseVisualStyleBackColor = True
		'
		'btnCancel
		'
		Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		resources.ApplyResources(Me.btnCancel, "btnCancel")
		Me.btnCancel.AntiAlias = False
		Me.btnCancel.AsHyperlink = False
		Me.btnCancel.AutoAdjustImageColor = True
		Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnCancel.ButtonAlpha = 255
		Me.btnCancel.CornerRadius = 7
		Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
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
		'btnExport
		'
		Me.btnExport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		resources.ApplyResources(Me.btnExport, "btnExport")
		Me.btnExport.AntiAlias = False
		Me.btnExport.AsHyperlink = False
		Me.btnExport.AutoAdjustImageColor = True
		Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnExport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnExport.ButtonAlpha = 255
		Me.btnExport.CornerRadius = 7
		Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
		Me.btnExport.DrawBGColor = False
		Me.btnExport.DropDownContextMenuStrip = Nothing
		Me.btnExport.Highlight = True
		Me.btnExport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.btnExport.Image = Nothing
		Me.btnExport.Name = "btnExport"
		Me.btnExport.Selected = False
		Me.btnExport.ShowFocus = True
		Me.btnExport.Toggleable = False
		Me.btnExport.UseDarkStyle = False
		Me.btnExport.UseTPStyle = True
		'
		'chkIncludeEmail
		'
		resources.ApplyResources(Me.chkIncludeEmail, "chkIncludeEmail")
		Me.chkIncludeEmail.Name = "chkIncludeEmail"
		Me.chkIncludeEmail.UseVisualStyleBackColor = True
		'
		'chkIncludeLMSId
		'
		resources.ApplyResources(Me.chkIncludeLMSId, "chkIncludeLMSId")
		Me.chkIncludeLMSId.Name = "chkIncludeLMSId"
		Me.chkIncludeLMSId.UseVisualStyleBackColor = True
		'
		'frmExportToCSV
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.Controls.Add(Me.chkIncludeLMSId)
		Me.Controls.Add(Me.chkIncludeEmail)
		Me.Controls.Add(Me.btnExport)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.rdoAllColumns)
		Me.Controls.Add(Me.rdoCurrentView)
		Me.DrawGlossGradient = False
		Me.InvertDrawGradientFill = True
		Me.Name = "frmExportToCSV"
		Me.ShowInTaskbar = False
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents rdoCurrentView As RadioButton
	Friend WithEvents rdoAllColumns As RadioButton
	Friend WithEvents btnCancel As TTUI.TTButton
	Friend WithEvents btnExport As TTUI.TTButton
	Friend WithEvents chkIncludeEmail As CheckBox
	Friend WithEvents chkIncludeLMSId As CheckBox
End Class
End Namespace
