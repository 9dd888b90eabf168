Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLaunchpad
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
    Dim lvgRecent As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("lvgRecent", System.Windows.Forms.HorizontalAlignment.Left)
    Dim lvgRepository As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("lvgRepository", System.Windows.Forms.HorizontalAlignment.Left)
    Me.lblChannels = New System.Windows.Forms.Label
    Me.lblResponseWare = New System.Windows.Forms.Label
    Me.lnkChannels = New System.Windows.Forms.LinkLabel
    Me.lnkRWSession = New System.Windows.Forms.LinkLabel
    Me.grpPolling = New TTUI.TTGroupBox
    Me.btnTurningPoint = New System.Windows.Forms.Button
    Me.btnTorleVia = New System.Windows.Forms.Button
    Me.btnTPAW = New System.Windows.Forms.Button
    Me.trvContent = New System.Windows.Forms.TreeView
    Me.btnLaunch = New System.Windows.Forms.Button
    Me.btnManage = New System.Windows.Forms.Button
    Me.lstvParticipantList = New System.Windows.Forms.ListView
    Me.hdrName = New System.Windows.Forms.ColumnHeader
    Me.hdrCount = New System.Windows.Forms.ColumnHeader
    Me.grpPolling.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblChannels
    '
    Me.lblChannels.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblChannels.Location = New System.Drawing.Point(13, 13)
    Me.lblChannels.Name = "lblChannels"
    Me.lblChannels.Size = New System.Drawing.Size(92, 23)
    Me.lblChannels.TabIndex = 1
    Me.lblChannels.Text = "Channels:"
    '
    'lblResponseWare
    '
    Me.lblResponseWare.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblResponseWare.Location = New System.Drawing.Point(13, 36)
    Me.lblResponseWare.Name = "lblResponseWare"
    Me.lblResponseWare.Size = New System.Drawing.Size(129, 23)
    Me.lblResponseWare.TabIndex = 2
    Me.lblResponseWare.Text = "ResponseWare:"
    '
    'lnkChannels
    '
    Me.lnkChannels.AutoSize = True
    Me.lnkChannels.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lnkChannels.LinkColor = System.Drawing.Color.Red
    Me.lnkChannels.Location = New System.Drawing.Point(111, 13)
    Me.lnkChannels.Name = "lnkChannels"
    Me.lnkChannels.Size = New System.Drawing.Size(47, 20)
    Me.lnkChannels.TabIndex = 3
    Me.lnkChannels.TabStop = True
    Me.lnkChannels.Text = "None"
    '
    'lnkRWSession
    '
    Me.lnkRWSession.AutoSize = True
    Me.lnkRWSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lnkRWSession.LinkColor = System.Drawing.Color.Red
    Me.lnkRWSession.Location = New System.Drawing.Point(148, 36)
    Me.lnkRWSession.Name = "lnkRWSession"
    Me.lnkRWSession.Size = New System.Drawing.Size(69, 20)
    Me.lnkRWSession.TabIndex = 4
    Me.lnkRWSession.TabStop = True
    Me.lnkRWSession.Text = "Connect"
    '
    'grpPolling
    '
    Me.grpPolling.BorderColor = System.Drawing.Color.Black
    Me.grpPolling.Controls.Add(Me.btnTPAW)
    Me.grpPolling.Controls.Add(Me.btnTorleVia)
    Me.grpPolling.Controls.Add(Me.btnTurningPoint)
    Me.grpPolling.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.grpPolling.Location = New System.Drawing.Point(12, 62)
    Me.grpPolling.Name = "grpPolling"
    Me.grpPolling.Size = New System.Drawing.Size(205, 310)
    Me.grpPolling.TabIndex = 5
    Me.grpPolling.TabStop = False
    Me.grpPolling.Text = "Select Polling"
    Me.grpPolling.TextBackColor = System.Drawing.Color.White
    '
    'btnTurningPoint
    '
    Me.btnTurningPoint.Location = New System.Drawing.Point(47, 39)
    Me.btnTurningPoint.Name = "btnTurningPoint"
    Me.btnTurningPoint.Size = New System.Drawing.Size(135, 51)
    Me.btnTurningPoint.TabIndex = 0
    Me.btnTurningPoint.Text = "TurningPoint"
    Me.btnTurningPoint.UseVisualStyleBackColor = True
    '
    'btnTorleVia
    '
    Me.btnTorleVia.Location = New System.Drawing.Point(47, 113)
    Me.btnTorleVia.Name = "btnTorleVia"
    Me.btnTorleVia.Size = New System.Drawing.Size(135, 51)
    Me.btnTorleVia.TabIndex = 1
    Me.btnTorleVia.Text = "TorleVia"
    Me.btnTorleVia.UseVisualStyleBackColor = True
    '
    'btnTPAW
    '
    Me.btnTPAW.Location = New System.Drawing.Point(47, 189)
    Me.btnTPAW.Name = "btnTPAW"
    Me.btnTPAW.Size = New System.Drawing.Size(135, 51)
    Me.btnTPAW.TabIndex = 2
    Me.btnTPAW.Text = "TurningPoint Anywhere"
    Me.btnTPAW.UseVisualStyleBackColor = True
    '
    'trvContent
    '
    Me.trvContent.Location = New System.Drawing.Point(239, 226)
    Me.trvContent.Name = "trvContent"
    Me.trvContent.Size = New System.Drawing.Size(633, 146)
    Me.trvContent.TabIndex = 7
    '
    'btnLaunch
    '
    Me.btnLaunch.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnLaunch.Location = New System.Drawing.Point(737, 5)
    Me.btnLaunch.Name = "btnLaunch"
    Me.btnLaunch.Size = New System.Drawing.Size(135, 51)
    Me.btnLaunch.TabIndex = 8
    Me.btnLaunch.Text = "Launch"
    Me.btnLaunch.UseVisualStyleBackColor = True
    '
    'btnManage
    '
    Me.btnManage.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnManage.Location = New System.Drawing.Point(596, 5)
    Me.btnManage.Name = "btnManage"
    Me.btnManage.Size = New System.Drawing.Size(135, 51)
    Me.btnManage.TabIndex = 9
    Me.btnManage.Text = "Manage"
    Me.btnManage.UseVisualStyleBackColor = True
    '
    'lstvParticipantList
    '
    Me.lstvParticipantList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.hdrName, Me.hdrCount})
    lvgRecent.Header = "Recent Lists"
    lvgRecent.Name = "Recent Lists"
    lvgRepository.Header = "Repository"
    lvgRepository.Name = "Repository"
    Me.lstvParticipantList.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {lvgRecent, lvgRepository})
    Me.lstvParticipantList.Location = New System.Drawing.Point(239, 62)
    Me.lstvParticipantList.Name = "lstvParticipantList"
    Me.lstvParticipantList.Size = New System.Drawing.Size(633, 158)
    Me.lstvParticipantList.TabIndex = 10
    Me.lstvParticipantList.UseCompatibleStateImageBehavior = False
    Me.lstvParticipantList.View = System.Windows.Forms.View.Details
    '
    'hdrName
    '
    Me.hdrName.Text = "Participant Lists"
    Me.hdrName.Width = 300
    '
    'hdrCount
    '
    Me.hdrCount.Text = "Count"
    Me.hdrCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'frmLaunchpad
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(884, 410)
    Me.Controls.Add(Me.lstvParticipantList)
    Me.Controls.Add(Me.btnManage)
    Me.Controls.Add(Me.btnLaunch)
    Me.Controls.Add(Me.trvContent)
    Me.Controls.Add(Me.grpPolling)
    Me.Controls.Add(Me.lnkRWSession)
    Me.Controls.Add(Me.lnkChannels)
    Me.Controls.Add(Me.lblResponseWare)
    Me.Controls.Add(Me.lblChannels)
    Me.Name = "frmLaunchpad"
    Me.Text = "frmLaunchpad"
    Me.grpPolling.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  'Control declarations.
  Friend WithEvents lblChannels As System.Windows.Forms.Label
  Friend WithEvents lblResponseWare As System.Windows.Forms.Label
  Friend WithEvents lnkChannels As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkRWSession As System.Windows.Forms.LinkLabel
  Friend WithEvents grpPolling As TTUI.TTGroupBox
  Friend WithEvents btnTPAW As System.Windows.Forms.Button
  Friend WithEvents btnTorleVia As System.Windows.Forms.Button
  Friend WithEvents btnTurningPoint As System.Windows.Forms.Button
  Friend WithEvents trvContent As System.Windows.Forms.TreeView
  Friend WithEvents btnLaunch As System.Windows.Forms.Button
  Friend WithEvents btnManage As System.Windows.Forms.Button
  Friend WithEvents lstvParticipantList As System.Windows.Forms.ListView
  Friend WithEvents hdrName As System.Windows.Forms.ColumnHeader
  Friend WithEvents hdrCount As System.Windows.Forms.ColumnHeader
End Class
End Namespace
