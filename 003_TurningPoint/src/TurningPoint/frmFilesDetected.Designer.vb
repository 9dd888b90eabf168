Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilesDetected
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFilesDetected))
    Me.lblDescription = New System.Windows.Forms.Label()
    Me.btnImport = New TTUI.TTButton()
    Me.btnIgnore = New TTUI.TTButton()
    Me.btnRemindMe = New TTUI.TTButton()
    Me.SuspendLayout()
    '
    'lblDescription
    '
    resources.ApplyResources(Me.lblDescription, "lblDescription")
    Me.lblDescription.Name = "lblDescription"
    '
    'btnImport
    '
    resources.ApplyResources(Me.btnImport, "btnImport")
    Me.btnImport.AntiAlias = False
    Me.btnImport.AsHyperlink = False
    Me.btnImport.AutoAdjustImageColor = True
    Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
    Me.btnImport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnImport.ButtonAlpha = 255
    Me.btnImport.CornerRadius = 7
    Me.btnImport.DefaultImageColor = TTUI.Common.DefaultImageColor.Default_Color
    Me.btnImport.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnImport.DrawBGColor = False
    Me.btnImport.DropDownContextMenuStrip = Nothing
    Me.btnImport.ForeColor = System.Drawing.Color.Black
    Me.btnImport.Highlight = True
    Me.btnImport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.btnImport.Image = Nothing
    Me.btnImport.Name = "btnImport"
    Me.btnImport.Selected = False
    Me.btnImport.ShowFocus = True
    Me.btnImport.Toggleable = False
    Me.btnImport.UseDarkStyle = False
    Me.btnImport.UseTPStyle = True
    '
    'btnIgnore
    '
    resources.ApplyResources(Me.btnIgnore, "btnIgnore")
    Me.btnIgnore.AntiAlias = False
    Me.btnIgnore.AsHyperlink = False
    Me.btnIgnore.AutoAdjustImageColor = True
    Me.btnIgnore.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
    Me.btnIgnore.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnIgnore.ButtonAlpha = 255
    Me.btnIgnore.CornerRadius = 7
    Me.btnIgnore.DefaultImageColor = TTUI.Common.DefaultImageColor.Default_Color
    Me.btnIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
    Me.btnIgnore.DrawBGColor = False
    Me.btnIgnore.DropDownContextMenuStrip = Nothing
    Me.btnIgnore.ForeColor = System.Drawing.Color.Black
    Me.btnIgnore.Highlight = True
    Me.btnIgnore.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.btnIgnore.Image = Nothing
    Me.btnIgnore.Name = "btnIgnore"
    Me.btnIgnore.Selected = False
    Me.btnIgnore.ShowFocus = True
    Me.btnIgnore.Toggleable = False
    Me.btnIgnore.UseDarkStyle = False
    Me.btnIgnore.UseTPStyle = True
    '
    'btnRemindMe
    '
    resources.ApplyResources(Me.btnRemindMe, "btnRemindMe")
    Me.btnRemindMe.AntiAlias = False
    Me.btnRemindMe.AsHyperlink = False
    Me.btnRemindMe.AutoAdjustImageColor = True
    Me.btnRemindMe.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
    Me.btnRemindMe.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnRemindMe.ButtonAlpha = 255
    Me.btnRemindMe.CornerRadius = 7
    Me.btnRemindMe.DefaultImageColor = TTUI.Common.DefaultImageColor.Default_Color
    Me.btnRemindMe.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnRemindMe.DrawBGColor = False
    Me.btnRemindMe.DropDownContextMenuStrip = Nothing
    Me.btnRemindMe.ForeColor = System.Drawing.Color.Black
    Me.btnRemindMe.Highlight = True
    Me.btnRemindMe.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.btnRemindMe.Image = Nothing
    Me.btnRemindMe.Name = "btnRemindMe"
    Me.btnRemindMe.Selected = False
    Me.btnRemindMe.ShowFocus = True
    Me.btnRemindMe.Toggleable = False
    Me.btnRemindMe.UseDarkStyle = False
    Me.btnRemindMe.UseTPStyle = True
    '
    'frmFilesDetected
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.Controls.Add(Me.btnRemindMe)
    Me.Controls.Add(Me.btnIgnore)
    Me.Controls.Add(Me.btnImport)
    Me.Controls.Add(Me.lblDescription)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmFilesDetected"
    Me.ShowIcon = False
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents lblDescription As System.Windows.Forms.Label
  Friend WithEvents btnImport As TTUI.TTButton
  Friend WithEvents btnIgnore As TTUI.TTButton
  Friend WithEvents btnRemindMe As TTUI.TTButton
End Class
End Namespace
