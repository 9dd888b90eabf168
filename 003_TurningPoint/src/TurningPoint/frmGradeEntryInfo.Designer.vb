Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGradeEntryInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGradeEntryInfo))
        Me.btnPrevious = New TurningControls.StandardButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnNext = New TurningControls.StandardButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnClose = New TurningControls.StandardButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDeviceId = New System.Windows.Forms.Label()
        Me.lblUserId = New System.Windows.Forms.Label()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDeviceIdHeader = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.lblQuestionCountHeader = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblQuestionCount = New System.Windows.Forms.Label()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.txtPerformancePoints = New TurningControls.ScoreBox()
        Me.txtParticipationPoints = New TurningControls.ScoreBox()
        Me.btnRemoveEntryAssignment = New TurningControls.StandardButton()
        Me.tableGradeProperties = New System.Windows.Forms.TableLayoutPanel()
        Me.lblUnlicensed = New TurningControls.AlertLabel()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tableGradeProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrevious
        '
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.ButtonStyle = TurningControls.TurningButtonStyle.dark
        Me.btnPrevious.ForeColor = System.Drawing.Color.White
        Me.btnPrevious.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrevious.Icon = TurningControls.TurningIcon.TurningIconEnum.turning_arrow_large_left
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
        Me.btnNext.ButtonStyle = TurningControls.TurningButtonStyle.dark
        Me.btnNext.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnNext.Icon = TurningControls.TurningIcon.TurningIconEnum.turning_arrow_large_right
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
        Me.btnClose.ButtonStyle = TurningControls.TurningButtonStyle.dark
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnClose.Icon = TurningControls.TurningIcon.TurningIconEnum.turning_logo_quit
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.Label1.TabStop = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblDeviceId, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUserId, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLastName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDeviceIdHeader, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFirstName, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lblDeviceId
        '
        resources.ApplyResources(Me.lblDeviceId, "lblDeviceId")
        Me.lblDeviceId.Name = "lblDeviceId"
        Me.lblDeviceId.TabStop = True
        '
        'lblUserId
        '
        resources.ApplyResources(Me.lblUserId, "lblUserId")
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.TabStop = True
        '
        'lblLastName
        '
        resources.ApplyResources(Me.lblLastName, "lblLastName")
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.TabStop = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.Label2.TabStop = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.Label3.TabStop = True
        '
        'lblDeviceIdHeader
        '
        resources.ApplyResources(Me.lblDeviceIdHeader, "lblDeviceIdHeader")
        Me.lblDeviceIdHeader.Name = "lblDeviceIdHeader"
        Me.lblDeviceIdHeader.TabStop = True
        '
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.TabStop = True
        '
        'lblQuestionCountHeader
        '
        resources.ApplyResources(Me.lblQuestionCountHeader, "lblQuestionCountHeader")
        Me.lblQuestionCountHeader.Name = "lblQuestionCountHeader"
        Me.lblQuestionCountHeader.TabStop = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.Label6.TabStop = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.Label7.TabStop = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.Label8.TabStop = True
        '
        'lblQuestionCount
        '
        resources.ApplyResources(Me.lblQuestionCount, "lblQuestionCount")
        Me.lblQuestionCount.Name = "lblQuestionCount"
        Me.lblQuestionCount.TabStop = True
        '
        'lblPercentage
        '
        resources.ApplyResources(Me.lblPercentage, "lblPercentage")
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.TabStop = True
        '
        'txtPerformancePoints
        '
        Me.txtPerformancePoints.DecimalPlaces = 4
        resources.ApplyResources(Me.txtPerformancePoints, "txtPerformancePoints")
        Me.txtPerformancePoints.IsAltered = False
        Me.txtPerformancePoints.MaxValue = 250000.0R
        Me.txtPerformancePoints.MinValue = -250000.0R
        Me.txtPerformancePoints.Name = "txtPerformancePoints"
        Me.txtPerformancePoints.NullText = "0"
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
        'btnRemoveEntryAssignment
        '
        resources.ApplyResources(Me.btnRemoveEntryAssignment, "btnRemoveEntryAssignment")
        Me.btnRemoveEntryAssignment.ButtonStyle = TurningControls.TurningButtonStyle.dark
        Me.btnRemoveEntryAssignment.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnRemoveEntryAssignment.Icon = TurningControls.TurningIcon.TurningIconEnum.turning_logo_quit
        Me.btnRemoveEntryAssignment.Name = "btnRemoveEntryAssignment"
        Me.btnRemoveEntryAssignment.UseVisualStyleBackColor = True
        '
        'tableGradeProperties
        '
        resources.ApplyResources(Me.tableGradeProperties, "tableGradeProperties")
        Me.tableGradeProperties.Controls.Add(Me.Label6, 0, 1)
        Me.tableGradeProperties.Controls.Add(Me.Label8, 0, 3)
        Me.tableGradeProperties.Controls.Add(Me.txtParticipationPoints, 1, 3)
        Me.tableGradeProperties.Controls.Add(Me.Label7, 0, 2)
        Me.tableGradeProperties.Controls.Add(Me.txtPerformancePoints, 1, 2)
        Me.tableGradeProperties.Controls.Add(Me.lblQuestionCountHeader, 0, 0)
        Me.tableGradeProperties.Controls.Add(Me.lblPercentage, 1, 1)
        Me.tableGradeProperties.Controls.Add(Me.lblQuestionCount, 1, 0)
        Me.tableGradeProperties.Name = "tableGradeProperties"
        '
        'lblUnlicensed
        '
        Me.lblUnlicensed.AlertStyle = TurningControls.TurningAlertStyle.info
        Me.lblUnlicensed.CustomBorderColor = System.Drawing.Color.Black
        Me.lblUnlicensed.Icon = TurningControls.TurningIcon.TurningIconEnum.turning_logo_quit
        resources.ApplyResources(Me.lblUnlicensed, "lblUnlicensed")
        Me.lblUnlicensed.Name = "lblUnlicensed"
        '
        'frmGradeEntryInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.lblUnlicensed)
        Me.Controls.Add(Me.tableGradeProperties)
        Me.Controls.Add(Me.btnRemoveEntryAssignment)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGradeEntryInfo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tableGradeProperties.ResumeLayout(False)
        Me.tableGradeProperties.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPrevious As TurningControls.StandardButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNext As TurningControls.StandardButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As TurningControls.StandardButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDeviceId As System.Windows.Forms.Label
    Friend WithEvents lblUserId As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceIdHeader As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents lblQuestionCountHeader As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblQuestionCount As System.Windows.Forms.Label
    Friend WithEvents lblPercentage As System.Windows.Forms.Label
    Friend WithEvents txtPerformancePoints As TurningControls.ScoreBox
    Friend WithEvents txtParticipationPoints As TurningControls.ScoreBox
    Friend WithEvents btnRemoveEntryAssignment As TurningControls.StandardButton
    Friend WithEvents tableGradeProperties As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUnlicensed As TurningControls.AlertLabel
End Class
End Namespace
