Namespace ValraRo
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
        Me.lblExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblExport.AutoSize = True
        Me.lblExport.BackColor = System.Drawing.Color.Transparent
        Me.lblExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExport.ForeColor = System.Drawing.Color.Black
        Me.lblExport.Location = New System.Drawing.Point(12, 251)
        Me.lblExport.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(103, 13)
        Me.lblExport.TabIndex = 28
        Me.lblExport.Text = "Export to Directory:"
        '
        'lvwPLists
        '
        Me.lvwPLists.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPLists.CheckBoxes = True
        Me.lvwPLists.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ParticipantLists})
        Me.lvwPLists.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwPLists.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPLists.Location = New System.Drawing.Point(13, 9)
        Me.lvwPLists.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lvwPLists.MultiSelect = False
        Me.lvwPLists.Name = "lvwPLists"
        Me.lvwPLists.Size = New System.Drawing.Size(528, 192)
        Me.lvwPLists.TabIndex = 27
        Me.lvwPLists.UseCompatibleStateImageBehavior = False
        '
        'txtOutputDirectory
        '
        Me.txtOutputDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutputDirectory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputDirectory.Location = New System.Drawing.Point(13, 271)
        Me.txtOutputDirectory.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOutputDirectory.Name = "txtOutputDirectory"
        Me.txtOutputDirectory.Size = New System.Drawing.Size(473, 21)
        Me.txtOutputDirectory.TabIndex = 24
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.AntiAlias = False
        Me.btnBrowse.AsHyperlink = False
        Me.btnBrowse.AutoAdjustImageColor = True
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBrowse.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrowse.ButtonAlpha = 255
        Me.btnBrowse.ButtonText = "..."
        Me.btnBrowse.CornerRadius = 7
        Me.btnBrowse.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnBrowse.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnBrowse.DrawBGColor = False
        Me.btnBrowse.DropDownContextMenuStrip = Nothing
        Me.btnBrowse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Highlight = True
        Me.btnBrowse.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBrowse.Image = Nothing
        Me.btnBrowse.Location = New System.Drawing.Point(494, 271)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Selected = False
        Me.btnBrowse.ShowFocus = True
        Me.btnBrowse.Size = New System.Drawing.Size(47, 20)
        Me.btnBrowse.TabIndex = 29
        Me.btnBrowse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBrowse.Toggleable = False
        Me.btnBrowse.UseDarkStyle = True
        Me.btnBrowse.UseTPStyle = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.AntiAlias = False
        Me.btnSelectAll.AsHyperlink = False
        Me.btnSelectAll.AutoAdjustImageColor = True
        Me.btnSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSelectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSelectAll.ButtonAlpha = 255
        Me.btnSelectAll.ButtonText = "Select All"
        Me.btnSelectAll.CornerRadius = 7
        Me.btnSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnSelectAll.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSelectAll.DrawBGColor = False
        Me.btnSelectAll.DropDownContextMenuStrip = Nothing
        Me.btnSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.Color.White
        Me.btnSelectAll.Highlight = True
        Me.btnSelectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSelectAll.Image = Nothing
        Me.btnSelectAll.Location = New System.Drawing.Point(13, 210)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Selected = False
        Me.btnSelectAll.ShowFocus = True
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 22)
        Me.btnSelectAll.TabIndex = 30
        Me.btnSelectAll.Toggleable = False
        Me.btnSelectAll.UseDarkStyle = True
        Me.btnSelectAll.UseTPStyle = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(451, 312)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 31
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.AntiAlias = False
        Me.btnExport.AsHyperlink = False
        Me.btnExport.AutoAdjustImageColor = True
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnExport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExport.ButtonAlpha = 255
        Me.btnExport.ButtonText = "Save"
        Me.btnExport.CornerRadius = 7
        Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.[Default]
        Me.btnExport.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnExport.DrawBGColor = False
        Me.btnExport.DropDownContextMenuStrip = Nothing
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.White
        Me.btnExport.Highlight = True
        Me.btnExport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnExport.Image = Nothing
        Me.btnExport.Location = New System.Drawing.Point(349, 312)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Selected = False
        Me.btnExport.ShowFocus = True
        Me.btnExport.Size = New System.Drawing.Size(90, 22)
        Me.btnExport.TabIndex = 32
        Me.btnExport.Toggleable = False
        Me.btnExport.UseDarkStyle = True
        Me.btnExport.UseTPStyle = True
        '
        'frmExportPList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(554, 348)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.lvwPLists)
        Me.Controls.Add(Me.txtOutputDirectory)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportPList"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Participant List"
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
