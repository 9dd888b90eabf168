Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSessionInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSessionInfo))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPrevious = New TurningControls.StandardButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnNext = New TurningControls.StandardButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnClose = New TurningControls.StandardButton()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblQuestions = New System.Windows.Forms.Label()
        Me.lblAverageScore = New System.Windows.Forms.Label()
        Me.lblResponders = New System.Windows.Forms.Label()
        Me.btnMerge = New TurningControls.StandardButton()
        Me.btnSaveDeviceIds = New TurningControls.StandardButton()
        Me.lblPerformance = New System.Windows.Forms.Label()
        Me.lblMaxPoints = New System.Windows.Forms.Label()
        Me.txtMaxPoints = New TurningControls.ScoreBox()
        Me.txtParticipationPoints = New TurningControls.ScoreBox()
        Me.lblParticipationPoints = New System.Windows.Forms.Label()
        Me.lblParticipation = New System.Windows.Forms.Label()
        Me.txtSessionThreshold = New TurningControls.ScoreBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.chkExclude = New TurningControls.StandardCheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnRemoveSession = New TurningControls.StandardButton()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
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
        Me.btnPrevious.ButtonStyle = TurningControls.TurningButtonStyle.Alternate
        Me.btnPrevious.ForeColor = System.Drawing.Color.White
        Me.btnPrevious.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrevious.Icon = TurningControls.TurningIcon.TurningIconEnum.NavigateLeft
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
        Me.btnNext.ButtonStyle = TurningControls.TurningButtonStyle.Alternate
        Me.btnNext.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnNext.Icon = TurningControls.TurningIcon.TurningIconEnum.NavigateRight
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
        Me.btnClose.ButtonStyle = TurningControls.TurningButtonStyle.Alternate
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnClose.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'lblQuestions
        '
        resources.ApplyResources(Me.lblQuestions, "lblQuestions")
        Me.lblQuestions.Name = "lblQuestions"
        Me.lblQuestions.TabStop = True
        '
        'lblAverageScore
        '
        resources.ApplyResources(Me.lblAverageScore, "lblAverageScore")
        Me.lblAverageScore.Name = "lblAverageScore"
        Me.lblAverageScore.TabStop = True
        '
        'lblResponders
        '
        resources.ApplyResources(Me.lblResponders, "lblResponders")
        Me.lblResponders.Name = "lblResponders"
        Me.lblResponders.TabStop = True
        '
        'btnMerge
        '
        resources.ApplyResources(Me.btnMerge, "btnMerge")
        Me.btnMerge.ButtonStyle = TurningControls.TurningButtonStyle.Alternate
        Me.btnMerge.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnMerge.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.UseVisualStyleBackColor = True
        '
        'btnSaveDeviceIds
        '
        resources.ApplyResources(Me.btnSaveDeviceIds, "btnSaveDeviceIds")
        Me.btnSaveDeviceIds.ButtonStyle = TurningControls.TurningButtonStyle.Alternate
        Me.btnSaveDeviceIds.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnSaveDeviceIds.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnSaveDeviceIds.Name = "btnSaveDeviceIds"
        Me.btnSaveDeviceIds.UseVisualStyleBackColor = True
        '
        'lblPerformance
        '
        resources.ApplyResources(Me.lblPerformance, "lblPerformance")
        Me.lblPerformance.Name = "lblPerformance"
        Me.lblPerformance.TabStop = True
        '
        'lblMaxPoints
        '
        resources.ApplyResources(Me.lblMaxPoints, "lblMaxPoints")
        Me.lblMaxPoints.Name = "lblMaxPoints"
        Me.lblMaxPoints.TabStop = True
        '
        'txtMaxPoints
        '
        Me.txtMaxPoints.DecimalPlaces = 4
        resources.ApplyResources(Me.txtMaxPoints, "txtMaxPoints")
        Me.txtMaxPoints.IsAltered = False
        Me.txtMaxPoints.MaxValue = 250000.0R
        Me.txtMaxPoints.MinValue = -250000.0R
        Me.txtMaxPoints.Name = "txtMaxPoints"
        Me.txtMaxPoints.NullText = "0"
        '
        'txtParticipationPoints
        '
        Me.txtParticipationPoints.DecimalPlaces = 4
        resources.ApplyResources(Me.txtParticipationPoints, "txtParticipationPoints")
        Me.txtParticipationPoints.IsAltered = False
        Me.txtParticipationPoints.MaxValue = 250000.0R
        Me.txtParticipationPoints.MinValue = -250000.0R
        Me.txtParticipationPoints.Name = "txtParticipationPoints"
        Me.txtParticipationPoints.NullText = "0"
        '
        'lblParticipationPoints
        '
        resources.ApplyResources(Me.lblParticipationPoints, "lblParticipationPoints")
        Me.lblParticipationPoints.Name = "lblParticipationPoints"
        Me.lblParticipationPoints.TabStop = True
        '
        'lblParticipation
        '
        resources.ApplyResources(Me.lblParticipation, "lblParticipation")
        Me.lblParticipation.Name = "lblParticipation"
        Me.lblParticipation.TabStop = True
        '
        'txtSessionThreshold
        '
        Me.txtSessionThreshold.DecimalPlaces = 0
        resources.ApplyResources(Me.txtSessionThreshold, "txtSessionThreshold")
        Me.txtSessionThreshold.IsAltered = False
        Me.txtSessionThreshold.MaxValue = 100.0R
        Me.txtSessionThreshold.MinValue = 0.0R
        Me.txtSessionThreshold.Name = "txtSessionThreshold"
        Me.txtSessionThreshold.NullText = "0"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.Label3.TabStop = True
        '
        'lblPercent
        '
        resources.ApplyResources(Me.lblPercent, "lblPercent")
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.TabStop = True
        '
        'chkExclude
        '
        Me.chkExclude.CheckBoxStyle = TurningControls.TurningCheckBoxStyle.Slider
        resources.ApplyResources(Me.chkExclude, "chkExclude")
        Me.chkExclude.Name = "chkExclude"
        Me.chkExclude.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnRemoveSession)
        Me.Panel4.Controls.Add(Me.lblAverageScore)
        Me.Panel4.Controls.Add(Me.lblResponders)
        Me.Panel4.Controls.Add(Me.lblQuestions)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'btnRemoveSession
        '
        resources.ApplyResources(Me.btnRemoveSession, "btnRemoveSession")
        Me.btnRemoveSession.ButtonStyle = TurningControls.TurningButtonStyle.Alternate
        Me.btnRemoveSession.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnRemoveSession.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnRemoveSession.Name = "btnRemoveSession"
        Me.btnRemoveSession.UseVisualStyleBackColor = True
        '
        'frmSessionInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.chkExclude)
        Me.Controls.Add(Me.lblPercent)
        Me.Controls.Add(Me.txtSessionThreshold)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtParticipationPoints)
        Me.Controls.Add(Me.lblParticipationPoints)
        Me.Controls.Add(Me.lblParticipation)
        Me.Controls.Add(Me.txtMaxPoints)
        Me.Controls.Add(Me.lblMaxPoints)
        Me.Controls.Add(Me.lblPerformance)
        Me.Controls.Add(Me.btnMerge)
        Me.Controls.Add(Me.btnSaveDeviceIds)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSessionInfo"
        Me.ShowIcon = False
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnPrevious As TurningControls.StandardButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNext As TurningControls.StandardButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As TurningControls.StandardButton
    Friend WithEvents lblName As Label
    Friend WithEvents lblQuestions As Label
    Friend WithEvents lblAverageScore As Label
    Friend WithEvents lblResponders As Label
    Friend WithEvents btnMerge As TurningControls.StandardButton
    Friend WithEvents btnSaveDeviceIds As TurningControls.StandardButton
    Friend WithEvents lblPerformance As Label
    Friend WithEvents lblMaxPoints As Label
    Friend WithEvents txtParticipationPoints As TurningControls.ScoreBox
    Friend WithEvents lblParticipationPoints As Label
    Friend WithEvents lblParticipation As Label
    Friend WithEvents txtSessionThreshold As TurningControls.ScoreBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblPercent As Label
    Friend WithEvents chkExclude As TurningControls.StandardCheckBox
    Private WithEvents txtMaxPoints As TurningControls.ScoreBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents btnRemoveSession As TurningControls.StandardButton
End Class
End Namespace
