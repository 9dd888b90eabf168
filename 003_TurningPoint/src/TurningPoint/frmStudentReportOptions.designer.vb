Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStudentReportOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStudentReportOptions))
        Me.lblParticipantInfo = New System.Windows.Forms.Label()
        Me.cboParticipantInfo = New System.Windows.Forms.ComboBox()
        Me.lblGradeOverview = New System.Windows.Forms.Label()
        Me.cboSessionDetails = New System.Windows.Forms.ComboBox()
        Me.chkPerformancePoints = New System.Windows.Forms.CheckBox()
        Me.chkParticipationPoints = New System.Windows.Forms.CheckBox()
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
        resources.ApplyResources(Me.lblParticipantInfo, "lblParticipantInfo")
        Me.lblParticipantInfo.Name = "lblParticipantInfo"
        '
        'cboParticipantInfo
        '
        Me.cboParticipantInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo.FormattingEnabled = True
        Me.cboParticipantInfo.Items.AddRange(New Object() {resources.GetString("cboParticipantInfo.Items"), resources.GetString("cboParticipantInfo.Items1")})
        resources.ApplyResources(Me.cboParticipantInfo, "cboParticipantInfo")
        Me.cboParticipantInfo.Name = "cboParticipantInfo"
        '
        'lblGradeOverview
        '
        resources.ApplyResources(Me.lblGradeOverview, "lblGradeOverview")
        Me.lblGradeOverview.Name = "lblGradeOverview"
        '
        'cboSessionDetails
        '
        Me.cboSessionDetails.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSessionDetails.FormattingEnabled = True
        Me.cboSessionDetails.Items.AddRange(New Object() {resources.GetString("cboSessionDetails.Items"), resources.GetString("cboSessionDetails.Items1"), resources.GetString("cboSessionDetails.Items2")})
        resources.ApplyResources(Me.cboSessionDetails, "cboSessionDetails")
        Me.cboSessionDetails.Name = "cboSessionDetails"
        '
        'chkPerformancePoints
        '
        resources.ApplyResources(Me.chkPerformancePoints, "chkPerformancePoints")
        Me.chkPerformancePoints.Name = "chkPerformancePoints"
        Me.chkPerformancePoints.UseVisualStyleBackColor = True
        '
        'chkParticipationPoints
        '
        resources.ApplyResources(Me.chkParticipationPoints, "chkParticipationPoints")
        Me.chkParticipationPoints.Name = "chkParticipationPoints"
        Me.chkParticipationPoints.UseVisualStyleBackColor = True
        '
        'chkBenchmark
        '
        resources.ApplyResources(Me.chkBenchmark, "chkBenchmark")
        Me.chkBenchmark.Name = "chkBenchmark"
        Me.chkBenchmark.UseVisualStyleBackColor = True
        '
        'chkPerformanceScale
        '
        resources.ApplyResources(Me.chkPerformanceScale, "chkPerformanceScale")
        Me.chkPerformanceScale.Name = "chkPerformanceScale"
        Me.chkPerformanceScale.UseVisualStyleBackColor = True
        '
        'lblSessionDetails
        '
        resources.ApplyResources(Me.lblSessionDetails, "lblSessionDetails")
        Me.lblSessionDetails.Name = "lblSessionDetails"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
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
        'btnPreview
        '
        resources.ApplyResources(Me.btnPreview, "btnPreview")
        Me.btnPreview.AntiAlias = False
        Me.btnPreview.AsHyperlink = False
        Me.btnPreview.AutoAdjustImageColor = True
        Me.btnPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPreview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPreview.ButtonAlpha = 255
        Me.btnPreview.CornerRadius = 7
        Me.btnPreview.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnPreview.DrawBGColor = False
        Me.btnPreview.DropDownContextMenuStrip = Nothing
        Me.btnPreview.Highlight = True
        Me.btnPreview.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPreview.Image = Nothing
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Selected = False
        Me.btnPreview.ShowFocus = True
        Me.btnPreview.Toggleable = False
        Me.btnPreview.UseDarkStyle = True
        Me.btnPreview.UseTPStyle = True
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 255
        Me.btnPrint.CornerRadius = 7
        Me.btnPrint.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Nothing
        Me.btnPrint.Highlight = True
        Me.btnPrint.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrint.Image = Nothing
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Selected = False
        Me.btnPrint.ShowFocus = True
        Me.btnPrint.Toggleable = False
        Me.btnPrint.UseDarkStyle = True
        Me.btnPrint.UseTPStyle = True
        '
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.AntiAlias = False
        Me.btnExport.AsHyperlink = False
        Me.btnExport.AutoAdjustImageColor = True
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnExport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExport.ButtonAlpha = 255
        Me.btnExport.CornerRadius = 7
        Me.btnExport.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnExport.DrawBGColor = False
        Me.btnExport.DropDownContextMenuStrip = Nothing
        Me.btnExport.Highlight = True
        Me.btnExport.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnExport.Image = Nothing
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Selected = False
        Me.btnExport.ShowFocus = True
        Me.btnExport.Toggleable = False
        Me.btnExport.UseDarkStyle = True
        Me.btnExport.UseTPStyle = True
        '
        'cboParticipantOption
        '
        Me.cboParticipantOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantOption.FormattingEnabled = True
        resources.ApplyResources(Me.cboParticipantOption, "cboParticipantOption")
        Me.cboParticipantOption.Name = "cboParticipantOption"
        '
        'lblParticipantOption
        '
        resources.ApplyResources(Me.lblParticipantOption, "lblParticipantOption")
        Me.lblParticipantOption.Name = "lblParticipantOption"
        '
        'frmStudentReportOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblParticipantOption)
        Me.Controls.Add(Me.cboParticipantOption)
        Me.Controls.Add(Me.lblSessionDetails)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.chkPerformanceScale)
        Me.Controls.Add(Me.chkBenchmark)
        Me.Controls.Add(Me.chkParticipationPoints)
        Me.Controls.Add(Me.chkPerformancePoints)
        Me.Controls.Add(Me.cboSessionDetails)
        Me.Controls.Add(Me.lblGradeOverview)
        Me.Controls.Add(Me.cboParticipantInfo)
        Me.Controls.Add(Me.lblParticipantInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStudentReportOptions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblParticipantInfo As Label
    Friend WithEvents cboParticipantInfo As ComboBox
    Friend WithEvents lblGradeOverview As Label
    Friend WithEvents cboSessionDetails As ComboBox
    Friend WithEvents chkPerformancePoints As CheckBox
    Friend WithEvents chkParticipationPoints As CheckBox
    Friend WithEvents chkBenchmark As CheckBox
    Friend WithEvents chkPerformanceScale As CheckBox
    Friend WithEvents btnExport As TTUI.TTButton
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents btnPreview As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents lblSessionDetails As System.Windows.Forms.Label
    Friend WithEvents cboParticipantOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantOption As System.Windows.Forms.Label
End Class
End Namespace
