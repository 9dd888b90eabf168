<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyncCourses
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSyncCourses))
        Me.lblInstructionsPart1 = New System.Windows.Forms.Label()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOK = New TTUI.TTButton()
        Me.txtSearch = New TurningControls.CueTextBox()
        Me.lstCourses = New System.Windows.Forms.CheckedListBox()
        Me.btnSelectAll = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'lblInstructionsPart1
        '
        resources.ApplyResources(Me.lblInstructionsPart1, "lblInstructionsPart1")
        Me.lblInstructionsPart1.Name = "lblInstructionsPart1"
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
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AntiAlias = False
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnOK.DrawBGColor = False
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Highlight = True
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = False
        Me.btnOK.ShowFocus = True
        Me.btnOK.Toggleable = False
        Me.btnOK.UseDarkStyle = False
        Me.btnOK.UseTPStyle = True
        '
        'txtSearch
        '
        resources.ApplyResources(Me.txtSearch, "txtSearch")
        Me.txtSearch.Name = "txtSearch"
        '
        'lstCourses
        '
        Me.lstCourses.CheckOnClick = True
        resources.ApplyResources(Me.lstCourses, "lstCourses")
        Me.lstCourses.FormattingEnabled = True
        Me.lstCourses.Name = "lstCourses"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.AntiAlias = False
        Me.btnSelectAll.AsHyperlink = False
        Me.btnSelectAll.AutoAdjustImageColor = True
        Me.btnSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSelectAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSelectAll.ButtonAlpha = 255
        Me.btnSelectAll.CornerRadius = 7
        Me.btnSelectAll.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnSelectAll.DrawBGColor = False
        Me.btnSelectAll.DropDownContextMenuStrip = Nothing
        Me.btnSelectAll.Highlight = True
        Me.btnSelectAll.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSelectAll.Image = Nothing
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Selected = False
        Me.btnSelectAll.ShowFocus = True
        Me.btnSelectAll.Toggleable = False
        Me.btnSelectAll.UseDarkStyle = False
        Me.btnSelectAll.UseTPStyle = True
        '
        'frmSyncCourses
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.lstCourses)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblInstructionsPart1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSyncCourses"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOK As TTUI.TTButton
    Friend WithEvents lblInstructionsPart1 As Label
    Friend WithEvents txtSearch As TurningControls.CueTextBox
    Friend WithEvents lstCourses As CheckedListBox
    Friend WithEvents btnSelectAll As TTUI.TTButton
End Class
