Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddManualSession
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
        Me.btnCancel = New TTUI.TTButton
        Me.btnOk = New TTUI.TTButton
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.dpDate = New System.Windows.Forms.DateTimePicker
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblPoints = New System.Windows.Forms.Label
        Me.txtPoints = New TTUI.TTNumericBox
        Me.lblAttendance = New System.Windows.Forms.Label
        Me.txtAttendancePoints = New TTUI.TTNumericBox
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(265, 167)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.AntiAlias = False
        Me.btnOk.AsHyperlink = False
        Me.btnOk.AutoAdjustImageColor = True
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOk.ButtonAlpha = 255
        Me.btnOk.ButtonText = "Add"
        Me.btnOk.CornerRadius = 7
        Me.btnOk.DefaultImageColor = TTUI.Common.DefaultImageColor.Color
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOk.DrawBGColor = False
        Me.btnOk.DropDownContextMenuStrip = Nothing
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Highlight = True
        Me.btnOk.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOk.Image = Nothing
        Me.btnOk.Location = New System.Drawing.Point(174, 167)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Selected = False
        Me.btnOk.ShowFocus = True
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Toggleable = False
        Me.btnOk.UseDarkStyle = False
        Me.btnOk.UseTPStyle = True
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(68, 17)
        Me.lblName.TabIndex = 11
        Me.lblName.Text = "Name :"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(33, 26)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(254, 20)
        Me.txtName.TabIndex = 12
        '
        'dpDate
        '
        Me.dpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpDate.Location = New System.Drawing.Point(33, 78)
        Me.dpDate.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.dpDate.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dpDate.Name = "dpDate"
        Me.dpDate.Size = New System.Drawing.Size(113, 20)
        Me.dpDate.TabIndex = 15
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(12, 58)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(100, 17)
        Me.lblDate.TabIndex = 16
        Me.lblDate.Text = "Date :"
        '
        'lblPoints
        '
        Me.lblPoints.AutoSize = True
        Me.lblPoints.Location = New System.Drawing.Point(12, 109)
        Me.lblPoints.Name = "lblPoints"
        Me.lblPoints.Size = New System.Drawing.Size(105, 13)
        Me.lblPoints.TabIndex = 17
        Me.lblPoints.Text = "Performance Points :"
        '
        'txtPoints
        '
        Me.txtPoints.AllowDecimal = True
        Me.txtPoints.AllowNoValue = True
        Me.txtPoints.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtPoints.ForeColor = System.Drawing.Color.Black
        Me.txtPoints.Location = New System.Drawing.Point(33, 129)
        Me.txtPoints.Maximum = 1000000.0R
        Me.txtPoints.MaxLength = 12
        Me.txtPoints.Minimum = -1000000.0R
        Me.txtPoints.Name = "txtPoints"
        Me.txtPoints.RemoveLeadingZeroes = True
        Me.txtPoints.RevertOnBlank = True
        Me.txtPoints.Size = New System.Drawing.Size(90, 20)
        Me.txtPoints.TabIndex = 18
        Me.txtPoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPoints.UsePlaceHolder = True
        Me.txtPoints.ValidateOnEnter = False
        '
        'lblAttendance
        '
        Me.lblAttendance.AutoSize = True
        Me.lblAttendance.Location = New System.Drawing.Point(182, 109)
        Me.lblAttendance.Name = "lblAttendance"
        Me.lblAttendance.Size = New System.Drawing.Size(100, 13)
        Me.lblAttendance.TabIndex = 19
        Me.lblAttendance.Text = "Attendance Points :"
        '
        'txtAttendancePoints
        '
        Me.txtAttendancePoints.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAttendancePoints.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtAttendancePoints.ForeColor = System.Drawing.Color.Black
        Me.txtAttendancePoints.Location = New System.Drawing.Point(204, 129)
        Me.txtAttendancePoints.Maximum = 100.0R
        Me.txtAttendancePoints.MaxLength = 3
        Me.txtAttendancePoints.Minimum = 0.0R
        Me.txtAttendancePoints.Name = "txtAttendancePoints"
        Me.txtAttendancePoints.RemoveLeadingZeroes = True
        Me.txtAttendancePoints.RevertOnBlank = True
        Me.txtAttendancePoints.Size = New System.Drawing.Size(83, 20)
        Me.txtAttendancePoints.TabIndex = 20
        Me.txtAttendancePoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAttendancePoints.UsePlaceHolder = True
        Me.txtAttendancePoints.ValidateOnEnter = False
        '
        'frmAddManualSession
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(351, 202)
        Me.Controls.Add(Me.txtAttendancePoints)
        Me.Controls.Add(Me.lblAttendance)
        Me.Controls.Add(Me.txtPoints)
        Me.Controls.Add(Me.lblPoints)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.dpDate)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Name = "frmAddManualSession"
        Me.Text = "Manual Column"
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
    Friend WithEvents lblAttendance As System.Windows.Forms.Label
    Friend WithEvents txtAttendancePoints As TTUI.TTNumericBox
End Class
End Namespace
