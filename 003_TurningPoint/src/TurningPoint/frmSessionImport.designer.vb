Namespace TurningPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSessionImport))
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
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'lblConditionDescription
        '
        resources.ApplyResources(Me.lblConditionDescription, "lblConditionDescription")
        Me.lblConditionDescription.Name = "lblConditionDescription"
        '
        'lblFileName
        '
        resources.ApplyResources(Me.lblFileName, "lblFileName")
        Me.lblFileName.Name = "lblFileName"
        '
        'optUpdateLocation
        '
        resources.ApplyResources(Me.optUpdateLocation, "optUpdateLocation")
        Me.optUpdateLocation.Checked = True
        Me.optUpdateLocation.Name = "optUpdateLocation"
        Me.optUpdateLocation.TabStop = True
        Me.optUpdateLocation.UseVisualStyleBackColor = True
        '
        'lblConvertAndKeep
        '
        resources.ApplyResources(Me.lblConvertAndKeep, "lblConvertAndKeep")
        Me.lblConvertAndKeep.Name = "lblConvertAndKeep"
        '
        'lblLeaveAt
        '
        resources.ApplyResources(Me.lblLeaveAt, "lblLeaveAt")
        Me.lblLeaveAt.Name = "lblLeaveAt"
        '
        'lblConvertAndReplace
        '
        resources.ApplyResources(Me.lblConvertAndReplace, "lblConvertAndReplace")
        Me.lblConvertAndReplace.Name = "lblConvertAndReplace"
        '
        'lblMove
        '
        resources.ApplyResources(Me.lblMove, "lblMove")
        Me.lblMove.Name = "lblMove"
        '
        'optSaveAs
        '
        resources.ApplyResources(Me.optSaveAs, "optSaveAs")
        Me.optSaveAs.Name = "optSaveAs"
        Me.optSaveAs.UseVisualStyleBackColor = True
        '
        'optLeaveAt
        '
        resources.ApplyResources(Me.optLeaveAt, "optLeaveAt")
        Me.optLeaveAt.Name = "optLeaveAt"
        Me.optLeaveAt.UseVisualStyleBackColor = True
        '
        'lblUpdateLocation
        '
        resources.ApplyResources(Me.lblUpdateLocation, "lblUpdateLocation")
        Me.lblUpdateLocation.Name = "lblUpdateLocation"
        '
        'lblAddAgain
        '
        resources.ApplyResources(Me.lblAddAgain, "lblAddAgain")
        Me.lblAddAgain.Name = "lblAddAgain"
        '
        'optAddAgain
        '
        resources.ApplyResources(Me.optAddAgain, "optAddAgain")
        Me.optAddAgain.Checked = True
        Me.optAddAgain.Name = "optAddAgain"
        Me.optAddAgain.TabStop = True
        Me.optAddAgain.UseVisualStyleBackColor = True
        '
        'optMoveTo
        '
        resources.ApplyResources(Me.optMoveTo, "optMoveTo")
        Me.optMoveTo.Checked = True
        Me.optMoveTo.Name = "optMoveTo"
        Me.optMoveTo.TabStop = True
        Me.optMoveTo.UseVisualStyleBackColor = True
        '
        'optReplace
        '
        resources.ApplyResources(Me.optReplace, "optReplace")
        Me.optReplace.Checked = True
        Me.optReplace.Name = "optReplace"
        Me.optReplace.TabStop = True
        Me.optReplace.UseVisualStyleBackColor = True
        '
        'lblCopyAndAdd
        '
        resources.ApplyResources(Me.lblCopyAndAdd, "lblCopyAndAdd")
        Me.lblCopyAndAdd.Name = "lblCopyAndAdd"
        '
        'optCopyAndAdd
        '
        resources.ApplyResources(Me.optCopyAndAdd, "optCopyAndAdd")
        Me.optCopyAndAdd.Checked = True
        Me.optCopyAndAdd.Name = "optCopyAndAdd"
        Me.optCopyAndAdd.TabStop = True
        Me.optCopyAndAdd.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.AntiAlias = False
        Me.btnOk.AsHyperlink = False
        Me.btnOk.AutoAdjustImageColor = True
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOk.ButtonAlpha = 255
        Me.btnOk.CornerRadius = 7
        Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Color_Grey
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.DrawBGColor = False
        Me.btnOk.DropDownContextMenuStrip = Nothing
        Me.btnOk.Highlight = True
        Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOk.Image = Nothing
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Selected = False
        Me.btnOk.ShowFocus = True
        Me.btnOk.Toggleable = False
        Me.btnOk.UseDarkStyle = False
        Me.btnOk.UseTPStyle = True
        '
        'btnSkip
        '
        resources.ApplyResources(Me.btnSkip, "btnSkip")
        Me.btnSkip.AntiAlias = False
        Me.btnSkip.AsHyperlink = False
        Me.btnSkip.AutoAdjustImageColor = True
        Me.btnSkip.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSkip.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSkip.ButtonAlpha = 255
        Me.btnSkip.CornerRadius = 7
        Me.btnSkip.DefaultImageColor = TTUI.Common.DefaultImageColor.Color_Grey
        Me.btnSkip.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSkip.DrawBGColor = False
        Me.btnSkip.DropDownContextMenuStrip = Nothing
        Me.btnSkip.Highlight = True
        Me.btnSkip.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSkip.Image = Nothing
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Selected = False
        Me.btnSkip.ShowFocus = True
        Me.btnSkip.Toggleable = False
        Me.btnSkip.UseDarkStyle = False
        Me.btnSkip.UseTPStyle = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Color_Grey
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        'chkNoPrompt
        '
        resources.ApplyResources(Me.chkNoPrompt, "chkNoPrompt")
        Me.chkNoPrompt.Name = "chkNoPrompt"
        Me.chkNoPrompt.UseVisualStyleBackColor = True
        '
        'frmSessionImport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSessionImport"
        Me.TopMost = True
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
