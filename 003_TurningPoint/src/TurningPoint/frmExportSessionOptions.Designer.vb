Namespace TurningPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportSessionOptions))
        Me.btnCancel = New TTUI.TTButton()
        Me.btnNext = New TTUI.TTButton()
        Me.rbtnNormal = New System.Windows.Forms.RadioButton()
        Me.rbtnCSV = New System.Windows.Forms.RadioButton()
        Me.rbtnLMS = New System.Windows.Forms.RadioButton()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.lblNormalDescription = New System.Windows.Forms.Label()
        Me.lblCSVDescription = New System.Windows.Forms.Label()
        Me.lblLMSDescription = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.ImageColor1
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.False
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.AntiAlias = False
        Me.btnNext.AsHyperlink = False
        Me.btnNext.AutoAdjustImageColor = True
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNext.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNext.ButtonAlpha = 255
        Me.btnNext.CornerRadius = 7
        Me.btnNext.DefaultImageColor = TTUI.Common.DefaultImageColor.ImageColor1
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnNext.DisplayMenuArrow = TTUI.Common.MenuArrow.False
        Me.btnNext.DrawBGColor = False
        Me.btnNext.DropDownContextMenuStrip = Nothing
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Highlight = True
        Me.btnNext.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNext.Image = Nothing
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Selected = False
        Me.btnNext.ShowFocus = True
        Me.btnNext.Toggleable = False
        Me.btnNext.UseDarkStyle = True
        Me.btnNext.UseTPStyle = True
        '
        'rbtnNormal
        '
        resources.ApplyResources(Me.rbtnNormal, "rbtnNormal")
        Me.rbtnNormal.Checked = True
        Me.rbtnNormal.Name = "rbtnNormal"
        Me.rbtnNormal.TabStop = True
        Me.rbtnNormal.UseVisualStyleBackColor = True
        '
        'rbtnCSV
        '
        resources.ApplyResources(Me.rbtnCSV, "rbtnCSV")
        Me.rbtnCSV.Name = "rbtnCSV"
        Me.rbtnCSV.UseVisualStyleBackColor = True
        '
        'rbtnLMS
        '
        resources.ApplyResources(Me.rbtnLMS, "rbtnLMS")
        Me.rbtnLMS.Name = "rbtnLMS"
        Me.rbtnLMS.UseVisualStyleBackColor = True
        '
        'lblHeading
        '
        resources.ApplyResources(Me.lblHeading, "lblHeading")
        Me.lblHeading.Name = "lblHeading"
        '
        'lblNormalDescription
        '
        resources.ApplyResources(Me.lblNormalDescription, "lblNormalDescription")
        Me.lblNormalDescription.Name = "lblNormalDescription"
        '
        'lblCSVDescription
        '
        resources.ApplyResources(Me.lblCSVDescription, "lblCSVDescription")
        Me.lblCSVDescription.Name = "lblCSVDescription"
        '
        'lblLMSDescription
        '
        resources.ApplyResources(Me.lblLMSDescription, "lblLMSDescription")
        Me.lblLMSDescription.Name = "lblLMSDescription"
        '
        'frmExportSessionOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblLMSDescription)
        Me.Controls.Add(Me.lblCSVDescription)
        Me.Controls.Add(Me.lblNormalDescription)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.rbtnLMS)
        Me.Controls.Add(Me.rbtnCSV)
        Me.Controls.Add(Me.rbtnNormal)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportSessionOptions"
        Me.ShowIcon = False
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
