Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemoveCourse
    Inherits TTUI.TTForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRemoveCourse))
        Me.lblDescription = New TTUI.TTLabel()
        Me.optMoveSessions = New System.Windows.Forms.RadioButton()
        Me.optRemoveSessions = New System.Windows.Forms.RadioButton()
        Me.optDeleteSessions = New System.Windows.Forms.RadioButton()
        Me.lblMove = New TTUI.TTLabel()
        Me.lblRemove = New TTUI.TTLabel()
        Me.lblDelete = New TTUI.TTLabel()
        Me.btnOk = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.ForeColor = System.Drawing.Color.Black
        Me.lblDescription.Name = "lblDescription"
        '
        'optMoveSessions
        '
        Me.optMoveSessions.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.optMoveSessions, "optMoveSessions")
        Me.optMoveSessions.ForeColor = System.Drawing.Color.Black
        Me.optMoveSessions.Name = "optMoveSessions"
        Me.optMoveSessions.TabStop = True
        Me.optMoveSessions.UseVisualStyleBackColor = False
        '
        'optRemoveSessions
        '
        Me.optRemoveSessions.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.optRemoveSessions, "optRemoveSessions")
        Me.optRemoveSessions.ForeColor = System.Drawing.Color.Black
        Me.optRemoveSessions.Name = "optRemoveSessions"
        Me.optRemoveSessions.TabStop = True
        Me.optRemoveSessions.UseVisualStyleBackColor = False
        '
        'optDeleteSessions
        '
        Me.optDeleteSessions.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.optDeleteSessions, "optDeleteSessions")
        Me.optDeleteSessions.ForeColor = System.Drawing.Color.Black
        Me.optDeleteSessions.Name = "optDeleteSessions"
        Me.optDeleteSessions.TabStop = True
        Me.optDeleteSessions.UseVisualStyleBackColor = False
        '
        'lblMove
        '
        Me.lblMove.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblMove, "lblMove")
        Me.lblMove.ForeColor = System.Drawing.Color.Black
        Me.lblMove.Name = "lblMove"
        '
        'lblRemove
        '
        Me.lblRemove.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblRemove, "lblRemove")
        Me.lblRemove.ForeColor = System.Drawing.Color.Black
        Me.lblRemove.Name = "lblRemove"
        '
        'lblDelete
        '
        Me.lblDelete.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDelete, "lblDelete")
        Me.lblDelete.ForeColor = System.Drawing.Color.Black
        Me.lblDelete.Name = "lblDelete"
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.AntiAlias = False
        Me.btnOk.AsHyperlink = False
        Me.btnOk.AutoAdjustImageColor = True
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOk.ButtonAlpha = 255
        Me.btnOk.CornerRadius = 7
        Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnOk.DrawBGColor = False
        Me.btnOk.DropDownContextMenuStrip = Nothing
        Me.btnOk.Highlight = True
        Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOk.Image = Nothing
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Selected = False
        Me.btnOk.ShowFocus = True
        Me.btnOk.Toggleable = False
        Me.btnOk.UseDarkStyle = True
        Me.btnOk.UseTPStyle = True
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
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
        'frmRemoveCourse
        '
        Me.AcceptButton = Me.btnOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblDelete)
        Me.Controls.Add(Me.lblRemove)
        Me.Controls.Add(Me.lblMove)
        Me.Controls.Add(Me.optDeleteSessions)
        Me.Controls.Add(Me.optRemoveSessions)
        Me.Controls.Add(Me.optMoveSessions)
        Me.Controls.Add(Me.lblDescription)
        Me.DrawGlossGradient = False
        Me.ForeColor = System.Drawing.Color.Black
        Me.InvertDrawGradientFill = True
        Me.Name = "frmRemoveCourse"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDescription As TTUI.TTLabel
    Friend WithEvents optMoveSessions As System.Windows.Forms.RadioButton
    Friend WithEvents optRemoveSessions As System.Windows.Forms.RadioButton
    Friend WithEvents optDeleteSessions As System.Windows.Forms.RadioButton
    Friend WithEvents lblMove As TTUI.TTLabel
    Friend WithEvents lblRemove As TTUI.TTLabel
    Friend WithEvents lblDelete As TTUI.TTLabel
    Friend WithEvents btnOk As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
End Class
End Namespace
