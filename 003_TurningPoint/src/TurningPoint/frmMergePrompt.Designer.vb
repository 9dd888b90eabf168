Imports TTUI
Namespace TurningPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMergePrompt))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnAddPList = New TTUI.TTButton()
        Me.btnAddMerged = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        '
        'btnAddPList
        '
        resources.ApplyResources(Me.btnAddPList, "btnAddPList")
        Me.btnAddPList.AntiAlias = false
        Me.btnAddPList.AsHyperlink = false
        Me.btnAddPList.AutoAdjustImageColor = true
        Me.btnAddPList.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnAddPList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnAddPList.ButtonAlpha = 255
        Me.btnAddPList.CornerRadius = 7
        Me.btnAddPList.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnAddPList.DisplayMenuArrow = TTUI.Common.MenuArrow.none
        Me.btnAddPList.DrawBGColor = false
        Me.btnAddPList.DropDownContextMenuStrip = Nothing
        Me.btnAddPList.Highlight = true
        Me.btnAddPList.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnAddPList.Image = Nothing
        Me.btnAddPList.Name = "btnAddPList"
        Me.btnAddPList.Selected = false
        Me.btnAddPList.ShowFocus = true
        Me.btnAddPList.Toggleable = false
        Me.btnAddPList.UseDarkStyle = false
        Me.btnAddPList.UseTPStyle = true
        '
        'btnAddMerged
        '
        resources.ApplyResources(Me.btnAddMerged, "btnAddMerged")
        Me.btnAddMerged.AntiAlias = false
        Me.btnAddMerged.AsHyperlink = false
        Me.btnAddMerged.AutoAdjustImageColor = true
        Me.btnAddMerged.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnAddMerged.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnAddMerged.ButtonAlpha = 255
        Me.btnAddMerged.CornerRadius = 7
        Me.btnAddMerged.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnAddMerged.DisplayMenuArrow = TTUI.Common.MenuArrow.none
        Me.btnAddMerged.DrawBGColor = false
        Me.btnAddMerged.DropDownContextMenuStrip = Nothing
        Me.btnAddMerged.Highlight = true
        Me.btnAddMerged.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnAddMerged.Image = Nothing
        Me.btnAddMerged.Name = "btnAddMerged"
        Me.btnAddMerged.Selected = false
        Me.btnAddMerged.ShowFocus = true
        Me.btnAddMerged.Toggleable = false
        Me.btnAddMerged.UseDarkStyle = false
        Me.btnAddMerged.UseTPStyle = true
        '
        'frmMergePrompt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = false
        Me.Controls.Add(Me.btnAddMerged)
        Me.Controls.Add(Me.btnAddPList)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmMergePrompt"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnAddPList As TTButton
    Friend WithEvents btnAddMerged As TTButton
End Class
End Namespace
