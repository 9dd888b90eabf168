Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersionEdit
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
        Me.lstvMasterList = New System.Windows.Forms.ListView
        Me.lstvVersionList = New System.Windows.Forms.ListView
        Me.btnSaveEdits = New TTUI.TTButton
        Me.btnCancel = New TTUI.TTButton
        Me.tbrAddRemove = New System.Windows.Forms.ToolBar
        Me.tbbtnAdd = New System.Windows.Forms.ToolBarButton
        Me.tbbtnRemove = New System.Windows.Forms.ToolBarButton
        Me.tbrUpDown = New System.Windows.Forms.ToolBar
        Me.tbbtnMoveUp = New System.Windows.Forms.ToolBarButton
        Me.tbbtnMoveDown = New System.Windows.Forms.ToolBarButton
        Me.lblMasterList = New TTUI.TTLabel
        Me.lblVersion = New TTUI.TTLabel
        Me.lblEditVersion = New TTUI.TTLabel
        Me.SuspendLayout()
        '
        'lstvMasterList
        '
        Me.lstvMasterList.AllowDrop = True
        Me.lstvMasterList.FullRowSelect = True
        Me.lstvMasterList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvMasterList.HideSelection = False
        Me.lstvMasterList.Location = New System.Drawing.Point(19, 67)
        Me.lstvMasterList.MultiSelect = False
        Me.lstvMasterList.Name = "lstvMasterList"
        Me.lstvMasterList.Size = New System.Drawing.Size(276, 316)
        Me.lstvMasterList.TabIndex = 0
        Me.lstvMasterList.UseCompatibleStateImageBehavior = False
        Me.lstvMasterList.View = System.Windows.Forms.View.Details
        '
        'lstvVersionList
        '
        Me.lstvVersionList.AllowDrop = True
        Me.lstvVersionList.FullRowSelect = True
        Me.lstvVersionList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvVersionList.HideSelection = False
        Me.lstvVersionList.Location = New System.Drawing.Point(325, 67)
        Me.lstvVersionList.MultiSelect = False
        Me.lstvVersionList.Name = "lstvVersionList"
        Me.lstvVersionList.Size = New System.Drawing.Size(276, 316)
        Me.lstvVersionList.TabIndex = 1
        Me.lstvVersionList.UseCompatibleStateImageBehavior = False
        Me.lstvVersionList.View = System.Windows.Forms.View.Details
        '
        'btnSaveEdits
        '
        Me.btnSaveEdits.AsHyperlink = False
        Me.btnSaveEdits.AutoAdjustImageColor = True
        Me.btnSaveEdits.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSaveEdits.ButtonAlpha = 255
        Me.btnSaveEdits.ButtonText = "Save Edits"
        Me.btnSaveEdits.CornerRadius = 7
        Me.btnSaveEdits.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnSaveEdits.DisplayMenuArrow = TTUI.Common.MenuArrow.DoNotDisplay
        Me.btnSaveEdits.DrawBGColor = False
        Me.btnSaveEdits.DropDownContextMenuStrip = Nothing
        Me.btnSaveEdits.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveEdits.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSaveEdits.Image = Nothing
        Me.btnSaveEdits.Location = New System.Drawing.Point(416, 397)
        Me.btnSaveEdits.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSaveEdits.Name = "btnSaveEdits"
        Me.btnSaveEdits.Selected = False
        Me.btnSaveEdits.ShowFocus = True
        Me.btnSaveEdits.Size = New System.Drawing.Size(90, 22)
        Me.btnSaveEdits.TabIndex = 5
        Me.btnSaveEdits.Toggleable = False
        Me.btnSaveEdits.UseDarkStyle = True
        Me.btnSaveEdits.UseTPStyle = True
        '
        'btnCancel
        '
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.DoNotDisplay
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(525, 397)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'tbrAddRemove
        '
        Me.tbrAddRemove.AutoSize = False
        Me.tbrAddRemove.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbtnAdd, Me.tbbtnRemove})
        Me.tbrAddRemove.Divider = False
        Me.tbrAddRemove.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrAddRemove.DropDownArrows = True
        Me.tbrAddRemove.Location = New System.Drawing.Point(299, 201)
        Me.tbrAddRemove.Name = "tbrAddRemove"
        Me.tbrAddRemove.ShowToolTips = True
        Me.tbrAddRemove.Size = New System.Drawing.Size(28, 44)
        Me.tbrAddRemove.TabIndex = 7
        '
        'tbbtnAdd
        '
        Me.tbbtnAdd.ImageIndex = 1
        Me.tbbtnAdd.Name = "tbbtnAdd"
        '
        'tbbtnRemove
        '
        Me.tbbtnRemove.ImageIndex = 0
        Me.tbbtnRemove.Name = "tbbtnRemove"
        '
        'tbrUpDown
        '
        Me.tbrUpDown.AutoSize = False
        Me.tbrUpDown.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbtnMoveUp, Me.tbbtnMoveDown})
        Me.tbrUpDown.Divider = False
        Me.tbrUpDown.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrUpDown.DropDownArrows = True
        Me.tbrUpDown.Location = New System.Drawing.Point(605, 201)
        Me.tbrUpDown.Name = "tbrUpDown"
        Me.tbrUpDown.ShowToolTips = True
        Me.tbrUpDown.Size = New System.Drawing.Size(28, 44)
        Me.tbrUpDown.TabIndex = 8
        '
        'tbbtnMoveUp
        '
        Me.tbbtnMoveUp.ImageIndex = 0
        Me.tbbtnMoveUp.Name = "tbbtnMoveUp"
        '
        'tbbtnMoveDown
        '
        Me.tbbtnMoveDown.ImageIndex = 1
        Me.tbbtnMoveDown.Name = "tbbtnMoveDown"
        '
        'lblMasterList
        '
        Me.lblMasterList.AutoSize = True
        Me.lblMasterList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMasterList.ForeColor = System.Drawing.Color.Black
        Me.lblMasterList.Location = New System.Drawing.Point(19, 48)
        Me.lblMasterList.Name = "lblMasterList"
        Me.lblMasterList.Size = New System.Drawing.Size(115, 14)
        Me.lblMasterList.TabIndex = 9
        Me.lblMasterList.Text = "Available Questions"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(320, 48)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(92, 14)
        Me.lblVersion.TabIndex = 10
        Me.lblVersion.Text = "Current Version"
        '
        'lblEditVersion
        '
        Me.lblEditVersion.AutoSize = True
        Me.lblEditVersion.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEditVersion.ForeColor = System.Drawing.Color.Black
        Me.lblEditVersion.Location = New System.Drawing.Point(18, 15)
        Me.lblEditVersion.Name = "lblEditVersion"
        Me.lblEditVersion.Size = New System.Drawing.Size(100, 18)
        Me.lblEditVersion.TabIndex = 11
        Me.lblEditVersion.Text = "Edit Version"
        '
        'frmVersionEdit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(635, 433)
        Me.Controls.Add(Me.lblEditVersion)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblMasterList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveEdits)
        Me.Controls.Add(Me.lstvMasterList)
        Me.Controls.Add(Me.lstvVersionList)
        Me.Controls.Add(Me.tbrAddRemove)
        Me.Controls.Add(Me.tbrUpDown)
        Me.DrawGlossGradient = False
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvertDrawGradientFill = True
        Me.Name = "frmVersionEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Version"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstvMasterList As System.Windows.Forms.ListView
    Friend WithEvents lstvVersionList As System.Windows.Forms.ListView
    Friend WithEvents btnSaveEdits As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents tbrAddRemove As System.Windows.Forms.ToolBar
    Friend WithEvents tbrUpDown As System.Windows.Forms.ToolBar
    Friend WithEvents lblMasterList As TTUI.TTLabel
    Friend WithEvents lblVersion As TTUI.TTLabel
    Friend WithEvents lblEditVersion As TTUI.TTLabel
    Friend WithEvents tbbtnAdd As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbtnRemove As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbtnMoveUp As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbtnMoveDown As System.Windows.Forms.ToolBarButton
End Class
End Namespace
