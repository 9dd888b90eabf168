Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemoveSession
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
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOk = New TTUI.TTButton()
        Me.lblRemove = New TTUI.TTLabel()
        Me.lblReove = New TTUI.TTLabel()
        Me.optDeleteSession = New System.Windows.Forms.RadioButton()
        Me.optRemoveSession = New System.Windows.Forms.RadioButton()
        Me.lblDescription = New TTUI.TTLabel()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(357, 174)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(76, 22)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.AntiAlias = False
        Me.btnOk.AsHyperlink = False
        Me.btnOk.AutoAdjustImageColor = True
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOk.ButtonAlpha = 255
        Me.btnOk.ButtonText = "OK"
        Me.btnOk.CornerRadius = 7
        Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnOk.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOk.DrawBGColor = False
        Me.btnOk.DropDownContextMenuStrip = Nothing
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Highlight = True
        Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOk.Image = Nothing
        Me.btnOk.Location = New System.Drawing.Point(262, 174)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Selected = False
        Me.btnOk.ShowFocus = True
        Me.btnOk.Size = New System.Drawing.Size(76, 22)
        Me.btnOk.TabIndex = 16
        Me.btnOk.Toggleable = False
        Me.btnOk.UseDarkStyle = True
        Me.btnOk.UseTPStyle = True
        '
        'lblRemove
        '
        Me.lblRemove.BackColor = System.Drawing.Color.Transparent
        Me.lblRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemove.ForeColor = System.Drawing.Color.Black
        Me.lblRemove.Location = New System.Drawing.Point(40, 135)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(393, 30)
        Me.lblRemove.TabIndex = 15
        Me.lblRemove.Text = "Remove the session from the list and move the file to the Recycle Bin."
        '
        'lblReove
        '
        Me.lblReove.BackColor = System.Drawing.Color.Transparent
        Me.lblReove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReove.ForeColor = System.Drawing.Color.Black
        Me.lblReove.Location = New System.Drawing.Point(40, 68)
        Me.lblReove.Name = "lblReove"
        Me.lblReove.Size = New System.Drawing.Size(393, 29)
        Me.lblReove.TabIndex = 14
        Me.lblReove.Text = "Remove the session from the list, but leave the associated file in its current lo" & _
            "cation on the computer."
        '
        'optDeleteSession
        '
        Me.optDeleteSession.BackColor = System.Drawing.Color.Transparent
        Me.optDeleteSession.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDeleteSession.ForeColor = System.Drawing.Color.Black
        Me.optDeleteSession.Location = New System.Drawing.Point(23, 109)
        Me.optDeleteSession.Name = "optDeleteSession"
        Me.optDeleteSession.Size = New System.Drawing.Size(410, 24)
        Me.optDeleteSession.TabIndex = 13
        Me.optDeleteSession.TabStop = True
        Me.optDeleteSession.Text = "Delete Session"
        Me.optDeleteSession.UseVisualStyleBackColor = False
        '
        'optRemoveSession
        '
        Me.optRemoveSession.BackColor = System.Drawing.Color.Transparent
        Me.optRemoveSession.Checked = True
        Me.optRemoveSession.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRemoveSession.ForeColor = System.Drawing.Color.Black
        Me.optRemoveSession.Location = New System.Drawing.Point(23, 43)
        Me.optRemoveSession.Name = "optRemoveSession"
        Me.optRemoveSession.Size = New System.Drawing.Size(410, 24)
        Me.optRemoveSession.TabIndex = 12
        Me.optRemoveSession.TabStop = True
        Me.optRemoveSession.Text = "Remove Session from TurningPoint"
        Me.optRemoveSession.UseVisualStyleBackColor = False
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Black
        Me.lblDescription.Location = New System.Drawing.Point(23, 15)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(410, 31)
        Me.lblDescription.TabIndex = 11
        Me.lblDescription.Text = "Please choose an option below for deleting the selected session."
        '
        'frmRemoveSession
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(455, 212)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblRemove)
        Me.Controls.Add(Me.lblReove)
        Me.Controls.Add(Me.optDeleteSession)
        Me.Controls.Add(Me.optRemoveSession)
        Me.Controls.Add(Me.lblDescription)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRemoveSession"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Delete Session"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOk As TTUI.TTButton
    Friend WithEvents lblRemove As TTUI.TTLabel
    Friend WithEvents lblReove As TTUI.TTLabel
    Friend WithEvents optDeleteSession As System.Windows.Forms.RadioButton
    Friend WithEvents optRemoveSession As System.Windows.Forms.RadioButton
    Friend WithEvents lblDescription As TTUI.TTLabel
End Class
End Namespace
