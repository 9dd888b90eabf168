Namespace TurningPoint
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersionEdit))
    Me.lstvMasterList = New System.Windows.Forms.ListView()
    Me.lstvVersionList = New System.Windows.Forms.ListView()
    Me.btnSaveEdits = New TTUI.TTButton()
    Me.btnCancel = New TTUI.TTButton()
    Me.tbrAddRemove = New System.Windows.Forms.ToolBar()
    Me.tbbtnAdd = New System.Windows.Forms.ToolBarButton()
    Me.tbbtnRemove = New System.Windows.Forms.ToolBarButton()
    Me.tbrUpDown = New System.Windows.Forms.ToolBar()
    Me.tbbtnMoveUp = New System.Windows.Forms.ToolBarButton()
    Me.tbbtnMoveDown = New System.Windows.Forms.ToolBarButton()
    Me.lblMasterList = New TTUI.TTLabel()
    Me.lblVersion = New TTUI.TTLabel()
    Me.lblEditVersion = New TTUI.TTLabel()
    Me.SuspendLayout()
    '
    'lstvMasterList
    '
    Me.lstvMasterList.AllowDrop = True
    Me.lstvMasterList.FullRowSelect = True
    Me.lstvMasterList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
    Me.lstvMasterList.HideSelection = False
    resources.ApplyResources(Me.lstvMasterList, "lstvMasterList")
    Me.lstvMasterList.MultiSelect = False
    Me.lstvMasterList.Name = "lstvMasterList"
    Me.lstvMasterList.UseCompatibleStateImageBehavior = False
    Me.lstvMasterList.View = System.Windows.Forms.View.Details
    '
    'lstvVersionList
    '
    Me.lstvVersionList.AllowDrop = True
    Me.lstvVersionList.FullRowSelect = True
    Me.lstvVersionList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
    Me.lstvVersionList.HideSelection = False
    resources.ApplyResources(Me.lstvVersionList, "lstvVersionList")
    Me.lstvVersionList.MultiSelect = False
    Me.lstvVersionList.Name = "lstvVersionList"
    Me.lstvVersionList.UseCompatibleStateImageBehavior = False
    Me.lstvVersionList.View = System.Windows.Forms.View.Details
    '
    'btnSaveEdits
    '
    Me.btnSaveEdits.AntiAlias = False
    Me.btnSaveEdits.AsHyperlink = False
    Me.btnSaveEdits.AutoAdjustImageColor = True
    Me.btnSaveEdits.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
    Me.btnSaveEdits.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnSaveEdits.ButtonAlpha = 255
    resources.ApplyResources(Me.btnSaveEdits, "btnSaveEdits")
    Me.btnSaveEdits.CornerRadius = 7
    Me.btnSaveEdits.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
    Me.btnSaveEdits.DrawBGColor = False
    Me.btnSaveEdits.DropDownContextMenuStrip = Nothing
    Me.btnSaveEdits.Highlight = True
    Me.btnSaveEdits.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.btnSaveEdits.Image = Nothing
    Me.btnSaveEdits.Name = "btnSaveEdits"
    Me.btnSaveEdits.Selected = False
    Me.btnSaveEdits.ShowFocus = True
    Me.btnSaveEdits.Toggleable = False
    Me.btnSaveEdits.UseDarkStyle = True
    Me.btnSaveEdits.UseTPStyle = True
    '
    'btnCancel
    '
    Me.btnCancel.AntiAlias = False
    Me.btnCancel.AsHyperlink = False
    Me.btnCancel.AutoAdjustImageColor = True
    Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
    Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnCancel.ButtonAlpha = 255
    resources.ApplyResources(Me.btnCancel, "btnCancel")
    Me.btnCancel.CornerRadius = 7
    Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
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
    'tbrAddRemove
    '
    resources.ApplyResources(Me.tbrAddRemove, "tbrAddRemove")
    Me.tbrAddRemove.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbtnAdd, Me.tbbtnRemove})
    Me.tbrAddRemove.Divider = False
    Me.tbrAddRemove.Name = "tbrAddRemove"
    '
    'tbbtnAdd
    '
    resources.ApplyResources(Me.tbbtnAdd, "tbbtnAdd")
    Me.tbbtnAdd.Name = "tbbtnAdd"
    '
    'tbbtnRemove
    '
    resources.ApplyResources(Me.tbbtnRemove, "tbbtnRemove")
    Me.tbbtnRemove.Name = "tbbtnRemove"
    '
    'tbrUpDown
    '
    resources.ApplyResources(Me.tbrUpDown, "tbrUpDown")
    Me.tbrUpDown.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbtnMoveUp, Me.tbbtnMoveDown})
    Me.tbrUpDown.Divider = False
    Me.tbrUpDown.Name = "tbrUpDown"
    '
    'tbbtnMoveUp
    '
    resources.ApplyResources(Me.tbbtnMoveUp, "tbbtnMoveUp")
    Me.tbbtnMoveUp.Name = "tbbtnMoveUp"
    '
    'tbbtnMoveDown
    '
    resources.ApplyResources(Me.tbbtnMoveDown, "tbbtnMoveDown")
    Me.tbbtnMoveDown.Name = "tbbtnMoveDown"
    '
    'lblMasterList
    '
    resources.ApplyResources(Me.lblMasterList, "lblMasterList")
    Me.lblMasterList.ForeColor = System.Drawing.Color.Black
    Me.lblMasterList.Name = "lblMasterList"
    '
    'lblVersion
    '
    resources.ApplyResources(Me.lblVersion, "lblVersion")
    Me.lblVersion.ForeColor = System.Drawing.Color.Black
    Me.lblVersion.Name = "lblVersion"
    '
    'lblEditVersion
    '
    resources.ApplyResources(Me.lblEditVersion, "lblEditVersion")
    Me.lblEditVersion.ForeColor = System.Drawing.Color.Black
    Me.lblEditVersion.Name = "lblEditVersion"
    '
    'frmVersionEdit
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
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
    Me.InvertDrawGradientFill = True
    Me.Name = "frmVersionEdit"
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
