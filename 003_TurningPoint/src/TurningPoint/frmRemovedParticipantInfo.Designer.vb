Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRemovedParticipantInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRemovedParticipantInfo))
        Me.btnDeleteParticipant = New TurningControls.StandardButton()
        Me.lblSessionCount = New System.Windows.Forms.Label()
        Me.lblSessionCountLabel = New System.Windows.Forms.Label()
        Me.lblTotalPercentage = New System.Windows.Forms.Label()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.lblTotalPercentageLabel = New System.Windows.Forms.Label()
        Me.lblParticipationPoints = New System.Windows.Forms.Label()
        Me.lblTotalPoints = New System.Windows.Forms.Label()
        Me.lblParticipationPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePoints = New System.Windows.Forms.Label()
        Me.lblTotalPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePointsLabel = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.btnClose = New TurningControls.StandardButton()
        Me.btnReinstate = New TurningControls.StandardButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDeleteParticipant
        '
        resources.ApplyResources(Me.btnDeleteParticipant, "btnDeleteParticipant")
        Me.btnDeleteParticipant.ButtonStyle = TurningControls.TurningButtonStyle.ThemeUI
        Me.btnDeleteParticipant.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnDeleteParticipant.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnDeleteParticipant.Name = "btnDeleteParticipant"
        Me.btnDeleteParticipant.UseVisualStyleBackColor = True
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
        'lblUserID
        '
        resources.ApplyResources(Me.lblUserID, "lblUserID")
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.TabStop = True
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
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.TabStop = True
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.ButtonStyle = TurningControls.TurningButtonStyle.ThemeUI
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnClose.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReinstate
        '
        resources.ApplyResources(Me.btnReinstate, "btnReinstate")
        Me.btnReinstate.ButtonStyle = TurningControls.TurningButtonStyle.ThemeUI
        Me.btnReinstate.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnReinstate.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnReinstate.Name = "btnReinstate"
        Me.btnReinstate.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnDeleteParticipant)
        Me.Panel1.Controls.Add(Me.btnReinstate)
        Me.Panel1.Controls.Add(Me.btnClose)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'frmRemovedParticipantInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblSessionCount)
        Me.Controls.Add(Me.lblSessionCountLabel)
        Me.Controls.Add(Me.lblTotalPercentage)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.lblTotalPercentageLabel)
        Me.Controls.Add(Me.lblParticipationPoints)
        Me.Controls.Add(Me.lblTotalPoints)
        Me.Controls.Add(Me.lblParticipationPointsLabel)
        Me.Controls.Add(Me.lblPerformancePoints)
        Me.Controls.Add(Me.lblTotalPointsLabel)
        Me.Controls.Add(Me.lblPerformancePointsLabel)
        Me.Controls.Add(Me.lblFirstName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRemovedParticipantInfo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnDeleteParticipant As TurningControls.StandardButton
    Friend WithEvents lblSessionCount As Label
    Friend WithEvents lblSessionCountLabel As Label
    Friend WithEvents lblTotalPercentage As Label
    Friend WithEvents lblUserID As Label
    Friend WithEvents lblLastName As Label
    Friend WithEvents lblTotalPercentageLabel As Label
    Friend WithEvents lblParticipationPoints As Label
    Friend WithEvents lblTotalPoints As Label
    Friend WithEvents lblParticipationPointsLabel As Label
    Friend WithEvents lblPerformancePoints As Label
    Friend WithEvents lblTotalPointsLabel As Label
    Friend WithEvents lblPerformancePointsLabel As Label
    Friend WithEvents lblFirstName As Label
    Friend WithEvents btnClose As TurningControls.StandardButton
    Friend WithEvents btnReinstate As TurningControls.StandardButton
    Friend WithEvents Panel1 As Panel
End Class
End Namespace
