Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportPList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportPList))
        Me.lblExport = New TTUI.TTLabel()
        Me.lvwPLists = New System.Windows.Forms.ListView()
        Me.ParticipantLists = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtOutputDirectory = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New TTUI.TTButton()
        Me.btnSelectAll = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnExport = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'lblExport
        '
        resources.ApplyResources(Me.lblExport, "lblExport")
        Me.lblExport.BackColor = System.Drawing.Color.Transparent
        Me.lblExport.ForeColor = System.Drawing.Color.Black
        Me.lblExport.Name = "lblExport"
        '
        'lvwPLists
        '
        resources.ApplyResources(Me.lvwPLists, "lvwPLists")
        Me.lvwPLists.CheckBoxes = True
        Me.lvwPLists.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ParticipantLists})
        Me.lvwPLists.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPLists.MultiSelect = False
        Me.lvwPLists.Name = "lvwPLists"
        Me.lvwPLists.UseCompatibleStateImageBehavior = False
        '
        'txtOutputDirectory
        '
        resources.ApplyResources(Me.txtOutputDirectory, "txtOutputDirectory")
        Me.txtOutputDirectory.Name = "txtOutputDirectory"
        '
        'btnBrowse
        '
        resources.ApplyResources(Me.btnBrowse, "btnBrowse")
        Me.btnBrowse.AntiAlias = False
        Me.btnBrowse.AsHyperlink = False
        Me.btnBrowse.AutoAdjustImageColor = True
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBrowse.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrowse.ButtonAlpha = 255
        Me.btnBrowse.CornerRadius = 7
        Me.btnBrowse.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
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
        'btnSelectAll
        '
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.AntiAlias = False
        Me.btnSelectAll.AsHyperlink = False
        Me.btnSelectAll.AutoAdjustImageColor = True
        Me.btnSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSelectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSelectAll.ButtonAlpha = 255
        Me.btnSelectAll.CornerRadius = 7
        Me.btnSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.AntiAlias = False
        Me.btnExport.AsHyperlink = False
        Me.btnExport.AutoAdjustImageColor = True
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnExport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExport.ButtonAlpha = 255
        Me.btnExport.CornerRadius = 7
        Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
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
        'frmExportPList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.lvwPLists)
        Me.Controls.Add(Me.txtOutputDirectory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportPList"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblExport As TTUI.TTLabel
    Friend WithEvents lvwPLists As System.Windows.Forms.ListView
    Friend WithEvents txtOutputDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As TTUI.TTButton
    Friend WithEvents btnSelectAll As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnExport As TTUI.TTButton
    Friend WithEvents ParticipantLists As System.Windows.Forms.ColumnHeader
End Class
End Namespace
