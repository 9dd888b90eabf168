Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCourseItem
    Inherits System.Windows.Forms.UserControl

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
        Me.lblName = New System.Windows.Forms.Label()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pbIcon = New System.Windows.Forms.PictureBox()
        Me.pbExpand = New System.Windows.Forms.PictureBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlSessions = New System.Windows.Forms.Panel()
        Me.focusObject = New System.Windows.Forms.Button()
        Me.pnlLeft.SuspendLayout()
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExpand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoEllipsis = True
        Me.lblName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblName.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(36, 1)
        Me.lblName.Name = "lblName"
        Me.lblName.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblName.Size = New System.Drawing.Size(307, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Session Description"
        '
        'pnlLeft
        '
        Me.pnlLeft.AccessibleName = "Left"
        Me.pnlLeft.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.pnlLeft.Controls.Add(Me.pbIcon)
        Me.pnlLeft.Controls.Add(Me.pbExpand)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 1)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(36, 16)
        Me.pnlLeft.TabIndex = 3
        '
        'pbIcon
        '
        Me.pbIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbIcon.Location = New System.Drawing.Point(17, 1)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Padding = New System.Windows.Forms.Padding(1)
        Me.pbIcon.Size = New System.Drawing.Size(16, 16)
        Me.pbIcon.TabIndex = 1
        Me.pbIcon.TabStop = False
        '
        'pbExpand
        '
        Me.pbExpand.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbExpand.Location = New System.Drawing.Point(0, 0)
        Me.pbExpand.Name = "pbExpand"
        Me.pbExpand.Padding = New System.Windows.Forms.Padding(1)
        Me.pbExpand.Size = New System.Drawing.Size(18, 18)
        Me.pbExpand.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbExpand.TabIndex = 2
        Me.pbExpand.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.AccessibleName = "Top"
        Me.pnlTop.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.pnlTop.Controls.Add(Me.lblName)
        Me.pnlTop.Controls.Add(Me.pnlLeft)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.pnlTop.Size = New System.Drawing.Size(343, 18)
        Me.pnlTop.TabIndex = 4
        '
        'pnlSessions
        '
        Me.pnlSessions.AccessibleName = "Sessions"
        Me.pnlSessions.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.pnlSessions.AutoSize = True
        Me.pnlSessions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSessions.Location = New System.Drawing.Point(0, 18)
        Me.pnlSessions.Name = "pnlSessions"
        Me.pnlSessions.Size = New System.Drawing.Size(343, 0)
        Me.pnlSessions.TabIndex = 3
        '
        'focusObject
        '
        Me.focusObject.Location = New System.Drawing.Point(0, 0)
        Me.focusObject.Name = "focusObject"
        Me.focusObject.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.focusObject.Size = New System.Drawing.Size(0, 0)
        Me.focusObject.TabIndex = 5
        Me.focusObject.UseVisualStyleBackColor = True
        '
        'ucCourseItem
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.focusObject)
        Me.Controls.Add(Me.pnlSessions)
        Me.Controls.Add(Me.pnlTop)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Name = "ucCourseItem"
        Me.Size = New System.Drawing.Size(343, 18)
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExpand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub

    Friend WithEvents lblName As Label
    Friend WithEvents pbIcon As PictureBox
    Friend WithEvents pbExpand As PictureBox
    Friend WithEvents pnlLeft As Panel
    Friend WithEvents pnlTop As Panel
    Friend WithEvents pnlSessions As Panel
    Friend WithEvents focusObject As Button
End Class
End Namespace
