Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSessionImport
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
		Me.pnlTop = New System.Windows.Forms.Panel()
		Me.lblConditionDescription = New System.Windows.Forms.Label()
		Me.lblFileName = New System.Windows.Forms.Label()
		Me.optUpdateLocation = New System.Windows.Forms.RadioButton()
		Me.lblConvertAndKeep = New System.Windows.Forms.Label()
		Me.lblLeaveAt = New System.Windows.Forms.Label()
		Me.lblConvertAndReplace = New System.Windows.Forms.Label()
		Me.lblMove = New System.Windows.Forms.Label()
		Me.optSaveAs = New System.Windows.Forms.RadioButton()
		Me.optLeaveAt = New System.Windows.Forms.RadioButton()
		Me.lblUpdateLocation = New System.Windows.Forms.Label()
		Me.lblAddAgain = New System.Windows.Forms.Label()
		Me.optAddAgain = New System.Windows.Forms.RadioButton()
		Me.optMoveTo = New System.Windows.Forms.RadioButton()
		Me.optReplace = New System.Windows.Forms.RadioButton()
		Me.lblCopyAndAdd = New System.Windows.Forms.Label()
		Me.optCopyAndAdd = New System.Windows.Forms.RadioButton()
		Me.btnOk = New TTUI.TTButton()
		Me.btnSkip = New TTUI.TTButton()
		Me.btnCancel = New TTUI.TTButton()
		Me.chkNoPrompt = New System.Windows.Forms.CheckBox()
		Me.pnlTop.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlTop
		'
		Me.pnlTop.Controls.Add(Me.lblConditionDescription)
		Me.pnlTop.Controls.Add(Me.lblFileName)
		Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlTop.Location = New System.Drawing.Point(0, 0)
		Me.pnlTop.Name = "pnlTop"
		Me.pnlTop.Size = New System.Drawing.Size(514, 69)
		Me.pnlTop.TabIndex = 6
		'
		'lblConditionDescription
		'
		Me.lblConditionDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConditionDescription.Location = New System.Drawing.Point(18, 28)
		Me.lblConditionDescription.Name = "lblConditionDescription"
		Me.lblConditionDescription.Size = New System.Drawing.Size(472, 37)
		Me.lblConditionDescription.TabIndex = 2
		Me.lblConditionDescription.Text = "Description of the condition of import"
		'
		'lblFileName
		'
		Me.lblFileName.AutoSize = True
		Me.lblFileName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFileName.Location = New System.Drawing.Point(15, 9)
		Me.lblFileName.Name = "lblFileName"
		Me.lblFileName.Size = New System.Drawing.Size(71, 13)
		Me.lblFileName.TabIndex = 1
		Me.lblFileName.Text = "lblFileName"
		'
		'optUpdateLocation
		'
		Me.optUpdateLocation.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optUpdateLocation.Checked = True
		Me.optUpdateLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optUpdateLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.optUpdateLocation.Location = New System.Drawing.Point(20, 402)
		Me.optUpdateLocation.Name = "optUpdateLocation"
		Me.optUpdateLocation.Size = New System.Drawing.Size(470, 17)
		Me.optUpdateLocation.TabIndex = 13
		Me.optUpdateLocation.TabStop = True
		Me.optUpdateLocation.Text = "Update Location"
		Me.optUpdateLocation.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optUpdateLocation.UseVisualStyleBackColor = True
		'
		'lblConvertAndKeep
		'
		Me.lblConvertAndKeep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConvertAndKeep.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblConvertAndKeep.Location = New System.Drawing.Point(33, 96)
		Me.lblConvertAndKeep.Name = "lblConvertAndKeep"
		Me.lblConvertAndKeep.Size = New System.Drawing.Size(462, 31)
		Me.lblConvertAndKeep.TabIndex = 15
		Me.lblConvertAndKeep.Text = "Convert the session file to the new format and leave a copy of the original file."
		'
		'lblLeaveAt
		'
		Me.lblLeaveAt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLeaveAt.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblLeaveAt.Location = New System.Drawing.Point(34, 267)
		Me.lblLeaveAt.Name = "lblLeaveAt"
		Me.lblLeaveAt.Size = New System.Drawing.Size(462, 31)
		Me.lblLeaveAt.TabIndex = 20
		Me.lblLeaveAt.Text = "Leave the session file in its current location and add it to the list of sessions" & _
			"."
		'
		'lblConvertAndReplace
		'
		Me.lblConvertAndReplace.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConvertAndReplace.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblConvertAndReplace.Location = New System.Drawing.Point(33, 152)
		Me.lblConvertAndReplace.Name = "lblConvertAndReplace"
		Me.lblConvertAndReplace.Size = New System.Drawing.Size(462, 31)
		Me.lblConvertAndReplace.TabIndex = 14
		Me.lblConvertAndReplace.Text = "Convert the session file to the new format and delete the original file."
		'
		'lblMove
		'
		Me.lblMove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMove.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblMove.Location = New System.Drawing.Point(33, 211)
		Me.lblMove.Name = "lblMove"
		Me.lblMove.Size = New System.Drawing.Size(462, 31)
		Me.lblMove.TabIndex = 17
		Me.lblMove.Text = "Move the session file to a new location and add it to the list of sessions."
		'
		'optSaveAs
		'
		Me.optSaveAs.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optSaveAs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optSaveAs.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.optSaveAs.Location = New System.Drawing.Point(20, 75)
		Me.optSaveAs.Name = "optSaveAs"
		Me.optSaveAs.Size = New System.Drawing.Size(470, 17)
		Me.optSaveAs.TabIndex = 10
		Me.optSaveAs.Text = "Convert and Keep"
		Me.optSaveAs.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optSaveAs.UseVisualStyleBackColor = True
		'
		'optLeaveAt
		'
		Me.optLeaveAt.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optLeaveAt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optLeaveAt.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.optLeaveAt.Location = New System.Drawing.Point(21, 245)
		Me.optLeaveAt.Name = "optLeaveAt"
		Me.optLeaveAt.Size = New System.Drawing.Size(470, 17)
		Me.optLeaveAt.TabIndex = 16
		Me.optLeaveAt.Text = "Leave in Place"
		Me.optLeaveAt.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optLeaveAt.UseVisualStyleBackColor = True
		'
		'lblUpdateLocation
		'
		Me.lblUpdateLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUpdateLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblUpdateLocation.Location = New System.Drawing.Point(33, 424)
		Me.lblUpdateLocation.Name = "lblUpdateLocation"
		Me.lblUpdateLocation.Size = New System.Drawing.Size(462, 31)
		Me.lblUpdateLocation.TabIndex = 18
		Me.lblUpdateLocation.Text = "Update the location of the missing file to that of the imported file."
		'
		'lblAddAgain
		'
		Me.lblAddAgain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAddAgain.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblAddAgain.Location = New System.Drawing.Point(33, 325)
		Me.lblAddAgain.Name = "lblAddAgain"
		Me.lblAddAgain.Size = New System.Drawing.Size(462, 31)
		Me.lblAddAgain.TabIndex = 19
		Me.lblAddAgain.Text = "Add the session again as a new entry in the list of sessions."
		'
		'optAddAgain
		'
		Me.optAddAgain.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optAddAgain.Checked = True
		Me.optAddAgain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optAddAgain.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.optAddAgain.Location = New System.Drawing.Point(20, 303)
		Me.optAddAgain.Name = "optAddAgain"
		Me.optAddAgain.Size = New System.Drawing.Size(470, 17)
		Me.optAddAgain.TabIndex = 12
		Me.optAddAgain.TabStop = True
		Me.optAddAgain.Text = "Add Session Again"
		Me.optAddAgain.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optAddAgain.UseVisualStyleBackColor = True
		'
		'optMoveTo
		'
		Me.optMoveTo.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optMoveTo.Checked = True
		Me.optMoveTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optMoveTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.optMoveTo.Location = New System.Drawing.Point(20, 186)
		Me.optMoveTo.Name = "optMoveTo"
		Me.optMoveTo.Size = New System.Drawing.Size(470, 17)
		Me.optMoveTo.TabIndex = 11
		Me.optMoveTo.TabStop = True
		Me.optMoveTo.Text = "Move Session"
		Me.optMoveTo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optMoveTo.UseVisualStyleBackColor = True
		'
		'optReplace
		'
		Me.optReplace.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optReplace.Checked = True
		Me.optReplace.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optReplace.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.optReplace.Location = New System.Drawing.Point(20, 130)
		Me.optReplace.Name = "optReplace"
		Me.optReplace.Size = New System.Drawing.Size(470, 17)
		Me.optReplace.TabIndex = 9
		Me.optReplace.TabStop = True
		Me.optReplace.Text = "Convert and Replace"
		Me.optReplace.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optReplace.UseVisualStyleBackColor = True
		'
		'lblCopyAndAdd
		'
		Me.lblCopyAndAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyAndAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblCopyAndAdd.Location = New System.Drawing.Point(33, 372)
		Me.lblCopyAndAdd.Name = "lblCopyAndAdd"
		Me.lblCopyAndAdd.Size = New System.Drawing.Size(462, 31)
		Me.lblCopyAndAdd.TabIndex = 23
		Me.lblCopyAndAdd.Text = "Copy the session file to the Sessions folder, and add it to the list of sessions."
		'
		'optCopyAndAdd
		'
		Me.optCopyAndAdd.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optCopyAndAdd.Checked = True
		Me.optCopyAndAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optCopyAndAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.optCopyAndAdd.Location = New System.Drawing.Point(20, 350)
		Me.optCopyAndAdd.Name = "optCopyAndAdd"
		Me.optCopyAndAdd.Size = New System.Drawing.Size(470, 17)
		Me.optCopyAndAdd.TabIndex = 22
		Me.optCopyAndAdd.TabStop = True
		Me.optCopyAndAdd.Text = "Copy Session"
		Me.optCopyAndAdd.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.optCopyAndAdd.UseVisualStyleBackColor = True
		'
		'btnOk
		'
		Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.btnOk.AntiAlias = False
		Me.btnOk.AsHyperlink = False
		Me.btnOk.AutoAdjustImageColor = True
		Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnOk.ButtonAlpha = 255
		Me.btnOk.ButtonText = "OK"
		Me.btnOk.CornerRadius = 7
		Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Transparent
		Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btnOk.DisplayMenuArrow = TTUI.Common.MenuArrow.None
		Me.btnOk.DrawBGColor = False
		Me.btnOk.DropDownContextMenuStrip = Nothing
		Me.btnOk.Enabled = False
		Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnOk.Highlight = True
		Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.btnOk.Image = Nothing
		Me.btnOk.Location = New System.Drawing.Point(205, 474)
		Me.btnOk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Selected = False
		Me.btnOk.ShowFocus = True
		Me.btnOk.Size = New System.Drawing.Size(90, 22)
		Me.btnOk.TabIndex = 26
		Me.btnOk.Toggleable = False
		Me.btnOk.UseDarkStyle = False
		Me.btnOk.UseTPStyle = True
		'
		'btnSkip
		'
		Me.btnSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnSkip.AntiAlias = False
		Me.btnSkip.AsHyperlink = False
		Me.btnSkip.AutoAdjustImageColor = True
		Me.btnSkip.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnSkip.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnSkip.ButtonAlpha = 255
		Me.btnSkip.ButtonText = "Ignore"
		Me.btnSkip.CornerRadius = 7
		Me.btnSkip.DefaultImageColor = TTUI.Common.DefaultImageColor.Transparent
		Me.btnSkip.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSkip.DisplayMenuArrow = TTUI.Common.MenuArrow.None
		Me.btnSkip.DrawBGColor = False
		Me.btnSkip.DropDownContextMenuStrip = Nothing
		Me.btnSkip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSkip.Highlight = True
		Me.btnSkip.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.btnSkip.Image = Nothing
		Me.btnSkip.Location = New System.Drawing.Point(307, 474)
		Me.btnSkip.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btnSkip.Name = "btnSkip"
		Me.btnSkip.Selected = False
		Me.btnSkip.ShowFocus = True
		Me.btnSkip.Size = New System.Drawing.Size(90, 22)
		Me.btnSkip.TabIndex = 25
		Me.btnSkip.Toggleable = False
		Me.btnSkip.UseDarkStyle = False
		Me.btnSkip.UseTPStyle = True
		Me.btnSkip.Visible = False
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.AntiAlias = False
		Me.btnCancel.AsHyperlink = False
		Me.btnCancel.AutoAdjustImageColor = True
		Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnCancel.ButtonAlpha = 255
		Me.btnCancel.ButtonText = "Cancel"
		Me.btnCancel.CornerRadius = 7
		Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Transparent
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
		Me.btnCancel.DrawBGColor = False
		Me.btnCancel.DropDownContextMenuStrip = Nothing
		Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCancel.Highlight = True
		Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.btnCancel.Image = Nothing
		Me.btnCancel.Location = New System.Drawing.Point(410, 474)
		Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Selected = False
		Me.btnCancel.ShowFocus = True
		Me.btnCancel.Size = New System.Drawing.Size(90, 22)
		Me.btnCancel.TabIndex = 24
		Me.btnCancel.Toggleable = False
		Me.btnCancel.UseDarkStyle = False
		Me.btnCancel.UseTPStyle = True
		'
		'chkNoPrompt
		'
		Me.chkNoPrompt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkNoPrompt.AutoSize = True
		Me.chkNoPrompt.Location = New System.Drawing.Point(36, 477)
		Me.chkNoPrompt.Name = "chkNoPrompt"
		Me.chkNoPrompt.Size = New System.Drawing.Size(123, 17)
		Me.chkNoPrompt.TabIndex = 27
		Me.chkNoPrompt.Text = "Do not ask me again"
		Me.chkNoPrompt.UseVisualStyleBackColor = True
		'
		'frmSessionImport
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(514, 509)
		Me.Controls.Add(Me.chkNoPrompt)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.btnSkip)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.lblCopyAndAdd)
		Me.Controls.Add(Me.optCopyAndAdd)
		Me.Controls.Add(Me.optUpdateLocation)
		Me.Controls.Add(Me.lblConvertAndKeep)
		Me.Controls.Add(Me.lblLeaveAt)
		Me.Controls.Add(Me.lblConvertAndReplace)
		Me.Controls.Add(Me.lblMove)
		Me.Controls.Add(Me.optSaveAs)
		Me.Controls.Add(Me.optLeaveAt)
		Me.Controls.Add(Me.lblUpdateLocation)
		Me.Controls.Add(Me.lblAddAgain)
		Me.Controls.Add(Me.optAddAgain)
		Me.Controls.Add(Me.optMoveTo)
		Me.Controls.Add(Me.optReplace)
		Me.Controls.Add(Me.pnlTop)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSessionImport"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Session Import"
		Me.pnlTop.ResumeLayout(False)
		Me.pnlTop.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblConditionDescription As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents optUpdateLocation As System.Windows.Forms.RadioButton
    Friend WithEvents lblConvertAndKeep As System.Windows.Forms.Label
    Friend WithEvents lblLeaveAt As System.Windows.Forms.Label
    Friend WithEvents lblConvertAndReplace As System.Windows.Forms.Label
    Friend WithEvents lblMove As System.Windows.Forms.Label
    Friend WithEvents optSaveAs As System.Windows.Forms.RadioButton
    Friend WithEvents optLeaveAt As System.Windows.Forms.RadioButton
    Friend WithEvents lblUpdateLocation As System.Windows.Forms.Label
    Friend WithEvents lblAddAgain As System.Windows.Forms.Label
    Friend WithEvents optAddAgain As System.Windows.Forms.RadioButton
    Friend WithEvents optMoveTo As System.Windows.Forms.RadioButton
    Friend WithEvents optReplace As System.Windows.Forms.RadioButton
    Friend WithEvents lblCopyAndAdd As System.Windows.Forms.Label
    Friend WithEvents optCopyAndAdd As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSkip As TTUI.TTButton
    Friend WithEvents btnOk As TTUI.TTButton
	Friend WithEvents chkNoPrompt As System.Windows.Forms.CheckBox
End Class
End Namespace
