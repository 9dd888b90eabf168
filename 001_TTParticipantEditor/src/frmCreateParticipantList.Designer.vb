<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateParticipantList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateParticipantList))
        Me.btnOK = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.rdoLMS = New System.Windows.Forms.RadioButton()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New TTUI.TTLabel()
        Me.rdoCreateNew = New System.Windows.Forms.RadioButton()
        Me.lblCreateManually = New System.Windows.Forms.Label()
        Me.rdoPListImport = New System.Windows.Forms.RadioButton()
        Me.rdoScheme = New System.Windows.Forms.RadioButton()
        Me.cboImportScheme = New System.Windows.Forms.ComboBox()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.pnlPListFile = New System.Windows.Forms.Panel()
        Me.pnlImport = New System.Windows.Forms.Panel()
        Me.pnlManual = New System.Windows.Forms.Panel()
        Me.pnlLMS = New System.Windows.Forms.Panel()
        Me.pnlTurningWeb = New System.Windows.Forms.Panel()
        Me.rdoWeb = New System.Windows.Forms.RadioButton()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlOptions.SuspendLayout()
        Me.pnlPListFile.SuspendLayout()
        Me.pnlImport.SuspendLayout()
        Me.pnlManual.SuspendLayout()
        Me.pnlLMS.SuspendLayout()
        Me.pnlTurningWeb.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AntiAlias = False
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.Default
        Me.btnOK.DrawBGColor = False
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Highlight = True
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = False
        Me.btnOK.ShowFocus = True
        Me.btnOK.Toggleable = False
        Me.btnOK.UseDarkStyle = False
        Me.btnOK.UseTPStyle = True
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Default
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
        'rdoLMS
        '
        resources.ApplyResources(Me.rdoLMS, "rdoLMS")
        Me.rdoLMS.ForeColor = System.Drawing.Color.Black
        Me.rdoLMS.Name = "rdoLMS"
        Me.rdoLMS.TabStop = True
        Me.rdoLMS.UseVisualStyleBackColor = True
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Name = "lblName"
        '
        'rdoCreateNew
        '
        resources.ApplyResources(Me.rdoCreateNew, "rdoCreateNew")
        Me.rdoCreateNew.BackColor = System.Drawing.Color.Transparent
        Me.rdoCreateNew.ForeColor = System.Drawing.Color.Black
        Me.rdoCreateNew.Name = "rdoCreateNew"
        Me.rdoCreateNew.TabStop = True
        Me.rdoCreateNew.UseVisualStyleBackColor = False
        '
        'lblCreateManually
        '
        resources.ApplyResources(Me.lblCreateManually, "lblCreateManually")
        Me.lblCreateManually.Name = "lblCreateManually"
        '
        'rdoPListImport
        '
        resources.ApplyResources(Me.rdoPListImport, "rdoPListImport")
        Me.rdoPListImport.Name = "rdoPListImport"
        Me.rdoPListImport.UseVisualStyleBackColor = True
        '
        'rdoScheme
        '
        resources.ApplyResources(Me.rdoScheme, "rdoScheme")
        Me.rdoScheme.Name = "rdoScheme"
        Me.rdoScheme.UseVisualStyleBackColor = True
        '
        'cboImportScheme
        '
        resources.ApplyResources(Me.cboImportScheme, "cboImportScheme")
        Me.cboImportScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportScheme.FormattingEnabled = True
        Me.cboImportScheme.Name = "cboImportScheme"
        '
        'pnlOptions
        '
        resources.ApplyResources(Me.pnlOptions, "pnlOptions")
        Me.pnlOptions.Controls.Add(Me.pnlPListFile)
        Me.pnlOptions.Controls.Add(Me.pnlImport)
        Me.pnlOptions.Controls.Add(Me.pnlManual)
        Me.pnlOptions.Controls.Add(Me.pnlLMS)
        Me.pnlOptions.Controls.Add(Me.pnlTurningWeb)
        Me.pnlOptions.Controls.Add(Me.pnlHeader)
        Me.pnlOptions.Name = "pnlOptions"
        '
        'pnlPListFile
        '
        Me.pnlPListFile.Controls.Add(Me.rdoPListImport)
        resources.ApplyResources(Me.pnlPListFile, "pnlPListFile")
        Me.pnlPListFile.Name = "pnlPListFile"
        '
        'pnlImport
        '
        Me.pnlImport.Controls.Add(Me.rdoScheme)
        Me.pnlImport.Controls.Add(Me.cboImportScheme)
        resources.ApplyResources(Me.pnlImport, "pnlImport")
        Me.pnlImport.Name = "pnlImport"
        '
        'pnlManual
        '
        Me.pnlManual.Controls.Add(Me.rdoCreateNew)
        Me.pnlManual.Controls.Add(Me.txtName)
        Me.pnlManual.Controls.Add(Me.lblCreateManually)
        Me.pnlManual.Controls.Add(Me.lblName)
        resources.ApplyResources(Me.pnlManual, "pnlManual")
        Me.pnlManual.Name = "pnlManual"
        '
        'pnlLMS
        '
        Me.pnlLMS.Controls.Add(Me.rdoLMS)
        resources.ApplyResources(Me.pnlLMS, "pnlLMS")
        Me.pnlLMS.Name = "pnlLMS"
        '
        'pnlTurningWeb
        '
        Me.pnlTurningWeb.Controls.Add(Me.rdoWeb)
        resources.ApplyResources(Me.pnlTurningWeb, "pnlTurningWeb")
        Me.pnlTurningWeb.Name = "pnlTurningWeb"
        '
        'rdoWeb
        '
        resources.ApplyResources(Me.rdoWeb, "rdoWeb")
        Me.rdoWeb.Name = "rdoWeb"
        Me.rdoWeb.UseVisualStyleBackColor = True
        '
        'pnlHeader
        '
        resources.ApplyResources(Me.pnlHeader, "pnlHeader")
        Me.pnlHeader.Name = "pnlHeader"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'frmCreateParticipantList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlOptions)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.Name = "frmCreateParticipantList"
        Me.ShowIcon = False
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlPListFile.ResumeLayout(False)
        Me.pnlPListFile.PerformLayout()
        Me.pnlImport.ResumeLayout(False)
        Me.pnlImport.PerformLayout()
        Me.pnlManual.ResumeLayout(False)
        Me.pnlManual.PerformLayout()
        Me.pnlLMS.ResumeLayout(False)
        Me.pnlLMS.PerformLayout()
        Me.pnlTurningWeb.ResumeLayout(False)
        Me.pnlTurningWeb.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents rdoLMS As System.Windows.Forms.RadioButton
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As TTUI.TTLabel
    Friend WithEvents rdoCreateNew As System.Windows.Forms.RadioButton
    Friend WithEvents lblCreateManually As System.Windows.Forms.Label
    Friend WithEvents rdoScheme As System.Windows.Forms.RadioButton
    Friend WithEvents cboImportScheme As System.Windows.Forms.ComboBox
    Friend WithEvents rdoPListImport As System.Windows.Forms.RadioButton
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlPListFile As System.Windows.Forms.Panel
    Friend WithEvents pnlImport As System.Windows.Forms.Panel
    Friend WithEvents pnlManual As System.Windows.Forms.Panel
    Friend WithEvents pnlLMS As System.Windows.Forms.Panel
    Friend WithEvents pnlTurningWeb As System.Windows.Forms.Panel
    Friend WithEvents rdoWeb As RadioButton
    Friend WithEvents pnlHeader As Panel
    Friend WithEvents pnlBottom As Panel
End Class
