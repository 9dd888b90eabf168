Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilesDetected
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
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnImport = New TTUI.TTButton()
        Me.btnIgnore = New TTUI.TTButton()
        Me.btnRemindMe = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 9)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(362, 70)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = "Description"
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.AsHyperlink = False
        Me.btnImport.AutoAdjustImageColor = True
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnImport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImport.ButtonAlpha = 255
        Me.btnImport.ButtonText = "Import"
        Me.btnImport.CornerRadius = 7
        Me.btnImport.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnImport.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnImport.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnImport.DrawBGColor = False
        Me.btnImport.DropDownContextMenuStrip = Nothing
        Me.btnImport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.Color.Black
        Me.btnImport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnImport.Image = Nothing
        Me.btnImport.Location = New System.Drawing.Point(15, 87)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Selected = False
        Me.btnImport.ShowFocus = True
        Me.btnImport.Size = New System.Drawing.Size(90, 22)
        Me.btnImport.TabIndex = 32
        Me.btnImport.Toggleable = False
        Me.btnImport.UseDarkStyle = False
        Me.btnImport.UseTPStyle = True
        '
        'btnIgnore
        '
        Me.btnIgnore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIgnore.AsHyperlink = False
        Me.btnIgnore.AutoAdjustImageColor = True
        Me.btnIgnore.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnIgnore.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIgnore.ButtonAlpha = 255
        Me.btnIgnore.ButtonText = "Ignore All"
        Me.btnIgnore.CornerRadius = 7
        Me.btnIgnore.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.btnIgnore.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnIgnore.DrawBGColor = False
        Me.btnIgnore.DropDownContextMenuStrip = Nothing
        Me.btnIgnore.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIgnore.ForeColor = System.Drawing.Color.Black
        Me.btnIgnore.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnIgnore.Image = Nothing
        Me.btnIgnore.Location = New System.Drawing.Point(126, 87)
        Me.btnIgnore.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.Selected = False
        Me.btnIgnore.ShowFocus = True
        Me.btnIgnore.Size = New System.Drawing.Size(90, 22)
        Me.btnIgnore.TabIndex = 33
        Me.btnIgnore.Toggleable = False
        Me.btnIgnore.UseDarkStyle = False
        Me.btnIgnore.UseTPStyle = True
        '
        'btnRemindMe
        '
        Me.btnRemindMe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemindMe.AsHyperlink = False
        Me.btnRemindMe.AutoAdjustImageColor = True
        Me.btnRemindMe.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRemindMe.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemindMe.ButtonAlpha = 255
        Me.btnRemindMe.ButtonText = "Remind Me Later"
        Me.btnRemindMe.CornerRadius = 7
        Me.btnRemindMe.DefaultImageColor = TTUI.Common.DefaultImageColor.Gray
        Me.btnRemindMe.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRemindMe.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRemindMe.DrawBGColor = False
        Me.btnRemindMe.DropDownContextMenuStrip = Nothing
        Me.btnRemindMe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemindMe.ForeColor = System.Drawing.Color.Black
        Me.btnRemindMe.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemindMe.Image = Nothing
        Me.btnRemindMe.Location = New System.Drawing.Point(236, 87)
        Me.btnRemindMe.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btnRemindMe.Name = "btnRemindMe"
        Me.btnRemindMe.Selected = False
        Me.btnRemindMe.ShowFocus = True
        Me.btnRemindMe.Size = New System.Drawing.Size(128, 22)
        Me.btnRemindMe.TabIndex = 34
        Me.btnRemindMe.Toggleable = False
        Me.btnRemindMe.UseDarkStyle = False
        Me.btnRemindMe.UseTPStyle = True
        '
        'frmFilesDetected
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(381, 118)
        Me.Controls.Add(Me.btnRemindMe)
        Me.Controls.Add(Me.btnIgnore)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.lblDescription)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFilesDetected"
        Me.ShowIcon = False
        Me.Text = "New Session Files Detected"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnImport As TTUI.TTButton
    Friend WithEvents btnIgnore As TTUI.TTButton
    Friend WithEvents btnRemindMe As TTUI.TTButton

End Class
End Namespace
