Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParticipation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParticipation))
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnOk = New TurningControls.StandardButton()
        Me.pnlSeperator = New System.Windows.Forms.Panel()
        Me.btnCancel = New TurningControls.StandardButton()
        Me.lblBenchmark = New System.Windows.Forms.Label()
        Me.txtThreshold = New TurningControls.ScoreBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPoints = New TurningControls.ScoreBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons
        '
        resources.ApplyResources(Me.pnlButtons, "pnlButtons")
        Me.pnlButtons.Controls.Add(Me.btnOk)
        Me.pnlButtons.Controls.Add(Me.pnlSeperator)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Name = "pnlButtons"
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.ButtonStyle = TurningControls.TurningButtonStyle.Labeled
        Me.btnOk.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnOk.Icon = TurningControls.TurningIcon.TurningIconEnum.OK
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'pnlSeperator
        '
        resources.ApplyResources(Me.pnlSeperator, "pnlSeperator")
        Me.pnlSeperator.Name = "pnlSeperator"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ButtonStyle = TurningControls.TurningButtonStyle.Labeled
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnCancel.Icon = TurningControls.TurningIcon.TurningIconEnum.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblBenchmark
        '
        resources.ApplyResources(Me.lblBenchmark, "lblBenchmark")
        Me.lblBenchmark.Name = "lblBenchmark"
        '
        'txtThreshold
        '
        Me.txtThreshold.DecimalPlaces = 0
        resources.ApplyResources(Me.txtThreshold, "txtThreshold")
        Me.txtThreshold.IsAltered = False
        Me.txtThreshold.MaxValue = 120.0R
        Me.txtThreshold.MinValue = 0R
        Me.txtThreshold.Name = "txtThreshold"
        Me.txtThreshold.NullText = "0"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtPoints
        '
        Me.txtPoints.DecimalPlaces = 4
        resources.ApplyResources(Me.txtPoints, "txtPoints")
        Me.txtPoints.IsAltered = False
        Me.txtPoints.MaxValue = 2500000.0R
        Me.txtPoints.MinValue = -2500000.0R
        Me.txtPoints.Name = "txtPoints"
        Me.txtPoints.NullText = "1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'frmParticipation
        '
        Me.AcceptButton = Me.btnOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.txtPoints)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtThreshold)
        Me.Controls.Add(Me.lblBenchmark)
        Me.Controls.Add(Me.pnlButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParticipation"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As TurningControls.StandardButton
    Friend WithEvents btnCancel As TurningControls.StandardButton
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblBenchmark As System.Windows.Forms.Label
    Friend WithEvents txtThreshold As TurningControls.ScoreBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPoints As TurningControls.ScoreBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
