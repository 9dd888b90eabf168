Imports TTUI
Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeWarning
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMergeWarning))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lstSessions = New System.Windows.Forms.ListBox()
        Me.btnOk = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        '
        'lstSessions
        '
        resources.ApplyResources(Me.lstSessions, "lstSessions")
        Me.lstSessions.FormattingEnabled = True
        Me.lstSessions.Name = "lstSessions"
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.AntiAlias = false
        Me.btnOk.AsHyperlink = false
        Me.btnOk.AutoAdjustImageColor = true
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnOk.ButtonAlpha = 255
        Me.btnOk.CornerRadius = 7
        Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.DrawBGColor = false
        Me.btnOk.DropDownContextMenuStrip = Nothing
        Me.btnOk.Highlight = true
        Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnOk.Image = Nothing
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Selected = false
        Me.btnOk.ShowFocus = true
        Me.btnOk.Toggleable = false
        Me.btnOk.UseDarkStyle = false
        Me.btnOk.UseTPStyle = true
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = false
        Me.btnCancel.AsHyperlink = false
        Me.btnCancel.AutoAdjustImageColor = true
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DrawBGColor = false
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Highlight = true
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = false
        Me.btnCancel.ShowFocus = true
        Me.btnCancel.Toggleable = false
        Me.btnCancel.UseDarkStyle = false
        Me.btnCancel.UseTPStyle = true
        '
        'frmMergeWarning
        '
        Me.AcceptButton = Me.btnOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lstSessions)
        Me.Controls.Add(Me.lblMessage)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmMergeWarning"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lstSessions As System.Windows.Forms.ListBox
    Friend WithEvents btnOk As TTButton
    Friend WithEvents btnCancel As TTButton
End Class
End Namespace
