<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogViewer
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogViewer))
        Me.lstEvents = New System.Windows.Forms.ListView()
        Me.colTime = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.colType = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.colLevel = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.colThreadId = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.colMessage = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.colLocation = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.txtDetails = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblExtraData = New System.Windows.Forms.Label()
        Me.btnRestart = New System.Windows.Forms.Button()
        Me.btnPastLogs = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        Me.SuspendLayout
        '
        'lstEvents
        '
        Me.lstEvents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTime, Me.colType, Me.colLevel, Me.colThreadId, Me.colMessage, Me.colLocation})
        Me.lstEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstEvents.FullRowSelect = true
        Me.lstEvents.HideSelection = false
        Me.lstEvents.Location = New System.Drawing.Point(0, 0)
        Me.lstEvents.MultiSelect = false
        Me.lstEvents.Name = "lstEvents"
        Me.lstEvents.Size = New System.Drawing.Size(648, 248)
        Me.lstEvents.TabIndex = 0
        Me.lstEvents.UseCompatibleStateImageBehavior = false
        Me.lstEvents.View = System.Windows.Forms.View.Details
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        Me.colTime.Width = 35
        '
        'colType
        '
        Me.colType.Text = "Event Type"
        Me.colType.Width = 67
        '
        'colLevel
        '
        Me.colLevel.Text = "Level"
        Me.colLevel.Width = 38
        '
        'colThreadId
        '
        Me.colThreadId.Text = "Thread"
        '
        'colMessage
        '
        Me.colMessage.Text = "Message"
        Me.colMessage.Width = 55
        '
        'colLocation
        '
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 431
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = true
        '
        'txtDetails
        '
        Me.txtDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDetails.Location = New System.Drawing.Point(0, 16)
        Me.txtDetails.Multiline = true
        Me.txtDetails.Name = "txtDetails"
        Me.txtDetails.ReadOnly = true
        Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDetails.Size = New System.Drawing.Size(648, 101)
        Me.txtDetails.TabIndex = 1
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(495, 6)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = true
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = true
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 35)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstEvents)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblExtraData)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtDetails)
        Me.SplitContainer1.Size = New System.Drawing.Size(648, 369)
        Me.SplitContainer1.SplitterDistance = 248
        Me.SplitContainer1.TabIndex = 4
        '
        'lblExtraData
        '
        Me.lblExtraData.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblExtraData.Location = New System.Drawing.Point(0, 0)
        Me.lblExtraData.Name = "lblExtraData"
        Me.lblExtraData.Size = New System.Drawing.Size(648, 13)
        Me.lblExtraData.TabIndex = 2
        Me.lblExtraData.Text = "Extra Data"
        '
        'btnRestart
        '
        Me.btnRestart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnRestart.Location = New System.Drawing.Point(576, 6)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(75, 23)
        Me.btnRestart.TabIndex = 5
        Me.btnRestart.Text = "Restart"
        Me.btnRestart.UseVisualStyleBackColor = true
        '
        'btnPastLogs
        '
        Me.btnPastLogs.Location = New System.Drawing.Point(93, 6)
        Me.btnPastLogs.Name = "btnPastLogs"
        Me.btnPastLogs.Size = New System.Drawing.Size(75, 23)
        Me.btnPastLogs.TabIndex = 6
        Me.btnPastLogs.Text = "Old Logs"
        Me.btnPastLogs.UseVisualStyleBackColor = true
        '
        'frmLogViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 405)
        Me.Controls.Add(Me.btnPastLogs)
        Me.Controls.Add(Me.btnRestart)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClear)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(670, 444)
        Me.Name = "frmLogViewer"
        Me.Text = "Log Viewer"
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        Me.SplitContainer1.Panel2.PerformLayout
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents lstEvents As ListView
    Friend WithEvents colTime As ColumnHeader
    Friend WithEvents colType As ColumnHeader
    Friend WithEvents colMessage As ColumnHeader
    Friend WithEvents tmrUpdate As Timer
    Friend WithEvents colLevel As ColumnHeader
    Friend WithEvents colLocation As ColumnHeader
    Friend WithEvents txtDetails As TextBox
    Friend WithEvents btnClear As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents colThreadId As ColumnHeader
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents lblExtraData As Label
    Friend WithEvents btnRestart As Button
    Friend WithEvents btnPastLogs As Button
End Class
