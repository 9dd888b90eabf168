Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportParticipantList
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
        Me.btnImport = New TTUI.TTButton()
        Me.cboImportScheme = New System.Windows.Forms.ComboBox()
        Me.rdoNormal = New System.Windows.Forms.RadioButton()
        Me.rdoScheme = New System.Windows.Forms.RadioButton()
        Me.lblSelectFormat = New System.Windows.Forms.Label()
        Me.SuspendLayout()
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.NONE
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(313, 145)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(110, 22)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.AsHyperlink = False
        Me.btnImport.AutoAdjustImageColor = True
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnImport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImport.ButtonAlpha = 255
        Me.btnImport.ButtonText = "Choose File..."
        Me.btnImport.CornerRadius = 7
        Me.btnImport.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnImport.DisplayMenuArrow = TTUI.Common.MenuArrow.NONE
        Me.btnImport.DrawBGColor = False
        Me.btnImport.DropDownContextMenuStrip = Nothing
        Me.btnImport.Highlight = True
        Me.btnImport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnImport.Image = Nothing
        Me.btnImport.Location = New System.Drawing.Point(169, 145)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Selected = False
        Me.btnImport.ShowFocus = True
        Me.btnImport.Size = New System.Drawing.Size(128, 22)
        Me.btnImport.TabIndex = 10
        Me.btnImport.Toggleable = False
        Me.btnImport.UseDarkStyle = False
        Me.btnImport.UseTPStyle = True
        '
        'cboImportScheme
        '
        Me.cboImportScheme.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboImportScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportScheme.FormattingEnabled = True
        Me.cboImportScheme.Location = New System.Drawing.Point(40, 99)
        Me.cboImportScheme.Name = "cboImportScheme"
        Me.cboImportScheme.Size = New System.Drawing.Size(383, 21)
        Me.cboImportScheme.TabIndex = 9
        '
        'rdoNormal
        '
        Me.rdoNormal.AutoSize = True
        Me.rdoNormal.Checked = True
        Me.rdoNormal.Location = New System.Drawing.Point(12, 12)
        Me.rdoNormal.Name = "rdoNormal"
        Me.rdoNormal.Size = New System.Drawing.Size(158, 17)
        Me.rdoNormal.TabIndex = 12
        Me.rdoNormal.TabStop = True
        Me.rdoNormal.Text = "TurningPoint Participant List"
        Me.rdoNormal.UseVisualStyleBackColor = True
        '
        'rdoScheme
        '
        Me.rdoScheme.AutoSize = True
        Me.rdoScheme.Location = New System.Drawing.Point(12, 50)
        Me.rdoScheme.Name = "rdoScheme"
        Me.rdoScheme.Size = New System.Drawing.Size(123, 17)
        Me.rdoScheme.TabIndex = 13
        Me.rdoScheme.Text = "File from Integration"
        Me.rdoScheme.UseVisualStyleBackColor = True
        '
        'lblSelectFormat
        '
        Me.lblSelectFormat.AutoSize = True
        Me.lblSelectFormat.Location = New System.Drawing.Point(38, 76)
        Me.lblSelectFormat.Name = "lblSelectFormat"
        Me.lblSelectFormat.Size = New System.Drawing.Size(86, 13)
        Me.lblSelectFormat.TabIndex = 14
        Me.lblSelectFormat.Text = "Select a Format:"
        '
        'frmImportParticipantList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(453, 186)
        Me.Controls.Add(Me.lblSelectFormat)
        Me.Controls.Add(Me.rdoScheme)
        Me.Controls.Add(Me.rdoNormal)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.cboImportScheme)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportParticipantList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Participant List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnImport As TTUI.TTButton
    Friend WithEvents cboImportScheme As System.Windows.Forms.ComboBox
    Friend WithEvents rdoNormal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoScheme As System.Windows.Forms.RadioButton
    Friend WithEvents lblSelectFormat As System.Windows.Forms.Label
End Class
End Namespace
