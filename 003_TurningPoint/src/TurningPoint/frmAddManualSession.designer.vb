Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddManualSession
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddManualSession))
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOk = New TTUI.TTButton()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.dpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblPoints = New System.Windows.Forms.Label()
        Me.txtPoints = New TTUI.TTNumericBox()
        Me.lblParticipation = New System.Windows.Forms.Label()
        Me.txtParticipationPoints = New TTUI.TTNumericBox()
        Me.SuspendLayout()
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
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Silver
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
        'btnOk
        '
        Me.btnOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.AntiAlias = False
        Me.btnOk.AsHyperlink = False
        Me.btnOk.AutoAdjustImageColor = True
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOk.ButtonAlpha = 255
        Me.btnOk.CornerRadius = 7
        Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Silver
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.DrawBGColor = False
        Me.btnOk.DropDownContextMenuStrip = Nothing
        Me.btnOk.Highlight = True
        Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOk.Image = Nothing
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Selected = False
        Me.btnOk.ShowFocus = True
        Me.btnOk.Toggleable = False
        Me.btnOk.UseDarkStyle = False
        Me.btnOk.UseTPStyle = True
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'dpDate
        '
        Me.dpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dpDate, "dpDate")
        Me.dpDate.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.dpDate.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dpDate.Name = "dpDate"
        '
        'lblDate
        '
        resources.ApplyResources(Me.lblDate, "lblDate")
        Me.lblDate.Name = "lblDate"
        '
        'lblPoints
        '
        resources.ApplyResources(Me.lblPoints, "lblPoints")
        Me.lblPoints.Name = "lblPoints"
        '
        'txtPoints
        '
        Me.txtPoints.AllowDecimal = True
        Me.txtPoints.AllowNoValue = True
        Me.txtPoints.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtPoints.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtPoints, "txtPoints")
        Me.txtPoints.Maximum = 1000000.0R
        Me.txtPoints.Minimum = -1000000.0R
        Me.txtPoints.Name = "txtPoints"
        Me.txtPoints.RemoveLeadingZeroes = True
        Me.txtPoints.RevertOnBlank = True
        Me.txtPoints.UsePlaceHolder = True
        Me.txtPoints.ValidateOnEnter = False
        '
        'lblParticipation
        '
        resources.ApplyResources(Me.lblParticipation, "lblParticipation")
        Me.lblParticipation.Name = "lblParticipation"
        '
        'txtParticipationPoints
        '
        Me.txtParticipationPoints.AllowDecimal = True
        Me.txtParticipationPoints.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtParticipationPoints.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtParticipationPoints, "txtParticipationPoints")
        Me.txtParticipationPoints.Maximum = 2500000.0R
        Me.txtParticipationPoints.Minimum = -2500000.0R
        Me.txtParticipationPoints.Name = "txtParticipationPoints"
        Me.txtParticipationPoints.RemoveLeadingZeroes = True
        Me.txtParticipationPoints.RevertOnBlank = True
        Me.txtParticipationPoints.UsePlaceHolder = True
        Me.txtParticipationPoints.ValidateOnEnter = False
        '
        'frmAddManualSession
        '
        Me.AcceptButton = Me.btnOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.dpDate)
        Me.Controls.Add(Me.txtParticipationPoints)
        Me.Controls.Add(Me.txtPoints)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblParticipation)
        Me.Controls.Add(Me.lblPoints)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddManualSession"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOk As TTUI.TTButton
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents dpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblPoints As System.Windows.Forms.Label
    Friend WithEvents txtPoints As TTUI.TTNumericBox
    Friend WithEvents lblParticipation As System.Windows.Forms.Label
    Friend WithEvents txtParticipationPoints As TTUI.TTNumericBox
End Class
End Namespace
