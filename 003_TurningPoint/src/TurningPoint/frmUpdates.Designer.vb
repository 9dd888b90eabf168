Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdates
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
        Me.components = New System.ComponentModel.Container
        Me.pnlHasUpdate = New System.Windows.Forms.Panel
        Me.chkAutomaticUpdates1 = New System.Windows.Forms.CheckBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnLater = New System.Windows.Forms.Button
        Me.btnSkip = New System.Windows.Forms.Button
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.oDetails = New System.Windows.Forms.WebBrowser
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblNewVersion = New System.Windows.Forms.Label
        Me.lblCurrentVersion = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlCheckingUpdate = New System.Windows.Forms.Panel
        Me.chkAutomaticUpdates2 = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.AutomaticUpdater1 = New wyDay.Controls.AutomaticUpdater
        Me.tmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.pnlHasUpdate.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.pnlCheckingUpdate.SuspendLayout()
        CType(Me.AutomaticUpdater1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHasUpdate
        '
        Me.pnlHasUpdate.Controls.Add(Me.chkAutomaticUpdates1)
        Me.pnlHasUpdate.Controls.Add(Me.btnUpdate)
        Me.pnlHasUpdate.Controls.Add(Me.btnLater)
        Me.pnlHasUpdate.Controls.Add(Me.btnSkip)
        Me.pnlHasUpdate.Controls.Add(Me.pnlDetails)
        Me.pnlHasUpdate.Controls.Add(Me.Label2)
        Me.pnlHasUpdate.Controls.Add(Me.lblNewVersion)
        Me.pnlHasUpdate.Controls.Add(Me.lblCurrentVersion)
        Me.pnlHasUpdate.Controls.Add(Me.Label1)
        Me.pnlHasUpdate.Location = New System.Drawing.Point(13, 92)
        Me.pnlHasUpdate.Name = "pnlHasUpdate"
        Me.pnlHasUpdate.Size = New System.Drawing.Size(533, 269)
        Me.pnlHasUpdate.TabIndex = 2
        '
        'chkAutomaticUpdates1
        '
        Me.chkAutomaticUpdates1.AutoSize = True
        Me.chkAutomaticUpdates1.Location = New System.Drawing.Point(59, 204)
        Me.chkAutomaticUpdates1.Name = "chkAutomaticUpdates1"
        Me.chkAutomaticUpdates1.Size = New System.Drawing.Size(179, 17)
        Me.chkAutomaticUpdates1.TabIndex = 10
        Me.chkAutomaticUpdates1.Text = "Automatically check for updates"
        Me.chkAutomaticUpdates1.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(376, 227)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(134, 23)
        Me.btnUpdate.TabIndex = 8
        Me.btnUpdate.Text = "Install Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnLater
        '
        Me.btnLater.Location = New System.Drawing.Point(218, 227)
        Me.btnLater.Name = "btnLater"
        Me.btnLater.Size = New System.Drawing.Size(134, 23)
        Me.btnLater.TabIndex = 7
        Me.btnLater.Text = "Remind Me Later"
        Me.btnLater.UseVisualStyleBackColor = True
        '
        'btnSkip
        '
        Me.btnSkip.Location = New System.Drawing.Point(59, 227)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(133, 23)
        Me.btnSkip.TabIndex = 6
        Me.btnSkip.Text = "Skip This Version"
        Me.btnSkip.UseVisualStyleBackColor = True
        '
        'pnlDetails
        '
        Me.pnlDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDetails.Controls.Add(Me.oDetails)
        Me.pnlDetails.Location = New System.Drawing.Point(59, 89)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(452, 111)
        Me.pnlDetails.TabIndex = 5
        '
        'oDetails
        '
        Me.oDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oDetails.Location = New System.Drawing.Point(0, 0)
        Me.oDetails.MinimumSize = New System.Drawing.Size(20, 20)
        Me.oDetails.Name = "oDetails"
        Me.oDetails.ScrollBarsEnabled = False
        Me.oDetails.Size = New System.Drawing.Size(450, 109)
        Me.oDetails.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Details:"
        '
        'lblNewVersion
        '
        Me.lblNewVersion.AutoSize = True
        Me.lblNewVersion.Location = New System.Drawing.Point(59, 47)
        Me.lblNewVersion.Name = "lblNewVersion"
        Me.lblNewVersion.Size = New System.Drawing.Size(90, 13)
        Me.lblNewVersion.TabIndex = 2
        Me.lblNewVersion.Text = "New Version: %1"
        '
        'lblCurrentVersion
        '
        Me.lblCurrentVersion.AutoSize = True
        Me.lblCurrentVersion.Location = New System.Drawing.Point(59, 34)
        Me.lblCurrentVersion.Name = "lblCurrentVersion"
        Me.lblCurrentVersion.Size = New System.Drawing.Size(106, 13)
        Me.lblCurrentVersion.TabIndex = 1
        Me.lblCurrentVersion.Text = "Current Version: %1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "A new version of TurningPoint is available!"
        '
        'pnlCheckingUpdate
        '
        Me.pnlCheckingUpdate.Controls.Add(Me.chkAutomaticUpdates2)
        Me.pnlCheckingUpdate.Controls.Add(Me.btnCancel)
        Me.pnlCheckingUpdate.Controls.Add(Me.lblMessage)
        Me.pnlCheckingUpdate.Location = New System.Drawing.Point(13, 13)
        Me.pnlCheckingUpdate.Name = "pnlCheckingUpdate"
        Me.pnlCheckingUpdate.Size = New System.Drawing.Size(422, 73)
        Me.pnlCheckingUpdate.TabIndex = 3
        '
        'chkAutomaticUpdates2
        '
        Me.chkAutomaticUpdates2.AutoSize = True
        Me.chkAutomaticUpdates2.Location = New System.Drawing.Point(59, 42)
        Me.chkAutomaticUpdates2.Name = "chkAutomaticUpdates2"
        Me.chkAutomaticUpdates2.Size = New System.Drawing.Size(179, 17)
        Me.chkAutomaticUpdates2.TabIndex = 11
        Me.chkAutomaticUpdates2.Text = "Automatically check for updates"
        Me.chkAutomaticUpdates2.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(308, 36)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(57, 18)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(135, 13)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.Text = "Checking for updates..."
        '
        'AutomaticUpdater1
        '
        Me.AutomaticUpdater1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AutomaticUpdater1.ContainerForm = Me
        Me.AutomaticUpdater1.DaysBetweenChecks = 0
        Me.AutomaticUpdater1.GUID = "ffe6d476-0b0e-4674-b39b-42fe7ba6a9d1"
        Me.AutomaticUpdater1.KeepHidden = True
        Me.AutomaticUpdater1.Location = New System.Drawing.Point(38, 534)
        Me.AutomaticUpdater1.Name = "AutomaticUpdater1"
        Me.AutomaticUpdater1.Size = New System.Drawing.Size(16, 16)
        Me.AutomaticUpdater1.TabIndex = 4
        Me.AutomaticUpdater1.UpdateType = wyDay.Controls.UpdateType.OnlyCheck
        Me.AutomaticUpdater1.WaitBeforeCheckSecs = 1
        Me.AutomaticUpdater1.wyUpdateCommandline = Nothing
        '
        'tmrClose
        '
        Me.tmrClose.Interval = 1500
        '
        'frmUpdates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 579)
        Me.Controls.Add(Me.AutomaticUpdater1)
        Me.Controls.Add(Me.pnlCheckingUpdate)
        Me.Controls.Add(Me.pnlHasUpdate)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdates"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update"
        Me.pnlHasUpdate.ResumeLayout(False)
        Me.pnlHasUpdate.PerformLayout()
        Me.pnlDetails.ResumeLayout(False)
        Me.pnlCheckingUpdate.ResumeLayout(False)
        Me.pnlCheckingUpdate.PerformLayout()
        CType(Me.AutomaticUpdater1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCheckingUpdate As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents pnlHasUpdate As System.Windows.Forms.Panel
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnLater As System.Windows.Forms.Button
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents oDetails As System.Windows.Forms.WebBrowser
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNewVersion As System.Windows.Forms.Label
    Friend WithEvents lblCurrentVersion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AutomaticUpdater1 As wyDay.Controls.AutomaticUpdater
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
    Friend WithEvents chkAutomaticUpdates1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutomaticUpdates2 As System.Windows.Forms.CheckBox
End Class
End Namespace
