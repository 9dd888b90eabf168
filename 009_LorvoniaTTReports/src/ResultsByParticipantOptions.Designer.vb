<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsByParticipantOptions
    Inherits Lorvonia.TTReports.BaseReportOptions

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsByParticipantOptions))
        Me.btnNext = New TTUI.TTButton()
        Me.btnPrevious = New TTUI.TTButton()
        Me.lblParticipant = New System.Windows.Forms.Label()
        Me.chkActiveParticipantsOnly = New System.Windows.Forms.CheckBox()
        Me.chkOverallStandards = New System.Windows.Forms.CheckBox()
        Me.chkResponseTimes = New System.Windows.Forms.CheckBox()
        Me.chkResponseHistory = New System.Windows.Forms.CheckBox()
        Me.chkAnswerChoices = New System.Windows.Forms.CheckBox()
        Me.chkCorrectAnswers = New System.Windows.Forms.CheckBox()
        Me.pagingOptions = New Lorvonia.TTReports.ReportPagingOptions()
        Me.SuspendLayout()
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.AntiAlias = False
        Me.btnNext.AsHyperlink = False
        Me.btnNext.AutoAdjustImageColor = True
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNext.ButtonAlpha = 0
        Me.btnNext.CornerRadius = 5
        Me.btnNext.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnNext.DrawBGColor = False
        Me.btnNext.DropDownContextMenuStrip = Nothing
        Me.btnNext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnNext.Highlight = True
        Me.btnNext.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnNext.Image = My.Resources.Resources.arrowright
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Selected = False
        Me.btnNext.ShowBorder = False
        Me.btnNext.ShowFocus = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNext.Toggleable = False
        Me.btnNext.UseDarkStyle = False
        Me.btnNext.UseTPStyle = False
        '
        'btnPrevious
        '
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.AntiAlias = False
        Me.btnPrevious.AsHyperlink = False
        Me.btnPrevious.AutoAdjustImageColor = True
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrevious.ButtonAlpha = 0
        Me.btnPrevious.CornerRadius = 5
        Me.btnPrevious.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnPrevious.DrawBGColor = False
        Me.btnPrevious.DropDownContextMenuStrip = Nothing
        Me.btnPrevious.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnPrevious.Highlight = True
        Me.btnPrevious.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnPrevious.Image = My.Resources.Resources.arrowleft
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Selected = False
        Me.btnPrevious.ShowBorder = False
        Me.btnPrevious.ShowFocus = False
        Me.btnPrevious.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrevious.Toggleable = False
        Me.btnPrevious.UseDarkStyle = False
        Me.btnPrevious.UseTPStyle = False
        '
        'lblParticipant
        '
        resources.ApplyResources(Me.lblParticipant, "lblParticipant")
        Me.lblParticipant.AutoEllipsis = True
        Me.lblParticipant.Name = "lblParticipant"
        '
        'chkActiveParticipantsOnly
        '
        resources.ApplyResources(Me.chkActiveParticipantsOnly, "chkActiveParticipantsOnly")
        Me.chkActiveParticipantsOnly.AutoEllipsis = True
        Me.chkActiveParticipantsOnly.Name = "chkActiveParticipantsOnly"
        Me.chkActiveParticipantsOnly.UseVisualStyleBackColor = True
        '
        'chkOverallStandards
        '
        resources.ApplyResources(Me.chkOverallStandards, "chkOverallStandards")
        Me.chkOverallStandards.AutoEllipsis = True
        Me.chkOverallStandards.Name = "chkOverallStandards"
        Me.chkOverallStandards.UseVisualStyleBackColor = True
        '
        'chkResponseTimes
        '
        resources.ApplyResources(Me.chkResponseTimes, "chkResponseTimes")
        Me.chkResponseTimes.AutoEllipsis = True
        Me.chkResponseTimes.Name = "chkResponseTimes"
        Me.chkResponseTimes.UseVisualStyleBackColor = True
        '
        'chkResponseHistory
        '
        resources.ApplyResources(Me.chkResponseHistory, "chkResponseHistory")
        Me.chkResponseHistory.AutoEllipsis = True
        Me.chkResponseHistory.Name = "chkResponseHistory"
        Me.chkResponseHistory.UseVisualStyleBackColor = True
        '
        'chkAnswerChoices
        '
        resources.ApplyResources(Me.chkAnswerChoices, "chkAnswerChoices")
        Me.chkAnswerChoices.AutoEllipsis = True
        Me.chkAnswerChoices.Name = "chkAnswerChoices"
        Me.chkAnswerChoices.UseVisualStyleBackColor = True
        '
        'chkCorrectAnswers
        '
        resources.ApplyResources(Me.chkCorrectAnswers, "chkCorrectAnswers")
        Me.chkCorrectAnswers.AutoEllipsis = True
        Me.chkCorrectAnswers.Name = "chkCorrectAnswers"
        Me.chkCorrectAnswers.UseVisualStyleBackColor = True
        '
        'pagingOptions
        '
        resources.ApplyResources(Me.pagingOptions, "pagingOptions")
        Me.pagingOptions.Name = "pagingOptions"
        '
        'ResultsByParticipantOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pagingOptions)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.lblParticipant)
        Me.Controls.Add(Me.chkActiveParticipantsOnly)
        Me.Controls.Add(Me.chkOverallStandards)
        Me.Controls.Add(Me.chkResponseTimes)
        Me.Controls.Add(Me.chkResponseHistory)
        Me.Controls.Add(Me.chkAnswerChoices)
        Me.Controls.Add(Me.chkCorrectAnswers)
        Me.Name = "ResultsByParticipantOptions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkCorrectAnswers As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnswerChoices As System.Windows.Forms.CheckBox
    Friend WithEvents chkResponseHistory As System.Windows.Forms.CheckBox
    Friend WithEvents chkResponseTimes As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverallStandards As System.Windows.Forms.CheckBox
    Friend WithEvents chkActiveParticipantsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblParticipant As System.Windows.Forms.Label
    Friend WithEvents btnPrevious As TTUI.TTButton
    Friend WithEvents btnNext As TTUI.TTButton
    Friend WithEvents pagingOptions As ReportPagingOptions
End Class
