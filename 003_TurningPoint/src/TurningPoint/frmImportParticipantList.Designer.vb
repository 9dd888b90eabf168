Namespace TurningPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportParticipantList))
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
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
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
        'btnImport
        '
        resources.ApplyResources(Me.btnImport, "btnImport")
        Me.btnImport.AntiAlias = False
        Me.btnImport.AsHyperlink = False
        Me.btnImport.AutoAdjustImageColor = True
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnImport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImport.ButtonAlpha = 255
        Me.btnImport.CornerRadius = 7
        Me.btnImport.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnImport.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnImport.DrawBGColor = False
        Me.btnImport.DropDownContextMenuStrip = Nothing
        Me.btnImport.Highlight = True
        Me.btnImport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnImport.Image = Nothing
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Selected = False
        Me.btnImport.ShowFocus = True
        Me.btnImport.Toggleable = False
        Me.btnImport.UseDarkStyle = False
        Me.btnImport.UseTPStyle = True
        '
        'cboImportScheme
        '
        resources.ApplyResources(Me.cboImportScheme, "cboImportScheme")
        Me.cboImportScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportScheme.FormattingEnabled = True
        Me.cboImportScheme.Name = "cboImportScheme"
        '
        'rdoNormal
        '
        resources.ApplyResources(Me.rdoNormal, "rdoNormal")
        Me.rdoNormal.Checked = True
        Me.rdoNormal.Name = "rdoNormal"
        Me.rdoNormal.TabStop = True
        Me.rdoNormal.UseVisualStyleBackColor = True
        '
        'rdoScheme
        '
        resources.ApplyResources(Me.rdoScheme, "rdoScheme")
        Me.rdoScheme.Name = "rdoScheme"
        Me.rdoScheme.UseVisualStyleBackColor = True
        '
        'lblSelectFormat
        '
        resources.ApplyResources(Me.lblSelectFormat, "lblSelectFormat")
        Me.lblSelectFormat.Name = "lblSelectFormat"
        '
        'frmImportParticipantList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblSelectFormat)
        Me.Controls.Add(Me.rdoScheme)
        Me.Controls.Add(Me.rdoNormal)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.cboImportScheme)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportParticipantList"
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
