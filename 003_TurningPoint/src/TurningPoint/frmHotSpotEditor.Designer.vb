Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHotSpotEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHotSpotEditor))
        Dim HotSpotGroup1 As Turning.TTSessionLibrary.HotSpotGroup = New Turning.TTSessionLibrary.HotSpotGroup()
        Me.btnChangeImage = New TTUI.TTButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnSave = New TTUI.TTButton()
        Me.btnAddSpot = New TTUI.TTButton()
        Me.btnClearSpots = New TTUI.TTButton()
        Me.cboParticipant = New System.Windows.Forms.ComboBox()
        Me.hotSpotCanvas = New HotSpotCanvas.HSCanvas()
        Me.lblCurrent = New System.Windows.Forms.Label()
        Me.toolTipTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'btnChangeImage
        '
        Me.btnChangeImage.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnChangeImage, "btnChangeImage")
        Me.btnChangeImage.AntiAlias = False
        Me.btnChangeImage.AsHyperlink = False
        Me.btnChangeImage.AutoAdjustImageColor = True
        Me.btnChangeImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnChangeImage.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnChangeImage.ButtonAlpha = 255
        Me.btnChangeImage.CornerRadius = 7
        Me.btnChangeImage.DefaultImageColor = TTUI.Common.DefaultImageColor.DarkGray
        Me.btnChangeImage.DrawBGColor = False
        Me.btnChangeImage.DropDownContextMenuStrip = Nothing
        Me.btnChangeImage.Highlight = True
        Me.btnChangeImage.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnChangeImage.Image = Nothing
        Me.btnChangeImage.Name = "btnChangeImage"
        Me.btnChangeImage.Selected = False
        Me.btnChangeImage.ShowFocus = True
        Me.btnChangeImage.Toggleable = False
        Me.btnChangeImage.UseDarkStyle = True
        Me.btnChangeImage.UseTPStyle = True
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.DarkGray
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
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.AntiAlias = False
        Me.btnSave.AsHyperlink = False
        Me.btnSave.AutoAdjustImageColor = True
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ButtonAlpha = 255
        Me.btnSave.CornerRadius = 7
        Me.btnSave.DefaultImageColor = TTUI.Common.DefaultImageColor.DarkGray
        Me.btnSave.DrawBGColor = False
        Me.btnSave.DropDownContextMenuStrip = Nothing
        Me.btnSave.Highlight = True
        Me.btnSave.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSave.Image = Nothing
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Selected = False
        Me.btnSave.ShowFocus = True
        Me.btnSave.Toggleable = False
        Me.btnSave.UseDarkStyle = True
        Me.btnSave.UseTPStyle = True
        '
        'btnAddSpot
        '
        Me.btnAddSpot.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddSpot, "btnAddSpot")
        Me.btnAddSpot.AntiAlias = False
        Me.btnAddSpot.AsHyperlink = False
        Me.btnAddSpot.AutoAdjustImageColor = True
        Me.btnAddSpot.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnAddSpot.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddSpot.ButtonAlpha = 255
        Me.btnAddSpot.CornerRadius = 7
        Me.btnAddSpot.DefaultImageColor = TTUI.Common.DefaultImageColor.DarkGray
        Me.btnAddSpot.DrawBGColor = False
        Me.btnAddSpot.DropDownContextMenuStrip = Nothing
        Me.btnAddSpot.Highlight = True
        Me.btnAddSpot.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAddSpot.Image = Nothing
        Me.btnAddSpot.Name = "btnAddSpot"
        Me.btnAddSpot.Selected = False
        Me.btnAddSpot.ShowFocus = True
        Me.btnAddSpot.Toggleable = False
        Me.btnAddSpot.UseDarkStyle = True
        Me.btnAddSpot.UseTPStyle = True
        '
        'btnClearSpots
        '
        Me.btnClearSpots.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnClearSpots, "btnClearSpots")
        Me.btnClearSpots.AntiAlias = False
        Me.btnClearSpots.AsHyperlink = False
        Me.btnClearSpots.AutoAdjustImageColor = True
        Me.btnClearSpots.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClearSpots.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClearSpots.ButtonAlpha = 255
        Me.btnClearSpots.CornerRadius = 7
        Me.btnClearSpots.DefaultImageColor = TTUI.Common.DefaultImageColor.DarkGray
        Me.btnClearSpots.DrawBGColor = False
        Me.btnClearSpots.DropDownContextMenuStrip = Nothing
        Me.btnClearSpots.Highlight = True
        Me.btnClearSpots.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnClearSpots.Image = Nothing
        Me.btnClearSpots.Name = "btnClearSpots"
        Me.btnClearSpots.Selected = False
        Me.btnClearSpots.ShowFocus = True
        Me.btnClearSpots.Toggleable = False
        Me.btnClearSpots.UseDarkStyle = True
        Me.btnClearSpots.UseTPStyle = True
        '
        'cboParticipant
        '
        resources.ApplyResources(Me.cboParticipant, "cboParticipant")
        Me.cboParticipant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipant.FormattingEnabled = True
        Me.cboParticipant.Name = "cboParticipant"
        '
        'hotSpotCanvas
        '
        resources.ApplyResources(Me.hotSpotCanvas, "hotSpotCanvas")
        Me.hotSpotCanvas.Areas = HotSpotGroup1
        Me.hotSpotCanvas.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.hotSpotCanvas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hotSpotCanvas.Name = "hotSpotCanvas"
        '
        'lblCurrent
        '
        resources.ApplyResources(Me.lblCurrent, "lblCurrent")
        Me.lblCurrent.BackColor = System.Drawing.SystemColors.Info
        Me.lblCurrent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurrent.Name = "lblCurrent"
        '
        'toolTipTimer
        '
        Me.toolTipTimer.Interval = 500
        '
        'frmHotSpotEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblCurrent)
        Me.Controls.Add(Me.btnClearSpots)
        Me.Controls.Add(Me.btnAddSpot)
        Me.Controls.Add(Me.btnChangeImage)
        Me.Controls.Add(Me.hotSpotCanvas)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboParticipant)
        Me.DoubleBuffered = True
        Me.MinimizeBox = False
        Me.Name = "frmHotSpotEditor"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSave As TTUI.TTButton
    Friend WithEvents hotSpotCanvas As HotSpotCanvas.HSCanvas
    Friend WithEvents btnChangeImage As TTUI.TTButton
    Friend WithEvents btnAddSpot As TTUI.TTButton
    Friend WithEvents btnClearSpots As TTUI.TTButton
    Friend WithEvents cboParticipant As System.Windows.Forms.ComboBox
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents toolTipTimer As System.Windows.Forms.Timer

End Class
End Namespace
