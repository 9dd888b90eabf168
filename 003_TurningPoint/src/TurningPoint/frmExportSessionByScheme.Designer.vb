Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportSessionByScheme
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportSessionByScheme))
        Me.cboExportScheme = New System.Windows.Forms.ComboBox()
        Me.lblExportScheme = New System.Windows.Forms.Label()
        Me.lblSession = New System.Windows.Forms.Label()
        Me.lstSessions = New System.Windows.Forms.CheckedListBox()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnExport = New TTUI.TTButton()
        Me.btnSelectAll = New TurningControls.StandardButton()
        Me.btnDeselectAll = New TurningControls.StandardButton()
        Me.SuspendLayout()
        '
        'cboExportScheme
        '
        resources.ApplyResources(Me.cboExportScheme, "cboExportScheme")
        Me.cboExportScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExportScheme.FormattingEnabled = True
        Me.cboExportScheme.Name = "cboExportScheme"
        '
        'lblExportScheme
        '
        resources.ApplyResources(Me.lblExportScheme, "lblExportScheme")
        Me.lblExportScheme.Name = "lblExportScheme"
        '
        'lblSession
        '
        resources.ApplyResources(Me.lblSession, "lblSession")
        Me.lblSession.Name = "lblSession"
        '
        'lstSessions
        '
        resources.ApplyResources(Me.lstSessions, "lstSessions")
        Me.lstSessions.CheckOnClick = True
        Me.lstSessions.FormattingEnabled = True
        Me.lstSessions.Name = "lstSessions"
        '
        'lblFilename
        '
        resources.ApplyResources(Me.lblFilename, "lblFilename")
        Me.lblFilename.Name = "lblFilename"
        '
        'txtFilename
        '
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.Name = "txtFilename"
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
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
        Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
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
        'btnSelectAll
        '
        Me.btnSelectAll.ButtonStyle = TurningControls.TurningButtonStyle.GhostGreen
        Me.btnSelectAll.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnSelectAll.Icon = TurningControls.TurningIcon.TurningIconEnum.Close
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.ButtonStyle = TurningControls.TurningButtonStyle.GhostGreen
        Me.btnDeselectAll.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnDeselectAll.Icon = TurningControls.TurningIcon.TurningIconEnum.Close
        resources.ApplyResources(Me.btnDeselectAll, "btnDeselectAll")
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.UseVisualStyleBackColor = True
        '
        'frmExportSessionByScheme
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.btnDeselectAll)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.lblFilename)
        Me.Controls.Add(Me.lstSessions)
        Me.Controls.Add(Me.lblSession)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.cboExportScheme)
        Me.Controls.Add(Me.lblExportScheme)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportSessionByScheme"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnExport As TTUI.TTButton
    Friend WithEvents cboExportScheme As System.Windows.Forms.ComboBox
    Friend WithEvents lblExportScheme As System.Windows.Forms.Label
    Friend WithEvents lblSession As System.Windows.Forms.Label
    Friend WithEvents lstSessions As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectAll As TurningControls.StandardButton
    Friend WithEvents btnDeselectAll As TurningControls.StandardButton
End Class
End Namespace
