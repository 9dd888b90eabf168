Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaskDetails))
        Me.lstDetails = New System.Windows.Forms.ListBox()
        Me.btnClose = New TTUI.TTButton()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstDetails
        '
        resources.ApplyResources(Me.lstDetails, "lstDetails")
        Me.lstDetails.FormattingEnabled = True
        Me.lstDetails.Name = "lstDetails"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.AntiAlias = False
        Me.btnClose.AsHyperlink = False
        Me.btnClose.AutoAdjustImageColor = True
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.ButtonAlpha = 255
        Me.btnClose.CornerRadius = 7
        Me.btnClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.DrawBGColor = False
        Me.btnClose.DropDownContextMenuStrip = Nothing
        Me.btnClose.Highlight = True
        Me.btnClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnClose.Image = Nothing
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Selected = False
        Me.btnClose.ShowFocus = True
        Me.btnClose.Toggleable = False
        Me.btnClose.UseDarkStyle = True
        Me.btnClose.UseTPStyle = True
        '
        'lblWarning
        '
        resources.ApplyResources(Me.lblWarning, "lblWarning")
        Me.lblWarning.Name = "lblWarning"
        '
        'frmTaskDetails
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lstDetails)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaskDetails"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstDetails As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As TTUI.TTButton
    Friend WithEvents lblWarning As System.Windows.Forms.Label
End Class
End Namespace
