Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchiveSuccess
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchiveSuccess))
        Me.btnDelete = New TTUI.TTButton
        Me.btnKeep = New TTUI.TTButton
        Me.lblPrompt = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.AntiAlias = False
        Me.btnDelete.AsHyperlink = False
        Me.btnDelete.AutoAdjustImageColor = True
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDelete.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDelete.ButtonAlpha = 255
        Me.btnDelete.CornerRadius = 7
        Me.btnDelete.DefaultImageColor = TTUI.Common.DefaultImageColor.GrayScale
        Me.btnDelete.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnDelete.DrawBGColor = False
        Me.btnDelete.DropDownContextMenuStrip = Nothing
        Me.btnDelete.Highlight = True
        Me.btnDelete.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDelete.Image = Nothing
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Selected = False
        Me.btnDelete.ShowFocus = True
        Me.btnDelete.Toggleable = False
        Me.btnDelete.UseDarkStyle = False
        Me.btnDelete.UseTPStyle = True
        '
        'btnKeep
        '
        resources.ApplyResources(Me.btnKeep, "btnKeep")
        Me.btnKeep.AntiAlias = False
        Me.btnKeep.AsHyperlink = False
        Me.btnKeep.AutoAdjustImageColor = True
        Me.btnKeep.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnKeep.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKeep.ButtonAlpha = 255
        Me.btnKeep.CornerRadius = 7
        Me.btnKeep.DefaultImageColor = TTUI.Common.DefaultImageColor.GrayScale
        Me.btnKeep.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnKeep.DrawBGColor = False
        Me.btnKeep.DropDownContextMenuStrip = Nothing
        Me.btnKeep.Highlight = True
        Me.btnKeep.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnKeep.Image = Nothing
        Me.btnKeep.Name = "btnKeep"
        Me.btnKeep.Selected = False
        Me.btnKeep.ShowFocus = True
        Me.btnKeep.Toggleable = False
        Me.btnKeep.UseDarkStyle = False
        Me.btnKeep.UseTPStyle = True
        '
        'lblPrompt
        '
        resources.ApplyResources(Me.lblPrompt, "lblPrompt")
        Me.lblPrompt.Name = "lblPrompt"
        '
        'frmArchiveSuccess
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnKeep)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchiveSuccess"
        Me.ShowIcon = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDelete As TTUI.TTButton
    Friend WithEvents btnKeep As TTUI.TTButton
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
End Class
End Namespace
