Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNarratives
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNarratives))
        Me.scNarratives = New System.Windows.Forms.SplitContainer()
        Me.lstNarratives = New System.Windows.Forms.ListBox()
        Me.pnlNarrativeNewRemoveButtons = New System.Windows.Forms.Panel()
        Me.lbNarrativesList = New System.Windows.Forms.Label()
        Me.btnNarrativeDelete = New TTUI.TTButton()
        Me.btnNarrativeAdd = New TTUI.TTButton()
        Me.pnlBrowser = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlSaveDock = New System.Windows.Forms.Panel()
        Me.btnSaveClose = New TTUI.TTButton()
        Me.pnlCancelDock = New System.Windows.Forms.Panel()
        Me.btnCancel = New TTUI.TTButton()
        Me.pnlNarrativeTittle = New System.Windows.Forms.Panel()
        Me.lblNarrativeTitle = New System.Windows.Forms.Label()
        Me.txtNarrativeTitle = New System.Windows.Forms.TextBox()
        Me.cmNarrativeList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNarrativeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteNarrativeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCopyNarrative = New TurningControls.StandardButton()
        CType(Me.scNarratives, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scNarratives.Panel1.SuspendLayout()
        Me.scNarratives.Panel2.SuspendLayout()
        Me.scNarratives.SuspendLayout()
        Me.pnlNarrativeNewRemoveButtons.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlSaveDock.SuspendLayout()
        Me.pnlCancelDock.SuspendLayout()
        Me.pnlNarrativeTittle.SuspendLayout()
        Me.cmNarrativeList.SuspendLayout()
        Me.SuspendLayout()
        '
        'scNarratives
        '
        resources.ApplyResources(Me.scNarratives, "scNarratives")
        Me.scNarratives.Name = "scNarratives"
        '
        'scNarratives.Panel1
        '
        Me.scNarratives.Panel1.Controls.Add(Me.lstNarratives)
        Me.scNarratives.Panel1.Controls.Add(Me.pnlNarrativeNewRemoveButtons)
        '
        'scNarratives.Panel2
        '
        Me.scNarratives.Panel2.Controls.Add(Me.pnlBrowser)
        Me.scNarratives.Panel2.Controls.Add(Me.pnlBottom)
        Me.scNarratives.Panel2.Controls.Add(Me.pnlNarrativeTittle)
        '
        'lstNarratives
        '
        resources.ApplyResources(Me.lstNarratives, "lstNarratives")
        Me.lstNarratives.FormattingEnabled = True
        Me.lstNarratives.Name = "lstNarratives"
        '
        'pnlNarrativeNewRemoveButtons
        '
        Me.pnlNarrativeNewRemoveButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNarrativeNewRemoveButtons.Controls.Add(Me.lbNarrativesList)
        Me.pnlNarrativeNewRemoveButtons.Controls.Add(Me.btnNarrativeDelete)
        Me.pnlNarrativeNewRemoveButtons.Controls.Add(Me.btnNarrativeAdd)
        resources.ApplyResources(Me.pnlNarrativeNewRemoveButtons, "pnlNarrativeNewRemoveButtons")
        Me.pnlNarrativeNewRemoveButtons.Name = "pnlNarrativeNewRemoveButtons"
        '
        'lbNarrativesList
        '
        resources.ApplyResources(Me.lbNarrativesList, "lbNarrativesList")
        Me.lbNarrativesList.Name = "lbNarrativesList"
        '
        'btnNarrativeDelete
        '
        Me.btnNarrativeDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNarrativeDelete.AntiAlias = False
        Me.btnNarrativeDelete.AsHyperlink = False
        Me.btnNarrativeDelete.AutoAdjustImageColor = True
        Me.btnNarrativeDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnNarrativeDelete.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNarrativeDelete.ButtonAlpha = 255
        resources.ApplyResources(Me.btnNarrativeDelete, "btnNarrativeDelete")
        Me.btnNarrativeDelete.CornerRadius = 7
        Me.btnNarrativeDelete.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnNarrativeDelete.DrawBGColor = False
        Me.btnNarrativeDelete.DropDownContextMenuStrip = Nothing
        Me.btnNarrativeDelete.ForeColor = System.Drawing.Color.Black
        Me.btnNarrativeDelete.Highlight = True
        Me.btnNarrativeDelete.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNarrativeDelete.Image = Nothing
        Me.btnNarrativeDelete.Name = "btnNarrativeDelete"
        Me.btnNarrativeDelete.Selected = False
        Me.btnNarrativeDelete.ShowFocus = True
        Me.btnNarrativeDelete.Tag = "learningobjective"
        Me.btnNarrativeDelete.Toggleable = False
        Me.btnNarrativeDelete.UseDarkStyle = False
        Me.btnNarrativeDelete.UseTPStyle = True
        '
        'btnNarrativeAdd
        '
        Me.btnNarrativeAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNarrativeAdd.AntiAlias = False
        Me.btnNarrativeAdd.AsHyperlink = False
        Me.btnNarrativeAdd.AutoAdjustImageColor = True
        Me.btnNarrativeAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnNarrativeAdd.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNarrativeAdd.ButtonAlpha = 255
        resources.ApplyResources(Me.btnNarrativeAdd, "btnNarrativeAdd")
        Me.btnNarrativeAdd.CornerRadius = 7
        Me.btnNarrativeAdd.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnNarrativeAdd.DrawBGColor = False
        Me.btnNarrativeAdd.DropDownContextMenuStrip = Nothing
        Me.btnNarrativeAdd.ForeColor = System.Drawing.Color.Black
        Me.btnNarrativeAdd.Highlight = True
        Me.btnNarrativeAdd.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNarrativeAdd.Image = Nothing
        Me.btnNarrativeAdd.Name = "btnNarrativeAdd"
        Me.btnNarrativeAdd.Selected = False
        Me.btnNarrativeAdd.ShowFocus = True
        Me.btnNarrativeAdd.Tag = "learningobjective"
        Me.btnNarrativeAdd.Toggleable = False
        Me.btnNarrativeAdd.UseDarkStyle = False
        Me.btnNarrativeAdd.UseTPStyle = True
        '
        'pnlBrowser
        '
        resources.ApplyResources(Me.pnlBrowser, "pnlBrowser")
        Me.pnlBrowser.Name = "pnlBrowser"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.pnlSaveDock)
        Me.pnlBottom.Controls.Add(Me.pnlCancelDock)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.TabStop = True
        '
        'pnlSaveDock
        '
        Me.pnlSaveDock.Controls.Add(Me.btnSaveClose)
        resources.ApplyResources(Me.pnlSaveDock, "pnlSaveDock")
        Me.pnlSaveDock.Name = "pnlSaveDock"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveClose, "btnSaveClose")
        Me.btnSaveClose.AntiAlias = False
        Me.btnSaveClose.AsHyperlink = False
        Me.btnSaveClose.AutoAdjustImageColor = True
        Me.btnSaveClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSaveClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveClose.ButtonAlpha = 255
        Me.btnSaveClose.CornerRadius = 7
        Me.btnSaveClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnSaveClose.DrawBGColor = False
        Me.btnSaveClose.DropDownContextMenuStrip = Nothing
        Me.btnSaveClose.ForeColor = System.Drawing.Color.Black
        Me.btnSaveClose.Highlight = True
        Me.btnSaveClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveClose.Image = Nothing
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Selected = False
        Me.btnSaveClose.ShowFocus = True
        Me.btnSaveClose.Toggleable = False
        Me.btnSaveClose.UseDarkStyle = False
        Me.btnSaveClose.UseTPStyle = True
        '
        'pnlCancelDock
        '
        Me.pnlCancelDock.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlCancelDock, "pnlCancelDock")
        Me.pnlCancelDock.Name = "pnlCancelDock"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'pnlNarrativeTittle
        '
        Me.pnlNarrativeTittle.Controls.Add(Me.btnCopyNarrative)
        Me.pnlNarrativeTittle.Controls.Add(Me.lblNarrativeTitle)
        Me.pnlNarrativeTittle.Controls.Add(Me.txtNarrativeTitle)
        resources.ApplyResources(Me.pnlNarrativeTittle, "pnlNarrativeTittle")
        Me.pnlNarrativeTittle.Name = "pnlNarrativeTittle"
        '
        'lblNarrativeTitle
        '
        resources.ApplyResources(Me.lblNarrativeTitle, "lblNarrativeTitle")
        Me.lblNarrativeTitle.Name = "lblNarrativeTitle"
        '
        'txtNarrativeTitle
        '
        resources.ApplyResources(Me.txtNarrativeTitle, "txtNarrativeTitle")
        Me.txtNarrativeTitle.Name = "txtNarrativeTitle"
        '
        'cmNarrativeList
        '
        Me.cmNarrativeList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNarrativeToolStripMenuItem, Me.DeleteNarrativeToolStripMenuItem})
        Me.cmNarrativeList.Name = "cmNarrativeList"
        resources.ApplyResources(Me.cmNarrativeList, "cmNarrativeList")
        '
        'AddNarrativeToolStripMenuItem
        '
        Me.AddNarrativeToolStripMenuItem.Name = "AddNarrativeToolStripMenuItem"
        resources.ApplyResources(Me.AddNarrativeToolStripMenuItem, "AddNarrativeToolStripMenuItem")
        '
        'DeleteNarrativeToolStripMenuItem
        '
        Me.DeleteNarrativeToolStripMenuItem.Name = "DeleteNarrativeToolStripMenuItem"
        resources.ApplyResources(Me.DeleteNarrativeToolStripMenuItem, "DeleteNarrativeToolStripMenuItem")
        '
        'btnCopyNarrative
        '
        resources.ApplyResources(Me.btnCopyNarrative, "btnCopyNarrative")
        Me.btnCopyNarrative.ButtonStyle = TurningControls.TurningButtonStyle.SquareOutline
        Me.btnCopyNarrative.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnCopyNarrative.Icon = TurningControls.TurningIcon.TurningIconEnum.Unknown
        Me.btnCopyNarrative.Name = "btnCopyNarrative"
        Me.btnCopyNarrative.UseVisualStyleBackColor = True
        '
        'frmNarratives
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.scNarratives)
        Me.Name = "frmNarratives"
        Me.ShowIcon = False
        Me.scNarratives.Panel1.ResumeLayout(False)
        Me.scNarratives.Panel2.ResumeLayout(False)
        CType(Me.scNarratives, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scNarratives.ResumeLayout(False)
        Me.pnlNarrativeNewRemoveButtons.ResumeLayout(False)
        Me.pnlNarrativeNewRemoveButtons.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlSaveDock.ResumeLayout(False)
        Me.pnlCancelDock.ResumeLayout(False)
        Me.pnlNarrativeTittle.ResumeLayout(False)
        Me.pnlNarrativeTittle.PerformLayout()
        Me.cmNarrativeList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents scNarratives As System.Windows.Forms.SplitContainer
    Friend WithEvents lstNarratives As System.Windows.Forms.ListBox
    Friend WithEvents pnlNarrativeNewRemoveButtons As System.Windows.Forms.Panel
    Friend WithEvents btnNarrativeDelete As TTUI.TTButton
    Friend WithEvents btnNarrativeAdd As TTUI.TTButton
    Friend WithEvents cmNarrativeList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddNarrativeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteNarrativeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbNarrativesList As System.Windows.Forms.Label
    Friend WithEvents lblNarrativeTitle As System.Windows.Forms.Label
    Friend WithEvents pnlNarrativeTittle As System.Windows.Forms.Panel
    Friend WithEvents txtNarrativeTitle As System.Windows.Forms.TextBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlSaveDock As System.Windows.Forms.Panel
    Friend WithEvents btnSaveClose As TTUI.TTButton
    Friend WithEvents pnlCancelDock As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents pnlBrowser As System.Windows.Forms.Panel
    Friend WithEvents btnCopyNarrative As TurningControls.StandardButton
End Class
End Namespace
