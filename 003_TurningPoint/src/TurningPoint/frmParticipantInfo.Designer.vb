Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParticipantInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParticipantInfo))
        Me.lblSessionCount = New System.Windows.Forms.Label()
        Me.lblSessionCountLabel = New System.Windows.Forms.Label()
        Me.lstDevices = New System.Windows.Forms.ListBox()
        Me.lblTotalPercentage = New System.Windows.Forms.Label()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.lblTotalPercentageLabel = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblParticipationPoints = New System.Windows.Forms.Label()
        Me.lblTotalPoints = New System.Windows.Forms.Label()
        Me.lblParticipationPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePoints = New System.Windows.Forms.Label()
        Me.lblTotalPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePointsLabel = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.lblDevices = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPrevious = New TurningControls.StandardButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnNext = New TurningControls.StandardButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnClose = New TurningControls.StandardButton()
        Me.btnDeleteParticipant = New TurningControls.StandardButton()
        Me.btnRemove = New TurningControls.StandardButton()
        Me.btnAdd = New TurningControls.StandardButton()
        Me.lblUnlicensed = New TurningControls.AlertLabel()
        Me.pnlGradeInfo = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.pnlGradeInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSessionCount
        '
        resources.ApplyResources(Me.lblSessionCount, "lblSessionCount")
        Me.lblSessionCount.Name = "lblSessionCount"
        Me.lblSessionCount.TabStop = True
        '
        'lblSessionCountLabel
        '
        resources.ApplyResources(Me.lblSessionCountLabel, "lblSessionCountLabel")
        Me.lblSessionCountLabel.Name = "lblSessionCountLabel"
        Me.lblSessionCountLabel.TabStop = True
        '
        'lstDevices
        '
        resources.ApplyResources(Me.lstDevices, "lstDevices")
        Me.lstDevices.FormattingEnabled = True
        Me.lstDevices.Name = "lstDevices"
        '
        'lblTotalPercentage
        '
        resources.ApplyResources(Me.lblTotalPercentage, "lblTotalPercentage")
        Me.lblTotalPercentage.Name = "lblTotalPercentage"
        Me.lblTotalPercentage.TabStop = True
        '
        'lblUserID
        '
        resources.ApplyResources(Me.lblUserID, "lblUserID")
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.TabStop = True
        '
        'txtLastName
        '
        resources.ApplyResources(Me.txtLastName, "txtLastName")
        Me.txtLastName.Name = "txtLastName"
        '
        'lblLastName
        '
        resources.ApplyResources(Me.lblLastName, "lblLastName")
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.TabStop = True
        '
        'lblTotalPercentageLabel
        '
        resources.ApplyResources(Me.lblTotalPercentageLabel, "lblTotalPercentageLabel")
        Me.lblTotalPercentageLabel.Name = "lblTotalPercentageLabel"
        Me.lblTotalPercentageLabel.TabStop = True
        '
        'txtFirstName
        '
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.Name = "txtFirstName"
        '
        'lblParticipationPoints
        '
        resources.ApplyResources(Me.lblParticipationPoints, "lblParticipationPoints")
        Me.lblParticipationPoints.Name = "lblParticipationPoints"
        Me.lblParticipationPoints.TabStop = True
        '
        'lblTotalPoints
        '
        resources.ApplyResources(Me.lblTotalPoints, "lblTotalPoints")
        Me.lblTotalPoints.Name = "lblTotalPoints"
        Me.lblTotalPoints.TabStop = True
        '
        'lblParticipationPointsLabel
        '
        resources.ApplyResources(Me.lblParticipationPointsLabel, "lblParticipationPointsLabel")
        Me.lblParticipationPointsLabel.Name = "lblParticipationPointsLabel"
        Me.lblParticipationPointsLabel.TabStop = True
        '
        'lblPerformancePoints
        '
        resources.ApplyResources(Me.lblPerformancePoints, "lblPerformancePoints")
        Me.lblPerformancePoints.Name = "lblPerformancePoints"
        Me.lblPerformancePoints.TabStop = True
        '
        'lblTotalPointsLabel
        '
        resources.ApplyResources(Me.lblTotalPointsLabel, "lblTotalPointsLabel")
        Me.lblTotalPointsLabel.Name = "lblTotalPointsLabel"
        Me.lblTotalPointsLabel.TabStop = True
        '
        'lblPerformancePointsLabel
        '
        resources.ApplyResources(Me.lblPerformancePointsLabel, "lblPerformancePointsLabel")
        Me.lblPerformancePointsLabel.Name = "lblPerformancePointsLabel"
        Me.lblPerformancePointsLabel.TabStop = True
        '
        'txtUserID
        '
        resources.ApplyResources(Me.txtUserID, "txtUserID")
        Me.txtUserID.Name = "txtUserID"
        '
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.TabStop = True
        '
        'lblDevices
        '
        resources.ApplyResources(Me.lblDevices, "lblDevices")
        Me.lblDevices.Name = "lblDevices"
        Me.lblDevices.TabStop = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnPrevious)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.btnClose)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'btnPrevious
        '
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.ButtonStyle = TurningControls.TurningButtonStyle.Outline
        Me.btnPrevious.ForeColor = System.Drawing.Color.White
        Me.btnPrevious.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrevious.Icon = TurningControls.TurningIcon.TurningIconEnum.ArrowLeft
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.ButtonStyle = TurningControls.TurningButtonStyle.Outline
        Me.btnNext.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnNext.Icon = TurningControls.TurningIcon.TurningIconEnum.ArrowRight
        Me.btnNext.Name = "btnNext"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.ButtonStyle = TurningControls.TurningButtonStyle.Outline
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnClose.Icon = TurningControls.TurningIcon.TurningIconEnum.Close
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnDeleteParticipant
        '
        resources.ApplyResources(Me.btnDeleteParticipant, "btnDeleteParticipant")
        Me.btnDeleteParticipant.ButtonStyle = TurningControls.TurningButtonStyle.Outline
        Me.btnDeleteParticipant.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnDeleteParticipant.Icon = TurningControls.TurningIcon.TurningIconEnum.Close
        Me.btnDeleteParticipant.Name = "btnDeleteParticipant"
        Me.btnDeleteParticipant.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.ButtonStyle = TurningControls.TurningButtonStyle.HoverFill
        Me.btnRemove.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnRemove.Icon = TurningControls.TurningIcon.TurningIconEnum.Trend_Down
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.ButtonStyle = TurningControls.TurningButtonStyle.HoverFill
        Me.btnAdd.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnAdd.Icon = TurningControls.TurningIcon.TurningIconEnum.Trend_Up
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblUnlicensed
        '
        Me.lblUnlicensed.AlertStyle = TurningControls.TurningAlertStyle.ErrorAndHelp
        Me.lblUnlicensed.CustomBorderColor = System.Drawing.Color.Black
        Me.lblUnlicensed.Icon = TurningControls.TurningIcon.TurningIconEnum.Close
        resources.ApplyResources(Me.lblUnlicensed, "lblUnlicensed")
        Me.lblUnlicensed.Name = "lblUnlicensed"
        '
        'pnlGradeInfo
        '
        Me.pnlGradeInfo.Controls.Add(Me.lblSessionCountLabel)
        Me.pnlGradeInfo.Controls.Add(Me.lblPerformancePointsLabel)
        Me.pnlGradeInfo.Controls.Add(Me.lblTotalPointsLabel)
        Me.pnlGradeInfo.Controls.Add(Me.lblPerformancePoints)
        Me.pnlGradeInfo.Controls.Add(Me.lblSessionCount)
        Me.pnlGradeInfo.Controls.Add(Me.lblParticipationPointsLabel)
        Me.pnlGradeInfo.Controls.Add(Me.lblTotalPoints)
        Me.pnlGradeInfo.Controls.Add(Me.lblParticipationPoints)
        Me.pnlGradeInfo.Controls.Add(Me.lblTotalPercentage)
        Me.pnlGradeInfo.Controls.Add(Me.lblTotalPercentageLabel)
        resources.ApplyResources(Me.pnlGradeInfo, "pnlGradeInfo")
        Me.pnlGradeInfo.Name = "pnlGradeInfo"
        '
        'frmParticipantInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnDeleteParticipant)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstDevices)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.lblDevices)
        Me.Controls.Add(Me.pnlGradeInfo)
        Me.Controls.Add(Me.lblUnlicensed)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParticipantInfo"
        Me.ShowIcon = False
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlGradeInfo.ResumeLayout(False)
        Me.pnlGradeInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSessionCount As System.Windows.Forms.Label
    Friend WithEvents lblSessionCountLabel As System.Windows.Forms.Label
    Friend WithEvents lstDevices As System.Windows.Forms.ListBox
    Friend WithEvents lblTotalPercentage As System.Windows.Forms.Label
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents lblTotalPercentageLabel As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblParticipationPoints As System.Windows.Forms.Label
    Friend WithEvents lblTotalPoints As System.Windows.Forms.Label
    Friend WithEvents lblParticipationPointsLabel As System.Windows.Forms.Label
    Friend WithEvents lblPerformancePoints As System.Windows.Forms.Label
    Friend WithEvents lblTotalPointsLabel As System.Windows.Forms.Label
    Friend WithEvents lblPerformancePointsLabel As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents lblDevices As System.Windows.Forms.Label
    Friend WithEvents btnAdd As TurningControls.StandardButton
    Friend WithEvents btnRemove As TurningControls.StandardButton
    Friend WithEvents btnDeleteParticipant As TurningControls.StandardButton
    Friend WithEvents btnClose As TurningControls.StandardButton
    Friend WithEvents btnPrevious As TurningControls.StandardButton
    Friend WithEvents btnNext As TurningControls.StandardButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblUnlicensed As TurningControls.AlertLabel
    Friend WithEvents pnlGradeInfo As System.Windows.Forms.Panel
End Class
End Namespace
