Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmExportSession
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportSession))
        Me.btnSelectAll = New TTUI.TTButton()
        Me.btnBrowse = New TTUI.TTButton()
        Me.lblExport = New TTUI.TTLabel()
        Me.lvwSessions = New System.Windows.Forms.ListView()
        Me.txtOutputDirectory = New System.Windows.Forms.TextBox()
        Me.chkUsePassword = New System.Windows.Forms.CheckBox()
        Me.txtVerification = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblVerification = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.pnlPassword = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnExport = New TTUI.TTButton()
        Me.btnBack = New TTUI.TTButton()
        Me.pnlPassword.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSelectAll
        '
        Me.btnSelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelectAll.AntiAlias = False
        Me.btnSelectAll.AsHyperlink = False
        Me.btnSelectAll.AutoAdjustImageColor = True
        Me.btnSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSelectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSelectAll.ButtonAlpha = CType(255, Byte)
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.CornerRadius = 7
        Me.btnSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnSelectAll.DrawBGColor = False
        Me.btnSelectAll.DropDownContextMenuStrip = Nothing
        Me.btnSelectAll.ForeColor = System.Drawing.Color.White
        Me.btnSelectAll.Highlight = True
        Me.btnSelectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSelectAll.Image = Nothing
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Selected = False
        Me.btnSelectAll.ShowFocus = True
        Me.btnSelectAll.Toggleable = False
        Me.btnSelectAll.UseDarkStyle = True
        Me.btnSelectAll.UseTPStyle = True
        '
        'btnBrowse
        '
        Me.btnBrowse.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnBrowse, "btnBrowse")
        Me.btnBrowse.AntiAlias = False
        Me.btnBrowse.AsHyperlink = False
        Me.btnBrowse.AutoAdjustImageColor = True
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBrowse.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrowse.ButtonAlpha = CType(255, Byte)
        Me.btnBrowse.CornerRadius = 7
        Me.btnBrowse.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnBrowse.DrawBGColor = False
        Me.btnBrowse.DropDownContextMenuStrip = Nothing
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Highlight = True
        Me.btnBrowse.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBrowse.Image = Nothing
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Selected = False
        Me.btnBrowse.ShowFocus = True
        Me.btnBrowse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBrowse.Toggleable = False
        Me.btnBrowse.UseDarkStyle = True
        Me.btnBrowse.UseTPStyle = True
        '
        'lblExport
        '
        resources.ApplyResources(Me.lblExport, "lblExport")
        Me.lblExport.BackColor = System.Drawing.Color.Transparent
        Me.lblExport.ForeColor = System.Drawing.Color.Black
        Me.lblExport.Name = "lblExport"
        '
        'lvwSessions
        '
        resources.ApplyResources(Me.lvwSessions, "lvwSessions")
        Me.lvwSessions.CheckBoxes = True
        Me.lvwSessions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSessions.MultiSelect = False
        Me.lvwSessions.Name = "lvwSessions"
        Me.lvwSessions.UseCompatibleStateImageBehavior = False
        '
        'txtOutputDirectory
        '
        resources.ApplyResources(Me.txtOutputDirectory, "txtOutputDirectory")
        Me.txtOutputDirectory.Name = "txtOutputDirectory"
        '
        'chkUsePassword
        '
        resources.ApplyResources(Me.chkUsePassword, "chkUsePassword")
        Me.chkUsePassword.Name = "chkUsePassword"
        Me.chkUsePassword.UseVisualStyleBackColor = True
        '
        'txtVerification
        '
        resources.ApplyResources(Me.txtVerification, "txtVerification")
        Me.txtVerification.Name = "txtVerification"
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'lblVerification
        '
        resources.ApplyResources(Me.lblVerification, "lblVerification")
        Me.lblVerification.Name = "lblVerification"
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'lblInstructions
        '
        resources.ApplyResources(Me.lblInstructions, "lblInstructions")
        Me.lblInstructions.Name = "lblInstructions"
        '
        'pnlPassword
        '
        Me.pnlPassword.Controls.Add(Me.lblInstructions)
        Me.pnlPassword.Controls.Add(Me.txtVerification)
        Me.pnlPassword.Controls.Add(Me.lblPassword)
        Me.pnlPassword.Controls.Add(Me.txtPassword)
        Me.pnlPassword.Controls.Add(Me.lblVerification)
        resources.ApplyResources(Me.pnlPassword, "pnlPassword")
        Me.pnlPassword.Name = "pnlPassword"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnExport)
        Me.pnlBottom.Controls.Add(Me.btnBack)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'btnExport
        '
        Me.btnExport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.AntiAlias = False
        Me.btnExport.AsHyperlink = False
        Me.btnExport.AutoAdjustImageColor = True
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnExport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExport.ButtonAlpha = CType(255, Byte)
        Me.btnExport.CornerRadius = 7
        Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnExport.DrawBGColor = False
        Me.btnExport.DropDownContextMenuStrip = Nothing
        Me.btnExport.ForeColor = System.Drawing.Color.White
        Me.btnExport.Highlight = True
        Me.btnExport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnExport.Image = Nothing
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Selected = False
        Me.btnExport.ShowFocus = True
        Me.btnExport.Toggleable = False
        Me.btnExport.UseDarkStyle = True
        Me.btnExport.UseTPStyle = True
        '
        'btnBack
        '
        Me.btnBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.AntiAlias = False
        Me.btnBack.AsHyperlink = False
        Me.btnBack.AutoAdjustImageColor = True
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBack.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBack.ButtonAlpha = CType(255, Byte)
        Me.btnBack.CornerRadius = 7
        Me.btnBack.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBack.DrawBGColor = False
        Me.btnBack.DropDownContextMenuStrip = Nothing
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Highlight = True
        Me.btnBack.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBack.Image = Nothing
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Selected = False
        Me.btnBack.ShowFocus = True
        Me.btnBack.Toggleable = False
        Me.btnBack.UseDarkStyle = True
        Me.btnBack.UseTPStyle = True
        '
        'frmExportSession
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkUsePassword)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlPassword)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.lvwSessions)
        Me.Controls.Add(Me.txtOutputDirectory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportSession"
        Me.ShowIcon = False
        Me.pnlPassword.ResumeLayout(False)
        Me.pnlPassword.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSelectAll As TTUI.TTButton
    Friend WithEvents btnBrowse As TTUI.TTButton
    Friend WithEvents lblExport As TTUI.TTLabel
    Friend WithEvents lvwSessions As System.Windows.Forms.ListView
    Friend WithEvents txtOutputDirectory As System.Windows.Forms.TextBox
    Friend WithEvents chkUsePassword As System.Windows.Forms.CheckBox
    Friend WithEvents txtVerification As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblVerification As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents pnlPassword As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnExport As TTUI.TTButton
    Friend WithEvents btnBack As TTUI.TTButton
End Class
End Namespace
