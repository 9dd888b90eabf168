Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergePrompt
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
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnAddPList = New TTUI.TTButton
        Me.btnAddMerged = New TTUI.TTButton
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(13, 9)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(327, 39)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "Do you wish to add the newly merged session back to XYZ?"
        '
        'btnAddPList
        '
        Me.btnAddPList.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAddPList.AsHyperlink = False
        Me.btnAddPList.AutoAdjustImageColor = True
        Me.btnAddPList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddPList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddPList.ButtonAlpha = 255
        Me.btnAddPList.ButtonText = "Add to Participant List"
        Me.btnAddPList.CornerRadius = 7
        Me.btnAddPList.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnAddPList.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAddPList.DrawBGColor = False
        Me.btnAddPList.DropDownContextMenuStrip = Nothing
        Me.btnAddPList.Highlight = True
        Me.btnAddPList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddPList.Image = Nothing
        Me.btnAddPList.Location = New System.Drawing.Point(13, 68)
        Me.btnAddPList.Name = "btnAddPList"
        Me.btnAddPList.Selected = False
        Me.btnAddPList.ShowFocus = True
        Me.btnAddPList.Size = New System.Drawing.Size(183, 25)
        Me.btnAddPList.TabIndex = 1
        Me.btnAddPList.Toggleable = False
        Me.btnAddPList.UseDarkStyle = False
        Me.btnAddPList.UseTPStyle = True
        '
        'btnAddMerged
        '
        Me.btnAddMerged.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAddMerged.AsHyperlink = False
        Me.btnAddMerged.AutoAdjustImageColor = True
        Me.btnAddMerged.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAddMerged.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddMerged.ButtonAlpha = 255
        Me.btnAddMerged.ButtonText = "Add to Merged"
        Me.btnAddMerged.CornerRadius = 7
        Me.btnAddMerged.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnAddMerged.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAddMerged.DrawBGColor = False
        Me.btnAddMerged.DropDownContextMenuStrip = Nothing
        Me.btnAddMerged.Highlight = True
        Me.btnAddMerged.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddMerged.Image = Nothing
        Me.btnAddMerged.Location = New System.Drawing.Point(202, 68)
        Me.btnAddMerged.Name = "btnAddMerged"
        Me.btnAddMerged.Selected = False
        Me.btnAddMerged.ShowFocus = True
        Me.btnAddMerged.Size = New System.Drawing.Size(138, 25)
        Me.btnAddMerged.TabIndex = 2
        Me.btnAddMerged.Toggleable = False
        Me.btnAddMerged.UseDarkStyle = False
        Me.btnAddMerged.UseTPStyle = True
        '
        'frmMergePrompt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(352, 105)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAddMerged)
        Me.Controls.Add(Me.btnAddPList)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMergePrompt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Move Merged Session"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnAddPList As TTUI.TTButton
    Friend WithEvents btnAddMerged As TTUI.TTButton
End Class
End Namespace
