Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintQuestionList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintQuestionList))
        Me.grpOptions = New TTUI.TTGroupBox()
        Me.radioBtnStudentCopy = New System.Windows.Forms.RadioButton()
        Me.radioBtnTeacherCopy = New System.Windows.Forms.RadioButton()
        Me.radioBtnAnswerKey = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnPrint = New TTUI.TTButton()
        Me.btnPreview = New TTUI.TTButton()
        Me.lblVersions = New System.Windows.Forms.Label()
        Me.cboVersions = New System.Windows.Forms.ComboBox()
        Me.grpOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOptions
        '
        resources.ApplyResources(Me.grpOptions, "grpOptions")
        Me.grpOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpOptions.BorderThickness = 1
        Me.grpOptions.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.grpOptions.Controls.Add(Me.radioBtnStudentCopy)
        Me.grpOptions.Controls.Add(Me.radioBtnTeacherCopy)
        Me.grpOptions.Controls.Add(Me.radioBtnAnswerKey)
        Me.grpOptions.CornerRadius = 12
        Me.grpOptions.DrawGradientBox = False
        Me.grpOptions.GradientColor1 = System.Drawing.Color.Empty
        Me.grpOptions.GradientColor2 = System.Drawing.Color.Empty
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.TabStop = False
        Me.grpOptions.TextBackColor = System.Drawing.Color.White
        Me.grpOptions.TitleInBorder = False
        '
        'radioBtnStudentCopy
        '
        resources.ApplyResources(Me.radioBtnStudentCopy, "radioBtnStudentCopy")
        Me.radioBtnStudentCopy.BackColor = System.Drawing.Color.Transparent
        Me.radioBtnStudentCopy.ForeColor = System.Drawing.Color.Black
        Me.radioBtnStudentCopy.Name = "radioBtnStudentCopy"
        Me.radioBtnStudentCopy.TabStop = True
        Me.radioBtnStudentCopy.UseVisualStyleBackColor = False
        '
        'radioBtnTeacherCopy
        '
        resources.ApplyResources(Me.radioBtnTeacherCopy, "radioBtnTeacherCopy")
        Me.radioBtnTeacherCopy.BackColor = System.Drawing.Color.Transparent
        Me.radioBtnTeacherCopy.ForeColor = System.Drawing.Color.Black
        Me.radioBtnTeacherCopy.Name = "radioBtnTeacherCopy"
        Me.radioBtnTeacherCopy.TabStop = True
        Me.radioBtnTeacherCopy.UseVisualStyleBackColor = False
        '
        'radioBtnAnswerKey
        '
        resources.ApplyResources(Me.radioBtnAnswerKey, "radioBtnAnswerKey")
        Me.radioBtnAnswerKey.BackColor = System.Drawing.Color.Transparent
        Me.radioBtnAnswerKey.ForeColor = System.Drawing.Color.Black
        Me.radioBtnAnswerKey.Name = "radioBtnAnswerKey"
        Me.radioBtnAnswerKey.TabStop = True
        Me.radioBtnAnswerKey.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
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
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.AntiAlias = False
        Me.btnPrint.AsHyperlink = False
        Me.btnPrint.AutoAdjustImageColor = True
        Me.btnPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.ButtonAlpha = 255
        Me.btnPrint.CornerRadius = 7
        Me.btnPrint.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnPrint.DrawBGColor = False
        Me.btnPrint.DropDownContextMenuStrip = Nothing
        Me.btnPrint.ForeColor = System.Drawing.Color.Black
        Me.btnPrint.Highlight = True
        Me.btnPrint.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrint.Image = Nothing
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Selected = False
        Me.btnPrint.ShowFocus = True
        Me.btnPrint.Toggleable = False
        Me.btnPrint.UseDarkStyle = False
        Me.btnPrint.UseTPStyle = True
        '
        'btnPreview
        '
        resources.ApplyResources(Me.btnPreview, "btnPreview")
        Me.btnPreview.AntiAlias = False
        Me.btnPreview.AsHyperlink = False
        Me.btnPreview.AutoAdjustImageColor = True
        Me.btnPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnPreview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPreview.ButtonAlpha = 255
        Me.btnPreview.CornerRadius = 7
        Me.btnPreview.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnPreview.DrawBGColor = False
        Me.btnPreview.DropDownContextMenuStrip = Nothing
        Me.btnPreview.ForeColor = System.Drawing.Color.Black
        Me.btnPreview.Highlight = True
        Me.btnPreview.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPreview.Image = Nothing
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Selected = False
        Me.btnPreview.ShowFocus = True
        Me.btnPreview.Toggleable = False
        Me.btnPreview.UseDarkStyle = False
        Me.btnPreview.UseTPStyle = True
        '
        'lblVersions
        '
        resources.ApplyResources(Me.lblVersions, "lblVersions")
        Me.lblVersions.BackColor = System.Drawing.Color.Transparent
        Me.lblVersions.ForeColor = System.Drawing.Color.Black
        Me.lblVersions.Name = "lblVersions"
        '
        'cboVersions
        '
        resources.ApplyResources(Me.cboVersions, "cboVersions")
        Me.cboVersions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersions.ForeColor = System.Drawing.Color.Black
        Me.cboVersions.FormattingEnabled = True
        Me.cboVersions.Name = "cboVersions"
        '
        'frmPrintQuestionList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblVersions)
        Me.Controls.Add(Me.cboVersions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintQuestionList"
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOptions As TTUI.TTGroupBox
    Friend WithEvents radioBtnStudentCopy As System.Windows.Forms.RadioButton
    Friend WithEvents radioBtnTeacherCopy As System.Windows.Forms.RadioButton
    Friend WithEvents radioBtnAnswerKey As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents btnPreview As TTUI.TTButton
    Friend WithEvents lblVersions As System.Windows.Forms.Label
    Friend WithEvents cboVersions As System.Windows.Forms.ComboBox
End Class
End Namespace
