Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStudentReportOptions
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
        Me.lblParticipantInfo = New System.Windows.Forms.Label()
        Me.cboParticipantInfo = New System.Windows.Forms.ComboBox()
        Me.lblGradeOverview = New System.Windows.Forms.Label()
        Me.cboSessionDetails = New System.Windows.Forms.ComboBox()
        Me.chkPerformancePoints = New System.Windows.Forms.CheckBox()
        Me.chkAttendancePoints = New System.Windows.Forms.CheckBox()
        Me.chkBenchmark = New System.Windows.Forms.CheckBox()
        Me.chkPerformanceScale = New System.Windows.Forms.CheckBox()
        Me.lblSessionDetails = New System.Windows.Forms.Label()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnPreview = New TTUI.TTButton()
        Me.btnPrint = New TTUI.TTButton()
        Me.btnExport = New TTUI.TTButton()
        Me.cboParticipantOption = New System.Windows.Forms.ComboBox()
        Me.lblParticipantOption = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblParticipantInfo
        '
        Me.lblParticipantInfo.AutoSize = True
        Me.lblParticipantInfo.Location = New System.Drawing.Point(14, 20)
        Me.lblParticipantInfo.Name = "lblParticipantInfo"
        Me.lblParticipantInfo.Size = New System.Drawing.Size(121, 13)
        Me.lblParticipantInfo.TabIndex = 0
        Me.lblParticipantInfo.Text = "Participant Information:"
        '
        'cboParticipantInfo
        '
        Me.cboParticipantInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo.FormattingEnabled = True
        Me.cboParticipantInfo.Items.AddRange(New Object() {"Name Only", "Include All"})
        Me.cboParticipantInfo.Location = New System.Drawing.Point(151, 17)
        Me.cboParticipantInfo.Name = "cboParticipantInfo"
        Me.cboParticipantInfo.Size = New System.Drawing.Size(121, 21)
        Me.cboParticipantInfo.TabIndex = 1
        '
        'lblGradeOverview
        '
        Me.lblGradeOverview.AutoSize = True
        Me.lblGradeOverview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeOverview.Location = New System.Drawing.Point(14, 60)
        Me.lblGradeOverview.Name = "lblGradeOverview"
        Me.lblGradeOverview.Size = New System.Drawing.Size(89, 13)
        Me.lblGradeOverview.TabIndex = 2
        Me.lblGradeOverview.Text = "Grade Overview:"
        '
        'cboSessionDetails
        '
        Me.cboSessionDetails.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSessionDetails.FormattingEnabled = True
        Me.cboSessionDetails.Items.AddRange(New Object() {"Date and Name", "Date Only", "Name Only"})
        Me.cboSessionDetails.Location = New System.Drawing.Point(138, 88)
        Me.cboSessionDetails.Name = "cboSessionDetails"
        Me.cboSessionDetails.Size = New System.Drawing.Size(121, 21)
        Me.cboSessionDetails.TabIndex = 4
        '
        'chkPerformancePoints
        '
        Me.chkPerformancePoints.AutoSize = True
        Me.chkPerformancePoints.Location = New System.Drawing.Point(39, 122)
        Me.chkPerformancePoints.Name = "chkPerformancePoints"
        Me.chkPerformancePoints.Size = New System.Drawing.Size(119, 17)
        Me.chkPerformancePoints.TabIndex = 5
        Me.chkPerformancePoints.Text = "Performance Points"
        Me.chkPerformancePoints.UseVisualStyleBackColor = True
        '
        'chkAttendancePoints
        '
        Me.chkAttendancePoints.AutoSize = True
        Me.chkAttendancePoints.Location = New System.Drawing.Point(39, 151)
        Me.chkAttendancePoints.Name = "chkAttendancePoints"
        Me.chkAttendancePoints.Size = New System.Drawing.Size(114, 17)
        Me.chkAttendancePoints.TabIndex = 6
        Me.chkAttendancePoints.Text = "Attendance Points"
        Me.chkAttendancePoints.UseVisualStyleBackColor = True
        '
        'chkBenchmark
        '
        Me.chkBenchmark.AutoSize = True
        Me.chkBenchmark.Location = New System.Drawing.Point(39, 180)
        Me.chkBenchmark.Name = "chkBenchmark"
        Me.chkBenchmark.Size = New System.Drawing.Size(78, 17)
        Me.chkBenchmark.TabIndex = 7
        Me.chkBenchmark.Text = "Benchmark"
        Me.chkBenchmark.UseVisualStyleBackColor = True
        '
        'chkPerformanceScale
        '
        Me.chkPerformanceScale.AutoSize = True
        Me.chkPerformanceScale.Location = New System.Drawing.Point(39, 209)
        Me.chkPerformanceScale.Name = "chkPerformanceScale"
        Me.chkPerformanceScale.Size = New System.Drawing.Size(115, 17)
        Me.chkPerformanceScale.TabIndex = 8
        Me.chkPerformanceScale.Text = "Performance Scale"
        Me.chkPerformanceScale.UseVisualStyleBackColor = True
        '
        'lblSessionDetails
        '
        Me.lblSessionDetails.AutoSize = True
        Me.lblSessionDetails.Location = New System.Drawing.Point(38, 91)
        Me.lblSessionDetails.Name = "lblSessionDetails"
        Me.lblSessionDetails.Size = New System.Drawing.Size(82, 13)
        Me.lblSessionDetails.TabIndex = 19
        Me.lblSessionDetails.Text = "Session Details:"
        '
        'btnCancel
        '
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.Normal
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(310, 300)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnPreview
        '
        Me.btnPreview.AntiAlias = False
        Me.btnPreview.AsHyperlink = False
        Me.btnPreview.AutoAdjustImageColor = True
        Me.btnPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPreview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPreview.ButtonAlpha = 255
        Me.btnPreview.ButtonText = "Preview"
        Me.btnPreview.CornerRadius = 7
        Me.btnPreview.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnPreview.DisplayMenuArrow = TTUI.Common.MenuArrow.Normal
        Me.btnPreview.DrawBGColor = False
        Me.btnPreview.DropDownContextMenuStrip = Nothing
        Me.btnPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.Highlight = True
        Me.btnPreview.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPreview.Image = Nothing
        Me.btnPreview.Location = New System.Drawing.Point(114, 300)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Selected = False
        Me.btnPreview.ShowFocus = True
        Me.btnPreview.Size = New System.Drawing.Size(90, 22)
        Me.btnPreview.TabIndex = 17
        Me.btnPreview.Toggleable = False
        Me.btnPreview.UseDarkStyle = True
        Me.btnPreview.UseTPStyle = True
        '
        'btnPrint
        '
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 255
        Me.btnPrint.ButtonText = "Print"
        Me.btnPrint.CornerRadius = 7
        Me.btnPrint.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnPrint.DisplayMenuArrow = TTUI.Common.MenuArrow.Normal
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Nothing
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Highlight = True
        Me.btnPrint.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrint.Image = Nothing
        Me.btnPrint.Location = New System.Drawing.Point(212, 300)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Selected = False
        Me.btnPrint.ShowFocus = True
        Me.btnPrint.Size = New System.Drawing.Size(90, 22)
        Me.btnPrint.TabIndex = 16
        Me.btnPrint.Toggleable = False
        Me.btnPrint.UseDarkStyle = True
        Me.btnPrint.UseTPStyle = True
        '
        'btnExport
        '
        Me.btnExport.AntiAlias = False
        Me.btnExport.AsHyperlink = False
        Me.btnExport.AutoAdjustImageColor = True
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnExport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExport.ButtonAlpha = 255
        Me.btnExport.ButtonText = "Save"
        Me.btnExport.CornerRadius = 7
        Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnExport.DisplayMenuArrow = TTUI.Common.MenuArrow.Normal
        Me.btnExport.DrawBGColor = False
        Me.btnExport.DropDownContextMenuStrip = Nothing
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.Highlight = True
        Me.btnExport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnExport.Image = Nothing
        Me.btnExport.Location = New System.Drawing.Point(16, 300)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Selected = False
        Me.btnExport.ShowFocus = True
        Me.btnExport.Size = New System.Drawing.Size(90, 22)
        Me.btnExport.TabIndex = 15
        Me.btnExport.Toggleable = False
        Me.btnExport.UseDarkStyle = True
        Me.btnExport.UseTPStyle = True
        '
        'cboParticipantOption
        '
        Me.cboParticipantOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantOption.FormattingEnabled = True
        Me.cboParticipantOption.Location = New System.Drawing.Point(94, 248)
        Me.cboParticipantOption.Name = "cboParticipantOption"
        Me.cboParticipantOption.Size = New System.Drawing.Size(178, 21)
        Me.cboParticipantOption.TabIndex = 20
        '
        'lblParticipantOption
        '
        Me.lblParticipantOption.AutoSize = True
        Me.lblParticipantOption.Location = New System.Drawing.Point(14, 252)
        Me.lblParticipantOption.Name = "lblParticipantOption"
        Me.lblParticipantOption.Size = New System.Drawing.Size(68, 13)
        Me.lblParticipantOption.TabIndex = 21
        Me.lblParticipantOption.Text = "Print Option:"
        '
        'frmStudentReportOptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(416, 338)
        Me.Controls.Add(Me.lblParticipantOption)
        Me.Controls.Add(Me.cboParticipantOption)
        Me.Controls.Add(Me.lblSessionDetails)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.chkPerformanceScale)
        Me.Controls.Add(Me.chkBenchmark)
        Me.Controls.Add(Me.chkAttendancePoints)
        Me.Controls.Add(Me.chkPerformancePoints)
        Me.Controls.Add(Me.cboSessionDetails)
        Me.Controls.Add(Me.lblGradeOverview)
        Me.Controls.Add(Me.cboParticipantInfo)
        Me.Controls.Add(Me.lblParticipantInfo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmStudentReportOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Participant Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblParticipantInfo As System.Windows.Forms.Label
    Friend WithEvents cboParticipantInfo As System.Windows.Forms.ComboBox
    Friend WithEvents lblGradeOverview As System.Windows.Forms.Label
    Friend WithEvents cboSessionDetails As System.Windows.Forms.ComboBox
    Friend WithEvents chkPerformancePoints As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttendancePoints As System.Windows.Forms.CheckBox
    Friend WithEvents chkBenchmark As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerformanceScale As System.Windows.Forms.CheckBox
    Friend WithEvents btnExport As TTUI.TTButton
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents btnPreview As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents lblSessionDetails As System.Windows.Forms.Label
    Friend WithEvents cboParticipantOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantOption As System.Windows.Forms.Label
End Class
End Namespace
