<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsDetailOptions
    Inherits BaseReportOptions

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsDetailOptions))
        Me.lblParticipants = New System.Windows.Forms.Label()
        Me.chkActiveParticipantsOnly = New System.Windows.Forms.CheckBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.chkTotalPoints = New System.Windows.Forms.CheckBox()
        Me.chkScore = New System.Windows.Forms.CheckBox()
        Me.chkExpand = New System.Windows.Forms.CheckBox()
        Me.cboQuestionResults = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlParticipantInfo = New System.Windows.Forms.Panel()
        Me.lblParticipantInfo = New System.Windows.Forms.Label()
        Me.TtDoubleBufferedPanel1 = New TTUI.TTDoubleBufferedPanel()
        Me.pagingOptions = New Lorvonia.TTReports.ReportPagingOptions()
        Me.TtDoubleBufferedPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblParticipants
        '
        resources.ApplyResources(Me.lblParticipants, "lblParticipants")
        Me.lblParticipants.AutoEllipsis = True
        Me.lblParticipants.Name = "lblParticipants"
        '
        'chkActiveParticipantsOnly
        '
        resources.ApplyResources(Me.chkActiveParticipantsOnly, "chkActiveParticipantsOnly")
        Me.chkActiveParticipantsOnly.AutoEllipsis = True
        Me.chkActiveParticipantsOnly.Name = "chkActiveParticipantsOnly"
        Me.chkActiveParticipantsOnly.UseVisualStyleBackColor = true
        '
        'lblData
        '
        resources.ApplyResources(Me.lblData, "lblData")
        Me.lblData.AutoEllipsis = True
        Me.lblData.Name = "lblData"
        '
        'chkTotalPoints
        '
        resources.ApplyResources(Me.chkTotalPoints, "chkTotalPoints")
        Me.chkTotalPoints.AutoEllipsis = True
        Me.chkTotalPoints.Name = "chkTotalPoints"
        Me.chkTotalPoints.UseVisualStyleBackColor = True
        '
        'chkScore
        '
        resources.ApplyResources(Me.chkScore, "chkScore")
        Me.chkScore.AutoEllipsis = True
        Me.chkScore.Name = "chkScore"
        Me.chkScore.UseVisualStyleBackColor = True
        '
        'chkExpand
        '
        resources.ApplyResources(Me.chkExpand, "chkExpand")
        Me.chkExpand.AutoEllipsis = True
        Me.chkExpand.Name = "chkExpand"
        Me.chkExpand.UseVisualStyleBackColor = True
        '
        'cboQuestionResults
        '
        resources.ApplyResources(Me.cboQuestionResults, "cboQuestionResults")
        Me.cboQuestionResults.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestionResults.FormattingEnabled = True
        Me.cboQuestionResults.Items.AddRange(New Object() {resources.GetString("cboQuestionResults.Items"), resources.GetString("cboQuestionResults.Items1"), resources.GetString("cboQuestionResults.Items2"), resources.GetString("cboQuestionResults.Items3")})
        Me.cboQuestionResults.Name = "cboQuestionResults"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.AutoEllipsis = True
        Me.Label1.Name = "Label1"
        '
        'pnlParticipantInfo
        '
        resources.ApplyResources(Me.pnlParticipantInfo, "pnlParticipantInfo")
        Me.pnlParticipantInfo.BackColor = System.Drawing.Color.White
        Me.pnlParticipantInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlParticipantInfo.Name = "pnlParticipantInfo"
        '
        'lblParticipantInfo
        '
        resources.ApplyResources(Me.lblParticipantInfo, "lblParticipantInfo")
        Me.lblParticipantInfo.AutoEllipsis = True
        Me.lblParticipantInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblParticipantInfo.Name = "lblParticipantInfo"
        '
        'TtDoubleBufferedPanel1
        '
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.pagingOptions)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.lblParticipants)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.lblParticipantInfo)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.pnlParticipantInfo)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.chkActiveParticipantsOnly)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.Label1)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.lblData)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.cboQuestionResults)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.chkTotalPoints)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.chkExpand)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.chkScore)
        resources.ApplyResources(Me.TtDoubleBufferedPanel1, "TtDoubleBufferedPanel1")
        Me.TtDoubleBufferedPanel1.Name = "TtDoubleBufferedPanel1"
        '
        'pagingOptions
        '
        resources.ApplyResources(Me.pagingOptions, "pagingOptions")
        Me.pagingOptions.Name = "pagingOptions"
        '
        'ResultsDetailOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TtDoubleBufferedPanel1)
        Me.Name = "ResultsDetailOptions"
        Me.TtDoubleBufferedPanel1.ResumeLayout(false)
        Me.TtDoubleBufferedPanel1.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents lblParticipants As System.Windows.Forms.Label
    Friend WithEvents chkActiveParticipantsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents chkTotalPoints As System.Windows.Forms.CheckBox
    Friend WithEvents chkScore As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpand As System.Windows.Forms.CheckBox
    Friend WithEvents cboQuestionResults As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlParticipantInfo As System.Windows.Forms.Panel
    Friend WithEvents lblParticipantInfo As System.Windows.Forms.Label
    Friend WithEvents TtDoubleBufferedPanel1 As TTUI.TTDoubleBufferedPanel
    Friend WithEvents pagingOptions As Lorvonia.TTReports.ReportPagingOptions
End Class
