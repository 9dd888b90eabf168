<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttendanceOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttendanceOptions))
        Me.TtDoubleBufferedPanel1 = New TTUI.TTDoubleBufferedPanel()
        Me.chkShowUnassignedDevices = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboDisplay = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCalculation = New System.Windows.Forms.ComboBox()
        Me.lblParticipantInfo = New System.Windows.Forms.Label()
        Me.pnlParticipantInfo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboViewBy = New System.Windows.Forms.ComboBox()
        Me.TtDoubleBufferedPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TtDoubleBufferedPanel1
        '
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.chkShowUnassignedDevices)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.Label3)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.cboDisplay)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.Label2)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.cboCalculation)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.lblParticipantInfo)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.pnlParticipantInfo)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.Label1)
        Me.TtDoubleBufferedPanel1.Controls.Add(Me.cboViewBy)
        resources.ApplyResources(Me.TtDoubleBufferedPanel1, "TtDoubleBufferedPanel1")
        Me.TtDoubleBufferedPanel1.Name = "TtDoubleBufferedPanel1"
        '
        'chkShowUnassignedDevices
        '
        resources.ApplyResources(Me.chkShowUnassignedDevices, "chkShowUnassignedDevices")
        Me.chkShowUnassignedDevices.AutoEllipsis = True
        Me.chkShowUnassignedDevices.Name = "chkShowUnassignedDevices"
        Me.chkShowUnassignedDevices.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.AutoEllipsis = True
        Me.Label3.Name = "Label3"
        '
        'cboDisplay
        '
        resources.ApplyResources(Me.cboDisplay, "cboDisplay")
        Me.cboDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplay.FormattingEnabled = True
        Me.cboDisplay.Items.AddRange(New Object() {resources.GetString("cboDisplay.Items"), resources.GetString("cboDisplay.Items1")})
        Me.cboDisplay.Name = "cboDisplay"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.AutoEllipsis = True
        Me.Label2.Name = "Label2"
        '
        'cboCalculation
        '
        resources.ApplyResources(Me.cboCalculation, "cboCalculation")
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.FormattingEnabled = True
        Me.cboCalculation.Items.AddRange(New Object() {resources.GetString("cboCalculation.Items"), resources.GetString("cboCalculation.Items1"), resources.GetString("cboCalculation.Items2")})
        Me.cboCalculation.Name = "cboCalculation"
        '
        'lblParticipantInfo
        '
        resources.ApplyResources(Me.lblParticipantInfo, "lblParticipantInfo")
        Me.lblParticipantInfo.AutoEllipsis = True
        Me.lblParticipantInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblParticipantInfo.Name = "lblParticipantInfo"
        '
        'pnlParticipantInfo
        '
        resources.ApplyResources(Me.pnlParticipantInfo, "pnlParticipantInfo")
        Me.pnlParticipantInfo.BackColor = System.Drawing.Color.White
        Me.pnlParticipantInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlParticipantInfo.Name = "pnlParticipantInfo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.AutoEllipsis = True
        Me.Label1.Name = "Label1"
        '
        'cboViewBy
        '
        resources.ApplyResources(Me.cboViewBy, "cboViewBy")
        Me.cboViewBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewBy.FormattingEnabled = True
        Me.cboViewBy.Items.AddRange(New Object() {resources.GetString("cboViewBy.Items"), resources.GetString("cboViewBy.Items1"), resources.GetString("cboViewBy.Items2")})
        Me.cboViewBy.Name = "cboViewBy"
        '
        'AttendanceOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TtDoubleBufferedPanel1)
        Me.Name = "AttendanceOptions"
        Me.TtDoubleBufferedPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TtDoubleBufferedPanel1 As TTUI.TTDoubleBufferedPanel
    Friend WithEvents lblParticipantInfo As System.Windows.Forms.Label
    Friend WithEvents pnlParticipantInfo As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboViewBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDisplay As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowUnassignedDevices As System.Windows.Forms.CheckBox
End Class
