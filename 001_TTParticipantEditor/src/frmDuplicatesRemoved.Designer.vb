<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDuplicatesRemoved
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
    Friend WithEvents btnClose As TTUI.TTButton
    Friend WithEvents btnCopy As TTUI.TTButton
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuplicatesRemoved))
        Me.btnClose = New TTUI.TTButton()
        Me.btnCopy = New TTUI.TTButton()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.AntiAlias = False
        Me.btnClose.AsHyperlink = False
        Me.btnClose.AutoAdjustImageColor = True
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.ButtonAlpha = 255
        Me.btnClose.CornerRadius = 7
        Me.btnClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Grayscale
        Me.btnClose.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnClose.DrawBGColor = False
        Me.btnClose.DropDownContextMenuStrip = Nothing
        Me.btnClose.Highlight = True
        Me.btnClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnClose.Image = Nothing
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Selected = False
        Me.btnClose.ShowFocus = True
        Me.btnClose.Toggleable = False
        Me.btnClose.UseDarkStyle = False
        Me.btnClose.UseTPStyle = True
        '
        'btnCopy
        '
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.AntiAlias = False
        Me.btnCopy.AsHyperlink = False
        Me.btnCopy.AutoAdjustImageColor = True
        Me.btnCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCopy.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCopy.ButtonAlpha = 255
        Me.btnCopy.CornerRadius = 7
        Me.btnCopy.DefaultImageColor = TTUI.Common.DefaultImageColor.Grayscale
        Me.btnCopy.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCopy.DrawBGColor = False
        Me.btnCopy.DropDownContextMenuStrip = Nothing
        Me.btnCopy.Highlight = True
        Me.btnCopy.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCopy.Image = Nothing
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Selected = False
        Me.btnCopy.ShowFocus = True
        Me.btnCopy.Toggleable = False
        Me.btnCopy.UseDarkStyle = False
        Me.btnCopy.UseTPStyle = True
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'txtData
        '
        resources.ApplyResources(Me.txtData, "txtData")
        Me.txtData.Name = "txtData"
        Me.txtData.ReadOnly = True
        '
        'frmDuplicatesRemoved
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDuplicatesRemoved"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
