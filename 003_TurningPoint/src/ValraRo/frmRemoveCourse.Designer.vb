Namespace ValraRo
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
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Black
        Me.lblDescription.Location = New System.Drawing.Point(19, 19)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(410, 42)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "Please choose an option below for handling the participant list's associated sess" & _
    "ions."
        '
        'optMoveSessions
        '
        Me.optMoveSessions.BackColor = System.Drawing.Color.Transparent
        Me.optMoveSessions.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMoveSessions.ForeColor = System.Drawing.Color.Black
        Me.optMoveSessions.Location = New System.Drawing.Point(19, 65)
        Me.optMoveSessions.Name = "optMoveSessions"
        Me.optMoveSessions.Size = New System.Drawing.Size(435, 24)
        Me.optMoveSessions.TabIndex = 2
        Me.optMoveSessions.TabStop = True
        Me.optMoveSessions.Text = "Move Sessions to Auto"
        Me.optMoveSessions.UseVisualStyleBackColor = False
        '
        'optRemoveSessions
        '
        Me.optRemoveSessions.BackColor = System.Drawing.Color.Transparent
        Me.optRemoveSessions.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRemoveSessions.ForeColor = System.Drawing.Color.Black
        Me.optRemoveSessions.Location = New System.Drawing.Point(19, 134)
        Me.optRemoveSessions.Name = "optRemoveSessions"
        Me.optRemoveSessions.Size = New System.Drawing.Size(435, 24)
        Me.optRemoveSessions.TabIndex = 3
        Me.optRemoveSessions.TabStop = True
        Me.optRemoveSessions.Text = "Remove Sessions from TurningPoint"
        Me.optRemoveSessions.UseVisualStyleBackColor = False
        '
        'optDeleteSessions
        '
        Me.optDeleteSessions.BackColor = System.Drawing.Color.Transparent
        Me.optDeleteSessions.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDeleteSessions.ForeColor = System.Drawing.Color.Black
        Me.optDeleteSessions.Location = New System.Drawing.Point(19, 208)
        Me.optDeleteSessions.Name = "optDeleteSessions"
        Me.optDeleteSessions.Size = New System.Drawing.Size(435, 24)
        Me.optDeleteSessions.TabIndex = 4
        Me.optDeleteSessions.TabStop = True
        Me.optDeleteSessions.Text = "Delete Sessions"
        Me.optDeleteSessions.UseVisualStyleBackColor = False
        '
        'lblMove
        '
        Me.lblMove.BackColor = System.Drawing.Color.Transparent
        Me.lblMove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMove.ForeColor = System.Drawing.Color.Black
        Me.lblMove.Location = New System.Drawing.Point(36, 90)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Size = New System.Drawing.Size(420, 39)
        Me.lblMove.TabIndex = 5
        Me.lblMove.Text = "Remove the participant list, and move all sessions to ""Auto""."
        '
        'lblRemove
        '
        Me.lblRemove.BackColor = System.Drawing.Color.Transparent
        Me.lblRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemove.ForeColor = System.Drawing.Color.Black
        Me.lblRemove.Location = New System.Drawing.Point(36, 160)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(420, 39)
        Me.lblRemove.TabIndex = 6
        Me.lblRemove.Text = "Remove the sessions from the list, but leave the associated files in their curren" & _
    "t locations on the computer."
        '
        'lblDelete
        '
        Me.lblDelete.BackColor = System.Drawing.Color.Transparent
        Me.lblDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelete.ForeColor = System.Drawing.Color.Black
        Me.lblDelete.Location = New System.Drawing.Point(35, 233)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(420, 39)
        Me.lblDelete.TabIndex = 7
        Me.lblDelete.Text = "Remove the sessions from the list and move the associated files to the Recycle Bi" & _
    "n."
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.AntiAlias = False
        Me.btnOk.AsHyperlink = False
        Me.btnOk.AutoAdjustImageColor = True
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOk.ButtonAlpha = 255
        Me.btnOk.ButtonText = "OK"
        Me.btnOk.CornerRadius = 7
        Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnOk.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOk.DrawBGColor = False
        Me.btnOk.DropDownContextMenuStrip = Nothing
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Highlight = True
        Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOk.Image = Nothing
        Me.btnOk.Location = New System.Drawing.Point(275, 276)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Selected = False
        Me.btnOk.ShowFocus = True
        Me.btnOk.Size = New System.Drawing.Size(76, 22)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Toggleable = False
        Me.btnOk.UseDarkStyle = True
        Me.btnOk.UseTPStyle = True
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(365, 276)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(76, 22)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'frmRemoveCourse
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(460, 316)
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
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.InvertDrawGradientFill = True
        Me.Name = "frmRemoveCourse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Delete Participant List"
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
