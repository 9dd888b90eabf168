Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPerformanceScale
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
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.pnlTop = New System.Windows.Forms.Panel()
		Me.lblInstructions = New System.Windows.Forms.Label()
		Me.btnOk = New TTUI.TTButton()
		Me.btnCancel = New TTUI.TTButton()
		Me.btnDefaults = New TTUI.TTButton()
		Me.SuspendLayout()
		'
		'pnlTop
		'
		Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlTop.Location = New System.Drawing.Point(0, 0)
		Me.pnlTop.Name = "pnlTop"
		Me.pnlTop.Size = New System.Drawing.Size(432, 39)
		Me.pnlTop.TabIndex = 5
		'
		'lblInstructions
		'
		Me.lblInstructions.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.lblInstructions.Location = New System.Drawing.Point(23, 42)
		Me.lblInstructions.Name = "lblInstructions"
		Me.lblInstructions.Size = New System.Drawing.Size(397, 43)
		Me.lblInstructions.TabIndex = 6
		Me.lblInstructions.Text = "Simply enter a lower range value greater then 0 to make another range appear.  To" & _
			" delete a Range make its minimum value greater or equal to its upper value."
		'
		'btnOk
		'
		Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOk.AsHyperlink = False
		Me.btnOk.AutoAdjustImageColor = True
		Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnOk.ButtonAlpha = 255
		Me.btnOk.ButtonText = "OK"
		Me.btnOk.CornerRadius = 7
		Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.None
		Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btnOk.DisplayMenuArrow = TTUI.Common.MenuArrow.None
		Me.btnOk.DrawBGColor = False
		Me.btnOk.DropDownContextMenuStrip = Nothing
		Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.btnOk.Image = Nothing
		Me.btnOk.Location = New System.Drawing.Point(166, 88)
		Me.btnOk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Selected = False
		Me.btnOk.ShowFocus = True
		Me.btnOk.Size = New System.Drawing.Size(75, 23)
		Me.btnOk.TabIndex = 7
		Me.btnOk.Toggleable = False
		Me.btnOk.UseDarkStyle = False
		Me.btnOk.UseTPStyle = True
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.AsHyperlink = False
		Me.btnCancel.AutoAdjustImageColor = True
		Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnCancel.ButtonAlpha = 255
		Me.btnCancel.ButtonText = "Cancel"
		Me.btnCancel.CornerRadius = 7
		Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.None
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
		Me.btnCancel.DrawBGColor = False
		Me.btnCancel.DropDownContextMenuStrip = Nothing
		Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.btnCancel.Image = Nothing
		Me.btnCancel.Location = New System.Drawing.Point(345, 88)
		Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Selected = False
		Me.btnCancel.ShowFocus = True
		Me.btnCancel.Size = New System.Drawing.Size(75, 23)
		Me.btnCancel.TabIndex = 8
		Me.btnCancel.Toggleable = False
		Me.btnCancel.UseDarkStyle = False
		Me.btnCancel.UseTPStyle = True
		'
		'btnDefaults
		'
		Me.btnDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnDefaults.AsHyperlink = False
		Me.btnDefaults.AutoAdjustImageColor = True
		Me.btnDefaults.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnDefaults.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnDefaults.ButtonAlpha = 255
		Me.btnDefaults.ButtonText = "Defaults"
		Me.btnDefaults.CornerRadius = 7
		Me.btnDefaults.DefaultImageColor = TTUI.Common.DefaultImageColor.None
		Me.btnDefaults.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btnDefaults.DisplayMenuArrow = TTUI.Common.MenuArrow.None
		Me.btnDefaults.DrawBGColor = False
		Me.btnDefaults.DropDownContextMenuStrip = Nothing
		Me.btnDefaults.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnDefaults.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.btnDefaults.Image = Nothing
		Me.btnDefaults.Location = New System.Drawing.Point(249, 88)
		Me.btnDefaults.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btnDefaults.Name = "btnDefaults"
		Me.btnDefaults.Selected = False
		Me.btnDefaults.ShowFocus = True
		Me.btnDefaults.Size = New System.Drawing.Size(75, 23)
		Me.btnDefaults.TabIndex = 9
		Me.btnDefaults.Toggleable = False
		Me.btnDefaults.UseDarkStyle = False
		Me.btnDefaults.UseTPStyle = True
		'
		'frmPerformanceScale
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(432, 122)
		Me.Controls.Add(Me.btnDefaults)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.lblInstructions)
		Me.Controls.Add(Me.pnlTop)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "frmPerformanceScale"
		Me.Text = "Performance Scale"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents pnlTop As System.Windows.Forms.Panel
	Friend WithEvents lblInstructions As System.Windows.Forms.Label
	Friend WithEvents btnOk As TTUI.TTButton
	Friend WithEvents btnCancel As TTUI.TTButton
	Friend WithEvents btnDefaults As TTUI.TTButton
End Class
End Namespace
