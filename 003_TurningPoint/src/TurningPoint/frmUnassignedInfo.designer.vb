Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUnassignedInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnassignedInfo))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPrevious = New TurningControls.StandardButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnNext = New TurningControls.StandardButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnClose = New TurningControls.StandardButton()
        Me.lblDeviceId = New System.Windows.Forms.Label()
        Me.lblSessionCount = New System.Windows.Forms.Label()
        Me.lblSessionCountLabel = New System.Windows.Forms.Label()
        Me.lblTotalPercentage = New System.Windows.Forms.Label()
        Me.lblTotalPercentageLabel = New System.Windows.Forms.Label()
        Me.lblParticipationPoints = New System.Windows.Forms.Label()
        Me.lblTotalPoints = New System.Windows.Forms.Label()
        Me.lblParticipationPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePoints = New System.Windows.Forms.Label()
        Me.lblTotalPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePointsLabel = New System.Windows.Forms.Label()
        Me.btnCreate = New TurningControls.StandardButton()
        Me.btnAssign = New TurningControls.StandardButton()
        Me.cboAssignableParticipants = New System.Windows.Forms.ComboBox()
        Me.lblAlreadyAssigned = New TurningControls.AlertLabel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.btnPrevious)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Name = "Panel1"
        '
        'btnPrevious
        '
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.ButtonStyle = TurningControls.TurningButtonStyle.Flat
        Me.btnPrevious.ForeColor = System.Drawing.Color.White
        Me.btnPrevious.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrevious.Icon = TurningControls.TurningIcon.TurningIconEnum.LeftArrow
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
        Me.btnNext.ButtonStyle = TurningControls.TurningButtonStyle.Flat
        Me.btnNext.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnNext.Icon = TurningControls.TurningIcon.TurningIconEnum.RightArrow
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
        Me.btnClose.ButtonStyle = TurningControls.TurningButtonStyle.Flat
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnClose.Icon = TurningControls.TurningIcon.TurningIconEnum.Blank
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblDeviceId
        '
        resources.ApplyResources(Me.lblDeviceId, "lblDeviceId")
        Me.lblDeviceId.Name = "lblDeviceId"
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
        'lblTotalPercentage
        '
        resources.ApplyResources(Me.lblTotalPercentage, "lblTotalPercentage")
        Me.lblTotalPercentage.Name = "lblTotalPercentage"
        Me.lblTotalPercentage.TabStop = True
        '
        'lblTotalPercentageLabel
        '
        resources.ApplyResources(Me.lblTotalPercentageLabel, "lblTotalPercentageLabel")
        Me.lblTotalPercentageLabel.Name = "lblTotalPercentageLabel"
        Me.lblTotalPercentageLabel.TabStop = True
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
        'btnCreate
        '
        resources.ApplyResources(Me.btnCreate, "btnCreate")
        Me.btnCreate.ButtonStyle = TurningControls.TurningButtonStyle.Flat
        Me.btnCreate.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnCreate.Icon = TurningControls.TurningIcon.TurningIconEnum.Blank
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'btnAssign
        '
        resources.ApplyResources(Me.btnAssign, "btnAssign")
        Me.btnAssign.ButtonStyle = TurningControls.TurningButtonStyle.Flat
        Me.btnAssign.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnAssign.Icon = TurningControls.TurningIcon.TurningIconEnum.Blank
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.UseVisualStyleBackColor = True
        '
        'cboAssignableParticipants
        '
        resources.ApplyResources(Me.cboAssignableParticipants, "cboAssignableParticipants")
        Me.cboAssignableParticipants.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignableParticipants.FormattingEnabled = True
        Me.cboAssignableParticipants.Name = "cboAssignableParticipants"
        '
        'lblAlreadyAssigned
        '
        Me.lblAlreadyAssigned.AlertStyle = TurningControls.TurningAlertStyle.Secondary
        Me.lblAlreadyAssigned.CustomBorderColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblAlreadyAssigned, "lblAlreadyAssigned")
        Me.lblAlreadyAssigned.Icon = TurningControls.TurningIcon.TurningIconEnum.Blank
        Me.lblAlreadyAssigned.Name = "lblAlreadyAssigned"
        '
        'frmUnassignedInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.cboAssignableParticipants)
        Me.Controls.Add(Me.btnAssign)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.lblSessionCount)
        Me.Controls.Add(Me.lblSessionCountLabel)
        Me.Controls.Add(Me.lblTotalPercentage)
        Me.Controls.Add(Me.lblTotalPercentageLabel)
        Me.Controls.Add(Me.lblParticipationPoints)
        Me.Controls.Add(Me.lblTotalPoints)
        Me.Controls.Add(Me.lblParticipationPointsLabel)
        Me.Controls.Add(Me.lblPerformancePoints)
        Me.Controls.Add(Me.lblTotalPointsLabel)
        Me.Controls.Add(Me.lblPerformancePointsLabel)
        Me.Controls.Add(Me.lblDeviceId)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblAlreadyAssigned)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnassignedInfo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnPrevious As TurningControls.StandardButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNext As TurningControls.StandardButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As TurningControls.StandardButton
    Friend WithEvents lblDeviceId As System.Windows.Forms.Label
    Friend WithEvents lblSessionCount As System.Windows.Forms.Label
    Friend WithEvents lblSessionCountLabel As System.Windows.Forms.Label
    Friend WithEvents lblTotalPercentage As System.Windows.Forms.Label
    Friend WithEvents lblTotalPercentageLabel As System.Windows.Forms.Label
    Friend WithEvents lblParticipationPoints As System.Windows.Forms.Label
    Friend WithEvents lblTotalPoints As System.Windows.Forms.Label
    Friend WithEvents lblParticipationPointsLabel As System.Windows.Forms.Label
    Friend WithEvents lblPerformancePoints As System.Windows.Forms.Label
    Friend WithEvents lblTotalPointsLabel As System.Windows.Forms.Label
    Friend WithEvents lblPerformancePointsLabel As System.Windows.Forms.Label
    Friend WithEvents btnCreate As TurningControls.StandardButton
    Friend WithEvents btnAssign As TurningControls.StandardButton
    Friend WithEvents cboAssignableParticipants As System.Windows.Forms.ComboBox
    Friend WithEvents lblAlreadyAssigned As TurningControls.AlertLabel

End Class
End Namespace
