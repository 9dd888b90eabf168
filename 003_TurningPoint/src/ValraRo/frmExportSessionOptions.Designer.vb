Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportSessionOptions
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
        Me.btnCancel = New TTUI.TTButton
        Me.btnNext = New TTUI.TTButton
        Me.rbtnNormal = New System.Windows.Forms.RadioButton
        Me.rbtnCSV = New System.Windows.Forms.RadioButton
        Me.rbtnLMS = New System.Windows.Forms.RadioButton
        Me.lblHeading = New System.Windows.Forms.Label
        Me.lblNormalDescription = New System.Windows.Forms.Label
        Me.lblCSVDescription = New System.Windows.Forms.Label
        Me.lblLMSDescription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Mono
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(446, 280)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 32
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.AsHyperlink = False
        Me.btnNext.AutoAdjustImageColor = True
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNext.ButtonAlpha = 255
        Me.btnNext.ButtonText = "Next"
        Me.btnNext.CornerRadius = 7
        Me.btnNext.DefaultImageColor = TTUI.Common.DefaultImageColor.Mono
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnNext.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnNext.DrawBGColor = False
        Me.btnNext.DropDownContextMenuStrip = Nothing
        Me.btnNext.Enabled = False
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNext.Image = Nothing
        Me.btnNext.Location = New System.Drawing.Point(339, 280)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Selected = False
        Me.btnNext.ShowFocus = True
        Me.btnNext.Size = New System.Drawing.Size(90, 22)
        Me.btnNext.TabIndex = 33
        Me.btnNext.Toggleable = False
        Me.btnNext.UseDarkStyle = True
        Me.btnNext.UseTPStyle = True
        '
        'rbtnNormal
        '
        Me.rbtnNormal.AutoSize = True
        Me.rbtnNormal.Checked = True
        Me.rbtnNormal.Location = New System.Drawing.Point(30, 71)
        Me.rbtnNormal.Name = "rbtnNormal"
        Me.rbtnNormal.Size = New System.Drawing.Size(128, 18)
        Me.rbtnNormal.TabIndex = 34
        Me.rbtnNormal.TabStop = True
        Me.rbtnNormal.Text = "Export Session File"
        Me.rbtnNormal.UseVisualStyleBackColor = True
        '
        'rbtnCSV
        '
        Me.rbtnCSV.AutoSize = True
        Me.rbtnCSV.Location = New System.Drawing.Point(30, 141)
        Me.rbtnCSV.Name = "rbtnCSV"
        Me.rbtnCSV.Size = New System.Drawing.Size(99, 18)
        Me.rbtnCSV.TabIndex = 35
        Me.rbtnCSV.Text = "Export to CSV"
        Me.rbtnCSV.UseVisualStyleBackColor = True
        '
        'rbtnLMS
        '
        Me.rbtnLMS.AutoSize = True
        Me.rbtnLMS.Location = New System.Drawing.Point(30, 213)
        Me.rbtnLMS.Name = "rbtnLMS"
        Me.rbtnLMS.Size = New System.Drawing.Size(99, 18)
        Me.rbtnLMS.TabIndex = 36
        Me.rbtnLMS.Text = "Export to LMS"
        Me.rbtnLMS.UseVisualStyleBackColor = True
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.Location = New System.Drawing.Point(22, 32)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(370, 14)
        Me.lblHeading.TabIndex = 37
        Me.lblHeading.Text = "Please choose an option below for exporting the selected session."
        '
        'lblNormalDescription
        '
        Me.lblNormalDescription.AutoSize = True
        Me.lblNormalDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNormalDescription.Location = New System.Drawing.Point(49, 95)
        Me.lblNormalDescription.Name = "lblNormalDescription"
        Me.lblNormalDescription.Size = New System.Drawing.Size(253, 14)
        Me.lblNormalDescription.TabIndex = 38
        Me.lblNormalDescription.Text = "Save a copy of the session to a new location."
        '
        'lblCSVDescription
        '
        Me.lblCSVDescription.AutoSize = True
        Me.lblCSVDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCSVDescription.Location = New System.Drawing.Point(49, 165)
        Me.lblCSVDescription.Name = "lblCSVDescription"
        Me.lblCSVDescription.Size = New System.Drawing.Size(479, 14)
        Me.lblCSVDescription.TabIndex = 39
        Me.lblCSVDescription.Text = "Export the session data to a comma delimited file format for use with other appli" & _
            "cations."
        '
        'lblLMSDescription
        '
        Me.lblLMSDescription.AutoSize = True
        Me.lblLMSDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLMSDescription.Location = New System.Drawing.Point(49, 237)
        Me.lblLMSDescription.Name = "lblLMSDescription"
        Me.lblLMSDescription.Size = New System.Drawing.Size(440, 14)
        Me.lblLMSDescription.TabIndex = 40
        Me.lblLMSDescription.Text = "Export the session data to one of the supported Learning Management Systems."
        '
        'frmExportSessionOptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(554, 319)
        Me.Controls.Add(Me.lblLMSDescription)
        Me.Controls.Add(Me.lblCSVDescription)
        Me.Controls.Add(Me.lblNormalDescription)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.rbtnLMS)
        Me.Controls.Add(Me.rbtnCSV)
        Me.Controls.Add(Me.rbtnNormal)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportSessionOptions"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Session"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnNext As TTUI.TTButton
    Friend WithEvents rbtnNormal As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnCSV As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLMS As System.Windows.Forms.RadioButton
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lblNormalDescription As System.Windows.Forms.Label
    Friend WithEvents lblCSVDescription As System.Windows.Forms.Label
    Friend WithEvents lblLMSDescription As System.Windows.Forms.Label
End Class
End Namespace
