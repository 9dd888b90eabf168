Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.pnlSections = New System.Windows.Forms.Panel()
        Me.lbxSections = New System.Windows.Forms.ListBox()
        Me.btnRestoreAllDefaults = New TTUI.TTButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.btnClose = New TTUI.TTButton()
        Me.btnRestoreCurrentDefaults = New TTUI.TTButton()
        Me.pnlSections.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSections
        '
        Me.pnlSections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlSections.BackColor = System.Drawing.Color.White
        Me.pnlSections.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSections.Controls.Add(Me.lbxSections)
        Me.pnlSections.Location = New System.Drawing.Point(18, 20)
        Me.pnlSections.Name = "pnlSections"
        Me.pnlSections.Size = New System.Drawing.Size(175, 540)
        Me.pnlSections.TabIndex = 1
        '
        'lbxSections
        '
        Me.lbxSections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbxSections.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbxSections.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lbxSections.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbxSections.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.lbxSections.FormattingEnabled = True
        Me.lbxSections.HorizontalScrollbar = True
        Me.lbxSections.IntegralHeight = False
        Me.lbxSections.ItemHeight = 21
        Me.lbxSections.Items.AddRange(New Object() {"Software", "Connections", "PowerPoint", "Anywhere", "Self-Paced"})
        Me.lbxSections.Location = New System.Drawing.Point(0, 6)
        Me.lbxSections.Name = "lbxSections"
        Me.lbxSections.Size = New System.Drawing.Size(173, 189)
        Me.lbxSections.TabIndex = 8
        '
        'btnRestoreAllDefaults
        '
        Me.btnRestoreAllDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRestoreAllDefaults.AntiAlias = False
        Me.btnRestoreAllDefaults.AsHyperlink = False
        Me.btnRestoreAllDefaults.AutoAdjustImageColor = True
        Me.btnRestoreAllDefaults.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRestoreAllDefaults.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRestoreAllDefaults.ButtonAlpha = 255
        Me.btnRestoreAllDefaults.ButtonText = "Reset All"
        Me.btnRestoreAllDefaults.CornerRadius = 7
        Me.btnRestoreAllDefaults.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnRestoreAllDefaults.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRestoreAllDefaults.DrawBGColor = False
        Me.btnRestoreAllDefaults.DropDownContextMenuStrip = Nothing
        Me.btnRestoreAllDefaults.Highlight = True
        Me.btnRestoreAllDefaults.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRestoreAllDefaults.Image = Nothing
        Me.btnRestoreAllDefaults.Location = New System.Drawing.Point(203, 569)
        Me.btnRestoreAllDefaults.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRestoreAllDefaults.Name = "btnRestoreAllDefaults"
        Me.btnRestoreAllDefaults.Selected = False
        Me.btnRestoreAllDefaults.ShowFocus = True
        Me.btnRestoreAllDefaults.Size = New System.Drawing.Size(137, 26)
        Me.btnRestoreAllDefaults.TabIndex = 5
        Me.btnRestoreAllDefaults.Toggleable = False
        Me.btnRestoreAllDefaults.UseDarkStyle = False
        Me.btnRestoreAllDefaults.UseTPStyle = True
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.AutoSize = True
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Location = New System.Drawing.Point(201, 20)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(577, 540)
        Me.pnlMain.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AntiAlias = False
        Me.btnClose.AsHyperlink = False
        Me.btnClose.AutoAdjustImageColor = True
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.ButtonAlpha = 255
        Me.btnClose.ButtonText = "Close"
        Me.btnClose.CornerRadius = 7
        Me.btnClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnClose.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnClose.DrawBGColor = False
        Me.btnClose.DropDownContextMenuStrip = Nothing
        Me.btnClose.Highlight = True
        Me.btnClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnClose.Image = Nothing
        Me.btnClose.Location = New System.Drawing.Point(683, 569)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Selected = False
        Me.btnClose.ShowFocus = True
        Me.btnClose.Size = New System.Drawing.Size(95, 26)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Toggleable = False
        Me.btnClose.UseDarkStyle = False
        Me.btnClose.UseTPStyle = True
        '
        'btnRestoreCurrentDefaults
        '
        Me.btnRestoreCurrentDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRestoreCurrentDefaults.AntiAlias = False
        Me.btnRestoreCurrentDefaults.AsHyperlink = False
        Me.btnRestoreCurrentDefaults.AutoAdjustImageColor = True
        Me.btnRestoreCurrentDefaults.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRestoreCurrentDefaults.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRestoreCurrentDefaults.ButtonAlpha = 255
        Me.btnRestoreCurrentDefaults.ButtonText = "Reset Current"
        Me.btnRestoreCurrentDefaults.CornerRadius = 7
        Me.btnRestoreCurrentDefaults.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnRestoreCurrentDefaults.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRestoreCurrentDefaults.DrawBGColor = False
        Me.btnRestoreCurrentDefaults.DropDownContextMenuStrip = Nothing
        Me.btnRestoreCurrentDefaults.Highlight = True
        Me.btnRestoreCurrentDefaults.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRestoreCurrentDefaults.Image = Nothing
        Me.btnRestoreCurrentDefaults.Location = New System.Drawing.Point(18, 569)
        Me.btnRestoreCurrentDefaults.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRestoreCurrentDefaults.Name = "btnRestoreCurrentDefaults"
        Me.btnRestoreCurrentDefaults.Selected = False
        Me.btnRestoreCurrentDefaults.ShowFocus = True
        Me.btnRestoreCurrentDefaults.Size = New System.Drawing.Size(174, 26)
        Me.btnRestoreCurrentDefaults.TabIndex = 7
        Me.btnRestoreCurrentDefaults.Toggleable = False
        Me.btnRestoreCurrentDefaults.UseDarkStyle = False
        Me.btnRestoreCurrentDefaults.UseTPStyle = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(798, 607)
        Me.Controls.Add(Me.btnRestoreCurrentDefaults)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRestoreAllDefaults)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlSections)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(794, 645)
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.pnlSections.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents pnlSections As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnRestoreAllDefaults As TTUI.TTButton
    Friend WithEvents btnClose As TTUI.TTButton
    Friend WithEvents lbxSections As System.Windows.Forms.ListBox
    Friend WithEvents btnRestoreCurrentDefaults As TTUI.TTButton


End Class
End Namespace
